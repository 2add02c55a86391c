Imports System.Reflection

<Assembly: Apartment(Threading.ApartmentState.STA)>

''' <summary>
''' What the tests share: job files where the program looks for them, the program's own forms
''' (the default instances of this thread), answers to its modal dialogs, and a clean folder.
''' </summary>
Public MustInherit Class ProgramTest
    ' Application.StartupPath is the runner's folder here; the program reads and writes there.
    Protected Shared ReadOnly Dir As String = Application.StartupPath
    Protected Shared ReadOnly Settings As String = Path.Combine(Dir, "settings.gk")
    ' Monday = 1 … Sunday = 7, as the program counts.
    Protected Shared ReadOnly TodayNumber As Integer = Weekday(Now, FirstDayOfWeek.Monday)
    Private ReadOnly Created As New List(Of String)

    ''' <summary>Writes a job file as frmNy does; days are seven "1"/"0" from Monday.</summary>
    Protected Function Job(name As String, active As String, batch As String, time As String, days As String) As String
        Dim file As String = Temp(name & ".welritec_gk")
        IO.File.WriteAllLines(file, {name & ".welritec_gk", active, batch, time}.Concat(days.Select(Function(c) CStr(c))))
        Return file
    End Function

    ''' <summary>The days string with the days at these offsets from today, in this week or the next.</summary>
    Protected Shared Function Days(ParamArray offsets As Integer()) As String
        Return String.Concat(Enumerable.Range(1, 7).Select(Function(d) If(offsets.Any(Function(o) (TodayNumber - 1 + o + 7) Mod 7 + 1 = d), "1", "0")))
    End Function

    ''' <summary>A batch file made for a try: it runs the sync program's stand-in of stubs/.</summary>
    Protected Function Batch(name As String) As String
        Dim file As String = Temp(name & ".welritec_batch")
        Dim stub As String = Path.GetFullPath(Path.Combine(TestContext.CurrentContext.TestDirectory, "../../../../stubs/syncprogram"))
        IO.File.WriteAllText(file, "#!" & stub & vbLf)
        Process.Start("chmod", "+x """ & file & """").WaitForExit()
        Return file
    End Function

    ''' <summary>A file or folder of the test's own, in the program's folder unless rooted; removed afterwards.</summary>
    Protected Function Temp(name As String) As String
        Dim file As String = Path.Combine(Dir, name)
        Created.Add(file)
        Return file
    End Function

    Protected Shared Sub WriteSettings(ParamArray lines As String())
        IO.File.WriteAllLines(Settings, lines)
    End Sub

    ''' <summary>Starts the program's main form as My.Application does, through its first Timer2 tick.</summary>
    Protected Function Start() As Form1
        Dim f As Form1 = Global.RalbeTia.My.Forms.Form1
        f.Show()
        Pump(Function() f.lblstatus.Text <> "Status:")
        Return f
    End Function

    ''' <summary>Closes the program and starts it again, as a user would.</summary>
    Protected Function Restart() As Form1
        Global.RalbeTia.My.Forms.Form1 = Nothing
        Global.RalbeTia.My.Forms.frmsetup = Nothing
        Return Start()
    End Function

    Protected Shared Function Info(f As Form1) As String()
        Return f.listkördajobb.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray()
    End Function

    Protected Shared Sub Pump(done As Func(Of Boolean), Optional ms As Integer = 5000)
        Dim until As Date = Now.AddMilliseconds(ms)
        Do Until done() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>Waits for a fresh minute when this one is about to end.</summary>
    Protected Shared Sub AwayFromTheMinuteEnd()
        If Now.Second >= 54 Then Threading.Thread.Sleep((61 - Now.Second) * 1000)
    End Sub

    ''' <summary>Raises a control's event as the host does, through its protected On… method.</summary>
    Protected Shared Sub Raise(target As Object, method As String, args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {args})
    End Sub

    ''' <summary>Answers the next modal dialog, as a user would, once it is open.</summary>
    Protected Shared Sub Answer(answerer As Action(Of Form))
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim dialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal AndAlso f.Visible)
                               If dialog Is Nothing Then Exit Sub
                               t.Dispose()
                               answerer(dialog)
                           End Sub
        t.Start()
    End Sub

    ''' <summary>An answer: types into the focused field, if given, then presses the button.</summary>
    Protected Shared Function Press(button As String, Optional typed As String = Nothing, Optional seen As List(Of String) = Nothing) As Action(Of Form)
        Return Sub(dialog)
                   If seen IsNot Nothing Then seen.Add(CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)))
                   If typed IsNot Nothing Then dialog.ActiveControl.Text = typed
                   dialog.Controls.OfType(Of Button).First(Function(b) b.Text = button).PerformClick()
               End Sub
    End Function

    <TearDown>
    Public Sub CleanUp()
        Global.RalbeTia.My.Forms.Form1 = Nothing
        Global.RalbeTia.My.Forms.frmNy = Nothing
        Global.RalbeTia.My.Forms.frmsetup = Nothing
        Global.RalbeTia.My.Forms.frmlog = Nothing
        ' Lets the host finish with the closed windows before the next test opens its own.
        Pump(Function() False, 300)
        For Each file As String In Created.Concat({Settings})
            If IO.File.Exists(file) Then IO.File.Delete(file)
            If Directory.Exists(file) Then Directory.Delete(file, True)
        Next
    End Sub
End Class
