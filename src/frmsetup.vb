' A settings form that saves its values to a line-based file beside the executable and hides
' itself instead of closing, so the same instance and its control values persist. It also lets the
' user pick two folders, adds or removes a per-user Windows Run entry for start-up, and compares
' the running version with a version text downloaded over HTTP.
Imports Microsoft.Win32
Imports System.IO
Imports System.Net
Public Class frmsetup
    ''' <summary>
    ''' Writes the two paths, three checkbox states as True/False text and the date text, one per
    ''' line in that order, then ten empty lines, so the file has sixteen lines. Anything reading
    ''' the file must use the same order. Output mode replaces any earlier file.
    ''' </summary>
    Public Sub spara_setup()
        FileOpen(1, Application.StartupPath & "\settings.gk", OpenMode.Output)
        PrintLine(1, txtsökväg.Text)
        PrintLine(1, txtsökväglog.Text)
        PrintLine(1, chkstartamedwindows.Checked)
        PrintLine(1, chkstartaminimerad.Checked)
        PrintLine(1, chkprogramuppdatering.Checked)
        PrintLine(1, txtsökuppdateringdatum.Text)
        PrintLine(1, "")
        PrintLine(1, "")
        PrintLine(1, "")
        PrintLine(1, "")
        PrintLine(1, "")
        PrintLine(1, "")
        PrintLine(1, "")
        PrintLine(1, "")
        PrintLine(1, "")
        PrintLine(1, "")
        FileClose(1)
        ' Hiding happens only after the file is closed, so a failed write leaves the form open.
        Me.Hide()
    End Sub
    Private Sub cmdladdasökväg_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub cmdok_Click(sender As Object, e As EventArgs) Handles cmdok.Click
        Try
            ' Failures such as an unwritable start-up folder or file number 1 already in use are
            ' shown as a message box.
            spara_setup()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmsetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = Form1.Icon
        Label3.Text = "RalbeTia v" & Application.ProductVersion & ", Erik Lundgren, 2018"
    End Sub

    Private Sub cmdavbryt_Click(sender As Object, e As EventArgs) Handles cmdavbryt.Click
        ' Close raises Closing, which hides a visible form instead.
        Me.Close()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("http:\\www.sample-site.example")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Cancelling the dialog leaves the text box unchanged.
            txtsökväg.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtsökväglog.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub chkstartamedwindows_CheckedChanged(sender As Object, e As EventArgs) Handles chkstartamedwindows.CheckedChanged

    End Sub

    ''' <summary>
    ''' By MouseUp the click has already toggled Checked, so it holds the new state. Toggling with
    ''' the keyboard does not reach this handler.
    ''' </summary>
    Private Sub chkstartamedwindows_MouseUp(sender As Object, e As MouseEventArgs) Handles chkstartamedwindows.MouseUp
        Try
            Dim appname As String = Application.ProductName
            Dim path As String = Application.ExecutablePath

            If chkstartamedwindows.Checked = True Then
                Dim regKey As Microsoft.Win32.RegistryKey

                regKey = Microsoft.Win32.Registry.CurrentUser. _
                    OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                ' The product name is the value name, and quotes keep an executable path with
                ' spaces as one command.
                regKey.SetValue(appname, """" & path & """")
                regKey.Close()
            Else
                Dim regKey As Microsoft.Win32.RegistryKey

                regKey = Microsoft.Win32.Registry.CurrentUser. _
                    OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
                ' False stops DeleteValue from throwing when no entry exists.
                regKey.DeleteValue(appname, False)
                regKey.Close()

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub cmdverionskoll_Click(sender As Object, e As EventArgs) Handles cmdverionskoll.Click
        ' Network or read failures are shown in a message box.
        Try
            Dim url As String = "http://www.sample-site.example/program/ralbetia_version.txt"
            Dim dcUrl As New WebClient
            Dim reader As StreamReader
            Dim line As String
            reader = New StreamReader(dcUrl.OpenRead(url))
            ' The whole response is the version text.
            line = reader.ReadToEnd()
            reader.Close()
            dcUrl.Dispose()

            If Not Application.ProductVersion = line Then
                Dim i As Integer = MessageBox.Show("Version " & line & " finns att ladda hem." & vbNewLine & "Vill du öppna hemsidan nu?", "Uppdatering finns", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If i = Windows.Forms.DialogResult.Yes Then
                    Process.Start("http:\\www.sample-site.example")
                End If
            Else
                MsgBox("Du har den senaste versionen.")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub frmsetup_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Once hidden, Visible is False, so a later close goes ahead.
        If Me.Visible = True Then
            e.Cancel = True
            Me.Hide()
        End If

    End Sub

    Private Sub frmsetup_Closed(sender As Object, e As EventArgs) Handles Me.Closed

    End Sub
End Class
