<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.cmdläslista = New System.Windows.Forms.Button()
        Me.lblstatus = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.cmdladdafiler = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.listkördajobb = New System.Windows.Forms.ListBox()
        Me.FileSystemWatcher1 = New System.IO.FileSystemWatcher()
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.cmduppdateralista = New System.Windows.Forms.Button()
        Me.cmdfärglägg = New System.Windows.Forms.Button()
        Me.cmdkörnu = New System.Windows.Forms.Button()
        Me.cmdvisalog = New System.Windows.Forms.Button()
        Me.cmdOm = New System.Windows.Forms.Button()
        Me.cmdsenastelogg = New System.Windows.Forms.Button()
        Me.txtsenastelogg = New System.Windows.Forms.TextBox()
        Me.cmdladdasenastelogg = New System.Windows.Forms.Button()
        Me.listordning = New System.Windows.Forms.ListBox()
        Me.cmdprogramversion = New System.Windows.Forms.Button()
        Me.lblprogramversion = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdtabortjobb = New System.Windows.Forms.Button()
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.AllowDrop = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(12, 22)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(597, 265)
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(785, 50)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "ladda lista (oanvänd)"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 60000
        '
        'cmdläslista
        '
        Me.cmdläslista.Location = New System.Drawing.Point(785, 79)
        Me.cmdläslista.Name = "cmdläslista"
        Me.cmdläslista.Size = New System.Drawing.Size(123, 23)
        Me.cmdläslista.TabIndex = 12
        Me.cmdläslista.Text = "läs ut allt från lista"
        Me.cmdläslista.UseVisualStyleBackColor = True
        '
        'lblstatus
        '
        Me.lblstatus.AutoSize = True
        Me.lblstatus.Location = New System.Drawing.Point(9, 3)
        Me.lblstatus.Name = "lblstatus"
        Me.lblstatus.Size = New System.Drawing.Size(40, 13)
        Me.lblstatus.TabIndex = 13
        Me.lblstatus.Text = "Status:"
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 1000
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(704, 50)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(75, 30)
        Me.ListBox1.Sorted = True
        Me.ListBox1.TabIndex = 14
        Me.ListBox1.Visible = False
        '
        'cmdladdafiler
        '
        Me.cmdladdafiler.Location = New System.Drawing.Point(785, 108)
        Me.cmdladdafiler.Name = "cmdladdafiler"
        Me.cmdladdafiler.Size = New System.Drawing.Size(75, 23)
        Me.cmdladdafiler.TabIndex = 15
        Me.cmdladdafiler.Text = "ladda filer"
        Me.cmdladdafiler.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Image = My.Resources.Resources.blue_document__plus
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(615, 22)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(90, 26)
        Me.Button5.TabIndex = 16
        Me.Button5.Text = "Nytt jobb"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Image = My.Resources.Resources.blue_document__pencil
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(615, 51)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(90, 26)
        Me.Button6.TabIndex = 17
        Me.Button6.Text = "Ändra jobb"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 298)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Info:"
        '
        'listkördajobb
        '
        Me.listkördajobb.FormattingEnabled = True
        Me.listkördajobb.Location = New System.Drawing.Point(12, 319)
        Me.listkördajobb.Name = "listkördajobb"
        Me.listkördajobb.Size = New System.Drawing.Size(597, 95)
        Me.listkördajobb.TabIndex = 19
        '
        'FileSystemWatcher1
        '
        Me.FileSystemWatcher1.EnableRaisingEvents = True
        Me.FileSystemWatcher1.SynchronizingObject = Me
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipText = "RalbeTia"
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "RalbeTia"
        Me.NotifyIcon1.Visible = True
        '
        'cmduppdateralista
        '
        Me.cmduppdateralista.Location = New System.Drawing.Point(785, 137)
        Me.cmduppdateralista.Name = "cmduppdateralista"
        Me.cmduppdateralista.Size = New System.Drawing.Size(75, 23)
        Me.cmduppdateralista.TabIndex = 21
        Me.cmduppdateralista.Text = "uppdatera lista"
        Me.cmduppdateralista.UseVisualStyleBackColor = True
        '
        'cmdfärglägg
        '
        Me.cmdfärglägg.Location = New System.Drawing.Point(785, 22)
        Me.cmdfärglägg.Name = "cmdfärglägg"
        Me.cmdfärglägg.Size = New System.Drawing.Size(75, 23)
        Me.cmdfärglägg.TabIndex = 22
        Me.cmdfärglägg.Text = "färglägg"
        Me.cmdfärglägg.UseVisualStyleBackColor = True
        '
        'cmdkörnu
        '
        Me.cmdkörnu.Image = My.Resources.Resources.control
        Me.cmdkörnu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdkörnu.Location = New System.Drawing.Point(615, 128)
        Me.cmdkörnu.Name = "cmdkörnu"
        Me.cmdkörnu.Size = New System.Drawing.Size(90, 26)
        Me.cmdkörnu.TabIndex = 23
        Me.cmdkörnu.Text = "Kör nu"
        Me.cmdkörnu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdkörnu.UseVisualStyleBackColor = True
        '
        'cmdvisalog
        '
        Me.cmdvisalog.Image = My.Resources.Resources._025
        Me.cmdvisalog.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdvisalog.Location = New System.Drawing.Point(616, 222)
        Me.cmdvisalog.Name = "cmdvisalog"
        Me.cmdvisalog.Size = New System.Drawing.Size(89, 26)
        Me.cmdvisalog.TabIndex = 24
        Me.cmdvisalog.Text = "Loggar"
        Me.cmdvisalog.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdvisalog.UseVisualStyleBackColor = True
        '
        'cmdOm
        '
        Me.cmdOm.Image = My.Resources.Resources._041
        Me.cmdOm.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOm.Location = New System.Drawing.Point(616, 193)
        Me.cmdOm.Name = "cmdOm"
        Me.cmdOm.Size = New System.Drawing.Size(90, 26)
        Me.cmdOm.TabIndex = 25
        Me.cmdOm.Text = "Inställningar"
        Me.cmdOm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOm.UseVisualStyleBackColor = True
        '
        'cmdsenastelogg
        '
        Me.cmdsenastelogg.Image = My.Resources.Resources._079
        Me.cmdsenastelogg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdsenastelogg.Location = New System.Drawing.Point(616, 251)
        Me.cmdsenastelogg.Name = "cmdsenastelogg"
        Me.cmdsenastelogg.Size = New System.Drawing.Size(90, 36)
        Me.cmdsenastelogg.TabIndex = 26
        Me.cmdsenastelogg.Text = "Visa senaste logg >>"
        Me.cmdsenastelogg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdsenastelogg.UseVisualStyleBackColor = True
        '
        'txtsenastelogg
        '
        Me.txtsenastelogg.Location = New System.Drawing.Point(12, 421)
        Me.txtsenastelogg.Multiline = True
        Me.txtsenastelogg.Name = "txtsenastelogg"
        Me.txtsenastelogg.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtsenastelogg.Size = New System.Drawing.Size(693, 153)
        Me.txtsenastelogg.TabIndex = 27
        Me.txtsenastelogg.Visible = False
        '
        'cmdladdasenastelogg
        '
        Me.cmdladdasenastelogg.Location = New System.Drawing.Point(822, 471)
        Me.cmdladdasenastelogg.Name = "cmdladdasenastelogg"
        Me.cmdladdasenastelogg.Size = New System.Drawing.Size(75, 23)
        Me.cmdladdasenastelogg.TabIndex = 29
        Me.cmdladdasenastelogg.Text = "ladda logg"
        Me.cmdladdasenastelogg.UseVisualStyleBackColor = True
        '
        'listordning
        '
        Me.listordning.FormattingEnabled = True
        Me.listordning.Location = New System.Drawing.Point(866, 108)
        Me.listordning.Name = "listordning"
        Me.listordning.Size = New System.Drawing.Size(84, 43)
        Me.listordning.Sorted = True
        Me.listordning.TabIndex = 30
        Me.listordning.Visible = False
        '
        'cmdprogramversion
        '
        Me.cmdprogramversion.Location = New System.Drawing.Point(788, 249)
        Me.cmdprogramversion.Name = "cmdprogramversion"
        Me.cmdprogramversion.Size = New System.Drawing.Size(90, 38)
        Me.cmdprogramversion.TabIndex = 31
        Me.cmdprogramversion.Text = "sök uppdatering"
        Me.cmdprogramversion.UseVisualStyleBackColor = True
        '
        'lblprogramversion
        '
        Me.lblprogramversion.AutoSize = True
        Me.lblprogramversion.Location = New System.Drawing.Point(785, 297)
        Me.lblprogramversion.Name = "lblprogramversion"
        Me.lblprogramversion.Size = New System.Drawing.Size(89, 13)
        Me.lblprogramversion.TabIndex = 32
        Me.lblprogramversion.Text = "lblprogramversion"
        Me.lblprogramversion.Visible = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'cmdtabortjobb
        '
        Me.cmdtabortjobb.Image = My.Resources.Resources.blue_document__minus
        Me.cmdtabortjobb.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdtabortjobb.Location = New System.Drawing.Point(615, 79)
        Me.cmdtabortjobb.Name = "cmdtabortjobb"
        Me.cmdtabortjobb.Size = New System.Drawing.Size(90, 26)
        Me.cmdtabortjobb.TabIndex = 33
        Me.cmdtabortjobb.Text = "Ta bort jobb"
        Me.cmdtabortjobb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdtabortjobb.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(891, 582)
        Me.Controls.Add(Me.cmdtabortjobb)
        Me.Controls.Add(Me.lblprogramversion)
        Me.Controls.Add(Me.cmdprogramversion)
        Me.Controls.Add(Me.listordning)
        Me.Controls.Add(Me.cmdladdasenastelogg)
        Me.Controls.Add(Me.txtsenastelogg)
        Me.Controls.Add(Me.cmdsenastelogg)
        Me.Controls.Add(Me.cmdOm)
        Me.Controls.Add(Me.cmdvisalog)
        Me.Controls.Add(Me.cmdkörnu)
        Me.Controls.Add(Me.cmdfärglägg)
        Me.Controls.Add(Me.cmduppdateralista)
        Me.Controls.Add(Me.listkördajobb)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.cmdladdafiler)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.lblstatus)
        Me.Controls.Add(Me.cmdläslista)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ListView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Schemalagda jobb"
        CType(Me.FileSystemWatcher1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ListView1 As ListView
    Friend WithEvents Button1 As Button
    Friend WithEvents Timer1 As Timer
    Friend WithEvents cmdläslista As Button
    Friend WithEvents lblstatus As Label
    Friend WithEvents Timer2 As Timer
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents cmdladdafiler As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents Label6 As Label
    Friend WithEvents listkördajobb As ListBox
    Friend WithEvents FileSystemWatcher1 As IO.FileSystemWatcher
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents cmduppdateralista As Button
    Friend WithEvents cmdfärglägg As Button
    Friend WithEvents cmdkörnu As Button
    Friend WithEvents cmdvisalog As Button
    Friend WithEvents cmdOm As Button
    Friend WithEvents cmdsenastelogg As Button
    Friend WithEvents txtsenastelogg As TextBox
    Friend WithEvents cmdladdasenastelogg As Button
    Friend WithEvents listordning As ListBox
    Friend WithEvents cmdprogramversion As Button
    Friend WithEvents lblprogramversion As Label
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents cmdtabortjobb As Button
End Class
