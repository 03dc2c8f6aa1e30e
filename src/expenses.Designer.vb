<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class expenses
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
        Me.DEPOSIT = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lfrom = New System.Windows.Forms.Label()
        Me.lto = New System.Windows.Forms.Label()
        Me.bcurrency = New System.Windows.Forms.ComboBox()
        Me.bfrom = New System.Windows.Forms.ComboBox()
        Me.bto = New System.Windows.Forms.ComboBox()
        Me.bamount = New System.Windows.Forms.TextBox()
        Me.bremarks = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'DEPOSIT
        '
        Me.DEPOSIT.Location = New System.Drawing.Point(446, 121)
        Me.DEPOSIT.Name = "DEPOSIT"
        Me.DEPOSIT.Size = New System.Drawing.Size(180, 114)
        Me.DEPOSIT.TabIndex = 40
        Me.DEPOSIT.Text = "Process payment"
        Me.DEPOSIT.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(265, 179)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(53, 16)
        Me.Label30.TabIndex = 27
        Me.Label30.Text = "Amount"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(78, 51)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(32, 16)
        Me.Label28.TabIndex = 26
        Me.Label28.Text = "Pay"
        '
        'lfrom
        '
        Me.lfrom.AutoSize = True
        Me.lfrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lfrom.Location = New System.Drawing.Point(78, 179)
        Me.lfrom.Name = "lfrom"
        Me.lfrom.Size = New System.Drawing.Size(39, 16)
        Me.lfrom.TabIndex = 31
        Me.lfrom.Text = "From"
        '
        'lto
        '
        Me.lto.AutoSize = True
        Me.lto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lto.Location = New System.Drawing.Point(78, 120)
        Me.lto.Name = "lto"
        Me.lto.Size = New System.Drawing.Size(117, 16)
        Me.lto.TabIndex = 29
        Me.lto.Text = "expenses account"
        '
        'bcurrency
        '
        Me.bcurrency.DisplayMember = "CURRENCY_SYMBOL"
        Me.bcurrency.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bcurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bcurrency.FormattingEnabled = True
        Me.bcurrency.Location = New System.Drawing.Point(268, 198)
        Me.bcurrency.Name = "bcurrency"
        Me.bcurrency.Size = New System.Drawing.Size(55, 24)
        Me.bcurrency.TabIndex = 34
        Me.bcurrency.ValueMember = "CURRENCY_SYMBOL"
        '
        'bfrom
        '
        Me.bfrom.DisplayMember = "name"
        Me.bfrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bfrom.FormattingEnabled = True
        Me.bfrom.Location = New System.Drawing.Point(81, 198)
        Me.bfrom.Name = "bfrom"
        Me.bfrom.Size = New System.Drawing.Size(127, 24)
        Me.bfrom.TabIndex = 33
        Me.bfrom.ValueMember = "name"
        '
        'bto
        '
        Me.bto.DisplayMember = "name"
        Me.bto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bto.FormattingEnabled = True
        Me.bto.Location = New System.Drawing.Point(81, 139)
        Me.bto.Name = "bto"
        Me.bto.Size = New System.Drawing.Size(127, 24)
        Me.bto.TabIndex = 36
        Me.bto.ValueMember = "name"
        '
        'bamount
        '
        Me.bamount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bamount.Location = New System.Drawing.Point(324, 198)
        Me.bamount.Name = "bamount"
        Me.bamount.Size = New System.Drawing.Size(91, 22)
        Me.bamount.TabIndex = 37
        '
        'bremarks
        '
        Me.bremarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bremarks.Location = New System.Drawing.Point(81, 84)
        Me.bremarks.Name = "bremarks"
        Me.bremarks.Size = New System.Drawing.Size(268, 22)
        Me.bremarks.TabIndex = 39
        '
        'expenses
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 333)
        Me.Controls.Add(Me.DEPOSIT)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.lfrom)
        Me.Controls.Add(Me.lto)
        Me.Controls.Add(Me.bcurrency)
        Me.Controls.Add(Me.bfrom)
        Me.Controls.Add(Me.bto)
        Me.Controls.Add(Me.bamount)
        Me.Controls.Add(Me.bremarks)
        Me.Name = "expenses"
        Me.Text = "expenses"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DEPOSIT As System.Windows.Forms.Button
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lfrom As System.Windows.Forms.Label
    Friend WithEvents lto As System.Windows.Forms.Label
    Friend WithEvents bcurrency As System.Windows.Forms.ComboBox
    Friend WithEvents bfrom As System.Windows.Forms.ComboBox
    Friend WithEvents bto As System.Windows.Forms.ComboBox
    Friend WithEvents bamount As System.Windows.Forms.TextBox
    Friend WithEvents bremarks As System.Windows.Forms.TextBox
End Class
