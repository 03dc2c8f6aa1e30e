<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bforexactive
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.letterhead = New System.Windows.Forms.PictureBox()
        Me.choose = New System.Windows.Forms.Button()
        Me.savehd = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.renewkey = New System.Windows.Forms.TextBox()
        Me.renew = New System.Windows.Forms.Button()
        Me.Lexpired = New System.Windows.Forms.Label()
        CType(Me.letterhead, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'letterhead
        '
        Me.letterhead.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.letterhead.Location = New System.Drawing.Point(12, 12)
        Me.letterhead.Name = "letterhead"
        Me.letterhead.Size = New System.Drawing.Size(400, 100)
        Me.letterhead.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.letterhead.TabIndex = 0
        Me.letterhead.TabStop = False
        '
        'choose
        '
        Me.choose.Location = New System.Drawing.Point(12, 118)
        Me.choose.Name = "choose"
        Me.choose.Size = New System.Drawing.Size(130, 23)
        Me.choose.TabIndex = 1
        Me.choose.Text = "Choose letter head"
        Me.choose.UseVisualStyleBackColor = True
        '
        'savehd
        '
        Me.savehd.Location = New System.Drawing.Point(148, 118)
        Me.savehd.Name = "savehd"
        Me.savehd.Size = New System.Drawing.Size(130, 23)
        Me.savehd.TabIndex = 2
        Me.savehd.Text = "Save letter head"
        Me.savehd.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 160)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(95, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "System renewal key"
        '
        'renewkey
        '
        Me.renewkey.Location = New System.Drawing.Point(12, 176)
        Me.renewkey.Name = "renewkey"
        Me.renewkey.Size = New System.Drawing.Size(266, 20)
        Me.renewkey.TabIndex = 4
        Me.renewkey.UseSystemPasswordChar = True
        '
        'renew
        '
        Me.renew.Location = New System.Drawing.Point(284, 174)
        Me.renew.Name = "renew"
        Me.renew.Size = New System.Drawing.Size(128, 23)
        Me.renew.TabIndex = 5
        Me.renew.Text = "Renew"
        Me.renew.UseVisualStyleBackColor = True
        '
        'Lexpired
        '
        Me.Lexpired.AutoSize = True
        Me.Lexpired.ForeColor = System.Drawing.Color.DarkRed
        Me.Lexpired.Location = New System.Drawing.Point(12, 205)
        Me.Lexpired.Name = "Lexpired"
        Me.Lexpired.Size = New System.Drawing.Size(0, 13)
        Me.Lexpired.TabIndex = 6
        '
        'bforexactive
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(424, 230)
        Me.Controls.Add(Me.Lexpired)
        Me.Controls.Add(Me.renew)
        Me.Controls.Add(Me.renewkey)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.savehd)
        Me.Controls.Add(Me.choose)
        Me.Controls.Add(Me.letterhead)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "bforexactive"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Letter head and system renewal"
        CType(Me.letterhead, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents letterhead As System.Windows.Forms.PictureBox
    Friend WithEvents choose As System.Windows.Forms.Button
    Friend WithEvents savehd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents renewkey As System.Windows.Forms.TextBox
    Friend WithEvents renew As System.Windows.Forms.Button
    Friend WithEvents Lexpired As System.Windows.Forms.Label
End Class
