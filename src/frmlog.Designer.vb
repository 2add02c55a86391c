<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmlog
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
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.cmdladdasökväg = New System.Windows.Forms.Button()
        Me.txtsökväg = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(12, 113)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(728, 382)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.WordWrap = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(12, 12)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(728, 95)
        Me.ListBox1.TabIndex = 1
        '
        'cmdladdasökväg
        '
        Me.cmdladdasökväg.Location = New System.Drawing.Point(116, 538)
        Me.cmdladdasökväg.Name = "cmdladdasökväg"
        Me.cmdladdasökväg.Size = New System.Drawing.Size(36, 23)
        Me.cmdladdasökväg.TabIndex = 2
        Me.cmdladdasökväg.Text = "ok"
        Me.cmdladdasökväg.UseVisualStyleBackColor = True
        '
        'txtsökväg
        '
        Me.txtsökväg.Location = New System.Drawing.Point(12, 538)
        Me.txtsökväg.Name = "txtsökväg"
        Me.txtsökväg.Size = New System.Drawing.Size(98, 20)
        Me.txtsökväg.TabIndex = 3
        '
        'frmlog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(749, 567)
        Me.Controls.Add(Me.txtsökväg)
        Me.Controls.Add(Me.cmdladdasökväg)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Name = "frmlog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Loggar"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents cmdladdasökväg As System.Windows.Forms.Button
    Friend WithEvents txtsökväg As System.Windows.Forms.TextBox
End Class
