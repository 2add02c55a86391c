''' <summary>Jobs 6 to 8: starting jobs now and on schedule, next-run texts and status.</summary>
Public Class RunTest
    Inherits ProgramTest

    ''' <summary>
    ''' The sync program run by each batch writes a line here per start; Temp makes teardown delete
    ''' it.
    ''' </summary>
    Private SyncLog As String

    <SetUp>
    Public Sub RemoveTheSyncLogAfterwards()
        SyncLog = Temp("LastSyncs.log")
    End Sub

    ''' <summary>The lines that the sync program's stand-in wrote, one a start.</summary>
    Private Function Started() As String()
        ' No file yet means no start, returned as an empty array.
        Return If(IO.File.Exists(SyncLog), IO.File.ReadAllLines(SyncLog), {})
    End Function

    <Test>
    Public Sub RunNowStartsTheFocusedJob()
        Dim file As String = Batch("Kör")
        ' Days "0000000" keep the timer from starting these jobs, so only the button runs them.
        Job("Kör", "Ja", file, "03:00", "0000000")
        Job("Fel", "Ja", "/nowhere/fel.welritec_batch", "03:00", "0000000")
        Dim f As Form1 = Start()
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(r) r.Text = "Kör").Focused = True
        f.cmdkörnu.PerformClick()
        Assert.That(Info(f).Last(), Does.EndWith(" - Kör"))
        ' The batch runs as its own process, so its log line is waited for.
        Pump(Function() Started().Length > 0)
        Assert.That(Started().Single(), Does.EndWith(" " & file))
        f.ListView1.Items.Cast(Of ListViewItem).First(Function(r) r.Text = "Fel").Focused = True
        f.cmdkörnu.PerformClick()
        Assert.That(Info(f).Last(), [Is].EqualTo("FEL: Fel har fel sökväg."))
    End Sub

    <Test>
    Public Sub TimerStartsTheActiveJobsOfThisMinuteOnce()
        ' The job times use this minute, so the test must not cross into the next one.
        AwayFromTheMinuteEnd()
        Dim now As String = Date.Now.ToString("HH:mm")
        Dim due As String = Batch("Nu")
        Job("Nu", "Ja", due, now, Days(0))
        Job("Inaktiv", "Nej", Batch("Inaktiv"), now, Days(0))
        Job("Annan dag", "Ja", Batch("Annan dag"), now, Days(1))
        Dim f As Form1 = Start()
        Pump(Function() Started().Length > 0)
        ' Reloading the list and waiting a second must not start the due job again within the same
        ' minute.
        f.cmdläslista.PerformClick()
        Pump(Function() False, 1000)
        Assert.That(Started().Single(), Does.EndWith(" " & due))
        Assert.That(Info(f).Single(), Does.EndWith(" - Nu"))
        Assert.That(f.NotifyIcon1.BalloonTipText, [Is].EqualTo("Startar jobb Nu."))
        Assert.That(f.Timer1.Enabled, [Is].True, "texts redone a minute later")
    End Sub

    <Test>
    Public Sub NextRunTextsFollowTheWeek()
        AwayFromTheMinuteEnd()
        Job("Idag", "Ja", "/nowhere/a", Date.Now.ToString("HH:mm"), Days(0))
        Job("Imorgon", "Ja", "/nowhere/b", "08:00", Days(1))
        ' Days(2, 3) on Monday to Friday puts the nearest run two days ahead within the week.
        Job("Om två", "Ja", "/nowhere/c", "08:00", Days(2, 3))
        Job("Tidigare", "Ja", "/nowhere/d", "00:00", Days(-1))
        Job("Inaktiv", "Nej", "/nowhere/e", "08:00", "1111111")
        Dim f As Form1 = Start()
        Dim texts = f.ListView1.Items.Cast(Of ListViewItem).ToDictionary(Function(r) r.Text, Function(r) r.SubItems(2).Text)
        ' Sunday ends the week: from there every later run is next week.
        Assert.That(texts("Idag"), [Is].EqualTo("Idag"))
        Assert.That(texts("Imorgon"), [Is].EqualTo(If(TodayNumber = 7, "Nästa vecka", "Imorgon")))
        Assert.That(texts("Om två"), [Is].EqualTo(If(TodayNumber <= 5, "Om 2 dagar", If(TodayNumber = 6, "Imorgon", "Nästa vecka"))))
        ' Days(-1) on Monday is Sunday, six days ahead. On any other day yesterday has passed, so
        ' the run falls in the next week.
        Assert.That(texts("Tidigare"), [Is].EqualTo(If(TodayNumber = 1, "Om 6 dagar", "Nästa vecka")))
        Assert.That(texts("Inaktiv"), [Is].EqualTo("-"))
    End Sub

    <Test>
    Public Sub StatusListsTodaysJobsByTimeAndColoursTheActive()
        AwayFromTheMinuteEnd()
        ' The jobs are written last-first, yet the status lists them by time. The inactive job and
        ' tomorrow's job stay out.
        Job("Sista jobbet idag", "Ja", "/nowhere/a", "23:59", Days(0))
        Job("Första jobbet idag", "Ja", "/nowhere/b", Date.Now.ToString("HH:mm"), Days(0))
        Job("Imorgon", "Ja", "/nowhere/c", "08:00", Days(1))
        Job("Inaktiv", "Nej", "/nowhere/d", "08:00", Days(0))
        Dim f As Form1 = Start()
        Dim status As String = "Status: Kl " & Date.Now.ToString("HH:mm") & ": Första jobbet idag // Kl 23:59: Sista jobbet idag"
        Assert.That(f.lblstatus.Text, [Is].EqualTo(status))
        ' The tray text is expected as the first 63 characters of the status.
        Assert.That(f.NotifyIcon1.Text, [Is].EqualTo(status.Substring(0, 63)))
        Assert.That(f.ToolTip1.GetToolTip(f.lblstatus), [Is].EqualTo(status))
        Dim colours = f.ListView1.Items.Cast(Of ListViewItem).ToDictionary(Function(r) r.Text, Function(r) r.SubItems(1).BackColor)
        ' Active jobs of today are green and active jobs of later days blue; inactive rows have
        ' neither colour.
        Assert.That(colours("Första jobbet idag"), [Is].EqualTo(Color.LightGreen))
        Assert.That(colours("Imorgon"), [Is].EqualTo(Color.LightSteelBlue))
        Assert.That(colours("Inaktiv"), [Is].Not.EqualTo(Color.LightSteelBlue).And.Not.EqualTo(Color.LightGreen))
    End Sub
End Class
