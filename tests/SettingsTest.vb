Imports Microsoft.Win32

''' <summary>Jobs 10 to 14 and 18: settings, start with Windows, the tray, logs and layout.</summary>
Public Class SettingsTest
    Inherits ProgramTest

    ''' <summary>
    ''' OK writes the settings file. Its first six lines are the log path, the picked folder, start
    ''' with Windows, start minimised, update check and an empty last-check date. A restart reads
    ''' them back.
    ''' </summary>
    <Test>
    Public Sub SettingsAreSavedOnOkAndReadAtTheNextStart()
        Dim f As Form1 = Start()
        f.cmdOm.PerformClick()
        Dim setup As frmsetup = Global.RalbeTia.My.Forms.frmsetup
        Assert.That(setup.Visible, [Is].True)
        setup.txtsökväg.Text = "/var/log"
        ' The temp path ends in a separator; trimming it makes the expected line equal the path
        ' that is set.
        Dim picked As String = Path.GetTempPath().TrimEnd("/"c)
        setup.FolderBrowserDialog1.SelectedPath = picked
        ' Queued first, since Button2 opens the folder dialog modally and waits for the OK.
        Answer(Press("OK"))
        setup.Button2.PerformClick()
        setup.chkstartamedwindows.Checked = True
        setup.chkprogramuppdatering.Checked = True
        setup.cmdok.PerformClick()
        Assert.That(setup.Visible, [Is].False)
        ' Only the first six lines are compared; the full file is longer, 16 lines below.
        Assert.That(IO.File.ReadAllLines(Settings).Take(6), [Is].EqualTo({"/var/log", picked, "True", "False", "True", ""}))
        ' Avbryt and closing only hide the form; nothing is written.
        f.cmdOm.PerformClick()
        setup.txtsökväg.Text = "/tmp"
        setup.cmdavbryt.PerformClick()
        f.cmdOm.PerformClick()
        setup.Close()
        ' Closing neither leaves the form shown nor disposes it.
        Assert.That(setup.Visible OrElse setup.IsDisposed, [Is].False)
        Assert.That(IO.File.ReadAllLines(Settings)(0), [Is].EqualTo("/var/log"))
        Restart()
        setup = Global.RalbeTia.My.Forms.frmsetup
        Assert.That({setup.txtsökväg.Text, setup.txtsökväglog.Text, setup.chkstartamedwindows.Checked, setup.chkstartaminimerad.Checked, setup.chkprogramuppdatering.Checked},
                    [Is].EqualTo({"/var/log", picked, True, False, True}))
    End Sub

    <Test>
    Public Sub ShortSettingsFileIsReportedAndTheStartGoesOn()
        ' With two lines instead of the full file, an error is logged but the job list still
        ' loads.
        WriteSettings("/var/log", Dir)
        Job("Jobb A", "Ja", "/nowhere/a", "09:00", "1000000")
        Dim f As Form1 = Start()
        Assert.That(Info(f).Single(), Does.StartWith("FEL: "))
        Assert.That(f.ListView1.Items.Count, [Is].EqualTo(1))
        ' The file number was closed again: saving the settings still works.
        f.cmdOm.PerformClick()
        Global.RalbeTia.My.Forms.frmsetup.cmdok.PerformClick()
        ' After OK the file is written in full, 16 lines.
        Assert.That(IO.File.ReadAllLines(Settings).Length, [Is].EqualTo(16))
    End Sub

    <Test>
    Public Sub StartWithWindowsSetsAndRemovesTheRunValue()
        Start().cmdOm.PerformClick()
        Dim box As CheckBox = Global.RalbeTia.My.Forms.frmsetup.chkstartamedwindows
        ' Nothing is returned when the value is missing, so a removed value reads as Null.
        Dim run = Function() Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run").GetValue("RalbeTia")
        ' A click ticks the box, then its mouse-up event comes.
        box.Checked = True
        Raise(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        ' The value is the executable path in double quotes.
        Assert.That(run(), [Is].EqualTo("""" & Application.ExecutablePath & """"))
        box.Checked = False
        Raise(box, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        Assert.That(run(), [Is].Null)
    End Sub

    <Test>
    Public Sub StartMinimisedKeepsTheListThroughTheTray()
        ' The fourth settings line "True" asks for a minimised start.
        WriteSettings("", "", "False", "True", "False", "")
        Job("Jobb A", "Ja", "/nowhere/a", "09:00", "1000000")
        Job("Jobb B", "Ja", "/nowhere/b", "09:00", "0100000")
        Dim f As Form1 = Start()
        Assert.That({f.NotifyIcon1.BalloonTipText, f.ShowInTaskbar}, [Is].EqualTo({"RalbeTia körs minimerat.", False}))
        f.WindowState = FormWindowState.Minimized
        ' The pump lets the window handle the state change before the check.
        Pump(Function() False, 300)
        Assert.That(f.ShowInTaskbar, [Is].False)
        ' A left click on the tray icon brings the window back in Normal state with its columns
        ' and rows unchanged.
        Raise(f.NotifyIcon1, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Pump(Function() False, 300)
        Assert.That(f.Visible AndAlso f.WindowState = FormWindowState.Normal, [Is].True)
        Assert.That(f.ListView1.Columns.Count, [Is].EqualTo(12))
        Assert.That(f.ListView1.Items.Cast(Of ListViewItem).Select(Function(r) r.Text), [Is].EqualTo({"Jobb A", "Jobb B"}))
    End Sub

    ''' <summary>
    ''' With no folder set, the button is expected to show a message, answered OK, and then open the
    ''' settings form.
    ''' </summary>
    Private Shared Sub WithoutAFolderTheSettingsOpen(button As Button)
        Answer(Press("OK"))
        button.PerformClick()
        Assert.That(Global.RalbeTia.My.Forms.frmsetup.Visible, [Is].True)
    End Sub

    <Test>
    Public Sub LogsListOldestFirstAndShowTheNewest()
        Dim f As Form1 = Start()
        WithoutAFolderTheSettingsOpen(f.cmdvisalog)
        Dim folder As String = Temp("loggar")
        Directory.CreateDirectory(folder)
        IO.File.WriteAllText(Path.Combine(folder, "b.log"), "äldst")
        ' The second write comes over a second later so the two file times differ even at
        ' one-second resolution. b.log, the older, must come first despite its name.
        Threading.Thread.Sleep(1100)
        IO.File.WriteAllText(Path.Combine(folder, "a.log"), "nyast")
        Global.RalbeTia.My.Forms.frmsetup.txtsökväg.Text = folder
        f.cmdvisalog.PerformClick()
        Dim log As frmlog = Global.RalbeTia.My.Forms.frmlog
        Assert.That(log.ListBox1.Items.Cast(Of String), [Is].EqualTo({"b.log", "a.log"}))
        ' The newest file is shown at once, each line ending in CRLF.
        Assert.That(log.TextBox1.Text, [Is].EqualTo("nyast" & vbCrLf))
        log.ListBox1.SelectedIndex = 0
        Assert.That(log.TextBox1.Text, [Is].EqualTo("äldst" & vbCrLf))
        ' The shown files are closed again: the sync program can still write to them.
        Assert.DoesNotThrow(Sub() IO.File.AppendAllText(Path.Combine(folder, "a.log"), "!"))
    End Sub

    <Test>
    Public Sub LatestLogGrowsTheWindowAndFollowsTheFile()
        Dim f As Form1 = Start()
        WithoutAFolderTheSettingsOpen(f.cmdsenastelogg)
        Dim folder As String = Temp("ffs")
        Directory.CreateDirectory(folder)
        Global.RalbeTia.My.Forms.frmsetup.txtsökväglog.Text = folder
        f.cmdsenastelogg.PerformClick()
        ' Showing the latest log grows the form from 465 to 621 pixels and relabels the button;
        ' the second click below restores both.
        Assert.That({f.cmdsenastelogg.Text, f.Height, f.txtsenastelogg.Visible}, [Is].EqualTo({"Dölj senaste logg <<", 621, True}))
        ' The missing-file text joins folder and file name with a backslash.
        Assert.That(f.txtsenastelogg.Text, [Is].EqualTo("Filen finns inte (" & folder & "\LastSyncs.log)"))
        IO.File.WriteAllText(Path.Combine(folder, "LastSyncs.log"), "första" & vbLf)
        ' The view follows the file while it is open. Each write is waited for, and the LF lines
        ' come back with CRLF.
        Pump(Function() f.txtsenastelogg.Text.StartsWith("första"))
        IO.File.AppendAllText(Path.Combine(folder, "LastSyncs.log"), "andra" & vbLf)
        Pump(Function() f.txtsenastelogg.Text.Contains("andra"))
        Assert.That(f.txtsenastelogg.Text, [Is].EqualTo("första" & vbCrLf & "andra" & vbCrLf))
        f.cmdsenastelogg.PerformClick()
        Assert.That({f.cmdsenastelogg.Text, f.Height, f.txtsenastelogg.Visible}, [Is].EqualTo({"Visa senaste logg >>", 465, False}))
    End Sub

    <Test>
    Public Sub LayoutFollowsTheWindowWithinItsMinimum()
        Dim f As Form1 = Start()
        f.Size = New Size(900, 500)
        ' At 900 by 500, both lists are 132 narrower than the form and the buttons start 18 to
        ' their right. The job list leaves 100 pixels plus the lower list's height, and the lower
        ' list starts 50 below it.
        Assert.That({f.ListView1.Width, f.listkördajobb.Width, f.Button5.Left, f.cmdsenastelogg.Left, f.ListView1.Height, f.listkördajobb.Top},
                    [Is].EqualTo({768, 768, 786, 786, 500 - f.listkördajobb.Height - 100, f.ListView1.Height + 50}))
        f.Size = New Size(200, 200)
        ' Smaller sizes stop at a minimum of 350 by 400.
        Assert.That({f.Width, f.Height}, [Is].EqualTo({350, 400}))
    End Sub
End Class
