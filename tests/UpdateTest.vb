Imports System.Reflection

''' <summary>Jobs 15 to 17: update checks against the vendor site's stand-in, and the web site.</summary>
Public Class UpdateTest
    Inherits ProgramTest

    ' The version that the program itself sees, and the browser stand-in's lines.
    Private Shared ReadOnly Own As String = GetType(Form1).Assembly.GetCustomAttribute(Of AssemblyInformationalVersionAttribute)().InformationalVersion
    ''' <summary>
    ''' Lines the browser writes land in this file, whose path is passed through STUB_BROWSER_LOG.
    ''' </summary>
    Private Browser As String

    <SetUp>
    Public Sub PointTheBrowserAtAFile()
        Browser = Temp("browser.log")
        Environment.SetEnvironmentVariable("STUB_BROWSER_LOG", Browser)
    End Sub

    ''' <summary>Publishes a version through the vendor site's stand-in that the test command started.</summary>
    Private Sub Publish(version As String)
        ' Temp keeps a rooted path as it is, so the version file lands in the served folder and is
        ' still deleted afterwards.
        Dim file As String = Temp(Path.Combine(Environment.GetEnvironmentVariable("VENDOR_SITE_DIR"), "program", "ralbetia_version.txt"))
        IO.File.WriteAllText(file, version)
    End Sub

    Private Function Opened() As String
        Pump(Function() IO.File.Exists(Browser))
        ' An empty string means nothing was opened within the pump's five seconds.
        Return If(IO.File.Exists(Browser), IO.File.ReadAllText(Browser).Trim(), "")
    End Function

    <Test>
    Public Sub AutomaticCheckNoticesANewerVersionAndTheNoticeOpensTheSite()
        Publish("9.9.9")
        ' The fifth line turns the automatic check on; the empty sixth line means no earlier
        ' check.
        WriteSettings("", "", "False", "False", "True", "")
        Dim f As Form1 = Start()
        Dim notice As String = "Version 9.9.9 finns att ladda hem. Dubbelklicka för att öppna hemsidan."
        Pump(Function() Info(f).Contains(notice))
        Assert.That(Info(f), [Is].EqualTo({notice}))
        f.listkördajobb.SelectedIndex = 0
        Raise(f.listkördajobb, "OnDoubleClick", EventArgs.Empty)
        Assert.That(Opened(), Does.EndWith("http://www.vendor.example"))
        ' The check records today as the sixth settings line.
        Assert.That(CDate(IO.File.ReadAllLines(Settings)(5)), [Is].EqualTo(Today))
    End Sub

    <Test>
    Public Sub AutomaticCheckWaitsSevenDaysAndIgnoresTheSameVersion()
        ' Neither case may give a notice: the own version with no earlier check, and a newer
        ' version checked three days ago.
        For Each [case] In {({Own, ""}), ({"9.9.9", CStr(Today.AddDays(-3))})}
            Publish([case](0))
            WriteSettings("", "", "False", "False", "True", [case](1))
            Dim f As Form1 = Restart()
            ' The fixed 1.5-second pump gives a check time to report, since no notice is awaited.
            Pump(Function() False, 1500)
            Assert.That(Info(f), [Is].Empty, String.Join(", ", [case]))
        Next
        ' With the last check eight days back, the check runs again and finds 9.9.9.
        WriteSettings("", "", "False", "False", "True", CStr(Today.AddDays(-8)))
        Dim later As Form1 = Restart()
        Pump(Function() Info(later).Length > 0)
        Assert.That(Info(later).Single(), Does.StartWith("Version 9.9.9 "))
    End Sub

    <Test>
    Public Sub ManualCheckAnswersBothWays()
        Start().cmdOm.PerformClick()
        Dim setup As frmsetup = Global.RalbeTia.My.Forms.frmsetup
        Dim seen As New List(Of String)
        Publish("9.9.9")
        ' seen collects each message box's text from its private msgbox_text field before the
        ' button is pressed.
        Answer(Press("Yes", seen:=seen))
        setup.cmdverionskoll.PerformClick()
        Assert.That(Opened(), Does.EndWith("http://www.sample-site.example"))
        Publish(Own)
        Answer(Press("OK", seen:=seen))
        setup.cmdverionskoll.PerformClick()
        ' A newer version asks whether to open the site; the same version only says it is the
        ' latest.
        Assert.That(seen, [Is].EqualTo({"Version 9.9.9 finns att ladda hem." & vbNewLine & "Vill du öppna hemsidan nu?", "Du har den senaste versionen."}))
    End Sub

    <Test>
    Public Sub LinkOpensTheWebSite()
        Start().cmdOm.PerformClick()
        Dim link As LinkLabel = Global.RalbeTia.My.Forms.frmsetup.LinkLabel1
        ' The link's click opens the same site as the manual check's Yes.
        Raise(link, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(link.Links(0)))
        Assert.That(Opened(), Does.EndWith("http://www.sample-site.example"))
    End Sub
End Class
