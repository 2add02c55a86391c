<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNy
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
        Me.lblfilnamn2 = New System.Windows.Forms.Label()
        Me.lblfilsökväg2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.listdagar = New System.Windows.Forms.CheckedListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdSpara = New System.Windows.Forms.Button()
        Me.chkaktiv = New System.Windows.Forms.CheckBox()
        Me.lblmarkerad = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lblfilnamn = New System.Windows.Forms.TextBox()
        Me.lblfilsökväg = New System.Windows.Forms.TextBox()
        Me.txtstarttid = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblfilnamn2
        '
        Me.lblfilnamn2.AutoSize = True
        Me.lblfilnamn2.Location = New System.Drawing.Point(9, 12)
        Me.lblfilnamn2.Name = "lblfilnamn2"
        Me.lblfilnamn2.Size = New System.Drawing.Size(46, 13)
        Me.lblfilnamn2.TabIndex = 0
        Me.lblfilnamn2.Text = "Filnamn:"
        '
        'lblfilsökväg2
        '
        Me.lblfilsökväg2.AutoSize = True
        Me.lblfilsökväg2.Location = New System.Drawing.Point(9, 39)
        Me.lblfilsökväg2.Name = "lblfilsökväg2"
        Me.lblfilsökväg2.Size = New System.Drawing.Size(55, 13)
        Me.lblfilsökväg2.TabIndex = 1
        Me.lblfilsökväg2.Text = "Filsökväg:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Starttid:"
        '
        'listdagar
        '
        Me.listdagar.CheckOnClick = True
        Me.listdagar.FormattingEnabled = True
        Me.listdagar.Items.AddRange(New Object() {"Måndag", "Tisdag", "Onsdag", "Torsdag", "Fredag", "Lördag", "Söndag"})
        Me.listdagar.Location = New System.Drawing.Point(93, 104)
        Me.listdagar.Name = "listdagar"
        Me.listdagar.Size = New System.Drawing.Size(120, 109)
        Me.listdagar.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Dagar:"
        '
        'cmdSpara
        '
        Me.cmdSpara.Location = New System.Drawing.Point(285, 231)
        Me.cmdSpara.Name = "cmdSpara"
        Me.cmdSpara.Size = New System.Drawing.Size(75, 23)
        Me.cmdSpara.TabIndex = 6
        Me.cmdSpara.Text = "Spara"
        Me.cmdSpara.UseVisualStyleBackColor = True
        '
        'chkaktiv
        '
        Me.chkaktiv.AutoSize = True
        Me.chkaktiv.Location = New System.Drawing.Point(31, 49)
        Me.chkaktiv.Name = "chkaktiv"
        Me.chkaktiv.Size = New System.Drawing.Size(50, 17)
        Me.chkaktiv.TabIndex = 7
        Me.chkaktiv.Text = "Aktiv"
        Me.chkaktiv.UseVisualStyleBackColor = True
        '
        'lblmarkerad
        '
        Me.lblmarkerad.AutoSize = True
        Me.lblmarkerad.Location = New System.Drawing.Point(12, 244)
        Me.lblmarkerad.Name = "lblmarkerad"
        Me.lblmarkerad.Size = New System.Drawing.Size(61, 13)
        Me.lblmarkerad.TabIndex = 8
        Me.lblmarkerad.Text = "lblmarkerad"
        Me.lblmarkerad.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(204, 231)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "Avbryt"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'lblfilnamn
        '
        Me.lblfilnamn.Location = New System.Drawing.Point(93, 12)
        Me.lblfilnamn.Name = "lblfilnamn"
        Me.lblfilnamn.ReadOnly = True
        Me.lblfilnamn.Size = New System.Drawing.Size(267, 20)
        Me.lblfilnamn.TabIndex = 10
        '
        'lblfilsökväg
        '
        Me.lblfilsökväg.Location = New System.Drawing.Point(93, 39)
        Me.lblfilsökväg.Name = "lblfilsökväg"
        Me.lblfilsökväg.Size = New System.Drawing.Size(267, 20)
        Me.lblfilsökväg.TabIndex = 11
        '
        'txtstarttid
        '
        Me.txtstarttid.FormattingEnabled = True
        Me.txtstarttid.Items.AddRange(New Object() {"00:00", "01:00", "02:00", "03:00", "04:00", "05:00", "06:00", "07:00", "08:00", "09:00", "10:00", "11:00", "12:00", "13:00", "14:00", "15:00", "16:00", "17:00", "18:00", "19:00", "20:00", "21:00", "22:00", "23:00"})
        Me.txtstarttid.Location = New System.Drawing.Point(92, 68)
        Me.txtstarttid.Name = "txtstarttid"
        Me.txtstarttid.Size = New System.Drawing.Size(121, 21)
        Me.txtstarttid.TabIndex = 12
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkaktiv)
        Me.GroupBox1.Location = New System.Drawing.Point(219, 98)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(135, 115)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'frmNy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(366, 265)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtstarttid)
        Me.Controls.Add(Me.lblfilsökväg)
        Me.Controls.Add(Me.lblfilnamn)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblmarkerad)
        Me.Controls.Add(Me.cmdSpara)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.listdagar)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblfilsökväg2)
        Me.Controls.Add(Me.lblfilnamn2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmNy"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nytt jobb"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblfilnamn2 As Label
    Friend WithEvents lblfilsökväg2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents listdagar As CheckedListBox
    Friend WithEvents Label2 As Label
    Friend WithEvents cmdSpara As Button
    Friend WithEvents chkaktiv As CheckBox
    Friend WithEvents lblmarkerad As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents lblfilnamn As TextBox
    Friend WithEvents lblfilsökväg As TextBox
    Friend WithEvents txtstarttid As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
End Class
