' Keeps a schedule of jobs, each a batch file path with Monday-to-Sunday flags and an "HH:mm"
' start time, loaded from .welritec_gk files in the startup folder into ListView1. Timer2 drives
' the schedule. On each tick it asks cmduppdateralista to recompute the "next run" texts when the
' day has changed, and asks cmdläslista to launch every active job due in the current minute.
' Hidden command buttons act as internal procedures called through PerformClick. Every method
' depends on one column layout: 0 name, 1 active, 2 next run, 3 path, 4–10 Monday–Sunday, 11 time.
' Errors go to listkördajobb prefixed "FEL: ".
Imports System.IO
Imports System.ComponentModel

Public Class Form1
    ''' <summary>
    ''' Writes the next-run text into column 2 of every row: "Idag", "Imorgon", "Om n dagar", "Nästa
    ''' vecka", or "-" for inactive rows. It also builds the status label, the tray text and the
    ''' tooltip. Runs still due today are collected in listordning and replace any next-day status.
    ''' It is called after a job starts (Timer1), on a change of day (cmduppdateralista) and after a
    ''' deletion.
    ''' </summary>
    Sub uppdateralistanärsomhelst()
        Try
            '*** 
            ' Version 1
            '*** 
            Dim statustext As String = ""
            Dim veckodag As Integer
            ' Indices 0..7 exist; 0 stays unused so that 1..7 can mean Monday..Sunday, matching
            ' veckodag.
            Dim dagar(7) As Integer
            lblstatus.Text = ""
            ' Weekday with Sunday first gives Sunday = 1 … Saturday = 7. This shifts it to
            ' Monday = 1 … Sunday = 7 so dagar(i) matches SubItems(3 + i). Example: Monday 2 →
            ' 1, Sunday 1 → 7.
            veckodag = Weekday(Now, FirstDayOfWeek.Sunday)
            If veckodag = 1 Then
                veckodag = 7
            Else
                veckodag -= 1
            End If
            ' listordning gathers today's remaining runs across all jobs, so it is emptied once
            ' per refresh and not per job.
            listordning.Items.Clear()
            For Each jobb As ListViewItem In Me.ListView1.Items
                For i As Integer = 1 To 7
                    dagar(i) = 0
                Next
                ' ListBox1 is a scratch list of day offsets for the current job only; after the
                ' scan, item 0 is the nearest later day.
                ListBox1.Items.Clear()
                Dim jobbnamn As String = jobb.SubItems(0).Text
                If jobb.SubItems(1).Text = "Ja" Then ' endast för aktiva jobb
                    If jobb.SubItems(4).Text = "1" Then dagar(1) = 1
                    If jobb.SubItems(5).Text = "1" Then dagar(2) = 1
                    If jobb.SubItems(6).Text = "1" Then dagar(3) = 1
                    If jobb.SubItems(7).Text = "1" Then dagar(4) = 1
                    If jobb.SubItems(8).Text = "1" Then dagar(5) = 1
                    If jobb.SubItems(9).Text = "1" Then dagar(6) = 1
                    If jobb.SubItems(10).Text = "1" Then dagar(7) = 1
                    Dim starttid As String = jobb.SubItems(11).Text
                    ' TimeString is "HH:mm:ss" in 24-hour form, so the first five characters are
                    ' "HH:mm". The string comparison orders times correctly only for zero-padded
                    ' values, e.g. "09:30" < "17:00".
                    Dim nutid As String = (TimeString.Substring(0, 5))
                    ' Example: Monday at 10:15 with the Monday flag set and start "23:22" gives
                    ' "Idag". At 23:30 the same job falls through to the later-days search below.
                    If dagar(veckodag) = 1 And (starttid >= nutid) Then
                        jobb.SubItems(2).Text = "Idag"
                        listordning.Items.Add("Kl " & starttid & ": " & jobbnamn)

                    Else
                        If veckodag = 7 Then
                            'nästa vecka, för det är ju söndag
                            ListBox1.Items.Add("8")

                        Else
                            ' Only the days after today up to Sunday are scanned, in increasing
                            ' order, so offsets come out nearest first. Example: Tuesday (2) with
                            ' Wednesday and Friday set gives 1 and 3, so the result is "Imorgon".
                            ' A day earlier in the week, or today once its time has passed, is not
                            ' found and leads to "Nästa vecka".
                            For i As Integer = (veckodag + 1) To 7
                                If dagar(i) = 1 Then
                                    Dim y As Integer = i - veckodag
                                    If y < 0 Then
                                        ListBox1.Items.Add("8")
                                    Else
                                        ListBox1.Items.Add(y)
                                    End If
                                End If
                            Next
                        End If
                        ' An empty list means no flagged day remains this week.
                        If ListBox1.Items.Count = 0 Then
                            jobb.SubItems(2).Text = "Nästa vecka"
                            ' Each job outside today overwrites the label, so after the loop it
                            ' reflects the last such row in ListView1 order, unless today's runs
                            ' replace it further down.
                            lblstatus.Text = "Status: Nästa jobb körs nästa vecka"
                        Else

                            ' Entries are Integer offsets or the string "8". Under late binding
                            ' the comparison converts both sides to numbers, so "8" matches 8 in
                            ' the next test.
                            If ListBox1.Items.Item(0) = 1 Then
                                jobb.SubItems(2).Text = "Imorgon"
                                lblstatus.Text = "Status: Nästa jobb körs imorgon"
                            Else
                                If ListBox1.Items.Item(0) = 8 Then
                                    jobb.SubItems(2).Text = "Nästa vecka"
                                    lblstatus.Text = "Status: Nästa jobb körs nästa vecka"
                                Else
                                    jobb.SubItems(2).Text = "Om " & ListBox1.Items.Item(0) & " dagar"
                                    lblstatus.Text = "Status: Nästa jobb körs om " & ListBox1.Items.Item(0) & " dagar"

                                End If

                            End If
                        End If
                    End If
                Else
                    jobb.SubItems(2).Text = "-"
                End If
            Next
            ' This fallback applies when no active job set the label, for example when every row
            ' is "Nej" or the list is empty.
            If lblstatus.Text = "" Then
                lblstatus.Text = "Status: väntar"
            End If
            If statustext <> "" Then
                lblstatus.Text = statustext
            End If
            ' Example: "Kl 23:22: Jobb 1" and "Kl 17:00: Jobb 2" become "Status: Kl 23:22: Jobb 1
            ' // Kl 17:00: Jobb 2". They appear in row order, not time order.
            If listordning.Items.Count > 0 Then
                statustext = ""
                For i As Integer = 0 To listordning.Items.Count - 1
                    If statustext = "" Then
                        statustext = "Status: " & listordning.Items(i).ToString
                    Else
                        statustext &= " // " & listordning.Items(i).ToString
                    End If
                Next
                lblstatus.Text = statustext
            End If

            ' Colouring runs after column 2 is filled, because cmdfärglägg reads "Idag" from it.
            cmdfärglägg.PerformClick()
            ' NotifyIcon.Text is limited to 63 characters on .NET Framework, and longer text
            ' throws. When no job runs today, statustext is still "" and the tray text is cleared.
            If statustext.Length > 63 Then statustext = statustext.Substring(0, 63)
            NotifyIcon1.Text = statustext
            ' The tooltip carries the full label text, which the tray text above may have cut to
            ' 63 characters.
            ToolTip1.SetToolTip(lblstatus, lblstatus.Text)
        Catch ex As Exception
            listkördajobb.Items.Add("FEL: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets up the same twelve-column layout as Form1_Load, with visible widths, and adds two
    ''' sample rows. The columns are added to any that already exist.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ListView1.View = View.Details
            ListView1.GridLines = True
            ListView1.FullRowSelect = True

            ListView1.Columns.Add("Jobb", 150)
            ListView1.Columns.Add("Aktiv", 70)
            ListView1.Columns.Add("Nästa körning", 120)
            ListView1.Columns.Add("Sökväg", 120)
            ListView1.Columns.Add("Måndag", 10)
            ListView1.Columns.Add("Tisdag", 10)
            ListView1.Columns.Add("Onsdag", 10)
            ListView1.Columns.Add("Torsdag", 10)
            ListView1.Columns.Add("Fredag", 10)
            ListView1.Columns.Add("Lördag", 10)
            ListView1.Columns.Add("Söndag", 10)
            ListView1.Columns.Add("Tid", 120)

            ' testrader
            Dim rad(11) As String
            ' One string per column, 0 to 11. Rows 4–10 hold "1" or "0" for Monday–Sunday, and row
            ' 11 holds the "HH:mm" time.
            rad(0) = "Jobb 1"
            rad(1) = "Ja"
            rad(2) = "?"
            rad(3) = "c:\test\fil.fil"
            rad(4) = "1"
            rad(5) = "0"
            rad(6) = "1"
            rad(7) = "0"
            rad(8) = "1"
            rad(9) = "0"
            rad(10) = "1"
            rad(11) = "23:22"
            ' Element 0 becomes the item text (SubItems(0)) and the remaining elements become
            ' subitems 1–11.
            Dim itm As New ListViewItem(rad)
            ListView1.Items.Add(itm)

            rad(0) = "Jobb 2"
            rad(1) = "Ja"
            rad(2) = "?"
            rad(3) = "c:\test\fil2.fil"
            rad(4) = "0"
            rad(5) = "1"
            rad(6) = "0"
            rad(7) = "1"
            rad(8) = "0"
            rad(9) = "1"
            rad(10) = "0"
            rad(11) = "17:00"
            itm = New ListViewItem(rad)
            ListView1.Items.Add(itm)
        Catch ex As Exception
            listkördajobb.Items.Add("FEL: " & ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged

    End Sub

    Private Sub ListView1_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged

    End Sub

    Private Sub ListView1_Click(sender As Object, e As EventArgs) Handles ListView1.Click
    End Sub
    ''' <summary>
    ''' Timer1 is one-shot: cmdläslista enables it after launching a job, and this handler refreshes
    ''' the statuses once, then disables it again.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        uppdateralistanärsomhelst()
        Timer1.Enabled = False
    End Sub

    ''' <summary>
    ''' Launches every active job whose weekday flag is set and whose time equals the current
    ''' "HH:mm". The static Mnu stores the last minute handled. Because Timer2 fires every 40 s, one
    ''' minute can see two ticks, and the guard stops a second launch. Example: ticks at 17:00:10
    ''' and 17:00:50 both read minute 0, so the second one exits.
    ''' </summary>
    Private Sub cmdläslista_Click(sender As Object, e As EventArgs) Handles cmdläslista.Click
        Try

            '*** 
            ' Version 1
            '*** 
            Dim veckodag As Integer

            Dim jobbnamn As String
            Dim sökväg As String
            ' 40 000 ms is shorter than a minute, so every clock minute gets at least one tick.
            ' The exact-match test below would miss any minute without a tick.
            Timer2.Interval = 40000
            Static Mnu As Integer
            ' *** 
            ' Vår kända loop som kollar om det är dags att slå igång något jobb
            ' *****************************************************************
            If Mnu = Minute(Now) Then Exit Sub
            Mnu = Minute(Now)
            Dim dagar(7) As Integer
            veckodag = Weekday(Now, FirstDayOfWeek.Sunday)
            If veckodag = 1 Then
                veckodag = 7
            Else
                veckodag -= 1
            End If
            For Each jobb As ListViewItem In Me.ListView1.Items
                For i As Integer = 1 To 7
                    dagar(i) = 0
                Next
                ListBox1.Items.Clear()
                jobbnamn = jobb.SubItems(0).Text
                sökväg = jobb.SubItems(3).Text
                If jobb.SubItems(1).Text = "Ja" Then ' endast för aktiva jobb
                    If jobb.SubItems(4).Text = "1" Then dagar(1) = 1
                    If jobb.SubItems(5).Text = "1" Then dagar(2) = 1
                    If jobb.SubItems(6).Text = "1" Then dagar(3) = 1
                    If jobb.SubItems(7).Text = "1" Then dagar(4) = 1
                    If jobb.SubItems(8).Text = "1" Then dagar(5) = 1
                    If jobb.SubItems(9).Text = "1" Then dagar(6) = 1
                    If jobb.SubItems(10).Text = "1" Then dagar(7) = 1
                    Dim nutid As String = (TimeString.Substring(0, 5))
                    ' Equality, not ">=", so a job fires only during the one minute that matches
                    ' its stored time.
                    If dagar(veckodag) = 1 And (jobb.SubItems(11).Text = nutid) Then
                        'Kör nu
                        If System.IO.File.Exists(sökväg) Then
                            ' The .welritec_batch path is opened through its file association.
                            Process.Start(sökväg)


                            ' The run log gets the current date-time and the job name, and the
                            ' tray balloon announces the start for 4 s.
                            listkördajobb.Items.Add(Now & " - " & jobbnamn)
                            NotifyIcon1.BalloonTipText = "Startar jobb " & jobbnamn & "."
                            NotifyIcon1.BalloonTipTitle = "RalbeTia"
                            NotifyIcon1.ShowBalloonTip(4000)
                            ' Schedules a single status refresh through Timer1_Tick.
                            Timer1.Enabled = True
                        Else
                            ' A missing batch file is only logged; the job remains in the list and
                            ' is tried again on its next scheduled minute.
                            listkördajobb.Items.Add("FEL: " & jobbnamn & " har fel sökväg.")

                        End If
                    End If
                End If
            Next


            '*** 
            ' Slut på loop
            ' 
            ' *****************************************************************

        Catch ex As Exception
            listkördajobb.Items.Add("FEL: " & ex.Message)
        End Try

    End Sub

    Private Sub txtvalddag_TextChanged(sender As Object, e As EventArgs)

    End Sub


    ''' <summary>
    ''' The order matters: statuses are refreshed on a day change before due jobs are launched. The
    ''' static tick counter triggers the version check on the first tick and at tick 1380, which is
    ''' 55 200 s (about 15 h 20 min) at the 40 s interval. No other tick value triggers it.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        Static cntuppgradera As Long
        cmduppdateralista.PerformClick()
        cmdläslista.PerformClick()

        If cntuppgradera = 0 Or cntuppgradera = 1380 Then cmdprogramversion.PerformClick()

        cntuppgradera += 1
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Mono raises Load again when a change of ShowInTaskbar recreates the window handle;
        ' the body runs only the first time, or the columns and jobs would be added twice.
        Static laddad As Boolean
        If laddad Then Exit Sub
        laddad = True
        Try
            ' Storlekar
            Me.Width = 727
            Me.Height = 465

            ' Framställ listan (alla jobb)
            ListView1.View = View.Details
            ListView1.GridLines = True
            ListView1.FullRowSelect = True

            ListView1.Columns.Add("Jobb", 250)
            ListView1.Columns.Add("Aktiv", 70)
            ListView1.Columns.Add("Nästa körning", 100)
            ' Zero widths hide the path, day and hidden columns while keeping their values in each
            ' row for the other methods.
            ListView1.Columns.Add("Sökväg", 0)
            ListView1.Columns.Add("Måndag", 0)
            ListView1.Columns.Add("Tisdag", 0)
            ListView1.Columns.Add("Onsdag", 0)
            ListView1.Columns.Add("Torsdag", 0)
            ListView1.Columns.Add("Fredag", 0)
            ListView1.Columns.Add("Lördag", 0)
            ListView1.Columns.Add("Söndag", 0)
            ListView1.Columns.Add("Tid", 70)

            ' Job files are loaded only after the columns exist, because each row fills all twelve
            ' of them.
            cmdladdafiler.PerformClick()

            ' ladda inställningar
            Dim filsökväg As String = Application.StartupPath
            If File.Exists(filsökväg & "\settings.gk") Then
                FileOpen(1, filsökväg & "\settings.gk", OpenMode.Input)
                Dim variabel As String
                variabel = LineInput(1)
                frmsetup.txtsökväg.Text = variabel
                variabel = LineInput(1)
                frmsetup.txtsökväglog.Text = variabel
                variabel = LineInput(1)
                frmsetup.chkstartamedwindows.Checked = CBool(variabel)
                variabel = LineInput(1)
                frmsetup.chkstartaminimerad.Checked = CBool(variabel)
                variabel = LineInput(1)
                frmsetup.chkprogramuppdatering.Checked = CBool(variabel)
                variabel = LineInput(1)
                frmsetup.txtsökuppdateringdatum.Text = variabel
                ' Tag keeps the date as read from the file, alongside the editable text.
                frmsetup.txtsökuppdateringdatum.Tag = variabel
                FileClose(1)
            End If
            ' ladda eventuell minimerad
            If frmsetup.chkstartaminimerad.Checked = True Then
                ' When starting minimized the window is hidden and removed from the taskbar,
                ' leaving the tray icon as the only way back (NotifyIcon1_MouseClick).
                Me.Hide()
                Me.ShowInTaskbar = False
                NotifyIcon1.BalloonTipText = "RalbeTia körs minimerat."
                NotifyIcon1.Visible = True
                NotifyIcon1.ShowBalloonTip(5000)
            End If

        Catch ex As Exception
            listkördajobb.Items.Add("FEL: " & ex.Message)
            ' File number 1 is shared with cmdladdafiler. Closing it here releases settings.gk if
            ' a read or CBool failed partway through.
            FileClose(1)
        End Try
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Nytt jobb
        Try
            ' New job: after a batch file is picked, frmNy is prefilled with its name, path and
            ' defaults, then shown.
            OpenFileDialog1.Filter = "Freefilesync batchfiler (*.welritec_batch)|*.welritec_batch"

            ' The name is cleared before the dialog, so it is still "" after Cancel and the test
            ' below skips the rest.
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.ShowDialog()
            If OpenFileDialog1.FileName <> "" Then
                frmNy.lblfilnamn.Text = OpenFileDialog1.SafeFileName
                frmNy.lblfilsökväg.Text = OpenFileDialog1.FileName
                ' Drops the 5 characters "batch" and appends "gk": "x.welritec_batch" becomes
                ' "x.welritec_gk", the job file name.
                frmNy.lblfilnamn.Text = frmNy.lblfilnamn.Text.Substring(0, frmNy.lblfilnamn.Text.Length - 5) & "gk"

                ' defaultvärden:
                frmNy.txtstarttid.Text = "12:00"
                ' Checklist items 0–6 are Monday–Sunday, the same mapping Button6 uses; new jobs
                ' default to Sunday only, at 12:00 and active.
                frmNy.listdagar.SetItemChecked(0, False)
                frmNy.listdagar.SetItemChecked(1, False)
                frmNy.listdagar.SetItemChecked(2, False)
                frmNy.listdagar.SetItemChecked(3, False)
                frmNy.listdagar.SetItemChecked(4, False)
                frmNy.listdagar.SetItemChecked(5, False)
                frmNy.listdagar.SetItemChecked(6, True)
                frmNy.chkaktiv.Checked = True
                frmNy.Text = "Ny"
                frmNy.Show(Me)
            End If
        Catch ex As Exception
            listkördajobb.Items.Add("FEL: " & ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Edit: copies the focused row into frmNy. Item text, path, days, active flag and time are
    ''' mapped back from the fixed column indices.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click

        'ändra markerat jobb
        Try
            If ListView1.Items.Count = 0 Then Exit Sub
            If ListView1.FocusedItem Is Nothing Then Exit Sub

            frmNy.Text = "Ändra"
            ' läs in variabler
            frmNy.lblmarkerad.Text = ListView1.FocusedItem.Index

            ' defaultvärden:
            frmNy.listdagar.SetItemChecked(0, False)
            ' All seven days are cleared first, so only the flags of the edited row remain
            ' checked.
            frmNy.listdagar.SetItemChecked(1, False)
            frmNy.listdagar.SetItemChecked(2, False)
            frmNy.listdagar.SetItemChecked(3, False)
            frmNy.listdagar.SetItemChecked(4, False)
            frmNy.listdagar.SetItemChecked(5, False)
            frmNy.listdagar.SetItemChecked(6, False)
            ' Subitems 4–10 map to checklist items 0–6; only the exact text "1" counts as set.
            If ListView1.FocusedItem.SubItems(4).Text = "1" Then frmNy.listdagar.SetItemChecked(0, True)
            If ListView1.FocusedItem.SubItems(5).Text = "1" Then frmNy.listdagar.SetItemChecked(1, True)
            If ListView1.FocusedItem.SubItems(6).Text = "1" Then frmNy.listdagar.SetItemChecked(2, True)
            If ListView1.FocusedItem.SubItems(7).Text = "1" Then frmNy.listdagar.SetItemChecked(3, True)
            If ListView1.FocusedItem.SubItems(8).Text = "1" Then frmNy.listdagar.SetItemChecked(4, True)
            If ListView1.FocusedItem.SubItems(9).Text = "1" Then frmNy.listdagar.SetItemChecked(5, True)
            If ListView1.FocusedItem.SubItems(10).Text = "1" Then frmNy.listdagar.SetItemChecked(6, True)
            ' Same "<name>.welritec_gk" naming that loading and deleting rely on.
            frmNy.lblfilnamn.Text = ListView1.FocusedItem.SubItems(0).Text & ".welritec_gk"
            frmNy.lblfilsökväg.Text = ListView1.FocusedItem.SubItems(3).Text
            If ListView1.FocusedItem.SubItems(1).Text = "Ja" Then
                frmNy.chkaktiv.Checked = True
            Else
                frmNy.chkaktiv.Checked = False
            End If
            frmNy.txtstarttid.Text = ListView1.FocusedItem.SubItems(11).Text
            ' visa formulär
            frmNy.Show(Me)
        Catch ex As Exception
            listkördajobb.Items.Add("FEL: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Reads every *.welritec_gk file in the startup folder into one ListView1 row. Any exception
    ''' stops the loop, so files after a bad one are not loaded during that call.
    ''' </summary>
    Private Sub cmdladdafiler_Click(sender As Object, e As EventArgs) Handles cmdladdafiler.Click
        Try
            Dim di As New IO.DirectoryInfo(System.Windows.Forms.Application.StartupPath)
            Dim diar1 As IO.FileInfo() = di.GetFiles("*.welritec_gk")
            Dim dra2 As IO.FileInfo
            'benämning, aktivitet, idagellernästavecka, sökväg, måndag, tisdag, onsdag,
            'torsdag fredag lördag söndag, tid

            Dim row1(11) As String
            For Each dra2 In diar1
                ' .welritec_gk layout, one value per line: name, "Ja" or other, batch path, time
                ' "HH:mm", then Monday to Sunday as "1" or "0". The time comes before the days
                ' here but after them in the columns.
                FileOpen(1, dra2.FullName, OpenMode.Input)
                ' Declared as Object, so Substring and the "Ja" comparison below are resolved at
                ' run time.
                Dim variabel As Object
                variabel = LineInput(1)
                ' Strips the last 12 characters, the length of ".welritec_gk": "Jobb 1.welritec_gk" gives
                ' "Jobb 1". A first line shorter than 12 characters throws and stops loading
                ' the remaining files.
                variabel = variabel.Substring(0, variabel.Length - 12)
                row1(0) = variabel

                variabel = LineInput(1)
                ' Any value other than "Ja" becomes "Nej", so column 1 holds only those two
                ' values.
                If variabel = "Ja" Then
                    row1(1) = "Ja"
                Else
                    row1(1) = "Nej"
                End If

                'Nästa körning
                row1(2) = "?"

                variabel = LineInput(1)
                'Sökväg
                row1(3) = variabel

                variabel = LineInput(1)
                'Körtid
                row1(11) = variabel
                variabel = LineInput(1)
                'måndag
                row1(4) = variabel
                variabel = LineInput(1)
                'tisdag
                row1(5) = variabel

                'onsdag
                variabel = LineInput(1)
                row1(6) = variabel

                'torsdag
                variabel = LineInput(1)
                row1(7) = variabel
                'fredag
                variabel = LineInput(1)
                row1(8) = variabel
                'lördag
                variabel = LineInput(1)
                row1(9) = variabel
                'söndag
                variabel = LineInput(1)
                row1(10) = variabel

                ' vi är klar, stäng filen
                FileClose(1)

                ' row1 is reused for every file, but each of its twelve elements is assigned again
                ' before each row is built.
                Dim itm1 As New ListViewItem(row1)
                ListView1.Items.Add(itm1)
            Next
            ' Selecting row 0 gives the edit, run and delete buttons a row to act on at start-up.
            If ListView1.Items.Count > 0 Then ListView1.Items(0).Selected = True
        Catch ex As Exception
            listkördajobb.Items.Add("FEL: " & ex.Message)
            ' Closes a job file that was left open when a read failed partway through it.
            FileClose(1)
        End Try
    End Sub
    ''' <summary>
    ''' Double-clicking a row opens the same edit dialog as Button6.
    ''' </summary>
    Private Sub ListView1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseDoubleClick
        Button6.PerformClick()
    End Sub
    Private Sub NotifyIcon1_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
    End Sub
    Private Sub NotifyIcon1_MouseClick(sender As Object, e As MouseEventArgs) Handles NotifyIcon1.MouseClick
        ' Restores a window that was minimized or hidden at start-up; Form1_Resize then brings
        ' back the taskbar entry.
        Me.WindowState = FormWindowState.Normal
        Me.Show()
    End Sub
    Private Sub Form1_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize


        If Me.WindowState = FormWindowState.Minimized Then
            ' When minimized, the taskbar entry is dropped, so only the tray icon remains.
            Me.ShowInTaskbar = False
        Else
            Me.ShowInTaskbar = True
        End If


        ' The helper buttons and listordning are pushed 100 px past the right edge at any width,
        ' so they stay off-screen while their PerformClick calls keep working.
        cmdfärglägg.Left = Me.Width + 100
        Button1.Left = Me.Width + 100
        cmdläslista.Left = Me.Width + 100
        cmdladdafiler.Left = Me.Width + 100
        cmduppdateralista.Left = Me.Width + 100
        listordning.Left = Me.Width + 100
        cmdprogramversion.Left = Me.Width + 100
        cmdladdasenastelogg.Left = Me.Width + 100
        ListView1.Width = Me.Width - 132
        listkördajobb.Width = Me.Width - 132
        txtsenastelogg.Width = Me.Width - 36
        Button5.Left = Me.Width - 114
        Button6.Left = Me.Width - 114
        cmdtabortjobb.Left = Me.Width - 114
        cmdkörnu.Left = Me.Width - 114
        cmdOm.Left = Me.Width - 114
        cmdvisalog.Left = Me.Width - 114
        cmdsenastelogg.Left = Me.Width - 114
        ' The minimum width is enforced after the controls are placed; setting Width raises Resize
        ' again, which lays them out once more.
        If Me.Width < 350 Then Me.Width = 350
        ' The button caption is the layout state. With the log hidden the list takes everything
        ' above the run log; with it shown, list and log text box split the height. Example:
        ' Height 621 gives 621 / 2 = 310.5. The log box gets 310.5 − 110 = 200.5, which is rounded
        ' to even, giving 200.
        If cmdsenastelogg.Text = "Visa senaste logg >>" Then
            If Me.Height < 400 Then Me.Height = 400

            ListView1.Height = Me.Height - (listkördajobb.Height) - 100
            Label6.Top = ListView1.Height + 30
            listkördajobb.Top = ListView1.Height + 50

        Else
            If Me.Height < 470 Then Me.Height = 470
            ListView1.Height = Me.Height / 2 - listkördajobb.Height
            Label6.Top = ListView1.Height + 30
            listkördajobb.Top = ListView1.Height + 50
            txtsenastelogg.Top = ListView1.Height + 60 + listkördajobb.Height
            txtsenastelogg.Height = Me.Height / 2 - 110
        End If
    End Sub

    ''' <summary>
    ''' -1 matches no column index, so the first click on any column counts as a new sort column.
    ''' </summary>
    Private sortColumn As Integer = -1

    ''' <summary>
    ''' Clicking a new column sorts it ascending; clicking the same column again flips the
    ''' direction.
    ''' </summary>
    Private Sub ListView1_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles ListView1.ColumnClick
        If (e.Column <> sortColumn) Then

            ' Set the sort column to the new column.
            sortColumn = e.Column
            ' Set the sort order to ascending by default.
            ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
        Else
            ' Determine what the last sort order was and change it.
            If (ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending) Then
                ListView1.Sorting = System.Windows.Forms.SortOrder.Descending
            Else
                ListView1.Sorting = System.Windows.Forms.SortOrder.Ascending
            End If
        End If

        ' Call the sort method to manually sort.
        ListView1.Sort()

        ' Set the ListViewItemSorter property to a new ListViewItemComparer
        ' object to sort the items in the ListView.
        ListView1.ListViewItemSorter = New ListViewItemComparer(e.Column, ListView1.Sorting)

    End Sub
    Private Sub cmduppdateralista_Click(sender As Object, e As EventArgs) Handles cmduppdateralista.Click
        ' veckodag is Static and starts at 0, which Weekday never returns, so the first call
        ' always refreshes. After that only a change of day does.
        Static veckodag As Integer
        Try
            ' ändast om det är en ändring...:
            If veckodag = Weekday(Now, FirstDayOfWeek.Sunday) Then Exit Sub

            veckodag = Weekday(Now, FirstDayOfWeek.Sunday)
            ' The full refresh runs only on a day change; Timer2 calls this on every tick.
            uppdateralistanärsomhelst()
        Catch ex As Exception
            listkördajobb.Items.Add("FEL: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Colours the "Aktiv" cell: light steel blue for active rows, light green when the next run is
    ''' today, and the list background otherwise.
    ''' </summary>
    Private Sub cmdfärglägg_Click(sender As Object, e As EventArgs) Handles cmdfärglägg.Click

        For i = 0 To ListView1.Items.Count - 1

            ' Without this, the item's style would apply to every subitem and the per-cell
            ' BackColor would not show.
            ListView1.Items(i).UseItemStyleForSubItems = False
            If ListView1.Items(i).SubItems.Count > 1 Then
                ' The colour is reset first, so a row that became inactive or is no longer "Idag"
                ' loses its old colour.
                ListView1.Items(i).SubItems(1).BackColor = ListView1.BackColor

                If ListView1.Items(i).SubItems(1).Text = "Ja" Then ' Aktiv
                    ListView1.Items(i).SubItems(1).BackColor = Color.LightSteelBlue
                End If

                ' Checked after "Ja", so green takes priority over blue for rows running today.
                If ListView1.Items(i).SubItems(2).Text = "Idag" Then
                    ListView1.Items(i).SubItems(1).BackColor = Color.LightGreen
                End If
            End If
        Next
    End Sub


    Private Sub Form1_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
    End Sub


    ''' <summary>
    ''' Runs the focused job immediately, with the same file-existence check as the scheduler. It
    ''' leaves Mnu and Timer1 untouched, so statuses are not refreshed.
    ''' </summary>
    Private Sub cmdkörnu_Click(sender As Object, e As EventArgs) Handles cmdkörnu.Click
        Try
            ' Manuellt kör
            If ListView1.Items.Count = 0 Then Exit Sub
            If ListView1.FocusedItem Is Nothing Then Exit Sub
            If System.IO.File.Exists(ListView1.FocusedItem.SubItems(3).Text) Then
                Process.Start(ListView1.FocusedItem.SubItems(3).Text)
                listkördajobb.Items.Add(Now & " - " & ListView1.FocusedItem.SubItems(0).Text)
            Else
                listkördajobb.Items.Add("FEL: " & ListView1.FocusedItem.SubItems(0).Text & " har fel sökväg.")
            End If
        Catch ex As Exception
            listkördajobb.Items.Add("FEL: " & ex.Message)
        End Try
    End Sub

    Private Sub cmdvisalog_Click(sender As Object, e As EventArgs) Handles cmdvisalog.Click
        ' The job log viewer needs the log folder from the settings form; without it, the settings
        ' open instead.
        If frmsetup.txtsökväg.Text <> "" Then
            frmlog.Show()
        Else
            MsgBox("Sökväg saknas. Inställningarna kommer nu öppnas där du anger mappen där FreeFileSync sparar sina loggfiler.")
            frmsetup.Show()
        End If
    End Sub

    Private Sub cmdOm_Click(sender As Object, e As EventArgs) Handles cmdOm.Click
        frmsetup.Show()

    End Sub

    ''' <summary>
    ''' Toggles the lower pane that shows LastSyncs.log. While shown, FileSystemWatcher1 reloads the
    ''' text whenever that file changes.
    ''' </summary>
    Private Sub cmdsenastelogg_Click(sender As Object, e As EventArgs) Handles cmdsenastelogg.Click
        Try


            If cmdsenastelogg.Text = "Visa senaste logg >>" Then
                If frmsetup.txtsökväglog.Text = "" Then
                    MsgBox("Sökväg saknas. Inställningarna kommer nu öppnas där du anger mappen där FreeFileSync sparar sin loggfil.")
                    frmsetup.Show()
                    Exit Sub
                End If
                ' Assigning a folder that does not exist throws. The catch below puts the message
                ' in the text box, and the pane stays closed.
                FileSystemWatcher1.Path = frmsetup.txtsökväglog.Text
                FileSystemWatcher1.Filter = "LastSyncs.log"
                FileSystemWatcher1.EnableRaisingEvents = True

                cmdsenastelogg.Text = "Dölj senaste logg <<"
                ' 621 is the expanded height and 465 the collapsed one, matching Form1_Load. Both
                ' layouts below recompute from Me.Height.
                Me.Height = 621
                txtsenastelogg.Visible = True

                cmdladdasenastelogg.PerformClick()
            Else
                ' dold:
                cmdsenastelogg.Text = "Visa senaste logg >>"
                Me.Height = 465
                txtsenastelogg.Visible = False
                FileSystemWatcher1.EnableRaisingEvents = False
            End If
            If cmdsenastelogg.Text = "Visa senaste logg >>" Then
                ' rutan borttagen
                If Me.Height < 400 Then Me.Height = 400

                ListView1.Height = Me.Height - (listkördajobb.Height) - 100
                Label6.Top = ListView1.Height + 30
                listkördajobb.Top = ListView1.Height + 50
            Else
                If Me.Height < 470 Then Me.Height = 470
                ListView1.Height = Me.Height / 2 - listkördajobb.Height
                Label6.Top = ListView1.Height + 30
                listkördajobb.Top = ListView1.Height + 50
                txtsenastelogg.Top = ListView1.Height + 60 + listkördajobb.Height
                txtsenastelogg.Height = Me.Height / 2 - 110
            End If
        Catch ex As Exception
            txtsenastelogg.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Every change to LastSyncs.log triggers a reload, so the pane follows the file as it is
    ''' rewritten.
    ''' </summary>
    Private Sub FileSystemWatcher1_Changed(sender As Object, e As FileSystemEventArgs) Handles FileSystemWatcher1.Changed
        cmdladdasenastelogg.PerformClick()
    End Sub

    ''' <summary>
    ''' Reads LastSyncs.log line by line and joins the lines with CRLF for the multiline text box.
    ''' Errors are swallowed, for example when the file is locked while being written, and the
    ''' previous text stays.
    ''' </summary>
    Private Sub cmdladdasenastelogg_Click(sender As Object, e As EventArgs) Handles cmdladdasenastelogg.Click
        Try
            Dim loggfil As String
            loggfil = frmsetup.txtsökväglog.Text & "\LastSyncs.log"
            Dim strText As String = ""

            If File.Exists(loggfil) Then
                Dim sr As StreamReader = New StreamReader(loggfil)

                Do While sr.Peek() <> -1
                    strText &= sr.ReadLine() & vbCrLf
                Loop
                sr.Close()
                txtsenastelogg.Text = strText
                ' Zero selection start and length put the caret at the top of the text instead of
                ' selecting it.
                txtsenastelogg.SelectionStart = 0
                txtsenastelogg.SelectionLength = 0
            Else
                txtsenastelogg.Text = "Filen finns inte (" & loggfil & ")"
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks for a newer program version at most once a week after the stored date, and only when
    ''' updates are enabled.
    ''' </summary>
    Private Sub cmdprogramversion_Click(sender As Object, e As EventArgs) Handles cmdprogramversion.Click
        Try
            If frmsetup.chkprogramuppdatering.Checked = False Then Exit Sub

            If frmsetup.txtsökuppdateringdatum.Text <> "" Then
                ' The stored text is parsed as a Date using the current culture's format.
                Dim sparatdatum As Date = CType(frmsetup.txtsökuppdateringdatum.Text, Date)
                Dim veckasedan As DateTime = DateTime.Now.AddDays(-7)
                ' A negative difference means the stored date falls within the last 7 days. Saved
                ' 3 days ago: (now − 7) − (now − 3) = −4 days, so the method exits. Saved 10 days
                ' ago gives +3, and the check runs.
                If veckasedan.Subtract(sparatdatum).TotalDays < 0 Then
                    Exit Sub
                End If
            End If
            Dim Url As String
            Url = "http://www.vendor.example/program/ralbetia_version.txt"
            Dim WC As New System.Net.WebClient
            Dim SR As New System.IO.StreamReader(WC.OpenRead(Url))

            lblprogramversion.Text = SR.ReadToEnd
            SR.Close()
            WC.Dispose()

            ' An exact string comparison: any difference from the downloaded text, including
            ' whitespace, is reported as a new version.
            If System.Windows.Forms.Application.ProductVersion <> lblprogramversion.Text Then
                ' The message starts with "Version", which listkördajobb_DoubleClick uses to
                ' recognise it.
                listkördajobb.Items.Add("Version " & lblprogramversion.Text & " finns att ladda hem. Dubbelklicka för att öppna hemsidan.")
            End If
        Catch ex As Exception
            ' Network and parse errors are swallowed, so the check simply does nothing when it
            ' fails.
            FileClose(1)
        End Try
    End Sub

    Private Sub listkördajobb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listkördajobb.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Double-clicking the version notice opens the web page and stores today's date. Because
    ''' cmdprogramversion reads the same text box, further checks pause for 7 days.
    ''' </summary>
    Private Sub listkördajobb_DoubleClick(sender As Object, e As EventArgs) Handles listkördajobb.DoubleClick
        Try
            If listkördajobb.Items.Count = 0 Then Exit Sub
            If listkördajobb.SelectedIndex < 0 Then Exit Sub
            ' Substring(0, 7) throws on texts shorter than seven characters; the empty catch turns
            ' that into doing nothing.
            Dim sträng As String = listkördajobb.Text.Substring(0, 7)
            If sträng = "Version" Then
                Call Process.Start("http:\\www.vendor.example")
                frmsetup.txtsökuppdateringdatum.Text = Today.Date
                ' Hands the new date to frmsetup.spara_setup.
                frmsetup.spara_setup()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the single dropped .welritec_batch file like Button5 does: name, path and the same
    ''' defaults are filled into frmNy.
    ''' </summary>
    Private Sub ListView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragDrop

        ' Get the file names.
        Dim arrFilenames() As String = e.Data.GetData("FileDrop", True)
        Dim strFileName As String = System.IO.Path.GetFileName(arrFilenames(0))
        frmNy.lblfilnamn.Text = strFileName
        frmNy.lblfilsökväg.Text = arrFilenames(0)
        ' Same ".welritec_batch" to ".welritec_gk" rename as Button5. DragEnter has already required
        ' exactly one .welritec_batch file.
        frmNy.lblfilnamn.Text = frmNy.lblfilnamn.Text.Substring(0, frmNy.lblfilnamn.Text.Length - 5) & "gk"


        ' defaultvärden:
        frmNy.txtstarttid.Text = "12:00"
        frmNy.listdagar.SetItemChecked(0, False)
        frmNy.listdagar.SetItemChecked(1, False)
        frmNy.listdagar.SetItemChecked(2, False)
        frmNy.listdagar.SetItemChecked(3, False)
        frmNy.listdagar.SetItemChecked(4, False)
        frmNy.listdagar.SetItemChecked(5, False)
        frmNy.listdagar.SetItemChecked(6, True)
        frmNy.chkaktiv.Checked = True
        frmNy.Text = "Ny"
        frmNy.Show(Me)
    End Sub
    ''' <summary>
    ''' Sets the drop effect to Copy only for acceptable data; any other case leaves the effect
    ''' unset or None, so the DragDrop handler never sees it.
    ''' </summary>
    Private Sub ListView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragEnter

        Dim arrFilenames() As String

        ' Make sure the data is either text or files before continueing.
        If ((e.AllowedEffect And DragDropEffects.Copy) = DragDropEffects.Copy) Then
            ' Drops are accepted only when copy is allowed, the first entry is not a folder,
            ' and it is a single file ending in .welritec_batch in any letter case.
            If e.Data.GetDataPresent("FileDrop", True) Then

                ' Get the filenames.
                arrFilenames = e.Data.GetData("FileDrop", True)

                ' Make sure it was not a directory
                If ((System.IO.File.GetAttributes(arrFilenames(0)) _
                    And System.IO.FileAttributes.Directory) = FileAttributes.Directory) Then

                    ' Set not allowed and return.
                    e.Effect = DragDropEffects.None
                    Exit Sub

                End If

                ' Make sure only a single file is beeing dropped. This line can be left out 
                ' to allow drops of multiple items. But then you will need to loop through
                ' the array to do something with each file.
                Dim strExtension As String = System.IO.Path.GetExtension(arrFilenames(0))
                If arrFilenames.Length <> 1 Or strExtension.ToLower() <> ".welritec_batch" Then

                    ' Set not allowed and return.
                    e.Effect = DragDropEffects.None
                    Exit Sub

                End If

                ' Set the Copy Drag and drop effect
                e.Effect = DragDropEffects.Copy

            End If
        End If
    End Sub

    Private Sub lblstatus_Click(sender As Object, e As EventArgs) Handles lblstatus.Click

    End Sub

    Private Sub ToolTip1_Popup(sender As Object, e As PopupEventArgs) Handles ToolTip1.Popup

    End Sub

    ''' <summary>
    ''' Deletes the focused job: its .welritec_gk file is removed, then its row, and the statuses
    ''' are refreshed.
    ''' </summary>
    Private Sub cmdtabortjobb_Click(sender As Object, e As EventArgs) Handles cmdtabortjobb.Click
        ' Ta bort jobb
        Try
            If ListView1.Items.Count = 0 Then Exit Sub
            If ListView1.FocusedItem Is Nothing Then Exit Sub

            If MessageBox.Show("Vill du ta bort ''" & ListView1.FocusedItem.Text & "''?", "Ta bort jobb", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

            ' filnamn att radera:
            Dim r As String = Application.StartupPath & "\" & ListView1.FocusedItem.SubItems(0).Text & ".welritec_gk"
            ' File.Delete does not throw when the file is already gone, so the row is removed
            ' either way.
            File.Delete(r)
            ListView1.FocusedItem.Remove()
            ' Selection moves to the last remaining row so the buttons still have a target.
            If ListView1.Items.Count > 0 Then ListView1.Items(ListView1.Items.Count - 1).Selected = True

            uppdateralistanärsomhelst()
        Catch ex As Exception
            listkördajobb.Items.Add("FEL: " & ex.Message)
        End Try
    End Sub

End Class
