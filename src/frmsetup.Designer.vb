<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsetup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtsökväg = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtsökväglog = New System.Windows.Forms.TextBox()
        Me.cmdok = New System.Windows.Forms.Button()
        Me.cmdavbryt = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkstartaminimerad = New System.Windows.Forms.CheckBox()
        Me.chkstartamedwindows = New System.Windows.Forms.CheckBox()
        Me.chkprogramuppdatering = New System.Windows.Forms.CheckBox()
        Me.cmdverionskoll = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtsökuppdateringdatum = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(212, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Ange sökvägen till Freefilesync's loggmapp:"
        '
        'txtsökväg
        '
        Me.txtsökväg.Location = New System.Drawing.Point(15, 25)
        Me.txtsökväg.Name = "txtsökväg"
        Me.txtsökväg.Size = New System.Drawing.Size(445, 20)
        Me.txtsökväg.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(366, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Ange sökvägen till din FreeFileSync-mapp, där filen 'LastSyncs.log' återfinns:"
        '
        'txtsökväglog
        '
        Me.txtsökväglog.Location = New System.Drawing.Point(15, 88)
        Me.txtsökväglog.Name = "txtsökväglog"
        Me.txtsökväglog.Size = New System.Drawing.Size(445, 20)
        Me.txtsökväglog.TabIndex = 8
        '
        'cmdok
        '
        Me.cmdok.Location = New System.Drawing.Point(423, 305)
        Me.cmdok.Name = "cmdok"
        Me.cmdok.Size = New System.Drawing.Size(75, 23)
        Me.cmdok.TabIndex = 10
        Me.cmdok.Text = "OK"
        Me.cmdok.UseVisualStyleBackColor = True
        '
        'cmdavbryt
        '
        Me.cmdavbryt.Location = New System.Drawing.Point(342, 305)
        Me.cmdavbryt.Name = "cmdavbryt"
        Me.cmdavbryt.Size = New System.Drawing.Size(75, 23)
        Me.cmdavbryt.TabIndex = 11
        Me.cmdavbryt.Text = "Avbryt"
        Me.cmdavbryt.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(17, 313)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(185, 15)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "RalbeTia, Erik Lundgren, 2018"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(279, 315)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(57, 13)
        Me.LinkLabel1.TabIndex = 13
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "sample-site.example"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(468, 22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 23)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(468, 85)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(30, 23)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "..."
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkstartaminimerad)
        Me.GroupBox1.Controls.Add(Me.chkstartamedwindows)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 134)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(483, 100)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        '
        'chkstartaminimerad
        '
        Me.chkstartaminimerad.AutoSize = True
        Me.chkstartaminimerad.Location = New System.Drawing.Point(6, 54)
        Me.chkstartaminimerad.Name = "chkstartaminimerad"
        Me.chkstartaminimerad.Size = New System.Drawing.Size(104, 17)
        Me.chkstartaminimerad.TabIndex = 1
        Me.chkstartaminimerad.Text = "Starta minimerad"
        Me.chkstartaminimerad.UseVisualStyleBackColor = True
        '
        'chkstartamedwindows
        '
        Me.chkstartamedwindows.AutoSize = True
        Me.chkstartamedwindows.Location = New System.Drawing.Point(6, 19)
        Me.chkstartamedwindows.Name = "chkstartamedwindows"
        Me.chkstartamedwindows.Size = New System.Drawing.Size(124, 17)
        Me.chkstartamedwindows.TabIndex = 0
        Me.chkstartamedwindows.Text = "Starta med Windows"
        Me.chkstartamedwindows.UseVisualStyleBackColor = True
        '
        'chkprogramuppdatering
        '
        Me.chkprogramuppdatering.AutoSize = True
        Me.chkprogramuppdatering.Location = New System.Drawing.Point(10, 19)
        Me.chkprogramuppdatering.Name = "chkprogramuppdatering"
        Me.chkprogramuppdatering.Size = New System.Drawing.Size(199, 17)
        Me.chkprogramuppdatering.TabIndex = 17
        Me.chkprogramuppdatering.Text = "Sök programuppdatering var 7:e dag"
        Me.chkprogramuppdatering.UseVisualStyleBackColor = True
        '
        'cmdverionskoll
        '
        Me.cmdverionskoll.Location = New System.Drawing.Point(215, 15)
        Me.cmdverionskoll.Name = "cmdverionskoll"
        Me.cmdverionskoll.Size = New System.Drawing.Size(75, 23)
        Me.cmdverionskoll.TabIndex = 18
        Me.cmdverionskoll.Text = "Sök nu"
        Me.cmdverionskoll.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtsökuppdateringdatum)
        Me.GroupBox2.Controls.Add(Me.chkprogramuppdatering)
        Me.GroupBox2.Controls.Add(Me.cmdverionskoll)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 240)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(483, 59)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        '
        'txtsökuppdateringdatum
        '
        Me.txtsökuppdateringdatum.Location = New System.Drawing.Point(327, 19)
        Me.txtsökuppdateringdatum.Name = "txtsökuppdateringdatum"
        Me.txtsökuppdateringdatum.Size = New System.Drawing.Size(100, 20)
        Me.txtsökuppdateringdatum.TabIndex = 19
        Me.txtsökuppdateringdatum.Visible = False
        '
        'frmsetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 337)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdavbryt)
        Me.Controls.Add(Me.cmdok)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtsökväglog)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtsökväg)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmsetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Inställningar"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtsökväg As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtsökväglog As TextBox
    Friend WithEvents cmdok As Button
    Friend WithEvents cmdavbryt As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents chkstartaminimerad As CheckBox
    Friend WithEvents chkstartamedwindows As CheckBox
    Friend WithEvents chkprogramuppdatering As CheckBox
    Friend WithEvents cmdverionskoll As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents txtsökuppdateringdatum As TextBox
End Class
