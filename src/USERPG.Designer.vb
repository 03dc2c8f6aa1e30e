<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class USERPG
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
        Dim CUSTOMERLIMITLabel As System.Windows.Forms.Label
        Dim USER_RIGHTLabel As System.Windows.Forms.Label
        Dim Label9 As System.Windows.Forms.Label
        Dim Label10 As System.Windows.Forms.Label
        Dim Label11 As System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cfmpwd = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtuserid = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cancel = New System.Windows.Forms.Button()
        Me.OK = New System.Windows.Forms.Button()
        Me.txtmpasskey = New System.Windows.Forms.TextBox()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.mpasskeyLabel = New System.Windows.Forms.Label()
        Me.UsernameLabel = New System.Windows.Forms.Label()
        Me.user_right = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.Adduser = New System.Windows.Forms.TabPage()
        Me.csysdate = New System.Windows.Forms.DateTimePicker()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.txtlim = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.cpwdok = New System.Windows.Forms.Button()
        Me.cpwd = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cnpwd = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.npwd = New System.Windows.Forms.TextBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.sofund = New System.Windows.Forms.CheckBox()
        Me.pfund = New System.Windows.Forms.CheckBox()
        Me.rndstyles = New System.Windows.Forms.ComboBox()
        Me.rpaper = New System.Windows.Forms.ComboBox()
        Me.Printer = New System.Windows.Forms.TextBox()
        Me.NEWCURRENCYCheckBox = New System.Windows.Forms.CheckBox()
        Me.SALECheckBox = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.userprok = New System.Windows.Forms.Button()
        Me.USER_RIGHTTextBox = New System.Windows.Forms.TextBox()
        Me.USERPWDBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.User = New fenviza.user()
        Me.backsys = New System.Windows.Forms.CheckBox()
        Me.revt = New System.Windows.Forms.CheckBox()
        Me.EXCHANGERATECheckBox = New System.Windows.Forms.CheckBox()
        Me.BANKINGCheckBox = New System.Windows.Forms.CheckBox()
        Me.CUSTOMERLIMITTextBox = New System.Windows.Forms.TextBox()
        Me.NEWACCTCheckBox = New System.Windows.Forms.CheckBox()
        Me.PURCHCheckBox = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.username = New System.Windows.Forms.ComboBox()
        Me.USERPWDTableAdapter = New fenviza.userTableAdapters.USERPWDTableAdapter()
        Me.TableAdapterManager = New fenviza.userTableAdapters.TableAdapterManager()
        Me.hcav = New System.Windows.Forms.CheckBox()
        CUSTOMERLIMITLabel = New System.Windows.Forms.Label()
        USER_RIGHTLabel = New System.Windows.Forms.Label()
        Label9 = New System.Windows.Forms.Label()
        Label10 = New System.Windows.Forms.Label()
        Label11 = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.Adduser.SuspendLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.USERPWDBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.User, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CUSTOMERLIMITLabel
        '
        CUSTOMERLIMITLabel.AutoSize = True
        CUSTOMERLIMITLabel.Location = New System.Drawing.Point(329, 207)
        CUSTOMERLIMITLabel.Name = "CUSTOMERLIMITLabel"
        CUSTOMERLIMITLabel.Size = New System.Drawing.Size(74, 13)
        CUSTOMERLIMITLabel.TabIndex = 10
        CUSTOMERLIMITLabel.Text = "Customer limit:"
        '
        'USER_RIGHTLabel
        '
        USER_RIGHTLabel.AutoSize = True
        USER_RIGHTLabel.Location = New System.Drawing.Point(204, 10)
        USER_RIGHTLabel.Name = "USER_RIGHTLabel"
        USER_RIGHTLabel.Size = New System.Drawing.Size(44, 13)
        USER_RIGHTLabel.TabIndex = 17
        USER_RIGHTLabel.Text = "Position"
        '
        'Label9
        '
        Label9.AutoSize = True
        Label9.Location = New System.Drawing.Point(4, 207)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(76, 13)
        Label9.TabIndex = 10
        Label9.Text = "Receipt printer"
        '
        'Label10
        '
        Label10.AutoSize = True
        Label10.Location = New System.Drawing.Point(4, 182)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(77, 13)
        Label10.TabIndex = 39
        Label10.Text = "Receipt paper:"
        '
        'Label11
        '
        Label11.AutoSize = True
        Label11.Location = New System.Drawing.Point(3, 157)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(90, 13)
        Label11.TabIndex = 39
        Label11.Text = "Rounding figures:"
        AddHandler Label11.Click, AddressOf Me.Label11_Click
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 15)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Position"
        '
        'cfmpwd
        '
        Me.cfmpwd.Location = New System.Drawing.Point(166, 160)
        Me.cfmpwd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cfmpwd.Name = "cfmpwd"
        Me.cfmpwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.cfmpwd.Size = New System.Drawing.Size(155, 20)
        Me.cfmpwd.TabIndex = 23
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(27, 160)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(133, 26)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "& Confirm password"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtuserid
        '
        Me.txtuserid.Location = New System.Drawing.Point(166, 87)
        Me.txtuserid.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtuserid.Name = "txtuserid"
        Me.txtuserid.Size = New System.Drawing.Size(155, 20)
        Me.txtuserid.TabIndex = 21
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(38, 87)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(120, 20)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "email"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(326, 218)
        Me.Cancel.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(125, 35)
        Me.Cancel.TabIndex = 19
        Me.Cancel.Text = "&Cancel"
        '
        'OK
        '
        Me.OK.Location = New System.Drawing.Point(193, 218)
        Me.OK.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(125, 35)
        Me.OK.TabIndex = 18
        Me.OK.Text = "&OK"
        '
        'txtmpasskey
        '
        Me.txtmpasskey.Location = New System.Drawing.Point(166, 124)
        Me.txtmpasskey.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtmpasskey.Name = "txtmpasskey"
        Me.txtmpasskey.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtmpasskey.Size = New System.Drawing.Size(155, 20)
        Me.txtmpasskey.TabIndex = 17
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(166, 51)
        Me.txtUsername.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(155, 20)
        Me.txtUsername.TabIndex = 15
        '
        'mpasskeyLabel
        '
        Me.mpasskeyLabel.Location = New System.Drawing.Point(37, 124)
        Me.mpasskeyLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.mpasskeyLabel.Name = "mpasskeyLabel"
        Me.mpasskeyLabel.Size = New System.Drawing.Size(123, 27)
        Me.mpasskeyLabel.TabIndex = 16
        Me.mpasskeyLabel.Text = "&password"
        Me.mpasskeyLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UsernameLabel
        '
        Me.UsernameLabel.Location = New System.Drawing.Point(38, 51)
        Me.UsernameLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.UsernameLabel.Name = "UsernameLabel"
        Me.UsernameLabel.Size = New System.Drawing.Size(96, 21)
        Me.UsernameLabel.TabIndex = 13
        Me.UsernameLabel.Text = "&User name"
        Me.UsernameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'user_right
        '
        Me.user_right.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.user_right.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.user_right.FormattingEnabled = True
        Me.user_right.Items.AddRange(New Object() {"Administrator", "Supervisor", "Teller"})
        Me.user_right.Location = New System.Drawing.Point(166, 15)
        Me.user_right.Name = "user_right"
        Me.user_right.Size = New System.Drawing.Size(156, 21)
        Me.user_right.TabIndex = 27
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Adduser)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(605, 332)
        Me.TabControl1.TabIndex = 28
        '
        'Adduser
        '
        Me.Adduser.Controls.Add(Me.csysdate)
        Me.Adduser.Controls.Add(Me.Button1)
        Me.Adduser.Controls.Add(Me.Label3)
        Me.Adduser.Controls.Add(Me.Cancel)
        Me.Adduser.Controls.Add(Me.OK)
        Me.Adduser.Controls.Add(Me.user_right)
        Me.Adduser.Controls.Add(Me.UsernameLabel)
        Me.Adduser.Controls.Add(Me.PictureBox)
        Me.Adduser.Controls.Add(Me.mpasskeyLabel)
        Me.Adduser.Controls.Add(Me.cfmpwd)
        Me.Adduser.Controls.Add(Me.txtUsername)
        Me.Adduser.Controls.Add(Me.Label2)
        Me.Adduser.Controls.Add(Me.txtmpasskey)
        Me.Adduser.Controls.Add(Me.txtlim)
        Me.Adduser.Controls.Add(Me.txtuserid)
        Me.Adduser.Controls.Add(Me.Label4)
        Me.Adduser.Controls.Add(Me.Label1)
        Me.Adduser.Location = New System.Drawing.Point(4, 22)
        Me.Adduser.Name = "Adduser"
        Me.Adduser.Padding = New System.Windows.Forms.Padding(3)
        Me.Adduser.Size = New System.Drawing.Size(597, 306)
        Me.Adduser.TabIndex = 0
        Me.Adduser.Text = "Add new user"
        Me.Adduser.UseVisualStyleBackColor = True
        '
        'csysdate
        '
        Me.csysdate.CustomFormat = "dd/MMM/yyyy"
        Me.csysdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.csysdate.Location = New System.Drawing.Point(376, 6)
        Me.csysdate.Name = "csysdate"
        Me.csysdate.Size = New System.Drawing.Size(103, 20)
        Me.csysdate.TabIndex = 29
        Me.csysdate.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(376, 152)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(101, 30)
        Me.Button1.TabIndex = 28
        Me.Button1.Text = "Upload photo"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PictureBox
        '
        Me.PictureBox.Image = My.Resources.Resources.no_photo
        Me.PictureBox.Location = New System.Drawing.Point(364, 33)
        Me.PictureBox.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(120, 111)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox.TabIndex = 14
        Me.PictureBox.TabStop = False
        '
        'txtlim
        '
        Me.txtlim.Location = New System.Drawing.Point(165, 189)
        Me.txtlim.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtlim.MaxLength = 9
        Me.txtlim.Name = "txtlim"
        Me.txtlim.Size = New System.Drawing.Size(155, 20)
        Me.txtlim.TabIndex = 21
        Me.txtlim.Text = "10000"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(37, 189)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 20)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Limit per customer"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.cpwdok)
        Me.TabPage2.Controls.Add(Me.cpwd)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.cnpwd)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.npwd)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(597, 306)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Change password"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button2.Location = New System.Drawing.Point(350, 215)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(125, 35)
        Me.Button2.TabIndex = 33
        Me.Button2.Text = "&Cancel"
        '
        'cpwdok
        '
        Me.cpwdok.Location = New System.Drawing.Point(217, 215)
        Me.cpwdok.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cpwdok.Name = "cpwdok"
        Me.cpwdok.Size = New System.Drawing.Size(125, 35)
        Me.cpwdok.TabIndex = 32
        Me.cpwdok.Text = "&OK"
        '
        'cpwd
        '
        Me.cpwd.Location = New System.Drawing.Point(156, 11)
        Me.cpwd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cpwd.Name = "cpwd"
        Me.cpwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.cpwd.Size = New System.Drawing.Size(155, 20)
        Me.cpwd.TabIndex = 31
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(17, 11)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(133, 26)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Your current password"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cnpwd
        '
        Me.cnpwd.Location = New System.Drawing.Point(156, 85)
        Me.cnpwd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cnpwd.Name = "cnpwd"
        Me.cnpwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.cnpwd.Size = New System.Drawing.Size(155, 20)
        Me.cnpwd.TabIndex = 29
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(17, 81)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(131, 26)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = " Confirm New Password"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(17, 49)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(123, 20)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "New password"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'npwd
        '
        Me.npwd.Location = New System.Drawing.Point(156, 49)
        Me.npwd.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.npwd.Name = "npwd"
        Me.npwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.npwd.Size = New System.Drawing.Size(155, 20)
        Me.npwd.TabIndex = 25
        '
        'TabPage1
        '
        Me.TabPage1.AutoScroll = True
        Me.TabPage1.Controls.Add(Me.sofund)
        Me.TabPage1.Controls.Add(Me.hcav)
        Me.TabPage1.Controls.Add(Me.pfund)
        Me.TabPage1.Controls.Add(Me.rndstyles)
        Me.TabPage1.Controls.Add(Label11)
        Me.TabPage1.Controls.Add(Me.rpaper)
        Me.TabPage1.Controls.Add(Label10)
        Me.TabPage1.Controls.Add(Me.Printer)
        Me.TabPage1.Controls.Add(Me.NEWCURRENCYCheckBox)
        Me.TabPage1.Controls.Add(Me.SALECheckBox)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.userprok)
        Me.TabPage1.Controls.Add(USER_RIGHTLabel)
        Me.TabPage1.Controls.Add(Me.USER_RIGHTTextBox)
        Me.TabPage1.Controls.Add(Me.backsys)
        Me.TabPage1.Controls.Add(Me.revt)
        Me.TabPage1.Controls.Add(Me.EXCHANGERATECheckBox)
        Me.TabPage1.Controls.Add(Me.BANKINGCheckBox)
        Me.TabPage1.Controls.Add(Label9)
        Me.TabPage1.Controls.Add(CUSTOMERLIMITLabel)
        Me.TabPage1.Controls.Add(Me.CUSTOMERLIMITTextBox)
        Me.TabPage1.Controls.Add(Me.NEWACCTCheckBox)
        Me.TabPage1.Controls.Add(Me.PURCHCheckBox)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.username)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(597, 306)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Adjust User Priviledge"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'sofund
        '
        Me.sofund.Location = New System.Drawing.Point(258, 91)
        Me.sofund.Name = "sofund"
        Me.sofund.Size = New System.Drawing.Size(143, 24)
        Me.sofund.TabIndex = 42
        Me.sofund.Text = "Ask source of funds"
        Me.sofund.UseVisualStyleBackColor = True
        '
        'pfund
        '
        Me.pfund.Location = New System.Drawing.Point(260, 117)
        Me.pfund.Name = "pfund"
        Me.pfund.Size = New System.Drawing.Size(157, 24)
        Me.pfund.TabIndex = 41
        Me.pfund.Text = "Ask purpose of funds"
        Me.pfund.UseVisualStyleBackColor = True
        '
        'rndstyles
        '
        Me.rndstyles.FormattingEnabled = True
        Me.rndstyles.Items.AddRange(New Object() {"Normal", "More to customer", "More to Business"})
        Me.rndstyles.Location = New System.Drawing.Point(98, 154)
        Me.rndstyles.Name = "rndstyles"
        Me.rndstyles.Size = New System.Drawing.Size(148, 21)
        Me.rndstyles.TabIndex = 40
        Me.rndstyles.Text = "Normal"
        '
        'rpaper
        '
        Me.rpaper.FormattingEnabled = True
        Me.rpaper.Items.AddRange(New Object() {"Duplicate paper", "A4", "Till slip"})
        Me.rpaper.Location = New System.Drawing.Point(98, 179)
        Me.rpaper.Name = "rpaper"
        Me.rpaper.Size = New System.Drawing.Size(149, 21)
        Me.rpaper.TabIndex = 40
        '
        'Printer
        '
        Me.Printer.Location = New System.Drawing.Point(98, 204)
        Me.Printer.Name = "Printer"
        Me.Printer.Size = New System.Drawing.Size(225, 20)
        Me.Printer.TabIndex = 38
        '
        'NEWCURRENCYCheckBox
        '
        Me.NEWCURRENCYCheckBox.Location = New System.Drawing.Point(258, 42)
        Me.NEWCURRENCYCheckBox.Name = "NEWCURRENCYCheckBox"
        Me.NEWCURRENCYCheckBox.Size = New System.Drawing.Size(143, 24)
        Me.NEWCURRENCYCheckBox.TabIndex = 37
        Me.NEWCURRENCYCheckBox.Text = "Add new currency"
        Me.NEWCURRENCYCheckBox.UseVisualStyleBackColor = True
        '
        'SALECheckBox
        '
        Me.SALECheckBox.Location = New System.Drawing.Point(18, 32)
        Me.SALECheckBox.Name = "SALECheckBox"
        Me.SALECheckBox.Size = New System.Drawing.Size(104, 24)
        Me.SALECheckBox.TabIndex = 36
        Me.SALECheckBox.Text = "sales"
        Me.SALECheckBox.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button4.Location = New System.Drawing.Point(366, 237)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(125, 35)
        Me.Button4.TabIndex = 35
        Me.Button4.Text = "&Cancel"
        '
        'userprok
        '
        Me.userprok.Location = New System.Drawing.Point(233, 237)
        Me.userprok.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.userprok.Name = "userprok"
        Me.userprok.Size = New System.Drawing.Size(125, 35)
        Me.userprok.TabIndex = 34
        Me.userprok.Text = "&OK"
        '
        'USER_RIGHTTextBox
        '
        Me.USER_RIGHTTextBox.DataBindings.Add(New System.Windows.Forms.Binding("Text", Me.USERPWDBindingSource, "USER_RIGHT", True))
        Me.USER_RIGHTTextBox.Location = New System.Drawing.Point(267, 7)
        Me.USER_RIGHTTextBox.Name = "USER_RIGHTTextBox"
        Me.USER_RIGHTTextBox.Size = New System.Drawing.Size(100, 20)
        Me.USER_RIGHTTextBox.TabIndex = 18
        '
        'USERPWDBindingSource
        '
        Me.USERPWDBindingSource.DataMember = "USERPWD"
        Me.USERPWDBindingSource.DataSource = Me.User
        '
        'User
        '
        Me.User.DataSetName = "user"
        Me.User.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'backsys
        '
        Me.backsys.Location = New System.Drawing.Point(18, 130)
        Me.backsys.Name = "backsys"
        Me.backsys.Size = New System.Drawing.Size(164, 24)
        Me.backsys.TabIndex = 17
        Me.backsys.Text = "Back date transaction"
        Me.backsys.UseVisualStyleBackColor = True
        '
        'revt
        '
        Me.revt.Location = New System.Drawing.Point(18, 110)
        Me.revt.Name = "revt"
        Me.revt.Size = New System.Drawing.Size(164, 24)
        Me.revt.TabIndex = 17
        Me.revt.Text = "Cancel transaction"
        Me.revt.UseVisualStyleBackColor = True
        '
        'EXCHANGERATECheckBox
        '
        Me.EXCHANGERATECheckBox.Location = New System.Drawing.Point(18, 91)
        Me.EXCHANGERATECheckBox.Name = "EXCHANGERATECheckBox"
        Me.EXCHANGERATECheckBox.Size = New System.Drawing.Size(164, 24)
        Me.EXCHANGERATECheckBox.TabIndex = 17
        Me.EXCHANGERATECheckBox.Text = "Change exchange rate"
        Me.EXCHANGERATECheckBox.UseVisualStyleBackColor = True
        '
        'BANKINGCheckBox
        '
        Me.BANKINGCheckBox.Location = New System.Drawing.Point(18, 71)
        Me.BANKINGCheckBox.Name = "BANKINGCheckBox"
        Me.BANKINGCheckBox.Size = New System.Drawing.Size(104, 24)
        Me.BANKINGCheckBox.TabIndex = 13
        Me.BANKINGCheckBox.Text = "Banking"
        Me.BANKINGCheckBox.UseVisualStyleBackColor = True
        '
        'CUSTOMERLIMITTextBox
        '
        Me.CUSTOMERLIMITTextBox.Location = New System.Drawing.Point(411, 204)
        Me.CUSTOMERLIMITTextBox.Name = "CUSTOMERLIMITTextBox"
        Me.CUSTOMERLIMITTextBox.Size = New System.Drawing.Size(83, 20)
        Me.CUSTOMERLIMITTextBox.TabIndex = 11
        '
        'NEWACCTCheckBox
        '
        Me.NEWACCTCheckBox.Location = New System.Drawing.Point(260, 68)
        Me.NEWACCTCheckBox.Name = "NEWACCTCheckBox"
        Me.NEWACCTCheckBox.Size = New System.Drawing.Size(157, 24)
        Me.NEWACCTCheckBox.TabIndex = 5
        Me.NEWACCTCheckBox.Text = "Add new account"
        Me.NEWACCTCheckBox.UseVisualStyleBackColor = True
        '
        'PURCHCheckBox
        '
        Me.PURCHCheckBox.Location = New System.Drawing.Point(18, 51)
        Me.PURCHCheckBox.Name = "PURCHCheckBox"
        Me.PURCHCheckBox.Size = New System.Drawing.Size(104, 24)
        Me.PURCHCheckBox.TabIndex = 3
        Me.PURCHCheckBox.Text = "Purchases"
        Me.PURCHCheckBox.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "User Name"
        '
        'username
        '
        Me.username.DataSource = Me.USERPWDBindingSource
        Me.username.DisplayMember = "USER_NAME"
        Me.username.FormattingEnabled = True
        Me.username.Location = New System.Drawing.Point(82, 6)
        Me.username.Name = "username"
        Me.username.Size = New System.Drawing.Size(100, 21)
        Me.username.TabIndex = 0
        Me.username.ValueMember = "USER_NAME"
        '
        'USERPWDTableAdapter
        '
        Me.USERPWDTableAdapter.ClearBeforeFill = True
        '
        'TableAdapterManager
        '
        Me.TableAdapterManager.BackupDataSetBeforeUpdate = False
        Me.TableAdapterManager.Connection = Nothing
        Me.TableAdapterManager.UpdateOrder = fenviza.userTableAdapters.TableAdapterManager.UpdateOrderOption.InsertUpdateDelete
        Me.TableAdapterManager.USERPWDTableAdapter = Nothing
        '
        'hcav
        '
        Me.hcav.Location = New System.Drawing.Point(398, 42)
        Me.hcav.Name = "hcav"
        Me.hcav.Size = New System.Drawing.Size(157, 24)
        Me.hcav.TabIndex = 41
        Me.hcav.Text = "Hide commision and vat"
        Me.hcav.UseVisualStyleBackColor = True
        '
        'USERPG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(625, 366)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "USERPG"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TabControl1.ResumeLayout(False)
        Me.Adduser.ResumeLayout(False)
        Me.Adduser.PerformLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.USERPWDBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.User, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cfmpwd As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtuserid As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cancel As System.Windows.Forms.Button
    Friend WithEvents OK As System.Windows.Forms.Button
    Friend WithEvents txtmpasskey As System.Windows.Forms.TextBox
    Friend WithEvents txtUsername As System.Windows.Forms.TextBox
    Friend WithEvents mpasskeyLabel As System.Windows.Forms.Label
    Friend WithEvents UsernameLabel As System.Windows.Forms.Label
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents user_right As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Adduser As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtlim As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cpwdok As System.Windows.Forms.Button
    Friend WithEvents cpwd As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cnpwd As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents npwd As System.Windows.Forms.TextBox
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents username As System.Windows.Forms.ComboBox
    Friend WithEvents User As fenviza.user
    Friend WithEvents USERPWDBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents USERPWDTableAdapter As fenviza.userTableAdapters.USERPWDTableAdapter
    Friend WithEvents EXCHANGERATECheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents BANKINGCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents CUSTOMERLIMITTextBox As System.Windows.Forms.TextBox
    Friend WithEvents NEWACCTCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents PURCHCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents TableAdapterManager As fenviza.userTableAdapters.TableAdapterManager
    Friend WithEvents USER_RIGHTTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents userprok As System.Windows.Forms.Button
    Friend WithEvents SALECheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents NEWCURRENCYCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Printer As System.Windows.Forms.TextBox
    Friend WithEvents rpaper As System.Windows.Forms.ComboBox
    Friend WithEvents revt As System.Windows.Forms.CheckBox
    Friend WithEvents backsys As System.Windows.Forms.CheckBox
    Friend WithEvents csysdate As System.Windows.Forms.DateTimePicker
    Friend WithEvents rndstyles As System.Windows.Forms.ComboBox
    Friend WithEvents sofund As System.Windows.Forms.CheckBox
    Friend WithEvents pfund As System.Windows.Forms.CheckBox
    Friend WithEvents hcav As System.Windows.Forms.CheckBox
End Class
