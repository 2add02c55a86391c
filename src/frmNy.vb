''' <summary>
''' A dialog that either adds a new job or edits the focused job in Form1.ListView1, depending on
''' whether its caption is "Ny" or "Ändra". Saving writes the settings as lines to a file named by
''' lblfilnamn in the startup folder and mirrors the same values into the list row's subitems. The
''' file holds the name, Ja/Nej, the path, the start time and seven 0/1 flags. The row holds the
''' name, Ja/Nej, "?", the path, the seven flags and the start time in columns 0 to 11. After a
''' successful save Form1 refreshes its list and the dialog closes.
''' </summary>
Public Class frmNy

    ''' <summary>
    ''' Each branch builds one record twice. The order of the PrintLine calls fixes the file layout,
    ''' and the order of the SubItems.Add calls fixes the column indexes that the "Ändra" branch
    ''' later overwrites by number.
    ''' </summary>
    Private Sub cmdSpara_Click(sender As Object, e As EventArgs) Handles cmdSpara.Click
        Try
            If Me.Text = "Ny" Then
                ' The last 12 characters of the file name, ".welritec_gk", are cut off for the list
                ' label, so "jobbnamn.welritec_gk" shows as "jobbnamn". A name shorter than 12
                ' characters throws, and the catch below reports it.
                Dim jobbrad As ListViewItem = New ListViewItem(lblfilnamn.Text.Substring(0, lblfilnamn.Text.Length - 12))
                ' OpenMode.Output truncates or creates the file, so saving a name that already
                ' exists replaces that file's contents.
                FileOpen(1, Application.StartupPath + "\" + lblfilnamn.Text, OpenMode.Output)
                ' The row is added before its subitems exist; the later Add calls still show on it
                ' because they change this same ListViewItem object.
                Form1.ListView1.Items.Add(jobbrad)
                PrintLine(1, lblfilnamn.Text)
                If chkaktiv.Checked = True Then
                    jobbrad.SubItems.Add("Ja")
                    PrintLine(1, "Ja")
                Else
                    jobbrad.SubItems.Add("Nej")
                    PrintLine(1, "Nej")
                End If
                ' "?" goes only to the list as column 2 and has no file line, so from here on file
                ' line numbers and column indexes no longer match.
                jobbrad.SubItems.Add("?")
                jobbrad.SubItems.Add(lblfilsökväg.Text)
                PrintLine(1, lblfilsökväg.Text)
                ' The start time follows the path in the file, but in the row it is the last
                ' column (11), added after the flags.
                PrintLine(1, txtstarttid.Text)
                ' The seven blocks write one line each for listdagar items 0 to 6 in order; only
                ' Checked gives "1". With items 0 and 4 checked, the file gets 1,0,0,0,1,0,0 and
                ' columns 4 to 10 get the same values.
                If listdagar.GetItemCheckState(0) = CheckState.Checked Then
                    PrintLine(1, "1")
                    jobbrad.SubItems.Add("1")
                Else
                    PrintLine(1, "0")
                    jobbrad.SubItems.Add("0")
                End If

                If listdagar.GetItemCheckState(1) = CheckState.Checked Then
                    PrintLine(1, "1")
                    jobbrad.SubItems.Add("1")
                Else
                    PrintLine(1, "0")
                    jobbrad.SubItems.Add("0")
                End If

                If listdagar.GetItemCheckState(2) = CheckState.Checked Then
                    PrintLine(1, "1")
                    jobbrad.SubItems.Add("1")
                Else
                    PrintLine(1, "0")
                    jobbrad.SubItems.Add("0")
                End If

                If listdagar.GetItemCheckState(3) = CheckState.Checked Then
                    PrintLine(1, "1")
                    jobbrad.SubItems.Add("1")
                Else
                    PrintLine(1, "0")
                    jobbrad.SubItems.Add("0")
                End If

                If listdagar.GetItemCheckState(4) = CheckState.Checked Then
                    PrintLine(1, "1")
                    jobbrad.SubItems.Add("1")
                Else
                    PrintLine(1, "0")
                    jobbrad.SubItems.Add("0")
                End If

                If listdagar.GetItemCheckState(5) = CheckState.Checked Then
                    PrintLine(1, "1")
                    jobbrad.SubItems.Add("1")
                Else
                    PrintLine(1, "0")
                    jobbrad.SubItems.Add("0")
                End If

                If listdagar.GetItemCheckState(6) = CheckState.Checked Then
                    PrintLine(1, "1")
                    jobbrad.SubItems.Add("1")
                Else
                    PrintLine(1, "0")
                    jobbrad.SubItems.Add("0")
                End If

                FileClose(1)

                ' This is column 11, placed after the seven flag columns (4 to 10).
                jobbrad.SubItems.Add(txtstarttid.Text)

            ElseIf Me.Text = "Ändra" Then
                ' CInt throws on text that is not numeric; the catch below reports it before
                ' anything has been written.
                Dim Index As Integer = CInt(lblmarkerad.Text)
                ' Edits go to whichever row has focus, by the column indexes set in the "Ny"
                ' branch; column 2 keeps its current text. With no focused row, FocusedItem is
                ' Nothing and the exception is reported below.
                Form1.ListView1.FocusedItem.SubItems(0).Text = lblfilnamn.Text.Substring(0, lblfilnamn.Text.Length - 12)
                ' The file is rewritten in full, with the same line order as in the "Ny" branch,
                ' so both modes produce files of one layout.
                FileOpen(1, Application.StartupPath + "\" + lblfilnamn.Text, OpenMode.Output)
                PrintLine(1, lblfilnamn.Text)
                If chkaktiv.Checked = True Then
                    Form1.ListView1.FocusedItem.SubItems(1).Text = "Ja"
                    PrintLine(1, "Ja")
                Else
                    Form1.ListView1.FocusedItem.SubItems(1).Text = "Nej"
                    PrintLine(1, "Nej")
                End If

                Form1.ListView1.FocusedItem.SubItems(3).Text = lblfilsökväg.Text
                PrintLine(1, lblfilsökväg.Text)
                PrintLine(1, txtstarttid.Text)

                ' Flag item i is written to column i + 4, so items 0 to 6 fill columns 4 to 10.
                If listdagar.GetItemCheckState(0) = CheckState.Checked Then
                    PrintLine(1, "1")
                    Form1.ListView1.FocusedItem.SubItems(4).Text = "1"
                Else
                    PrintLine(1, "0")
                    Form1.ListView1.FocusedItem.SubItems(4).Text = "0"
                End If

                If listdagar.GetItemCheckState(1) = CheckState.Checked Then
                    PrintLine(1, "1")
                    Form1.ListView1.FocusedItem.SubItems(5).Text = "1"
                Else
                    PrintLine(1, "0")
                    Form1.ListView1.FocusedItem.SubItems(5).Text = "0"
                End If

                If listdagar.GetItemCheckState(2) = CheckState.Checked Then
                    PrintLine(1, "1")
                    Form1.ListView1.FocusedItem.SubItems(6).Text = "1"
                Else
                    PrintLine(1, "0")
                    Form1.ListView1.FocusedItem.SubItems(6).Text = "0"
                End If

                If listdagar.GetItemCheckState(3) = CheckState.Checked Then
                    PrintLine(1, "1")
                    Form1.ListView1.FocusedItem.SubItems(7).Text = "1"
                Else
                    PrintLine(1, "0")
                    Form1.ListView1.FocusedItem.SubItems(7).Text = "0"
                End If

                If listdagar.GetItemCheckState(4) = CheckState.Checked Then
                    PrintLine(1, "1")
                    Form1.ListView1.FocusedItem.SubItems(8).Text = "1"
                Else
                    PrintLine(1, "0")
                    Form1.ListView1.FocusedItem.SubItems(8).Text = "0"
                End If

                If listdagar.GetItemCheckState(5) = CheckState.Checked Then
                    PrintLine(1, "1")
                    Form1.ListView1.FocusedItem.SubItems(9).Text = "1"
                Else
                    PrintLine(1, "0")
                    Form1.ListView1.FocusedItem.SubItems(9).Text = "0"
                End If

                If listdagar.GetItemCheckState(6) = CheckState.Checked Then
                    PrintLine(1, "1")
                    Form1.ListView1.FocusedItem.SubItems(10).Text = "1"
                Else
                    PrintLine(1, "0")
                    Form1.ListView1.FocusedItem.SubItems(10).Text = "0"
                End If

                FileClose(1)

                ' The start time is written to column 11, matching where the "Ny" branch appends
                ' it.
                Form1.ListView1.FocusedItem.SubItems(11).Text = txtstarttid.Text

            End If

            ' The refresh and close run only if every step above succeeded; on an exception the
            ' dialog stays open.
            Form1.uppdateralistanärsomhelst()
            Me.Close()
        Catch ex As Exception
            ' Errors are shown in Form1's job log with a "FEL: " prefix instead of a message box.
            Form1.listkördajobb.Items.Add("FEL: " + ex.Message)
        End Try

    End Sub

    Private Sub frmNy_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Reuses the main form's icon so the dialog matches it.
        Me.Icon = Form1.Icon
    End Sub

    Private Sub listdagar_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listdagar.SelectedIndexChanged

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Closes without writing any file or changing the list.
        Me.Close()
    End Sub

    Private Sub chkaktiv_CheckedChanged(sender As Object, e As EventArgs) Handles chkaktiv.CheckedChanged

        ' A Font cannot be changed in place, so a new one is built from the current family, size,
        ' unit and character set, with only the style switched: bold when checked, regular when
        ' not.
        Dim f As Font = chkaktiv.Font
        If chkaktiv.Checked = True Then
            chkaktiv.Font = New Font(f.FontFamily, f.Size, FontStyle.Bold, f.Unit, f.GdiCharSet)
        Else
            chkaktiv.Font = New Font(f.FontFamily, f.Size, FontStyle.Regular, f.Unit, f.GdiCharSet)
        End If
    End Sub

    Private Sub txtstarttid_SelectedIndexChanged(sender As Object, e As EventArgs) Handles txtstarttid.SelectedIndexChanged

    End Sub
End Class
