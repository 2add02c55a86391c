' Lists the .log files in the folder typed into frmsetup's path box and shows the chosen file's
' text. Loading the form clicks the load button, which lists files oldest to newest by creation
' time and selects the newest. That selection change reads the file into the text box. Resizing
' keeps the list and text box fitted to the form.
Imports System.IO
Public Class frmlog

    Private Sub frmlog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = Form1.Icon
        Try
            Me.Cursor = Cursors.WaitCursor
            ' PerformClick runs the listing handler, and the cursor is restored whether or not it
            ' throws.
            cmdladdasökväg.PerformClick()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub cmdladdasökväg_Click(sender As Object, e As EventArgs) Handles cmdladdasökväg.Click
        Try
            ' An empty path leaves the list empty, so no file is read.
            If frmsetup.txtsökväg.Text = "" Then
                Exit Sub
            Else
                Dim myDirectory As System.IO.DirectoryInfo
                myDirectory = New System.IO.DirectoryInfo(frmsetup.txtsökväg.Text)
                Dim fileInfos As System.IO.FileInfo() = myDirectory.GetFiles("*.log")
                ' Ascending creation time puts the newest file last, so with three files index 2
                ' is selected.
                Dim q = From oFileInfo In fileInfos
                        Order By oFileInfo.CreationTime

                For Each oFileInfo In q
                    ListBox1.Items.Add(oFileInfo.Name)
                Next
                If ListBox1.Items.Count > 0 Then
                    ' Setting SelectedIndex raises SelectedIndexChanged, which reads that file
                    ' into the text box.
                    ListBox1.SelectedIndex = ListBox1.Items.Count - 1
                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged

        Dim fil As String
        fil = frmsetup.txtsökväg.Text & "\" & ListBox1.Text
        Dim logText As String = ""

        If File.Exists(fil) Then
            Dim oRead As StreamReader
            oRead = New StreamReader(fil)
            Do While oRead.Peek <> -1
                ' Each line gets vbCrLf appended, so a file's last line also ends with a line
                ' break.
                logText = logText & oRead.ReadLine & vbCrLf
            Loop
            oRead.Close()
            TextBox1.Text = logText
            ' Putting the caret at the start keeps the text scrolled to the top.
            TextBox1.SelectionStart = 0
            TextBox1.SelectionLength = 0
        Else
            MessageBox.Show("File Does Not Exist")
        End If

    End Sub

    Private Sub ListBox1_Click(sender As Object, e As EventArgs) Handles ListBox1.Click

    End Sub

    Private Sub frmlog_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        TextBox1.Width = Me.Width - 40
        ListBox1.Width = Me.Width - 40
        TextBox1.Height = Me.Height - 160

        ' Placing these 100 pixels past the form's width keeps them out of view.
        txtsökväg.Left = Me.Width + 100
        cmdladdasökväg.Left = Me.Width + 100
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub txtsökväg_TextChanged(sender As Object, e As EventArgs) Handles txtsökväg.TextChanged

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub frmlog_MarginChanged(sender As Object, e As EventArgs) Handles MyBase.MarginChanged

    End Sub
End Class
