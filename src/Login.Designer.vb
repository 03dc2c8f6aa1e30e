Partial Class Login
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ReportDataSource13 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource2 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource3 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource4 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource5 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource6 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource7 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource8 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource9 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource10 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource11 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource12 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource14 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource15 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource16 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource17 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource18 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Login))
        Me.PurchBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Pcurrtrans = New fenviza.pcurrtrans()
        Me.INVOICECOUNTBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Letterhd = New fenviza.letterhd()
        Me.ACCT_TRANSACTIONSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.tbdst = New fenviza.tbdst()
        Me.transpBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.unsoldBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.sdailybfBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PcurrtransBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.StockvalueBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ACCTDST = New fenviza.ACCTDST()
        Me.INVOICECOUNTBindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ACCTTRANSACTIONSBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.UsernameLabel = New System.Windows.Forms.Label()
        Me.UsernameTextBox = New System.Windows.Forms.TextBox()
        Me.PasswordTextBox = New System.Windows.Forms.TextBox()
        Me.OK = New System.Windows.Forms.Button()
        Me.savedpassword = New System.Windows.Forms.TextBox()
        Me.MAINMENU = New System.Windows.Forms.MenuStrip()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommisionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddNewAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransactionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Reports = New System.Windows.Forms.ToolStripMenuItem()
        Me.SummerizedDailyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurchaseAndSalesTransactionListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TellerReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InterbranchTransactionReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DailyReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnsoldStockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StockValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReturnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IncomeStatementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccountStatementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrialBalanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BalanceSheetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.signoutpic = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.uPictureBox = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.Termid = New System.Windows.Forms.Label()
        Me.Lteller = New System.Windows.Forms.Label()
        Me.cteller = New System.Windows.Forms.ComboBox()
        Me.User = New fenviza.user()
        Me.Lto = New System.Windows.Forms.Label()
        Me.Lreport = New System.Windows.Forms.Label()
        Me.sdate = New System.Windows.Forms.DateTimePicker()
        Me.edate = New System.Windows.Forms.DateTimePicker()
        Me.ctermid = New System.Windows.Forms.ComboBox()
        Me.Ltermid = New System.Windows.Forms.Label()
        Me.Reportdaily = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.rtype = New System.Windows.Forms.Label()
        Me.signout = New System.Windows.Forms.Button()
        Me.change = New System.Windows.Forms.Button()
        Me.Lprinter = New System.Windows.Forms.Label()
        Me.INVOICECOUNTTableAdapter = New fenviza.letterhdTableAdapters.INVOICECOUNTTableAdapter()
        Me.tbViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.ACCT_TRANSACTIONSTableAdapter = New fenviza.tbdstTableAdapters.ACCT_TRANSACTIONSTableAdapter()
        Me.userst = New System.Windows.Forms.TextBox()
        Me.acct = New System.Windows.Forms.ComboBox()
        Me.AcctsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.accountViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.ReportViewer2 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.Letterhd1 = New fenviza.letterhd()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.pslistReportViewer = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.pslname = New System.Windows.Forms.ComboBox()
        Me.smdailyrviewer = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.USERPWDTableAdapter = New fenviza.userTableAdapters.USERPWDTableAdapter()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.stockvaluerv = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.ReportViewer3 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.USERPWDBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        CType(Me.PurchBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Pcurrtrans, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.INVOICECOUNTBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Letterhd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ACCT_TRANSACTIONSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tbdst, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.transpBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.unsoldBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sdailybfBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PcurrtransBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StockvalueBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ACCTDST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.INVOICECOUNTBindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ACCTTRANSACTIONSBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MAINMENU.SuspendLayout()
        CType(Me.User, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AcctsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Letterhd1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.USERPWDBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PurchBindingSource
        '
        Me.PurchBindingSource.DataMember = "purch"
        Me.PurchBindingSource.DataSource = Me.Pcurrtrans
        '
        'Pcurrtrans
        '
        Me.Pcurrtrans.DataSetName = "pcurrtrans"
        Me.Pcurrtrans.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'INVOICECOUNTBindingSource
        '
        Me.INVOICECOUNTBindingSource.DataMember = "INVOICECOUNT"
        Me.INVOICECOUNTBindingSource.DataSource = Me.Letterhd
        '
        'Letterhd
        '
        Me.Letterhd.DataSetName = "letterhd"
        Me.Letterhd.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ACCT_TRANSACTIONSBindingSource
        '
        Me.ACCT_TRANSACTIONSBindingSource.DataMember = "ACCT_TRANSACTIONS"
        Me.ACCT_TRANSACTIONSBindingSource.DataSource = Me.tbdst
        '
        'tbdst
        '
        Me.tbdst.DataSetName = "tbdst"
        Me.tbdst.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'transpBindingSource
        '
        Me.transpBindingSource.DataMember = "transp"
        Me.transpBindingSource.DataSource = Me.Pcurrtrans
        '
        'unsoldBindingSource
        '
        Me.unsoldBindingSource.DataMember = "unsold"
        Me.unsoldBindingSource.DataSource = Me.Pcurrtrans
        '
        'sdailybfBindingSource
        '
        Me.sdailybfBindingSource.DataMember = "sdailybf"
        Me.sdailybfBindingSource.DataSource = Me.Pcurrtrans
        '
        'PcurrtransBindingSource
        '
        Me.PcurrtransBindingSource.DataMember = "pcurrtrans"
        Me.PcurrtransBindingSource.DataSource = Me.Pcurrtrans
        '
        'StockvalueBindingSource
        '
        Me.StockvalueBindingSource.DataMember = "stockvalue"
        Me.StockvalueBindingSource.DataSource = Me.ACCTDST
        '
        'ACCTDST
        '
        Me.ACCTDST.DataSetName = "ACCTDST"
        Me.ACCTDST.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'INVOICECOUNTBindingSource1
        '
        Me.INVOICECOUNTBindingSource1.DataMember = "INVOICECOUNT"
        Me.INVOICECOUNTBindingSource1.DataSource = Me.Letterhd
        '
        'ACCTTRANSACTIONSBindingSource
        '
        Me.ACCTTRANSACTIONSBindingSource.DataMember = "ACCT_TRANSACTIONS"
        Me.ACCTTRANSACTIONSBindingSource.DataSource = Me.tbdst
        '
        'UsernameLabel
        '
        Me.UsernameLabel.Location = New System.Drawing.Point(547, 267)
        Me.UsernameLabel.Name = "UsernameLabel"
        Me.UsernameLabel.Size = New System.Drawing.Size(165, 47)
        Me.UsernameLabel.TabIndex = 0
        Me.UsernameLabel.Text = "&User name"
        Me.UsernameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UsernameTextBox
        '
        Me.UsernameTextBox.Location = New System.Drawing.Point(577, 317)
        Me.UsernameTextBox.Name = "UsernameTextBox"
        Me.UsernameTextBox.Size = New System.Drawing.Size(84, 20)
        Me.UsernameTextBox.TabIndex = 1
        Me.UsernameTextBox.Visible = False
        '
        'PasswordTextBox
        '
        Me.PasswordTextBox.Location = New System.Drawing.Point(577, 316)
        Me.PasswordTextBox.Name = "PasswordTextBox"
        Me.PasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.PasswordTextBox.Size = New System.Drawing.Size(87, 20)
        Me.PasswordTextBox.TabIndex = 3
        '
        'OK
        '
        Me.OK.Location = New System.Drawing.Point(660, 314)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(42, 23)
        Me.OK.TabIndex = 4
        Me.OK.Text = "&Next"
        '
        'savedpassword
        '
        Me.savedpassword.Location = New System.Drawing.Point(12, 160)
        Me.savedpassword.Name = "savedpassword"
        Me.savedpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.savedpassword.Size = New System.Drawing.Size(10, 20)
        Me.savedpassword.TabIndex = 3
        Me.savedpassword.Visible = False
        '
        'MAINMENU
        '
        Me.MAINMENU.BackColor = System.Drawing.SystemColors.Window
        Me.MAINMENU.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MAINMENU.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintToolStripMenuItem, Me.ToolStripMenuItem1, Me.Reports})
        Me.MAINMENU.Location = New System.Drawing.Point(0, 0)
        Me.MAINMENU.Name = "MAINMENU"
        Me.MAINMENU.Size = New System.Drawing.Size(1312, 29)
        Me.MAINMENU.Stretch = False
        Me.MAINMENU.TabIndex = 7
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.BackColor = System.Drawing.Color.SeaGreen
        Me.PrintToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommisionToolStripMenuItem, Me.AddNewAccountToolStripMenuItem, Me.UserSettingsToolStripMenuItem, Me.ActivationToolStripMenuItem})
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(46, 25)
        Me.PrintToolStripMenuItem.Text = "File"
        '
        'CommisionToolStripMenuItem
        '
        Me.CommisionToolStripMenuItem.Name = "CommisionToolStripMenuItem"
        Me.CommisionToolStripMenuItem.Size = New System.Drawing.Size(300, 26)
        Me.CommisionToolStripMenuItem.Text = "Commission Structure"
        '
        'AddNewAccountToolStripMenuItem
        '
        Me.AddNewAccountToolStripMenuItem.Name = "AddNewAccountToolStripMenuItem"
        Me.AddNewAccountToolStripMenuItem.Size = New System.Drawing.Size(300, 26)
        Me.AddNewAccountToolStripMenuItem.Text = "Add new account"
        '
        'UserSettingsToolStripMenuItem
        '
        Me.UserSettingsToolStripMenuItem.Name = "UserSettingsToolStripMenuItem"
        Me.UserSettingsToolStripMenuItem.Size = New System.Drawing.Size(300, 26)
        Me.UserSettingsToolStripMenuItem.Text = "User settings"
        '
        'ActivationToolStripMenuItem
        '
        Me.ActivationToolStripMenuItem.Name = "ActivationToolStripMenuItem"
        Me.ActivationToolStripMenuItem.Size = New System.Drawing.Size(300, 26)
        Me.ActivationToolStripMenuItem.Text = "Letter head and system renewal"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.BackColor = System.Drawing.Color.Green
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TransactionsToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(131, 25)
        Me.ToolStripMenuItem1.Text = "Main Operation"
        '
        'TransactionsToolStripMenuItem
        '
        Me.TransactionsToolStripMenuItem.Name = "TransactionsToolStripMenuItem"
        Me.TransactionsToolStripMenuItem.Size = New System.Drawing.Size(166, 26)
        Me.TransactionsToolStripMenuItem.Text = "Transactions"
        '
        'Reports
        '
        Me.Reports.BackColor = System.Drawing.Color.ForestGreen
        Me.Reports.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SummerizedDailyToolStripMenuItem, Me.PurchaseAndSalesTransactionListToolStripMenuItem, Me.TellerReportToolStripMenuItem, Me.InterbranchTransactionReportToolStripMenuItem, Me.DailyReportToolStripMenuItem, Me.UnsoldStockToolStripMenuItem, Me.StockValueToolStripMenuItem, Me.ReturnsToolStripMenuItem, Me.IncomeStatementToolStripMenuItem, Me.AccountStatementToolStripMenuItem, Me.TrialBalanceToolStripMenuItem, Me.BalanceSheetToolStripMenuItem})
        Me.Reports.Name = "Reports"
        Me.Reports.Size = New System.Drawing.Size(76, 25)
        Me.Reports.Text = "Reports"
        '
        'SummerizedDailyToolStripMenuItem
        '
        Me.SummerizedDailyToolStripMenuItem.Name = "SummerizedDailyToolStripMenuItem"
        Me.SummerizedDailyToolStripMenuItem.Size = New System.Drawing.Size(316, 26)
        Me.SummerizedDailyToolStripMenuItem.Text = "Daily summary"
        '
        'PurchaseAndSalesTransactionListToolStripMenuItem
        '
        Me.PurchaseAndSalesTransactionListToolStripMenuItem.Name = "PurchaseAndSalesTransactionListToolStripMenuItem"
        Me.PurchaseAndSalesTransactionListToolStripMenuItem.Size = New System.Drawing.Size(316, 26)
        Me.PurchaseAndSalesTransactionListToolStripMenuItem.Text = "Purchase and sales transaction list"
        '
        'TellerReportToolStripMenuItem
        '
        Me.TellerReportToolStripMenuItem.Name = "TellerReportToolStripMenuItem"
        Me.TellerReportToolStripMenuItem.Size = New System.Drawing.Size(316, 26)
        Me.TellerReportToolStripMenuItem.Text = "Teller transaction report"
        '
        'InterbranchTransactionReportToolStripMenuItem
        '
        Me.InterbranchTransactionReportToolStripMenuItem.Name = "InterbranchTransactionReportToolStripMenuItem"
        Me.InterbranchTransactionReportToolStripMenuItem.Size = New System.Drawing.Size(316, 26)
        Me.InterbranchTransactionReportToolStripMenuItem.Text = "Interbranch transaction report"
        '
        'DailyReportToolStripMenuItem
        '
        Me.DailyReportToolStripMenuItem.Name = "DailyReportToolStripMenuItem"
        Me.DailyReportToolStripMenuItem.Size = New System.Drawing.Size(316, 26)
        Me.DailyReportToolStripMenuItem.Text = "Branch transaction report"
        '
        'UnsoldStockToolStripMenuItem
        '
        Me.UnsoldStockToolStripMenuItem.Name = "UnsoldStockToolStripMenuItem"
        Me.UnsoldStockToolStripMenuItem.Size = New System.Drawing.Size(316, 26)
        Me.UnsoldStockToolStripMenuItem.Text = "unsold stock"
        '
        'StockValueToolStripMenuItem
        '
        Me.StockValueToolStripMenuItem.Name = "StockValueToolStripMenuItem"
        Me.StockValueToolStripMenuItem.Size = New System.Drawing.Size(316, 26)
        Me.StockValueToolStripMenuItem.Text = "Stock value"
        '
        'ReturnsToolStripMenuItem
        '
        Me.ReturnsToolStripMenuItem.Name = "ReturnsToolStripMenuItem"
        Me.ReturnsToolStripMenuItem.Size = New System.Drawing.Size(316, 26)
        Me.ReturnsToolStripMenuItem.Text = "Returns"
        '
        'IncomeStatementToolStripMenuItem
        '
        Me.IncomeStatementToolStripMenuItem.Name = "IncomeStatementToolStripMenuItem"
        Me.IncomeStatementToolStripMenuItem.Size = New System.Drawing.Size(316, 26)
        Me.IncomeStatementToolStripMenuItem.Text = "Income statement"
        '
        'AccountStatementToolStripMenuItem
        '
        Me.AccountStatementToolStripMenuItem.Name = "AccountStatementToolStripMenuItem"
        Me.AccountStatementToolStripMenuItem.Size = New System.Drawing.Size(316, 26)
        Me.AccountStatementToolStripMenuItem.Text = "Account statement"
        '
        'TrialBalanceToolStripMenuItem
        '
        Me.TrialBalanceToolStripMenuItem.Name = "TrialBalanceToolStripMenuItem"
        Me.TrialBalanceToolStripMenuItem.Size = New System.Drawing.Size(316, 26)
        Me.TrialBalanceToolStripMenuItem.Text = "Trial balance"
        '
        'BalanceSheetToolStripMenuItem
        '
        Me.BalanceSheetToolStripMenuItem.Name = "BalanceSheetToolStripMenuItem"
        Me.BalanceSheetToolStripMenuItem.Size = New System.Drawing.Size(316, 26)
        Me.BalanceSheetToolStripMenuItem.Text = "Balance sheet"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.signoutpic, Me.uPictureBox})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1312, 625)
        Me.ShapeContainer1.TabIndex = 8
        Me.ShapeContainer1.TabStop = False
        '
        'signoutpic
        '
        Me.signoutpic.BackColor = System.Drawing.SystemColors.ControlLight
        Me.signoutpic.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.signoutpic.BorderColor = System.Drawing.SystemColors.Control
        Me.signoutpic.BorderWidth = 3
        Me.signoutpic.FillColor = System.Drawing.SystemColors.Control
        Me.signoutpic.FillGradientColor = System.Drawing.Color.Transparent
        Me.signoutpic.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.Central
        Me.signoutpic.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.signoutpic.Location = New System.Drawing.Point(1, 31)
        Me.signoutpic.Name = "signoutpic"
        Me.signoutpic.Size = New System.Drawing.Size(119, 101)
        Me.signoutpic.Visible = False
        '
        'uPictureBox
        '
        Me.uPictureBox.BackColor = System.Drawing.SystemColors.ControlLight
        Me.uPictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.uPictureBox.BorderColor = System.Drawing.SystemColors.Control
        Me.uPictureBox.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.uPictureBox.FillColor = System.Drawing.SystemColors.Control
        Me.uPictureBox.FillGradientColor = System.Drawing.Color.Transparent
        Me.uPictureBox.FillGradientStyle = Microsoft.VisualBasic.PowerPacks.FillGradientStyle.Central
        Me.uPictureBox.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.uPictureBox.Location = New System.Drawing.Point(585, 150)
        Me.uPictureBox.Name = "uPictureBox"
        Me.uPictureBox.Size = New System.Drawing.Size(103, 103)
        '
        'Termid
        '
        Me.Termid.AutoSize = True
        Me.Termid.Location = New System.Drawing.Point(979, 0)
        Me.Termid.Name = "Termid"
        Me.Termid.Size = New System.Drawing.Size(10, 13)
        Me.Termid.TabIndex = 9
        Me.Termid.Text = "."
        Me.Termid.Visible = False
        '
        'Lteller
        '
        Me.Lteller.AutoSize = True
        Me.Lteller.Location = New System.Drawing.Point(735, 27)
        Me.Lteller.Name = "Lteller"
        Me.Lteller.Size = New System.Drawing.Size(64, 13)
        Me.Lteller.TabIndex = 16
        Me.Lteller.Text = "Teller Name"
        Me.Lteller.Visible = False
        '
        'cteller
        '
        Me.cteller.DataSource = Me.USERPWDBindingSource
        Me.cteller.DisplayMember = "USER_NAME"
        Me.cteller.FormattingEnabled = True
        Me.cteller.Location = New System.Drawing.Point(803, 25)
        Me.cteller.Name = "cteller"
        Me.cteller.Size = New System.Drawing.Size(102, 21)
        Me.cteller.TabIndex = 15
        Me.cteller.ValueMember = "USER_NAME"
        Me.cteller.Visible = False
        '
        'User
        '
        Me.User.DataSetName = "user"
        Me.User.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Lto
        '
        Me.Lto.AutoSize = True
        Me.Lto.Location = New System.Drawing.Point(423, 27)
        Me.Lto.Name = "Lto"
        Me.Lto.Size = New System.Drawing.Size(16, 13)
        Me.Lto.TabIndex = 14
        Me.Lto.Text = "to"
        Me.Lto.Visible = False
        '
        'Lreport
        '
        Me.Lreport.AutoSize = True
        Me.Lreport.Location = New System.Drawing.Point(134, 32)
        Me.Lreport.Name = "Lreport"
        Me.Lreport.Size = New System.Drawing.Size(116, 13)
        Me.Lreport.TabIndex = 13
        Me.Lreport.Text = "Transaction report from"
        Me.Lreport.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Lreport.Visible = False
        '
        'sdate
        '
        Me.sdate.CustomFormat = "dd/MM/yyyy"
        Me.sdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.sdate.Location = New System.Drawing.Point(314, 27)
        Me.sdate.Name = "sdate"
        Me.sdate.Size = New System.Drawing.Size(103, 20)
        Me.sdate.TabIndex = 11
        Me.sdate.Visible = False
        '
        'edate
        '
        Me.edate.CustomFormat = "dd/MM/yyyy"
        Me.edate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.edate.Location = New System.Drawing.Point(445, 27)
        Me.edate.Name = "edate"
        Me.edate.Size = New System.Drawing.Size(108, 20)
        Me.edate.TabIndex = 12
        Me.edate.Visible = False
        '
        'ctermid
        '
        Me.ctermid.FormattingEnabled = True
        Me.ctermid.Location = New System.Drawing.Point(627, 26)
        Me.ctermid.Name = "ctermid"
        Me.ctermid.Size = New System.Drawing.Size(102, 21)
        Me.ctermid.TabIndex = 17
        Me.ctermid.Text = "All"
        Me.ctermid.Visible = False
        '
        'Ltermid
        '
        Me.Ltermid.AutoSize = True
        Me.Ltermid.Location = New System.Drawing.Point(563, 29)
        Me.Ltermid.Name = "Ltermid"
        Me.Ltermid.Size = New System.Drawing.Size(58, 13)
        Me.Ltermid.TabIndex = 18
        Me.Ltermid.Text = "Terminal id"
        Me.Ltermid.Visible = False
        '
        'Reportdaily
        '
        Me.Reportdaily.BorderStyle = System.Windows.Forms.BorderStyle.None
        ReportDataSource13.Name = "DS1"
        ReportDataSource13.Value = Me.PurchBindingSource
        ReportDataSource1.Name = "letterhd"
        ReportDataSource1.Value = Me.INVOICECOUNTBindingSource
        Me.Reportdaily.LocalReport.DataSources.Add(ReportDataSource13)
        Me.Reportdaily.LocalReport.DataSources.Add(ReportDataSource1)
        Me.Reportdaily.LocalReport.ReportEmbeddedResource = "fenviza.dailyrpt.rdlc"
        Me.Reportdaily.Location = New System.Drawing.Point(215, 52)
        Me.Reportdaily.Name = "Reportdaily"
        Me.Reportdaily.Size = New System.Drawing.Size(764, 544)
        Me.Reportdaily.TabIndex = 19
        Me.Reportdaily.Visible = False
        '
        'rtype
        '
        Me.rtype.AutoSize = True
        Me.rtype.Location = New System.Drawing.Point(868, 0)
        Me.rtype.Name = "rtype"
        Me.rtype.Size = New System.Drawing.Size(30, 13)
        Me.rtype.TabIndex = 18
        Me.rtype.Text = "rtype"
        Me.rtype.Visible = False
        '
        'signout
        '
        Me.signout.BackColor = System.Drawing.Color.Transparent
        Me.signout.Font = New System.Drawing.Font("Modern No. 20", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.signout.ForeColor = System.Drawing.Color.Maroon
        Me.signout.Location = New System.Drawing.Point(12, 136)
        Me.signout.Name = "signout"
        Me.signout.Size = New System.Drawing.Size(118, 28)
        Me.signout.TabIndex = 20
        Me.signout.Text = "Sign out"
        Me.signout.UseVisualStyleBackColor = False
        Me.signout.Visible = False
        '
        'change
        '
        Me.change.BackColor = System.Drawing.Color.Transparent
        Me.change.Font = New System.Drawing.Font("Modern No. 20", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.change.ForeColor = System.Drawing.Color.Maroon
        Me.change.Location = New System.Drawing.Point(12, 136)
        Me.change.Name = "change"
        Me.change.Size = New System.Drawing.Size(118, 28)
        Me.change.TabIndex = 20
        Me.change.Text = "Change Photo"
        Me.change.UseVisualStyleBackColor = False
        Me.change.Visible = False
        '
        'Lprinter
        '
        Me.Lprinter.AutoSize = True
        Me.Lprinter.Location = New System.Drawing.Point(919, 0)
        Me.Lprinter.Name = "Lprinter"
        Me.Lprinter.Size = New System.Drawing.Size(10, 13)
        Me.Lprinter.TabIndex = 18
        Me.Lprinter.Text = "."
        Me.Lprinter.Visible = False
        '
        'INVOICECOUNTTableAdapter
        '
        Me.INVOICECOUNTTableAdapter.ClearBeforeFill = True
        '
        'tbViewer1
        '
        Me.tbViewer1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbViewer1.DocumentMapWidth = 63
        ReportDataSource14.Name = "tbdst"
        ReportDataSource14.Value = Me.ACCT_TRANSACTIONSBindingSource
        ReportDataSource15.Name = "letterhd"
        ReportDataSource15.Value = Me.INVOICECOUNTBindingSource
        Me.tbViewer1.LocalReport.DataSources.Add(ReportDataSource14)
        Me.tbViewer1.LocalReport.DataSources.Add(ReportDataSource15)
        Me.tbViewer1.LocalReport.ReportEmbeddedResource = "fenviza.tbalance.rdlc"
        Me.tbViewer1.Location = New System.Drawing.Point(220, 52)
        Me.tbViewer1.Name = "tbViewer1"
        Me.tbViewer1.Size = New System.Drawing.Size(750, 483)
        Me.tbViewer1.TabIndex = 21
        Me.tbViewer1.Visible = False
        '
        'ACCT_TRANSACTIONSTableAdapter
        '
        Me.ACCT_TRANSACTIONSTableAdapter.ClearBeforeFill = True
        '
        'userst
        '
        Me.userst.Location = New System.Drawing.Point(61, 170)
        Me.userst.Name = "userst"
        Me.userst.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.userst.Size = New System.Drawing.Size(22, 20)
        Me.userst.TabIndex = 22
        Me.userst.Visible = False
        '
        'acct
        '
        Me.acct.DataSource = Me.AcctsBindingSource
        Me.acct.DisplayMember = "name"
        Me.acct.FormattingEnabled = True
        Me.acct.Location = New System.Drawing.Point(803, 26)
        Me.acct.Name = "acct"
        Me.acct.Size = New System.Drawing.Size(102, 21)
        Me.acct.TabIndex = 23
        Me.acct.ValueMember = "name"
        Me.acct.Visible = False
        '
        'AcctsBindingSource
        '
        Me.AcctsBindingSource.DataMember = "accts"
        Me.AcctsBindingSource.DataSource = Me.ACCTDST
        '
        'accountViewer1
        '
        Me.accountViewer1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.accountViewer1.DocumentMapWidth = 63
        ReportDataSource16.Name = "tbdst"
        ReportDataSource16.Value = Me.ACCT_TRANSACTIONSBindingSource
        ReportDataSource17.Name = "letterhd"
        ReportDataSource17.Value = Me.INVOICECOUNTBindingSource
        Me.accountViewer1.LocalReport.DataSources.Add(ReportDataSource16)
        Me.accountViewer1.LocalReport.DataSources.Add(ReportDataSource17)
        Me.accountViewer1.LocalReport.ReportEmbeddedResource = "fenviza.account.rdlc"
        Me.accountViewer1.Location = New System.Drawing.Point(215, 53)
        Me.accountViewer1.Name = "accountViewer1"
        Me.accountViewer1.Size = New System.Drawing.Size(764, 483)
        Me.accountViewer1.TabIndex = 24
        Me.accountViewer1.Visible = False
        '
        'ReportViewer1
        '
        ReportDataSource2.Name = "DataSet1"
        ReportDataSource2.Value = Me.transpBindingSource
        ReportDataSource3.Name = "DataSet2"
        ReportDataSource3.Value = Me.INVOICECOUNTBindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource2)
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource3)
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "fenviza.mreturns.rdlc"
        Me.ReportViewer1.Location = New System.Drawing.Point(215, 54)
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.Size = New System.Drawing.Size(764, 543)
        Me.ReportViewer1.TabIndex = 25
        Me.ReportViewer1.Visible = False
        '
        'ReportViewer2
        '
        ReportDataSource4.Name = "DataSet1"
        ReportDataSource4.Value = Me.unsoldBindingSource
        Me.ReportViewer2.LocalReport.DataSources.Add(ReportDataSource4)
        Me.ReportViewer2.LocalReport.ReportEmbeddedResource = "fenviza.unsold.rdlc"
        Me.ReportViewer2.Location = New System.Drawing.Point(212, 54)
        Me.ReportViewer2.Name = "ReportViewer2"
        Me.ReportViewer2.Size = New System.Drawing.Size(767, 543)
        Me.ReportViewer2.TabIndex = 26
        Me.ReportViewer2.Visible = False
        '
        'Letterhd1
        '
        Me.Letterhd1.DataSetName = "letterhd"
        Me.Letterhd1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'pslistReportViewer
        '
        ReportDataSource6.Name = "DataSet2"
        ReportDataSource6.Value = Me.unsoldBindingSource
        ReportDataSource7.Name = "DataSet1"
        ReportDataSource7.Value = Me.INVOICECOUNTBindingSource
        Me.pslistReportViewer.LocalReport.DataSources.Add(ReportDataSource6)
        Me.pslistReportViewer.LocalReport.DataSources.Add(ReportDataSource7)
        Me.pslistReportViewer.LocalReport.ReportEmbeddedResource = "fenviza.pslist.rdlc"
        Me.pslistReportViewer.Location = New System.Drawing.Point(212, 70)
        Me.pslistReportViewer.Name = "pslistReportViewer"
        Me.pslistReportViewer.Size = New System.Drawing.Size(767, 527)
        Me.pslistReportViewer.TabIndex = 27
        Me.pslistReportViewer.Visible = False
        '
        'pslname
        '
        Me.pslname.FormattingEnabled = True
        Me.pslname.Items.AddRange(New Object() {"Purchases", "Sales"})
        Me.pslname.Location = New System.Drawing.Point(441, 3)
        Me.pslname.Name = "pslname"
        Me.pslname.Size = New System.Drawing.Size(180, 21)
        Me.pslname.TabIndex = 28
        Me.pslname.Text = "Purchases"
        Me.pslname.Visible = False
        '
        'smdailyrviewer
        '
        ReportDataSource8.Name = "DataSet1"
        ReportDataSource8.Value = Me.sdailybfBindingSource
        ReportDataSource9.Name = "DataSet2"
        ReportDataSource9.Value = Me.PcurrtransBindingSource
        ReportDataSource10.Name = "DataSet3"
        ReportDataSource10.Value = Me.INVOICECOUNTBindingSource
        Me.smdailyrviewer.LocalReport.DataSources.Add(ReportDataSource8)
        Me.smdailyrviewer.LocalReport.DataSources.Add(ReportDataSource9)
        Me.smdailyrviewer.LocalReport.DataSources.Add(ReportDataSource10)
        Me.smdailyrviewer.LocalReport.ReportEmbeddedResource = "fenviza.smdaily.rdlc"
        Me.smdailyrviewer.Location = New System.Drawing.Point(212, 54)
        Me.smdailyrviewer.Name = "smdailyrviewer"
        Me.smdailyrviewer.Size = New System.Drawing.Size(767, 543)
        Me.smdailyrviewer.TabIndex = 29
        Me.smdailyrviewer.Visible = False
        '
        'USERPWDTableAdapter
        '
        Me.USERPWDTableAdapter.ClearBeforeFill = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.Transparent
        Me.Button1.Font = New System.Drawing.Font("Modern No. 20", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Maroon
        Me.Button1.Location = New System.Drawing.Point(4, 196)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(118, 28)
        Me.Button1.TabIndex = 20
        Me.Button1.Text = "Change Photo"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'stockvaluerv
        '
        ReportDataSource11.Name = "DataSet1"
        ReportDataSource11.Value = Me.StockvalueBindingSource
        ReportDataSource12.Name = "DataSet2"
        ReportDataSource12.Value = Me.INVOICECOUNTBindingSource1
        Me.stockvaluerv.LocalReport.DataSources.Add(ReportDataSource11)
        Me.stockvaluerv.LocalReport.DataSources.Add(ReportDataSource12)
        Me.stockvaluerv.LocalReport.ReportEmbeddedResource = "fenviza.stockvalue.rdlc"
        Me.stockvaluerv.Location = New System.Drawing.Point(209, 54)
        Me.stockvaluerv.Name = "stockvaluerv"
        Me.stockvaluerv.Size = New System.Drawing.Size(770, 536)
        Me.stockvaluerv.TabIndex = 30
        Me.stockvaluerv.Visible = False
        '
        'ReportViewer3
        '
        ReportDataSource18.Name = "tbdst"
        ReportDataSource18.Value = Me.ACCT_TRANSACTIONSBindingSource
        ReportDataSource5.Name = "letterhd"
        ReportDataSource5.Value = Me.INVOICECOUNTBindingSource
        Me.ReportViewer3.LocalReport.DataSources.Add(ReportDataSource18)
        Me.ReportViewer3.LocalReport.DataSources.Add(ReportDataSource5)
        Me.ReportViewer3.LocalReport.ReportEmbeddedResource = "fenviza.bsheet.rdlc"
        Me.ReportViewer3.Location = New System.Drawing.Point(209, 53)
        Me.ReportViewer3.Name = "ReportViewer3"
        Me.ReportViewer3.Size = New System.Drawing.Size(770, 536)
        Me.ReportViewer3.TabIndex = 31
        Me.ReportViewer3.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(311, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(115, 13)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "Select transaction type"
        '
        'USERPWDBindingSource
        '
        Me.USERPWDBindingSource.DataMember = "USERPWD"
        Me.USERPWDBindingSource.DataSource = Me.User
        '
        'Login
        '
        Me.AcceptButton = Me.OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1312, 625)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ReportViewer3)
        Me.Controls.Add(Me.stockvaluerv)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.smdailyrviewer)
        Me.Controls.Add(Me.pslname)
        Me.Controls.Add(Me.pslistReportViewer)
        Me.Controls.Add(Me.ReportViewer2)
        Me.Controls.Add(Me.ReportViewer1)
        Me.Controls.Add(Me.accountViewer1)
        Me.Controls.Add(Me.acct)
        Me.Controls.Add(Me.userst)
        Me.Controls.Add(Me.tbViewer1)
        Me.Controls.Add(Me.Lprinter)
        Me.Controls.Add(Me.change)
        Me.Controls.Add(Me.rtype)
        Me.Controls.Add(Me.Reportdaily)
        Me.Controls.Add(Me.Ltermid)
        Me.Controls.Add(Me.ctermid)
        Me.Controls.Add(Me.Lteller)
        Me.Controls.Add(Me.cteller)
        Me.Controls.Add(Me.Lto)
        Me.Controls.Add(Me.Lreport)
        Me.Controls.Add(Me.sdate)
        Me.Controls.Add(Me.edate)
        Me.Controls.Add(Me.Termid)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.savedpassword)
        Me.Controls.Add(Me.PasswordTextBox)
        Me.Controls.Add(Me.UsernameTextBox)
        Me.Controls.Add(Me.UsernameLabel)
        Me.Controls.Add(Me.MAINMENU)
        Me.Controls.Add(Me.signout)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MAINMENU
        Me.Name = "Login"
        Me.RightToLeftLayout = True
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.PurchBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Pcurrtrans, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.INVOICECOUNTBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Letterhd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ACCT_TRANSACTIONSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tbdst, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.transpBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.unsoldBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sdailybfBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PcurrtransBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StockvalueBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ACCTDST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.INVOICECOUNTBindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ACCTTRANSACTIONSBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MAINMENU.ResumeLayout(False)
        Me.MAINMENU.PerformLayout()
        CType(Me.User, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AcctsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Letterhd1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.USERPWDBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
