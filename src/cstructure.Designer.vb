<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cstructure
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
        Me.components = New System.ComponentModel.Container()
        Me.accat = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SUBCAT = New System.Windows.Forms.ComboBox()
        Me.ACCTDST = New fenviza.ACCTDST()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ACNAME = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CAMOUNT = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LVALUE = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RVALUE = New System.Windows.Forms.TextBox()
        Me.ACSAVE = New System.Windows.Forms.Button()
        Me.acurrency = New System.Windows.Forms.ComboBox()
        Me.MCURRENCYBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.Pcurrtrans = New fenviza.pcurrtrans()
        Me.MCURRENCYBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Actdate = New System.Windows.Forms.DateTimePicker()
        Me.OvalShape2 = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SubcatBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.ACCTDST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MCURRENCYBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pcurrtrans, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MCURRENCYBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubcatBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'accat
        '
        Me.accat.FormattingEnabled = True
        Me.accat.Items.AddRange(New Object() {"Asset", "Liability", "Owners equity", "Income", "Expenses"})
        Me.accat.Location = New System.Drawing.Point(392, 71)
        Me.accat.Name = "accat"
        Me.accat.Size = New System.Drawing.Size(108, 21)
        Me.accat.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(295, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Account category"
        '
        'SUBCAT
        '
        Me.SUBCAT.DataSource = Me.SubcatBindingSource1
        Me.SUBCAT.DisplayMember = "accounttype"
        Me.SUBCAT.FormattingEnabled = True
        Me.SUBCAT.Location = New System.Drawing.Point(392, 108)
        Me.SUBCAT.Name = "SUBCAT"
        Me.SUBCAT.Size = New System.Drawing.Size(108, 21)
        Me.SUBCAT.TabIndex = 0
        Me.SUBCAT.ValueMember = "accounttype"
        '
        'ACCTDST
        '
        Me.ACCTDST.DataSetName = "ACCTDST"
        Me.ACCTDST.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(295, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Sub category"
        '
        'ACNAME
        '
        Me.ACNAME.Location = New System.Drawing.Point(392, 32)
        Me.ACNAME.Name = "ACNAME"
        Me.ACNAME.Size = New System.Drawing.Size(138, 20)
        Me.ACNAME.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(295, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Account Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(295, 174)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Current Amount"
        Me.Label4.Visible = False
        '
        'CAMOUNT
        '
        Me.CAMOUNT.Location = New System.Drawing.Point(392, 171)
        Me.CAMOUNT.Name = "CAMOUNT"
        Me.CAMOUNT.Size = New System.Drawing.Size(69, 20)
        Me.CAMOUNT.TabIndex = 2
        Me.CAMOUNT.Text = "0.00"
        Me.CAMOUNT.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(295, 197)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Local Value"
        Me.Label5.Visible = False
        '
        'LVALUE
        '
        Me.LVALUE.Location = New System.Drawing.Point(392, 197)
        Me.LVALUE.Name = "LVALUE"
        Me.LVALUE.Size = New System.Drawing.Size(69, 20)
        Me.LVALUE.TabIndex = 2
        Me.LVALUE.Text = "0.00"
        Me.LVALUE.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(295, 232)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 13)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Rate Value"
        Me.Label6.Visible = False
        '
        'RVALUE
        '
        Me.RVALUE.Location = New System.Drawing.Point(392, 232)
        Me.RVALUE.Name = "RVALUE"
        Me.RVALUE.Size = New System.Drawing.Size(69, 20)
        Me.RVALUE.TabIndex = 2
        Me.RVALUE.Text = "0.00"
        Me.RVALUE.Visible = False
        '
        'ACSAVE
        '
        Me.ACSAVE.Location = New System.Drawing.Point(463, 144)
        Me.ACSAVE.Name = "ACSAVE"
        Me.ACSAVE.Size = New System.Drawing.Size(74, 21)
        Me.ACSAVE.TabIndex = 3
        Me.ACSAVE.Text = "Save"
        Me.ACSAVE.UseVisualStyleBackColor = True
        '
        'acurrency
        '
        Me.acurrency.DataSource = Me.MCURRENCYBindingSource1
        Me.acurrency.DisplayMember = "CURRENCY_SYMBOL"
        Me.acurrency.FormattingEnabled = True
        Me.acurrency.Location = New System.Drawing.Point(392, 145)
        Me.acurrency.Name = "acurrency"
        Me.acurrency.Size = New System.Drawing.Size(65, 21)
        Me.acurrency.TabIndex = 0
        Me.acurrency.ValueMember = "CURRENCY_SYMBOL"
        '
        'MCURRENCYBindingSource1
        '
        Me.MCURRENCYBindingSource1.DataMember = "MCURRENCY"
        Me.MCURRENCYBindingSource1.DataSource = Me.Pcurrtrans
        '
        'Pcurrtrans
        '
        Me.Pcurrtrans.DataSetName = "pcurrtrans"
        Me.Pcurrtrans.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'MCURRENCYBindingSource
        '
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(295, 145)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Currency"
        '
        'Actdate
        '
        Me.Actdate.CustomFormat = "dd/MMM/yyyy"
        Me.Actdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.Actdate.Location = New System.Drawing.Point(448, 5)
        Me.Actdate.Name = "Actdate"
        Me.Actdate.Size = New System.Drawing.Size(97, 20)
        Me.Actdate.TabIndex = 24
        Me.Actdate.Visible = False
        '
        'OvalShape2
        '
        Me.OvalShape2.BackColor = System.Drawing.SystemColors.Window
        Me.OvalShape2.BackgroundImage = My.Resources.Resources.Font
        Me.OvalShape2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.OvalShape2.BorderColor = System.Drawing.SystemColors.Window
        Me.OvalShape2.FillColor = System.Drawing.SystemColors.Window
        Me.OvalShape2.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.OvalShape2.Location = New System.Drawing.Point(47, -7)
        Me.OvalShape2.Name = "OvalShape2"
        Me.OvalShape2.Size = New System.Drawing.Size(216, 220)
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.OvalShape2})
        Me.ShapeContainer1.Size = New System.Drawing.Size(557, 261)
        Me.ShapeContainer1.TabIndex = 25
        Me.ShapeContainer1.TabStop = False
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.Color.DarkRed
        Me.Button1.Location = New System.Drawing.Point(133, 108)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(49, 23)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "Exit"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'SubcatBindingSource1
        '
        Me.SubcatBindingSource1.DataMember = "subcat"
        Me.SubcatBindingSource1.DataSource = Me.ACCTDST
        '
        'cstructure
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(557, 261)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Actdate)
        Me.Controls.Add(Me.ACSAVE)
        Me.Controls.Add(Me.RVALUE)
        Me.Controls.Add(Me.LVALUE)
        Me.Controls.Add(Me.CAMOUNT)
        Me.Controls.Add(Me.ACNAME)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.acurrency)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SUBCAT)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.accat)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "cstructure"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.ACCTDST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MCURRENCYBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pcurrtrans, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MCURRENCYBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubcatBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents accat As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SUBCAT As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ACNAME As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CAMOUNT As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LVALUE As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents RVALUE As System.Windows.Forms.TextBox
    Friend WithEvents ACSAVE As System.Windows.Forms.Button
    Friend WithEvents ACCTDST As fenviza.ACCTDST
    Friend WithEvents acurrency As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents MCURRENCYBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Actdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents OvalShape2 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents MCURRENCYBindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents Pcurrtrans As fenviza.pcurrtrans
    Friend WithEvents SubcatBindingSource1 As System.Windows.Forms.BindingSource
End Class
