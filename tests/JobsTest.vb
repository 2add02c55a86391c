''' <summary>Jobs 1 to 5 and 9: the job list, its files and its dialog.</summary>
Public Class JobsTest
    Inherits ProgramTest

    ''' <summary>
    ''' Two job files are written before the form starts, and the list is expected to show one row
    ''' each, with the next-run text in column 2. Job A's only day is tomorrow, so on Sunday
    ''' (TodayNumber 7) the text turns to next week. Job B is inactive and shows "-" although every
    ''' day is set.
    ''' </summary>
    <Test>
    Public Sub StartListsTheJobsOfItsFolder()
        ' Days(1) on a Wednesday (3) gives (3 - 1 + 1 + 7) Mod 7 + 1 = 4, so "0001000"; on Sunday
        ' it wraps to 1, which is Monday.
        Job("Jobb A", "Ja", "/nowhere/a.welritec_batch", "09:00", Days(1))
        Job("Jobb B", "Nej", "/nowhere/b.welritec_batch", "10:00", "1111111")
        Dim f As Form1 = Start()
        Assert.That(f.ListView1.Columns.Count, [Is].EqualTo(12))
        ' EquivalentTo ignores row order, so only the name and next-run pairs count.
        Assert.That(f.ListView1.Items.Cast(Of ListViewItem).Select(Function(r) r.Text & "|" & r.SubItems(2).Text),
                    [Is].EquivalentTo({"Jobb A|" & If(TodayNumber = 7, "Nästa vecka", "Imorgon"), "Jobb B|-"}))
        Assert.That(f.lblstatus.Text, [Is].EqualTo("Status: Nästa jobb körs " & If(TodayNumber = 7, "nästa vecka", "imorgon")))
    End Sub

    ''' <summary>
    ''' An empty days string leaves the job file with its four head lines and no day lines. The test
    ''' expects exactly one "FEL: " entry and still finds the first settings line in the setup form.
    ''' </summary>
    <Test>
    Public Sub ShortJobFileIsReportedAndTheSettingsStillLoad()
        Job("Kort", "Ja", "/nowhere/k.welritec_batch", "09:00", "")
        WriteSettings("/var/log", Dir, "False", "False", "False", "")
        Dim f As Form1 = Start()
        Assert.That(Info(f).Single(), Does.StartWith("FEL: "))
        Assert.That(Global.RalbeTia.My.Forms.frmsetup.txtsökväg.Text, [Is].EqualTo("/var/log"))
    End Sub

    <Test>
    Public Sub NewJobFromAFileIsSavedBesideTheProgram()
        Dim f As Form1 = Start()
        Dim source As String = Temp("Natt.welritec_batch")
        IO.File.WriteAllText(source, "")
        ' The answer is queued before the click because the modal file dialog holds the click
        ' until it closes; the timer then types the path and presses Open.
        Answer(Press("Open", source))
        f.Button5.PerformClick()
        Dim ny As frmNy = Global.RalbeTia.My.Forms.frmNy
        ' The new job takes the batch file's name with the extension swapped, keeps the full batch
        ' path, starts at "12:00" and is active.
        Assert.That({ny.Visible, ny.Text, ny.lblfilnamn.Text, ny.lblfilsökväg.Text, ny.txtstarttid.Text, ny.chkaktiv.Checked},
                    [Is].EqualTo({True, "Ny", "Natt.welritec_gk", source, "12:00", True}))
        Assert.That(ny.listdagar.CheckedIndices.Cast(Of Integer), [Is].EqualTo({6}))
        ny.cmdSpara.PerformClick()
        Dim saved As String = Temp("Natt.welritec_gk")
        ' Saved layout: the name, "Ja", the batch path, the time, then seven day flags from
        ' Monday. Only the last flag is set, matching checked index 6.
        Assert.That(IO.File.ReadAllLines(saved), [Is].EqualTo({"Natt.welritec_gk", "Ja", source, "12:00", "0", "0", "0", "0", "0", "0", "1"}))
        Assert.That(f.ListView1.Items.Cast(Of ListViewItem).Single().Text, [Is].EqualTo("Natt"))
        ' Restart drops the default forms, so the row must come back from the saved file.
        Assert.That(Restart().ListView1.Items.Cast(Of ListViewItem).Single().Text, [Is].EqualTo("Natt"))
    End Sub

    <Test>
    Public Sub NameTooShortToCutIsReportedAndTheDialogStaysOpen()
        Dim f As Form1 = Start()
        ' The file dialog takes any name that the user types.
        Dim other As String = Temp("a.bat")
        IO.File.WriteAllText(other, "")
        Answer(Press("Open", other))
        f.Button5.PerformClick()
        ' Saving under a name as short as "a.bat" is expected to log an error, keep the dialog
        ' open and add no row.
        Global.RalbeTia.My.Forms.frmNy.cmdSpara.PerformClick()
        Assert.That(Info(f).Last(), Does.StartWith("FEL: "))
        Assert.That(Global.RalbeTia.My.Forms.frmNy.Visible, [Is].True)
        Assert.That(f.ListView1.Items.Count, [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub DropTakesOneBatchFileOnly()
        Dim f As Form1 = Start()
        Dim batch As String = Temp("Drop.welritec_batch"), text As String = Temp("Drop.txt"), folder As String = Temp("Drop.mapp")
        IO.File.WriteAllText(batch, "")
        IO.File.WriteAllText(text, "")
        Directory.CreateDirectory(folder)
        ' Each drag starts with Effect Move, so a refused drop shows only if the enter handler
        ' sets it to None.
        Dim drag = Function(files As String()) New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.Copy Or DragDropEffects.Move, DragDropEffects.Move)
        ' Refused: a folder, two files at once (the same batch twice), and one file of another
        ' extension.
        For Each refused As String() In New String()() {New String() {folder}, New String() {batch, batch}, New String() {text}}
            Dim args As DragEventArgs = drag(refused)
            Raise(f.ListView1, "OnDragEnter", args)
            Assert.That(args.Effect, [Is].EqualTo(DragDropEffects.None), String.Join(", ", refused))
        Next
        Dim accepted As DragEventArgs = drag({batch})
        Raise(f.ListView1, "OnDragEnter", accepted)
        Assert.That(accepted.Effect, [Is].EqualTo(DragDropEffects.Copy))
        Raise(f.ListView1, "OnDragDrop", accepted)
        Dim ny As frmNy = Global.RalbeTia.My.Forms.frmNy
        Assert.That({ny.Visible, ny.Text, ny.lblfilnamn.Text, ny.lblfilsökväg.Text, ny.txtstarttid.Text, ny.chkaktiv.Checked},
                    [Is].EqualTo({True, "Ny", "Drop.welritec_gk", batch, "12:00", True}))
    End Sub

    <Test>
    Public Sub EditRewritesTheRowAndItsOwnFile()
        Dim file As String = Job("Jobb A", "Ja", "/nowhere/a.welritec_batch", "09:00", "1000001")
        Dim f As Form1 = Start()
        ' The edited row is the focused one; the double-click itself carries only a button, a
        ' click count and a position.
        f.ListView1.Items(0).Focused = True
        Raise(f.ListView1, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
        Dim ny As frmNy = Global.RalbeTia.My.Forms.frmNy
        Assert.That({ny.Text, ny.lblfilnamn.Text, ny.txtstarttid.Text, ny.chkaktiv.Checked}, [Is].EqualTo({"Ändra", "Jobb A.welritec_gk", "09:00", True}))
        ' "1000001" ticks Monday and Sunday, indices 0 and 6.
        Assert.That(ny.listdagar.CheckedIndices.Cast(Of Integer), [Is].EqualTo({0, 6}))
        ny.txtstarttid.Text = "18:30"
        ny.chkaktiv.Checked = False
        ny.listdagar.SetItemChecked(2, True)
        ny.cmdSpara.PerformClick()
        Dim row As ListViewItem = f.ListView1.Items(0)
        Assert.That({row.Text, row.SubItems(1).Text, row.SubItems(2).Text, row.SubItems(6).Text, row.SubItems(11).Text}, [Is].EqualTo({"Jobb A", "Nej", "-", "1", "18:30"}))
        ' The same file is rewritten, with no second file beside it: Monday, the newly ticked
        ' third day and Sunday, "Nej" and "18:30".
        Assert.That(IO.File.ReadAllLines(file), [Is].EqualTo({"Jobb A.welritec_gk", "Nej", "/nowhere/a.welritec_batch", "18:30", "1", "0", "1", "0", "0", "0", "1"}))
        Assert.That(Directory.GetFiles(Dir, "*.welritec_gk"), [Is].EqualTo({file}))
    End Sub

    <Test>
    Public Sub DeleteAsksAndRemovesFileAndRow()
        Dim first As String = Job("Jobb A", "Ja", "/nowhere/a.welritec_batch", "09:00", "1000000")
        Dim second As String = Job("Jobb B", "Ja", "/nowhere/b.welritec_batch", "09:00", "1000000")
        Dim f As Form1 = Start()
        Dim row As ListViewItem = f.ListView1.Items.Cast(Of ListViewItem).First(Function(r) r.Text = "Jobb B")
        row.Focused = True
        ' The first answer is No, which must keep both file and row; the second is Yes.
        Answer(Press("No"))
        f.cmdtabortjobb.PerformClick()
        Assert.That(IO.File.Exists(second) AndAlso f.ListView1.Items.Count = 2, [Is].True)
        Answer(Press("Yes"))
        f.cmdtabortjobb.PerformClick()
        Assert.That(IO.File.Exists(second), [Is].False)
        Assert.That(f.ListView1.Items.Cast(Of ListViewItem).Single().Text, [Is].EqualTo("Jobb A"))
        Assert.That(Restart().ListView1.Items.Count, [Is].EqualTo(1))
    End Sub

    ''' <summary>
    ''' Times 17:00, 09:00 and 12:00 sort as A, C, B on the first click of column 11 and reverse on
    ''' the second. A click on another column sorts ascending again.
    ''' </summary>
    <Test>
    Public Sub ColumnClickSortsAndASecondClickReverses()
        Job("B", "Ja", "/nowhere/b", "17:00", "1000000")
        Job("A", "Ja", "/nowhere/a", "09:00", "1000000")
        Job("C", "Ja", "/nowhere/c", "12:00", "1000000")
        Dim f As Form1 = Start()
        Dim names = Function() String.Concat(f.ListView1.Items.Cast(Of ListViewItem).Select(Function(r) r.Text))
        Raise(f.ListView1, "OnColumnClick", New ColumnClickEventArgs(11))
        Assert.That(names(), [Is].EqualTo("ACB"))
        Raise(f.ListView1, "OnColumnClick", New ColumnClickEventArgs(11))
        Assert.That(names(), [Is].EqualTo("BCA"))
        Raise(f.ListView1, "OnColumnClick", New ColumnClickEventArgs(0))
        Assert.That(names(), [Is].EqualTo("ABC"))
    End Sub
End Class
