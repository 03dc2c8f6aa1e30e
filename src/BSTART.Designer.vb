<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BSTART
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BSTART))
        Me.Version = New System.Windows.Forms.Label()
        Me.Copyright = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SLOCATEBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.LOCDATASET = New fenviza.LOCDATASET()
        Me.ApplicationTitle = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtconn = New System.Windows.Forms.RichTextBox()
        Me.dbuser = New System.Windows.Forms.PictureBox()
        Me.Lext = New System.Windows.Forms.Label()
        Me.Lpwd = New System.Windows.Forms.Label()
        Me.Browse = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.OvalShape2 = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.OvalShape1 = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.csysdate = New System.Windows.Forms.DateTimePicker()
        Me.servername = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Tipaddress = New System.Windows.Forms.TextBox()
        Me.Tuserid = New System.Windows.Forms.TextBox()
        Me.Tpwd = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        CType(Me.SLOCATEBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOCDATASET, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dbuser, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Version
        '
        Me.Version.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Version.BackColor = System.Drawing.Color.DarkGreen
        Me.Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.Location = New System.Drawing.Point(298, 133)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(248, 19)
        Me.Version.TabIndex = 13
        Me.Version.Text = "Version {0}.{1:00}"
        Me.Version.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Copyright
        '
        Me.Copyright.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Copyright.BackColor = System.Drawing.Color.DarkGreen
        Me.Copyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Copyright.Location = New System.Drawing.Point(295, 152)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.Size = New System.Drawing.Size(251, 18)
        Me.Copyright.TabIndex = 12
        Me.Copyright.Text = "Copyright"
        Me.Copyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(366, 262)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 21)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "Next"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'SLOCATEBindingSource
        '
        Me.SLOCATEBindingSource.DataMember = "SLOCATE"
        Me.SLOCATEBindingSource.DataSource = Me.LOCDATASET
        '
        'LOCDATASET
        '
        Me.LOCDATASET.DataSetName = "LOCDATASET"
        Me.LOCDATASET.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ApplicationTitle.BackColor = System.Drawing.Color.DarkGreen
        Me.ApplicationTitle.Font = New System.Drawing.Font("Modern No. 20", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ApplicationTitle.ForeColor = System.Drawing.Color.WhiteSmoke
        Me.ApplicationTitle.Location = New System.Drawing.Point(302, 36)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Size = New System.Drawing.Size(195, 97)
        Me.ApplicationTitle.TabIndex = 11
        Me.ApplicationTitle.Text = "Application Title"
        Me.ApplicationTitle.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Timer1
        '
        '
        'txtconn
        '
        Me.txtconn.Location = New System.Drawing.Point(227, 0)
        Me.txtconn.Name = "txtconn"
        Me.txtconn.Size = New System.Drawing.Size(48, 41)
        Me.txtconn.TabIndex = 14
        Me.txtconn.Text = ""
        Me.txtconn.Visible = False
        '
        'dbuser
        '
        Me.dbuser.Image = Global.fenviza.My.Resources.Resources.letterhead
        Me.dbuser.Location = New System.Drawing.Point(202, 0)
        Me.dbuser.Name = "dbuser"
        Me.dbuser.Size = New System.Drawing.Size(19, 26)
        Me.dbuser.TabIndex = 15
        Me.dbuser.TabStop = False
        Me.dbuser.Visible = False
        '
        'Lext
        '
        Me.Lext.AutoSize = True
        Me.Lext.Location = New System.Drawing.Point(156, 232)
        Me.Lext.Name = "Lext"
        Me.Lext.Size = New System.Drawing.Size(24, 13)
        Me.Lext.TabIndex = 16
        Me.Lext.Text = ".bfx"
        Me.Lext.Visible = False
        '
        'Lpwd
        '
        Me.Lpwd.AutoSize = True
        Me.Lpwd.Location = New System.Drawing.Point(199, 232)
        Me.Lpwd.Name = "Lpwd"
        Me.Lpwd.Size = New System.Drawing.Size(36, 13)
        Me.Lpwd.TabIndex = 16
        Me.Lpwd.Text = "PASSWORD_PLACEHOLDER"
        Me.Lpwd.Visible = False
        '
        'Browse
        '
        Me.Browse.ForeColor = System.Drawing.Color.Black
        Me.Browse.Location = New System.Drawing.Point(403, 190)
        Me.Browse.Name = "Browse"
        Me.Browse.Size = New System.Drawing.Size(136, 21)
        Me.Browse.TabIndex = 17
        Me.Browse.Text = "Show Server settings"
        Me.Browse.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.SeaGreen
        Me.Button2.Font = New System.Drawing.Font("Modern No. 20", 8.249999!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.DarkRed
        Me.Button2.Location = New System.Drawing.Point(86, 144)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(44, 21)
        Me.Button2.TabIndex = 17
        Me.Button2.Text = "Exit"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.OvalShape2, Me.OvalShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(613, 490)
        Me.ShapeContainer1.TabIndex = 18
        Me.ShapeContainer1.TabStop = False
        '
        'OvalShape2
        '
        Me.OvalShape2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.OvalShape2.BackgroundImage = Global.fenviza.My.Resources.Resources.Font
        Me.OvalShape2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.OvalShape2.BorderColor = System.Drawing.SystemColors.Window
        Me.OvalShape2.FillColor = System.Drawing.SystemColors.Window
        Me.OvalShape2.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.OvalShape2.Location = New System.Drawing.Point(-12, -8)
        Me.OvalShape2.Name = "OvalShape2"
        Me.OvalShape2.Size = New System.Drawing.Size(302, 314)
        '
        'OvalShape1
        '
        Me.OvalShape1.BackColor = System.Drawing.Color.Transparent
        Me.OvalShape1.BorderColor = System.Drawing.Color.SeaGreen
        Me.OvalShape1.BorderWidth = 15
        Me.OvalShape1.FillColor = System.Drawing.Color.DarkGreen
        Me.OvalShape1.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.OvalShape1.Location = New System.Drawing.Point(212, 4)
        Me.OvalShape1.Name = "OvalShape1"
        Me.OvalShape1.Size = New System.Drawing.Size(379, 337)
        '
        'csysdate
        '
        Me.csysdate.CustomFormat = "dd/MM/yyyy"
        Me.csysdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.csysdate.Location = New System.Drawing.Point(447, 152)
        Me.csysdate.Name = "csysdate"
        Me.csysdate.Size = New System.Drawing.Size(10, 20)
        Me.csysdate.TabIndex = 30
        '
        'servername
        '
        Me.servername.BackColor = System.Drawing.Color.MediumAquamarine
        Me.servername.DataSource = Me.SLOCATEBindingSource
        Me.servername.DisplayMember = "sname"
        Me.servername.FormattingEnabled = True
        Me.servername.Location = New System.Drawing.Point(301, 191)
        Me.servername.Margin = New System.Windows.Forms.Padding(0)
        Me.servername.Name = "servername"
        Me.servername.Size = New System.Drawing.Size(96, 21)
        Me.servername.TabIndex = 31
        Me.servername.ValueMember = "sname"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.BackColor = System.Drawing.Color.DarkGreen
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(351, 215)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 18)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "User id"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.BackColor = System.Drawing.Color.DarkGreen
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(280, 215)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 18)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "IP Address"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label3.BackColor = System.Drawing.Color.DarkGreen
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(421, 215)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 18)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "Password"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label3.Visible = False
        '
        'Tipaddress
        '
        Me.Tipaddress.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Tipaddress.Location = New System.Drawing.Point(283, 236)
        Me.Tipaddress.Name = "Tipaddress"
        Me.Tipaddress.Size = New System.Drawing.Size(73, 20)
        Me.Tipaddress.TabIndex = 33
        Me.Tipaddress.Visible = False
        '
        'Tuserid
        '
        Me.Tuserid.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Tuserid.Location = New System.Drawing.Point(366, 236)
        Me.Tuserid.Name = "Tuserid"
        Me.Tuserid.Size = New System.Drawing.Size(53, 20)
        Me.Tuserid.TabIndex = 33
        Me.Tuserid.Visible = False
        '
        'Tpwd
        '
        Me.Tpwd.BackColor = System.Drawing.Color.MediumAquamarine
        Me.Tpwd.Location = New System.Drawing.Point(430, 236)
        Me.Tpwd.Name = "Tpwd"
        Me.Tpwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Tpwd.Size = New System.Drawing.Size(60, 20)
        Me.Tpwd.TabIndex = 33
        Me.Tpwd.Visible = False
        '
        'Button3
        '
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(492, 236)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(54, 19)
        Me.Button3.TabIndex = 34
        Me.Button3.Text = "update"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'BSTART
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(613, 490)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Tpwd)
        Me.Controls.Add(Me.Tuserid)
        Me.Controls.Add(Me.Tipaddress)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.servername)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Browse)
        Me.Controls.Add(Me.Lpwd)
        Me.Controls.Add(Me.Lext)
        Me.Controls.Add(Me.dbuser)
        Me.Controls.Add(Me.txtconn)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.Copyright)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ApplicationTitle)
        Me.Controls.Add(Me.csysdate)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.ForeColor = System.Drawing.Color.White
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BSTART"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.Color.Transparent
        CType(Me.SLOCATEBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOCDATASET, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dbuser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents Copyright As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents SLOCATEBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents LOCDATASET As fenviza.LOCDATASET
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtconn As System.Windows.Forms.RichTextBox
    Friend WithEvents dbuser As System.Windows.Forms.PictureBox
    Friend WithEvents Lext As System.Windows.Forms.Label
    Friend WithEvents Lpwd As System.Windows.Forms.Label
    Friend WithEvents Browse As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents OvalShape1 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents OvalShape2 As Microsoft.VisualBasic.PowerPacks.OvalShape
    Friend WithEvents csysdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents servername As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Tipaddress As System.Windows.Forms.TextBox
    Friend WithEvents Tuserid As System.Windows.Forms.TextBox
    Friend WithEvents Tpwd As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button

End Class
