Partial Class trans
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ReportDataSource1 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource2 As Microsoft.Reporting.WinForms.ReportDataSource = New Microsoft.Reporting.WinForms.ReportDataSource()
        Dim ReportDataSource3 As Microsoft.Reporting.WinForms.ReportDataSource
        Dim ReportDataSource4 As Microsoft.Reporting.WinForms.ReportDataSource
        Dim ReportDataSource5 As Microsoft.Reporting.WinForms.ReportDataSource
        Dim ReportDataSource6 As Microsoft.Reporting.WinForms.ReportDataSource
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(trans))
        ReportDataSource3 = New Microsoft.Reporting.WinForms.ReportDataSource()
        ReportDataSource4 = New Microsoft.Reporting.WinForms.ReportDataSource()
        ReportDataSource5 = New Microsoft.Reporting.WinForms.ReportDataSource()
        ReportDataSource6 = New Microsoft.Reporting.WinForms.ReportDataSource()
        Me.INVOICECOUNTBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Letterhd = New fenviza.letterhd()
        Me.pcurrtransBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.pcurrtrans = New fenviza.pcurrtrans()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtexpdate = New System.Windows.Forms.TextBox()
        Me.txtinvoiceno = New System.Windows.Forms.TextBox()
        Me.Custgategory = New System.Windows.Forms.Label()
        Me.txtcustame = New System.Windows.Forms.ComboBox()
        Me.CustomerdetailBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.txtcustid = New System.Windows.Forms.ComboBox()
        Me.custid = New System.Windows.Forms.Label()
        Me.transaction_type = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbtranstype = New System.Windows.Forms.Label()
        Me.purchsales = New System.Windows.Forms.TabControl()
        Me.Purchases = New System.Windows.Forms.TabPage()
        Me.STATUS = New System.Windows.Forms.Label()
        Me.Reverse = New System.Windows.Forms.Button()
        Me.PREMARKS = New System.Windows.Forms.RichTextBox()
        Me.TXTBACK = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Pprint = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pdisignal = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Lrate = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.pcurrency = New System.Windows.Forms.ComboBox()
        Me.MCURRENCYBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pdisc_rate = New System.Windows.Forms.TextBox()
        Me.pfigure = New System.Windows.Forms.TextBox()
        Me.prnded = New System.Windows.Forms.TextBox()
        Me.ptotalpaid = New System.Windows.Forms.TextBox()
        Me.pvat = New System.Windows.Forms.TextBox()
        Me.pcommission = New System.Windows.Forms.TextBox()
        Me.pamount = New System.Windows.Forms.TextBox()
        Me.pforeign = New System.Windows.Forms.TextBox()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Sales = New System.Windows.Forms.TabPage()
        Me.sreverse = New System.Windows.Forms.Button()
        Me.STATUS1 = New System.Windows.Forms.Label()
        Me.SREMARKS = New System.Windows.Forms.RichTextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.sprint = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lrates = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.scurrency = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.sdisc_rate = New System.Windows.Forms.TextBox()
        Me.sfigure = New System.Windows.Forms.TextBox()
        Me.srnded = New System.Windows.Forms.TextBox()
        Me.stotalreceived = New System.Windows.Forms.TextBox()
        Me.svat = New System.Windows.Forms.TextBox()
        Me.scommission = New System.Windows.Forms.TextBox()
        Me.samount = New System.Windows.Forms.TextBox()
        Me.sforeign = New System.Windows.Forms.TextBox()
        Me.ShapeContainer3 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cdetails = New System.Windows.Forms.TabPage()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.alstatus = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.cemail = New System.Windows.Forms.TextBox()
        Me.idedit = New System.Windows.Forms.CheckBox()
        Me.cid2 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SAVED = New System.Windows.Forms.CheckBox()
        Me.CSAVE = New System.Windows.Forms.Button()
        Me.caddress = New System.Windows.Forms.RichTextBox()
        Me.ccell = New System.Windows.Forms.TextBox()
        Me.cnatinality = New System.Windows.Forms.TextBox()
        Me.ctel = New System.Windows.Forms.TextBox()
        Me.cfname = New System.Windows.Forms.TextBox()
        Me.cexpiry = New System.Windows.Forms.DateTimePicker()
        Me.csname = New System.Windows.Forms.TextBox()
        Me.cid = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.LPPNO = New System.Windows.Forms.Label()
        Me.ccustomertype = New System.Windows.Forms.ComboBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.TRANSBANK = New System.Windows.Forms.TabPage()
        Me.ReportViewer1 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.status3 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.DEPOSIT = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lfrom = New System.Windows.Forms.Label()
        Me.lto = New System.Windows.Forms.Label()
        Me.bcurrency = New System.Windows.Forms.ComboBox()
        Me.bfrom = New System.Windows.Forms.ComboBox()
        Me.AcctsBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ACCTDST = New fenviza.ACCTDST()
        Me.bto = New System.Windows.Forms.ComboBox()
        Me.Accts1BindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Label27 = New System.Windows.Forms.Label()
        Me.brate = New System.Windows.Forms.TextBox()
        Me.btype = New System.Windows.Forms.ComboBox()
        Me.bamount = New System.Windows.Forms.TextBox()
        Me.bremarks = New System.Windows.Forms.TextBox()
        Me.ShapeContainer4 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.interteller = New System.Windows.Forms.TabPage()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.ireceive = New System.Windows.Forms.Button()
        Me.isend = New System.Windows.Forms.Button()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.ltrans = New System.Windows.Forms.Label()
        Me.tcurrency = New System.Windows.Forms.ComboBox()
        Me.ttransferto = New System.Windows.Forms.ComboBox()
        Me.USERPWDBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.User = New fenviza.user()
        Me.tamount = New System.Windows.Forms.TextBox()
        Me.ShapeContainer5 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape5 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.EXCHRATE = New System.Windows.Forms.TabPage()
        Me.save = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.trformats = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.tetype = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.tctype = New System.Windows.Forms.ComboBox()
        Me.tbcom = New System.Windows.Forms.TextBox()
        Me.ratelock = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.tvat = New System.Windows.Forms.TextBox()
        Me.tbrate = New System.Windows.Forms.TextBox()
        Me.tscom = New System.Windows.Forms.TextBox()
        Me.tecur = New System.Windows.Forms.ComboBox()
        Me.tsrate = New System.Windows.Forms.TextBox()
        Me.signal = New System.Windows.Forms.Label()
        Me.CUSTOMER_TYPE = New System.Windows.Forms.TextBox()
        Me.cash = New System.Windows.Forms.TextBox()
        Me.dupsignal = New System.Windows.Forms.Label()
        Me.printer = New System.Windows.Forms.CheckBox()
        Me.invoicedate = New System.Windows.Forms.DateTimePicker()
        Me.S1 = New System.Windows.Forms.Label()
        Me.S2 = New System.Windows.Forms.Label()
        Me.ps = New System.Windows.Forms.CheckBox()
        Me.accts = New System.Windows.Forms.ComboBox()
        Me.accts1 = New System.Windows.Forms.ComboBox()
        Me.contacts = New System.Windows.Forms.Label()
        Me.CUSTLIM = New System.Windows.Forms.Label()
        Me.CTTIME = New System.Windows.Forms.DateTimePicker()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.invoicecount = New System.Windows.Forms.TextBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.TXTCOUNTER = New System.Windows.Forms.TextBox()
        Me.INVOICECOUNTTableAdapter = New fenviza.letterhdTableAdapters.INVOICECOUNTTableAdapter()
        Me.psc = New System.Windows.Forms.Label()
        Me.Lnotice = New System.Windows.Forms.Label()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.luser = New System.Windows.Forms.TextBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.internot = New System.Windows.Forms.Button()
        Me.dubinvoicerpv = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.inertnot = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.avw = New System.Windows.Forms.CheckBox()
        Me.ReportViewer2 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.ReportViewer3 = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.nillcom = New System.Windows.Forms.CheckBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.USERPWDTableAdapter = New fenviza.userTableAdapters.USERPWDTableAdapter()
        Me.pfundtxt = New System.Windows.Forms.Label()
        Me.sofundtxt = New System.Windows.Forms.Label()
        Me.dubhcv = New Microsoft.Reporting.WinForms.ReportViewer()
        Me.A4hcv = New Microsoft.Reporting.WinForms.ReportViewer()
        CType(Me.INVOICECOUNTBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Letterhd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcurrtransBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcurrtrans, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomerdetailBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.purchsales.SuspendLayout()
        Me.Purchases.SuspendLayout()
        CType(Me.MCURRENCYBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Sales.SuspendLayout()
        Me.cdetails.SuspendLayout()
        Me.TRANSBANK.SuspendLayout()
        CType(Me.AcctsBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ACCTDST, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Accts1BindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.interteller.SuspendLayout()
        CType(Me.USERPWDBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.User, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.EXCHRATE.SuspendLayout()
        Me.SuspendLayout()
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
        'pcurrtransBindingSource
        '
        Me.pcurrtransBindingSource.DataMember = "pcurrtrans"
        Me.pcurrtransBindingSource.DataSource = Me.pcurrtrans
        '
        'pcurrtrans
        '
        Me.pcurrtrans.DataSetName = "pcurrtrans"
        Me.pcurrtrans.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(805, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 15)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Trans. date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(805, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 15)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Invoice No"
        '
        'txtexpdate
        '
        Me.txtexpdate.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtexpdate.Location = New System.Drawing.Point(509, 78)
        Me.txtexpdate.Name = "txtexpdate"
        Me.txtexpdate.Size = New System.Drawing.Size(93, 24)
        Me.txtexpdate.TabIndex = 17
        '
        'txtinvoiceno
        '
        Me.txtinvoiceno.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtinvoiceno.Location = New System.Drawing.Point(878, 5)
        Me.txtinvoiceno.Name = "txtinvoiceno"
        Me.txtinvoiceno.Size = New System.Drawing.Size(97, 13)
        Me.txtinvoiceno.TabIndex = 18
        Me.txtinvoiceno.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Custgategory
        '
        Me.Custgategory.AutoSize = True
        Me.Custgategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Custgategory.Location = New System.Drawing.Point(452, 78)
        Me.Custgategory.Name = "Custgategory"
        Me.Custgategory.Size = New System.Drawing.Size(0, 18)
        Me.Custgategory.TabIndex = 15
        '
        'txtcustame
        '
        Me.txtcustame.DataSource = Me.CustomerdetailBindingSource
        Me.txtcustame.DisplayMember = "CUSTOMER_NAME"
        Me.txtcustame.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcustame.FormattingEnabled = True
        Me.txtcustame.Location = New System.Drawing.Point(211, 77)
        Me.txtcustame.Name = "txtcustame"
        Me.txtcustame.Size = New System.Drawing.Size(220, 26)
        Me.txtcustame.TabIndex = 14
        Me.txtcustame.ValueMember = "CUSTOMER_NAME"
        '
        'CustomerdetailBindingSource
        '
        Me.CustomerdetailBindingSource.DataMember = "customer_detail"
        Me.CustomerdetailBindingSource.DataSource = Me.pcurrtrans
        '
        'txtcustid
        '
        Me.txtcustid.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtcustid.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.txtcustid.DataSource = Me.CustomerdetailBindingSource
        Me.txtcustid.DisplayMember = "FILE_NO"
        Me.txtcustid.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcustid.FormattingEnabled = True
        Me.txtcustid.Location = New System.Drawing.Point(113, 77)
        Me.txtcustid.Name = "txtcustid"
        Me.txtcustid.Size = New System.Drawing.Size(96, 26)
        Me.txtcustid.TabIndex = 13
        Me.txtcustid.ValueMember = "FILE_NO"
        '
        'custid
        '
        Me.custid.AutoSize = True
        Me.custid.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.custid.Location = New System.Drawing.Point(-2, 85)
        Me.custid.Name = "custid"
        Me.custid.Size = New System.Drawing.Size(116, 18)
        Me.custid.TabIndex = 12
        Me.custid.Text = "Customer ID/PP"
        '
        'transaction_type
        '
        Me.transaction_type.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.transaction_type.FormattingEnabled = True
        Me.transaction_type.Items.AddRange(New Object() {"cash", "Non Cash", "Cheque", "Direct Bank Transfer"})
        Me.transaction_type.Location = New System.Drawing.Point(115, 44)
        Me.transaction_type.Name = "transaction_type"
        Me.transaction_type.Size = New System.Drawing.Size(113, 26)
        Me.transaction_type.TabIndex = 11
        Me.transaction_type.Text = "cash"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(507, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 18)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "ID Expiry Date"
        '
        'lbtranstype
        '
        Me.lbtranstype.AutoSize = True
        Me.lbtranstype.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbtranstype.Location = New System.Drawing.Point(-4, 44)
        Me.lbtranstype.Name = "lbtranstype"
        Me.lbtranstype.Size = New System.Drawing.Size(117, 18)
        Me.lbtranstype.TabIndex = 10
        Me.lbtranstype.Text = "Transaction type"
        '
        'purchsales
        '
        Me.purchsales.Controls.Add(Me.Purchases)
        Me.purchsales.Controls.Add(Me.Sales)
        Me.purchsales.Controls.Add(Me.cdetails)
        Me.purchsales.Controls.Add(Me.TRANSBANK)
        Me.purchsales.Controls.Add(Me.interteller)
        Me.purchsales.Controls.Add(Me.EXCHRATE)
        Me.purchsales.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.purchsales.Location = New System.Drawing.Point(-3, 224)
        Me.purchsales.Name = "purchsales"
        Me.purchsales.SelectedIndex = 0
        Me.purchsales.Size = New System.Drawing.Size(688, 259)
        Me.purchsales.TabIndex = 8
        '
        'Purchases
        '
        Me.Purchases.BackColor = System.Drawing.Color.Gainsboro
        Me.Purchases.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Purchases.Controls.Add(Me.STATUS)
        Me.Purchases.Controls.Add(Me.Reverse)
        Me.Purchases.Controls.Add(Me.PREMARKS)
        Me.Purchases.Controls.Add(Me.TXTBACK)
        Me.Purchases.Controls.Add(Me.Button2)
        Me.Purchases.Controls.Add(Me.Pprint)
        Me.Purchases.Controls.Add(Me.Label8)
        Me.Purchases.Controls.Add(Me.Label11)
        Me.Purchases.Controls.Add(Me.Label10)
        Me.Purchases.Controls.Add(Me.pdisignal)
        Me.Purchases.Controls.Add(Me.Label9)
        Me.Purchases.Controls.Add(Me.Lrate)
        Me.Purchases.Controls.Add(Me.Label5)
        Me.Purchases.Controls.Add(Me.ComboBox2)
        Me.Purchases.Controls.Add(Me.pcurrency)
        Me.Purchases.Controls.Add(Me.Label6)
        Me.Purchases.Controls.Add(Me.pdisc_rate)
        Me.Purchases.Controls.Add(Me.pfigure)
        Me.Purchases.Controls.Add(Me.prnded)
        Me.Purchases.Controls.Add(Me.ptotalpaid)
        Me.Purchases.Controls.Add(Me.pvat)
        Me.Purchases.Controls.Add(Me.pcommission)
        Me.Purchases.Controls.Add(Me.pamount)
        Me.Purchases.Controls.Add(Me.pforeign)
        Me.Purchases.Controls.Add(Me.ShapeContainer2)
        Me.Purchases.Controls.Add(Me.Label4)
        Me.Purchases.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Purchases.Location = New System.Drawing.Point(4, 25)
        Me.Purchases.Name = "Purchases"
        Me.Purchases.Padding = New System.Windows.Forms.Padding(3)
        Me.Purchases.Size = New System.Drawing.Size(680, 230)
        Me.Purchases.TabIndex = 0
        Me.Purchases.Text = "Purchases ."
        '
        'STATUS
        '
        Me.STATUS.AutoSize = True
        Me.STATUS.BackColor = System.Drawing.Color.Transparent
        Me.STATUS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.STATUS.ForeColor = System.Drawing.Color.IndianRed
        Me.STATUS.Location = New System.Drawing.Point(176, 60)
        Me.STATUS.Name = "STATUS"
        Me.STATUS.Size = New System.Drawing.Size(0, 16)
        Me.STATUS.TabIndex = 11
        '
        'Reverse
        '
        Me.Reverse.BackColor = System.Drawing.Color.DarkGray
        Me.Reverse.ForeColor = System.Drawing.Color.Maroon
        Me.Reverse.Location = New System.Drawing.Point(1, 20)
        Me.Reverse.Name = "Reverse"
        Me.Reverse.Size = New System.Drawing.Size(75, 23)
        Me.Reverse.TabIndex = 10
        Me.Reverse.Text = "Reverse"
        Me.Reverse.UseVisualStyleBackColor = False
        '
        'PREMARKS
        '
        Me.PREMARKS.Location = New System.Drawing.Point(99, 141)
        Me.PREMARKS.Name = "PREMARKS"
        Me.PREMARKS.Size = New System.Drawing.Size(319, 57)
        Me.PREMARKS.TabIndex = 9
        Me.PREMARKS.Text = "X"
        '
        'TXTBACK
        '
        Me.TXTBACK.Location = New System.Drawing.Point(1, 205)
        Me.TXTBACK.Name = "TXTBACK"
        Me.TXTBACK.Size = New System.Drawing.Size(81, 21)
        Me.TXTBACK.TabIndex = 8
        Me.TXTBACK.Text = "Back"
        Me.TXTBACK.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(599, 204)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(79, 21)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "Next"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Pprint
        '
        Me.Pprint.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Pprint.Location = New System.Drawing.Point(566, 30)
        Me.Pprint.Name = "Pprint"
        Me.Pprint.Size = New System.Drawing.Size(104, 73)
        Me.Pprint.TabIndex = 8
        Me.Pprint.Text = "Process"
        Me.Pprint.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(96, 87)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Amount Equiv"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(431, 87)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 16)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Total Paid "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(326, 87)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 16)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Vat"
        '
        'pdisignal
        '
        Me.pdisignal.AutoSize = True
        Me.pdisignal.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pdisignal.Location = New System.Drawing.Point(506, 27)
        Me.pdisignal.Name = "pdisignal"
        Me.pdisignal.Size = New System.Drawing.Size(13, 16)
        Me.pdisignal.TabIndex = 7
        Me.pdisignal.Text = "*"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(230, 87)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 16)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Commission"
        '
        'Lrate
        '
        Me.Lrate.AutoSize = True
        Me.Lrate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lrate.Location = New System.Drawing.Point(280, 29)
        Me.Lrate.Name = "Lrate"
        Me.Lrate.Size = New System.Drawing.Size(62, 16)
        Me.Lrate.TabIndex = 7
        Me.Lrate.Text = ".................."
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(421, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Discounted rate"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(-448, 140)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(88, 24)
        Me.ComboBox2.TabIndex = 1
        '
        'pcurrency
        '
        Me.pcurrency.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.pcurrency.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.pcurrency.DataSource = Me.MCURRENCYBindingSource
        Me.pcurrency.DisplayMember = "CURRENCY_SYMBOL"
        Me.pcurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pcurrency.FormattingEnabled = True
        Me.pcurrency.Location = New System.Drawing.Point(93, 25)
        Me.pcurrency.Name = "pcurrency"
        Me.pcurrency.Size = New System.Drawing.Size(88, 24)
        Me.pcurrency.TabIndex = 1
        Me.pcurrency.ValueMember = "CURRENCY_SYMBOL"
        '
        'MCURRENCYBindingSource
        '
        Me.MCURRENCYBindingSource.DataMember = "MCURRENCY"
        Me.MCURRENCYBindingSource.DataSource = Me.pcurrtrans
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(202, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Amount"
        '
        'pdisc_rate
        '
        Me.pdisc_rate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pdisc_rate.Location = New System.Drawing.Point(423, 29)
        Me.pdisc_rate.Name = "pdisc_rate"
        Me.pdisc_rate.Size = New System.Drawing.Size(77, 22)
        Me.pdisc_rate.TabIndex = 6
        Me.pdisc_rate.Text = "0"
        '
        'pfigure
        '
        Me.pfigure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pfigure.Location = New System.Drawing.Point(424, 142)
        Me.pfigure.Name = "pfigure"
        Me.pfigure.Size = New System.Drawing.Size(77, 22)
        Me.pfigure.TabIndex = 6
        Me.pfigure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'prnded
        '
        Me.prnded.Enabled = False
        Me.prnded.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.prnded.Location = New System.Drawing.Point(424, 166)
        Me.prnded.Name = "prnded"
        Me.prnded.Size = New System.Drawing.Size(77, 22)
        Me.prnded.TabIndex = 6
        Me.prnded.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ptotalpaid
        '
        Me.ptotalpaid.Enabled = False
        Me.ptotalpaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ptotalpaid.Location = New System.Drawing.Point(423, 114)
        Me.ptotalpaid.Name = "ptotalpaid"
        Me.ptotalpaid.Size = New System.Drawing.Size(77, 22)
        Me.ptotalpaid.TabIndex = 6
        Me.ptotalpaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pvat
        '
        Me.pvat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pvat.Location = New System.Drawing.Point(320, 114)
        Me.pvat.Name = "pvat"
        Me.pvat.Size = New System.Drawing.Size(77, 22)
        Me.pvat.TabIndex = 6
        Me.pvat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pcommission
        '
        Me.pcommission.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pcommission.Location = New System.Drawing.Point(226, 114)
        Me.pcommission.Name = "pcommission"
        Me.pcommission.Size = New System.Drawing.Size(77, 22)
        Me.pcommission.TabIndex = 6
        Me.pcommission.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pamount
        '
        Me.pamount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pamount.Location = New System.Drawing.Point(99, 114)
        Me.pamount.Name = "pamount"
        Me.pamount.Size = New System.Drawing.Size(77, 22)
        Me.pamount.TabIndex = 6
        Me.pamount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pforeign
        '
        Me.pforeign.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pforeign.Location = New System.Drawing.Point(193, 27)
        Me.pforeign.Name = "pforeign"
        Me.pforeign.Size = New System.Drawing.Size(77, 22)
        Me.pforeign.TabIndex = 6
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape2})
        Me.ShapeContainer2.Size = New System.Drawing.Size(670, 220)
        Me.ShapeContainer2.TabIndex = 12
        Me.ShapeContainer2.TabStop = False
        '
        'LineShape2
        '
        Me.LineShape2.BorderColor = System.Drawing.Color.DarkRed
        Me.LineShape2.BorderWidth = 12
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = -4
        Me.LineShape2.X2 = 78
        Me.LineShape2.Y1 = 7
        Me.LineShape2.Y2 = -8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(96, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Currency"
        '
        'Sales
        '
        Me.Sales.BackColor = System.Drawing.Color.Bisque
        Me.Sales.Controls.Add(Me.sreverse)
        Me.Sales.Controls.Add(Me.STATUS1)
        Me.Sales.Controls.Add(Me.SREMARKS)
        Me.Sales.Controls.Add(Me.Button4)
        Me.Sales.Controls.Add(Me.Button5)
        Me.Sales.Controls.Add(Me.sprint)
        Me.Sales.Controls.Add(Me.Label7)
        Me.Sales.Controls.Add(Me.Label12)
        Me.Sales.Controls.Add(Me.Label13)
        Me.Sales.Controls.Add(Me.Label14)
        Me.Sales.Controls.Add(Me.lrates)
        Me.Sales.Controls.Add(Me.Label16)
        Me.Sales.Controls.Add(Me.scurrency)
        Me.Sales.Controls.Add(Me.Label17)
        Me.Sales.Controls.Add(Me.sdisc_rate)
        Me.Sales.Controls.Add(Me.sfigure)
        Me.Sales.Controls.Add(Me.srnded)
        Me.Sales.Controls.Add(Me.stotalreceived)
        Me.Sales.Controls.Add(Me.svat)
        Me.Sales.Controls.Add(Me.scommission)
        Me.Sales.Controls.Add(Me.samount)
        Me.Sales.Controls.Add(Me.sforeign)
        Me.Sales.Controls.Add(Me.ShapeContainer3)
        Me.Sales.Controls.Add(Me.Label18)
        Me.Sales.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sales.ForeColor = System.Drawing.Color.Black
        Me.Sales.Location = New System.Drawing.Point(4, 25)
        Me.Sales.Name = "Sales"
        Me.Sales.Padding = New System.Windows.Forms.Padding(3)
        Me.Sales.Size = New System.Drawing.Size(680, 230)
        Me.Sales.TabIndex = 1
        Me.Sales.Text = " Sales  ."
        '
        'sreverse
        '
        Me.sreverse.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sreverse.ForeColor = System.Drawing.Color.Brown
        Me.sreverse.Location = New System.Drawing.Point(1, 25)
        Me.sreverse.Name = "sreverse"
        Me.sreverse.Size = New System.Drawing.Size(77, 23)
        Me.sreverse.TabIndex = 32
        Me.sreverse.Text = "Reverse"
        Me.sreverse.UseVisualStyleBackColor = True
        '
        'STATUS1
        '
        Me.STATUS1.AutoSize = True
        Me.STATUS1.BackColor = System.Drawing.Color.Transparent
        Me.STATUS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.STATUS1.ForeColor = System.Drawing.Color.IndianRed
        Me.STATUS1.Location = New System.Drawing.Point(158, 59)
        Me.STATUS1.Name = "STATUS1"
        Me.STATUS1.Size = New System.Drawing.Size(0, 16)
        Me.STATUS1.TabIndex = 31
        '
        'SREMARKS
        '
        Me.SREMARKS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SREMARKS.Location = New System.Drawing.Point(84, 137)
        Me.SREMARKS.Name = "SREMARKS"
        Me.SREMARKS.Size = New System.Drawing.Size(315, 57)
        Me.SREMARKS.TabIndex = 30
        Me.SREMARKS.Text = "X"
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(0, 206)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 21)
        Me.Button4.TabIndex = 27
        Me.Button4.Text = "Back"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(604, 206)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(73, 21)
        Me.Button5.TabIndex = 28
        Me.Button5.Text = "Next"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'sprint
        '
        Me.sprint.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sprint.Location = New System.Drawing.Point(568, 23)
        Me.sprint.Name = "sprint"
        Me.sprint.Size = New System.Drawing.Size(106, 67)
        Me.sprint.TabIndex = 29
        Me.sprint.Text = "Process"
        Me.sprint.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(81, 83)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 16)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "Amount Equiv"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(398, 83)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(101, 16)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Total Received"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(311, 83)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(28, 16)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "Vat"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(215, 83)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(82, 16)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Commission"
        '
        'lrates
        '
        Me.lrates.AutoSize = True
        Me.lrates.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lrates.Location = New System.Drawing.Point(265, 23)
        Me.lrates.Name = "lrates"
        Me.lrates.Size = New System.Drawing.Size(23, 16)
        Me.lrates.TabIndex = 25
        Me.lrates.Text = "....."
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(406, 7)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(93, 15)
        Me.Label16.TabIndex = 24
        Me.Label16.Text = "Discounted rate"
        '
        'scurrency
        '
        Me.scurrency.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.scurrency.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.scurrency.DataSource = Me.MCURRENCYBindingSource
        Me.scurrency.DisplayMember = "CURRENCY_SYMBOL"
        Me.scurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.scurrency.FormattingEnabled = True
        Me.scurrency.Location = New System.Drawing.Point(84, 25)
        Me.scurrency.Name = "scurrency"
        Me.scurrency.Size = New System.Drawing.Size(88, 24)
        Me.scurrency.TabIndex = 11
        Me.scurrency.ValueMember = "CURRENCY_SYMBOL"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(189, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 16)
        Me.Label17.TabIndex = 10
        Me.Label17.Text = "Amount"
        '
        'sdisc_rate
        '
        Me.sdisc_rate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sdisc_rate.Location = New System.Drawing.Point(408, 23)
        Me.sdisc_rate.Name = "sdisc_rate"
        Me.sdisc_rate.Size = New System.Drawing.Size(77, 22)
        Me.sdisc_rate.TabIndex = 13
        Me.sdisc_rate.Text = "0"
        '
        'sfigure
        '
        Me.sfigure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sfigure.Location = New System.Drawing.Point(408, 135)
        Me.sfigure.Name = "sfigure"
        Me.sfigure.Size = New System.Drawing.Size(77, 22)
        Me.sfigure.TabIndex = 12
        Me.sfigure.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'srnded
        '
        Me.srnded.Enabled = False
        Me.srnded.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.srnded.Location = New System.Drawing.Point(409, 162)
        Me.srnded.Name = "srnded"
        Me.srnded.Size = New System.Drawing.Size(77, 22)
        Me.srnded.TabIndex = 14
        Me.srnded.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'stotalreceived
        '
        Me.stotalreceived.Enabled = False
        Me.stotalreceived.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.stotalreceived.Location = New System.Drawing.Point(408, 110)
        Me.stotalreceived.Name = "stotalreceived"
        Me.stotalreceived.Size = New System.Drawing.Size(77, 22)
        Me.stotalreceived.TabIndex = 19
        Me.stotalreceived.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'svat
        '
        Me.svat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.svat.Location = New System.Drawing.Point(305, 110)
        Me.svat.Name = "svat"
        Me.svat.Size = New System.Drawing.Size(77, 22)
        Me.svat.TabIndex = 16
        Me.svat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'scommission
        '
        Me.scommission.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.scommission.Location = New System.Drawing.Point(211, 110)
        Me.scommission.Name = "scommission"
        Me.scommission.Size = New System.Drawing.Size(77, 22)
        Me.scommission.TabIndex = 17
        Me.scommission.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'samount
        '
        Me.samount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.samount.Location = New System.Drawing.Point(84, 110)
        Me.samount.Name = "samount"
        Me.samount.Size = New System.Drawing.Size(77, 22)
        Me.samount.TabIndex = 18
        Me.samount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'sforeign
        '
        Me.sforeign.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sforeign.Location = New System.Drawing.Point(178, 28)
        Me.sforeign.Name = "sforeign"
        Me.sforeign.Size = New System.Drawing.Size(77, 22)
        Me.sforeign.TabIndex = 20
        '
        'ShapeContainer3
        '
        Me.ShapeContainer3.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer3.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer3.Name = "ShapeContainer3"
        Me.ShapeContainer3.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer3.Size = New System.Drawing.Size(674, 224)
        Me.ShapeContainer3.TabIndex = 33
        Me.ShapeContainer3.TabStop = False
        '
        'LineShape1
        '
        Me.LineShape1.BorderColor = System.Drawing.Color.Orange
        Me.LineShape1.BorderWidth = 19
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 85
        Me.LineShape1.X2 = 153
        Me.LineShape1.Y1 = 1
        Me.LineShape1.Y2 = -8
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(81, 12)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(61, 16)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "Currency"
        '
        'cdetails
        '
        Me.cdetails.BackColor = System.Drawing.Color.Transparent
        Me.cdetails.Controls.Add(Me.Label38)
        Me.cdetails.Controls.Add(Me.alstatus)
        Me.cdetails.Controls.Add(Me.Label37)
        Me.cdetails.Controls.Add(Me.cemail)
        Me.cdetails.Controls.Add(Me.idedit)
        Me.cdetails.Controls.Add(Me.cid2)
        Me.cdetails.Controls.Add(Me.Button1)
        Me.cdetails.Controls.Add(Me.SAVED)
        Me.cdetails.Controls.Add(Me.CSAVE)
        Me.cdetails.Controls.Add(Me.caddress)
        Me.cdetails.Controls.Add(Me.ccell)
        Me.cdetails.Controls.Add(Me.cnatinality)
        Me.cdetails.Controls.Add(Me.ctel)
        Me.cdetails.Controls.Add(Me.cfname)
        Me.cdetails.Controls.Add(Me.cexpiry)
        Me.cdetails.Controls.Add(Me.csname)
        Me.cdetails.Controls.Add(Me.cid)
        Me.cdetails.Controls.Add(Me.Label25)
        Me.cdetails.Controls.Add(Me.Label24)
        Me.cdetails.Controls.Add(Me.Label26)
        Me.cdetails.Controls.Add(Me.Label23)
        Me.cdetails.Controls.Add(Me.Label22)
        Me.cdetails.Controls.Add(Me.Label21)
        Me.cdetails.Controls.Add(Me.Label20)
        Me.cdetails.Controls.Add(Me.Label19)
        Me.cdetails.Controls.Add(Me.LPPNO)
        Me.cdetails.Controls.Add(Me.ccustomertype)
        Me.cdetails.Controls.Add(Me.ShapeContainer1)
        Me.cdetails.Location = New System.Drawing.Point(4, 25)
        Me.cdetails.Name = "cdetails"
        Me.cdetails.Padding = New System.Windows.Forms.Padding(3)
        Me.cdetails.Size = New System.Drawing.Size(680, 230)
        Me.cdetails.TabIndex = 2
        Me.cdetails.Text = "Customer details   ."
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(535, 55)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(75, 16)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Alert Status"
        '
        'alstatus
        '
        Me.alstatus.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.alstatus.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.alstatus.DisplayMember = "CUSTOMER_NAME"
        Me.alstatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.alstatus.FormattingEnabled = True
        Me.alstatus.Items.AddRange(New Object() {"Normal", "Suspicious", "Fraudster", "Money launder"})
        Me.alstatus.Location = New System.Drawing.Point(533, 74)
        Me.alstatus.Name = "alstatus"
        Me.alstatus.Size = New System.Drawing.Size(102, 24)
        Me.alstatus.TabIndex = 14
        Me.alstatus.Text = "Normal"
        Me.alstatus.ValueMember = "CUSTOMER_NAME"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(309, 134)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(45, 16)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "Email "
        '
        'cemail
        '
        Me.cemail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cemail.Location = New System.Drawing.Point(416, 130)
        Me.cemail.Name = "cemail"
        Me.cemail.Size = New System.Drawing.Size(100, 22)
        Me.cemail.TabIndex = 1
        Me.cemail.Text = "XX@email.com"
        '
        'idedit
        '
        Me.idedit.AutoSize = True
        Me.idedit.Location = New System.Drawing.Point(533, 23)
        Me.idedit.Name = "idedit"
        Me.idedit.Size = New System.Drawing.Size(126, 20)
        Me.idedit.TabIndex = 27
        Me.idedit.Text = "Edit Id number"
        Me.idedit.UseVisualStyleBackColor = True
        '
        'cid2
        '
        Me.cid2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cid2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cid2.Location = New System.Drawing.Point(124, 30)
        Me.cid2.Name = "cid2"
        Me.cid2.Size = New System.Drawing.Size(119, 22)
        Me.cid2.TabIndex = 25
        Me.cid2.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(1, 1)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(121, 29)
        Me.Button1.TabIndex = 16
        Me.Button1.Text = "New customer"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'SAVED
        '
        Me.SAVED.AutoSize = True
        Me.SAVED.Location = New System.Drawing.Point(533, 3)
        Me.SAVED.Name = "SAVED"
        Me.SAVED.Size = New System.Drawing.Size(15, 14)
        Me.SAVED.TabIndex = 15
        Me.SAVED.UseVisualStyleBackColor = True
        Me.SAVED.Visible = False
        '
        'CSAVE
        '
        Me.CSAVE.Location = New System.Drawing.Point(379, 167)
        Me.CSAVE.Name = "CSAVE"
        Me.CSAVE.Size = New System.Drawing.Size(185, 32)
        Me.CSAVE.TabIndex = 3
        Me.CSAVE.Text = "Save"
        Me.CSAVE.UseVisualStyleBackColor = True
        '
        'caddress
        '
        Me.caddress.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.caddress.Location = New System.Drawing.Point(124, 143)
        Me.caddress.Name = "caddress"
        Me.caddress.Size = New System.Drawing.Size(154, 84)
        Me.caddress.TabIndex = 2
        Me.caddress.Text = ""
        '
        'ccell
        '
        Me.ccell.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ccell.Location = New System.Drawing.Point(416, 71)
        Me.ccell.Name = "ccell"
        Me.ccell.Size = New System.Drawing.Size(100, 22)
        Me.ccell.TabIndex = 1
        '
        'cnatinality
        '
        Me.cnatinality.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cnatinality.Location = New System.Drawing.Point(416, 100)
        Me.cnatinality.Name = "cnatinality"
        Me.cnatinality.Size = New System.Drawing.Size(100, 22)
        Me.cnatinality.TabIndex = 1
        '
        'ctel
        '
        Me.ctel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctel.Location = New System.Drawing.Point(416, 43)
        Me.ctel.Name = "ctel"
        Me.ctel.Size = New System.Drawing.Size(100, 22)
        Me.ctel.TabIndex = 1
        '
        'cfname
        '
        Me.cfname.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cfname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cfname.Location = New System.Drawing.Point(124, 84)
        Me.cfname.Name = "cfname"
        Me.cfname.Size = New System.Drawing.Size(119, 22)
        Me.cfname.TabIndex = 1
        '
        'cexpiry
        '
        Me.cexpiry.CustomFormat = "dd/MM/yyyy"
        Me.cexpiry.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cexpiry.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.cexpiry.Location = New System.Drawing.Point(124, 113)
        Me.cexpiry.Name = "cexpiry"
        Me.cexpiry.Size = New System.Drawing.Size(119, 22)
        Me.cexpiry.TabIndex = 23
        '
        'csname
        '
        Me.csname.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.csname.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.csname.Location = New System.Drawing.Point(124, 58)
        Me.csname.Name = "csname"
        Me.csname.Size = New System.Drawing.Size(119, 22)
        Me.csname.TabIndex = 1
        '
        'cid
        '
        Me.cid.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cid.Location = New System.Drawing.Point(124, 30)
        Me.cid.Name = "cid"
        Me.cid.Size = New System.Drawing.Size(119, 22)
        Me.cid.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(309, 104)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(71, 16)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "Nationality"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(376, 75)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(31, 16)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Cell"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(309, 19)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(100, 16)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "Customer Type"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(344, 43)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(63, 16)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Work Tel"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(3, 119)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(93, 16)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "ID Expiry Date"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(3, 146)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(59, 16)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "Address"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(3, 87)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(73, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "First Name"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(3, 61)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(62, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Surname"
        '
        'LPPNO
        '
        Me.LPPNO.AutoSize = True
        Me.LPPNO.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LPPNO.Location = New System.Drawing.Point(3, 33)
        Me.LPPNO.Name = "LPPNO"
        Me.LPPNO.Size = New System.Drawing.Size(66, 16)
        Me.LPPNO.TabIndex = 0
        Me.LPPNO.Text = "ID/PP NO"
        '
        'ccustomertype
        '
        Me.ccustomertype.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ccustomertype.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ccustomertype.DisplayMember = "CUSTOMER_NAME"
        Me.ccustomertype.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ccustomertype.FormattingEnabled = True
        Me.ccustomertype.Items.AddRange(New Object() {"Public", "Bank", "Bureau"})
        Me.ccustomertype.Location = New System.Drawing.Point(416, 16)
        Me.ccustomertype.Name = "ccustomertype"
        Me.ccustomertype.Size = New System.Drawing.Size(100, 24)
        Me.ccustomertype.TabIndex = 14
        Me.ccustomertype.ValueMember = "CUSTOMER_NAME"
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape3})
        Me.ShapeContainer1.Size = New System.Drawing.Size(674, 224)
        Me.ShapeContainer1.TabIndex = 24
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape3
        '
        Me.LineShape3.BorderColor = System.Drawing.Color.Indigo
        Me.LineShape3.BorderWidth = 19
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 154
        Me.LineShape3.X2 = 285
        Me.LineShape3.Y1 = 2
        Me.LineShape3.Y2 = -10
        '
        'TRANSBANK
        '
        Me.TRANSBANK.Controls.Add(Me.ReportViewer1)
        Me.TRANSBANK.Controls.Add(Me.status3)
        Me.TRANSBANK.Controls.Add(Me.Button3)
        Me.TRANSBANK.Controls.Add(Me.Button7)
        Me.TRANSBANK.Controls.Add(Me.Button8)
        Me.TRANSBANK.Controls.Add(Me.DEPOSIT)
        Me.TRANSBANK.Controls.Add(Me.Label31)
        Me.TRANSBANK.Controls.Add(Me.Label30)
        Me.TRANSBANK.Controls.Add(Me.Label28)
        Me.TRANSBANK.Controls.Add(Me.Label32)
        Me.TRANSBANK.Controls.Add(Me.lfrom)
        Me.TRANSBANK.Controls.Add(Me.lto)
        Me.TRANSBANK.Controls.Add(Me.bcurrency)
        Me.TRANSBANK.Controls.Add(Me.bfrom)
        Me.TRANSBANK.Controls.Add(Me.bto)
        Me.TRANSBANK.Controls.Add(Me.Label27)
        Me.TRANSBANK.Controls.Add(Me.brate)
        Me.TRANSBANK.Controls.Add(Me.btype)
        Me.TRANSBANK.Controls.Add(Me.bamount)
        Me.TRANSBANK.Controls.Add(Me.bremarks)
        Me.TRANSBANK.Controls.Add(Me.ShapeContainer4)
        Me.TRANSBANK.Location = New System.Drawing.Point(4, 25)
        Me.TRANSBANK.Name = "TRANSBANK"
        Me.TRANSBANK.Padding = New System.Windows.Forms.Padding(3)
        Me.TRANSBANK.Size = New System.Drawing.Size(680, 230)
        Me.TRANSBANK.TabIndex = 3
        Me.TRANSBANK.Text = "Accounts   ."
        Me.TRANSBANK.UseVisualStyleBackColor = True
        '
        'ReportViewer1
        '
        Me.ReportViewer1.BorderStyle = System.Windows.Forms.BorderStyle.None
        ReportDataSource1.Name = "DataSet2"
        ReportDataSource1.Value = Me.INVOICECOUNTBindingSource
        Me.ReportViewer1.LocalReport.DataSources.Add(ReportDataSource1)
        Me.ReportViewer1.LocalReport.ReportEmbeddedResource = "fenviza.purchprint.rdlc"
        Me.ReportViewer1.Location = New System.Drawing.Point(907, -154)
        Me.ReportViewer1.Name = "ReportViewer1"
        Me.ReportViewer1.ShowBackButton = False
        Me.ReportViewer1.ShowContextMenu = False
        Me.ReportViewer1.ShowCredentialPrompts = False
        Me.ReportViewer1.ShowDocumentMapButton = False
        Me.ReportViewer1.ShowFindControls = False
        Me.ReportViewer1.ShowPageNavigationControls = False
        Me.ReportViewer1.ShowParameterPrompts = False
        Me.ReportViewer1.ShowProgress = False
        Me.ReportViewer1.ShowPromptAreaButton = False
        Me.ReportViewer1.ShowRefreshButton = False
        Me.ReportViewer1.ShowStopButton = False
        Me.ReportViewer1.Size = New System.Drawing.Size(296, 280)
        Me.ReportViewer1.TabIndex = 28
        Me.ReportViewer1.ZoomPercent = 40
        '
        'status3
        '
        Me.status3.AutoSize = True
        Me.status3.BackColor = System.Drawing.Color.Transparent
        Me.status3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.status3.ForeColor = System.Drawing.Color.IndianRed
        Me.status3.Location = New System.Drawing.Point(283, 187)
        Me.status3.Name = "status3"
        Me.status3.Size = New System.Drawing.Size(0, 24)
        Me.status3.TabIndex = 32
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.DarkGray
        Me.Button3.ForeColor = System.Drawing.Color.Maroon
        Me.Button3.Location = New System.Drawing.Point(3, 18)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(134, 23)
        Me.Button3.TabIndex = 27
        Me.Button3.Text = "Reverse entry"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(11, 203)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(112, 21)
        Me.Button7.TabIndex = 24
        Me.Button7.Text = "Back"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(568, 206)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(112, 21)
        Me.Button8.TabIndex = 23
        Me.Button8.Text = "Next"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'DEPOSIT
        '
        Me.DEPOSIT.Location = New System.Drawing.Point(281, 186)
        Me.DEPOSIT.Name = "DEPOSIT"
        Me.DEPOSIT.Size = New System.Drawing.Size(247, 25)
        Me.DEPOSIT.TabIndex = 22
        Me.DEPOSIT.Text = "Deposit"
        Me.DEPOSIT.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.Location = New System.Drawing.Point(364, 130)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(37, 16)
        Me.Label31.TabIndex = 10
        Me.Label31.Text = "Rate"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(152, 128)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(53, 16)
        Me.Label30.TabIndex = 10
        Me.Label30.Text = "Amount"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(152, 161)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(63, 16)
        Me.Label28.TabIndex = 10
        Me.Label28.Text = "Remarks"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(374, 21)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(61, 16)
        Me.Label32.TabIndex = 10
        Me.Label32.Text = "Currency"
        '
        'lfrom
        '
        Me.lfrom.AutoSize = True
        Me.lfrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lfrom.Location = New System.Drawing.Point(152, 63)
        Me.lfrom.Name = "lfrom"
        Me.lfrom.Size = New System.Drawing.Size(39, 16)
        Me.lfrom.TabIndex = 10
        Me.lfrom.Text = "From"
        '
        'lto
        '
        Me.lto.AutoSize = True
        Me.lto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lto.Location = New System.Drawing.Point(152, 98)
        Me.lto.Name = "lto"
        Me.lto.Size = New System.Drawing.Size(25, 16)
        Me.lto.TabIndex = 10
        Me.lto.Text = "To"
        '
        'bcurrency
        '
        Me.bcurrency.DataSource = Me.MCURRENCYBindingSource
        Me.bcurrency.DisplayMember = "CURRENCY_SYMBOL"
        Me.bcurrency.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bcurrency.FormattingEnabled = True
        Me.bcurrency.Location = New System.Drawing.Point(441, 16)
        Me.bcurrency.Name = "bcurrency"
        Me.bcurrency.Size = New System.Drawing.Size(81, 24)
        Me.bcurrency.TabIndex = 11
        Me.bcurrency.ValueMember = "CURRENCY_SYMBOL"
        '
        'bfrom
        '
        Me.bfrom.DataSource = Me.AcctsBindingSource
        Me.bfrom.DisplayMember = "name"
        Me.bfrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bfrom.FormattingEnabled = True
        Me.bfrom.Location = New System.Drawing.Point(279, 60)
        Me.bfrom.Name = "bfrom"
        Me.bfrom.Size = New System.Drawing.Size(243, 24)
        Me.bfrom.TabIndex = 11
        Me.bfrom.ValueMember = "name"
        '
        'AcctsBindingSource
        '
        Me.AcctsBindingSource.DataMember = "accts"
        Me.AcctsBindingSource.DataSource = Me.ACCTDST
        '
        'ACCTDST
        '
        Me.ACCTDST.DataSetName = "ACCTDST"
        Me.ACCTDST.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'bto
        '
        Me.bto.DataSource = Me.Accts1BindingSource
        Me.bto.DisplayMember = "name"
        Me.bto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bto.FormattingEnabled = True
        Me.bto.Location = New System.Drawing.Point(281, 90)
        Me.bto.Name = "bto"
        Me.bto.Size = New System.Drawing.Size(241, 24)
        Me.bto.TabIndex = 11
        Me.bto.ValueMember = "name"
        '
        'Accts1BindingSource
        '
        Me.Accts1BindingSource.DataMember = "accts1"
        Me.Accts1BindingSource.DataSource = Me.ACCTDST
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(152, 24)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(87, 16)
        Me.Label27.TabIndex = 10
        Me.Label27.Text = "Transfer type"
        '
        'brate
        '
        Me.brate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.brate.Location = New System.Drawing.Point(407, 127)
        Me.brate.Name = "brate"
        Me.brate.Size = New System.Drawing.Size(64, 22)
        Me.brate.TabIndex = 21
        '
        'btype
        '
        Me.btype.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btype.FormattingEnabled = True
        Me.btype.Items.AddRange(New Object() {"Deposit", "Withdraw", "Transfer out", "Transfer in", "Inter assets", "Inter all accounts", "Pay out"})
        Me.btype.Location = New System.Drawing.Point(279, 21)
        Me.btype.Name = "btype"
        Me.btype.Size = New System.Drawing.Size(89, 24)
        Me.btype.TabIndex = 11
        Me.btype.Text = "Deposit"
        '
        'bamount
        '
        Me.bamount.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bamount.Location = New System.Drawing.Point(281, 124)
        Me.bamount.Name = "bamount"
        Me.bamount.Size = New System.Drawing.Size(80, 22)
        Me.bamount.TabIndex = 21
        '
        'bremarks
        '
        Me.bremarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bremarks.Location = New System.Drawing.Point(279, 155)
        Me.bremarks.Name = "bremarks"
        Me.bremarks.Size = New System.Drawing.Size(249, 22)
        Me.bremarks.TabIndex = 21
        '
        'ShapeContainer4
        '
        Me.ShapeContainer4.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer4.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer4.Name = "ShapeContainer4"
        Me.ShapeContainer4.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape4})
        Me.ShapeContainer4.Size = New System.Drawing.Size(674, 224)
        Me.ShapeContainer4.TabIndex = 26
        Me.ShapeContainer4.TabStop = False
        '
        'LineShape4
        '
        Me.LineShape4.BorderColor = System.Drawing.Color.Indigo
        Me.LineShape4.BorderWidth = 19
        Me.LineShape4.Name = "LineShape4"
        Me.LineShape4.X1 = 305
        Me.LineShape4.X2 = 449
        Me.LineShape4.Y1 = 6
        Me.LineShape4.Y2 = -17
        '
        'interteller
        '
        Me.interteller.Controls.Add(Me.Button10)
        Me.interteller.Controls.Add(Me.Button9)
        Me.interteller.Controls.Add(Me.ireceive)
        Me.interteller.Controls.Add(Me.isend)
        Me.interteller.Controls.Add(Me.Label34)
        Me.interteller.Controls.Add(Me.Label36)
        Me.interteller.Controls.Add(Me.ltrans)
        Me.interteller.Controls.Add(Me.tcurrency)
        Me.interteller.Controls.Add(Me.ttransferto)
        Me.interteller.Controls.Add(Me.tamount)
        Me.interteller.Controls.Add(Me.ShapeContainer5)
        Me.interteller.Location = New System.Drawing.Point(4, 25)
        Me.interteller.Name = "interteller"
        Me.interteller.Padding = New System.Windows.Forms.Padding(3)
        Me.interteller.Size = New System.Drawing.Size(680, 230)
        Me.interteller.TabIndex = 4
        Me.interteller.Text = "Interteller  ."
        Me.interteller.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.ForeColor = System.Drawing.Color.Red
        Me.Button10.Location = New System.Drawing.Point(551, 135)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(76, 22)
        Me.Button10.TabIndex = 41
        Me.Button10.Text = "Reject"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(57, 18)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(194, 24)
        Me.Button9.TabIndex = 39
        Me.Button9.Text = "Check incoming handover"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'ireceive
        '
        Me.ireceive.Enabled = False
        Me.ireceive.Location = New System.Drawing.Point(386, 134)
        Me.ireceive.Name = "ireceive"
        Me.ireceive.Size = New System.Drawing.Size(75, 23)
        Me.ireceive.TabIndex = 37
        Me.ireceive.Text = "Receive"
        Me.ireceive.UseVisualStyleBackColor = True
        '
        'isend
        '
        Me.isend.Location = New System.Drawing.Point(297, 134)
        Me.isend.Name = "isend"
        Me.isend.Size = New System.Drawing.Size(75, 23)
        Me.isend.TabIndex = 35
        Me.isend.Text = "Send"
        Me.isend.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(290, 93)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(59, 16)
        Me.Label34.TabIndex = 28
        Me.Label34.Text = "Amount"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(280, 54)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(69, 16)
        Me.Label36.TabIndex = 27
        Me.Label36.Text = "Currency"
        '
        'ltrans
        '
        Me.ltrans.AutoSize = True
        Me.ltrans.Location = New System.Drawing.Point(56, 57)
        Me.ltrans.Name = "ltrans"
        Me.ltrans.Size = New System.Drawing.Size(75, 16)
        Me.ltrans.TabIndex = 24
        Me.ltrans.Text = "Tranfer to"
        '
        'tcurrency
        '
        Me.tcurrency.DataSource = Me.MCURRENCYBindingSource
        Me.tcurrency.DisplayMember = "CURRENCY_SYMBOL"
        Me.tcurrency.FormattingEnabled = True
        Me.tcurrency.Location = New System.Drawing.Point(386, 54)
        Me.tcurrency.Name = "tcurrency"
        Me.tcurrency.Size = New System.Drawing.Size(93, 24)
        Me.tcurrency.TabIndex = 31
        Me.tcurrency.ValueMember = "CURRENCY_SYMBOL"
        '
        'ttransferto
        '
        Me.ttransferto.DataSource = Me.USERPWDBindingSource
        Me.ttransferto.DisplayMember = "USER_NAME"
        Me.ttransferto.FormattingEnabled = True
        Me.ttransferto.Location = New System.Drawing.Point(160, 57)
        Me.ttransferto.Name = "ttransferto"
        Me.ttransferto.Size = New System.Drawing.Size(91, 24)
        Me.ttransferto.TabIndex = 30
        Me.ttransferto.ValueMember = "USER_NAME"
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
        'tamount
        '
        Me.tamount.Location = New System.Drawing.Point(386, 93)
        Me.tamount.Name = "tamount"
        Me.tamount.Size = New System.Drawing.Size(93, 22)
        Me.tamount.TabIndex = 32
        '
        'ShapeContainer5
        '
        Me.ShapeContainer5.Location = New System.Drawing.Point(3, 3)
        Me.ShapeContainer5.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer5.Name = "ShapeContainer5"
        Me.ShapeContainer5.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape5})
        Me.ShapeContainer5.Size = New System.Drawing.Size(674, 224)
        Me.ShapeContainer5.TabIndex = 36
        Me.ShapeContainer5.TabStop = False
        '
        'LineShape5
        '
        Me.LineShape5.BorderColor = System.Drawing.Color.Indigo
        Me.LineShape5.BorderWidth = 19
        Me.LineShape5.Name = "LineShape5"
        Me.LineShape5.X1 = 403
        Me.LineShape5.X2 = 473
        Me.LineShape5.Y1 = 6
        Me.LineShape5.Y2 = -11
        '
        'EXCHRATE
        '
        Me.EXCHRATE.Controls.Add(Me.save)
        Me.EXCHRATE.Controls.Add(Me.Label33)
        Me.EXCHRATE.Controls.Add(Me.Label44)
        Me.EXCHRATE.Controls.Add(Me.Label46)
        Me.EXCHRATE.Controls.Add(Me.Label45)
        Me.EXCHRATE.Controls.Add(Me.Label43)
        Me.EXCHRATE.Controls.Add(Me.Label42)
        Me.EXCHRATE.Controls.Add(Me.Label40)
        Me.EXCHRATE.Controls.Add(Me.trformats)
        Me.EXCHRATE.Controls.Add(Me.Label39)
        Me.EXCHRATE.Controls.Add(Me.tetype)
        Me.EXCHRATE.Controls.Add(Me.Label41)
        Me.EXCHRATE.Controls.Add(Me.tctype)
        Me.EXCHRATE.Controls.Add(Me.tbcom)
        Me.EXCHRATE.Controls.Add(Me.ratelock)
        Me.EXCHRATE.Controls.Add(Me.Label35)
        Me.EXCHRATE.Controls.Add(Me.Label29)
        Me.EXCHRATE.Controls.Add(Me.tvat)
        Me.EXCHRATE.Controls.Add(Me.tbrate)
        Me.EXCHRATE.Controls.Add(Me.tscom)
        Me.EXCHRATE.Controls.Add(Me.tecur)
        Me.EXCHRATE.Controls.Add(Me.tsrate)
        Me.EXCHRATE.ForeColor = System.Drawing.Color.Black
        Me.EXCHRATE.Location = New System.Drawing.Point(4, 25)
        Me.EXCHRATE.Name = "EXCHRATE"
        Me.EXCHRATE.Padding = New System.Windows.Forms.Padding(3)
        Me.EXCHRATE.Size = New System.Drawing.Size(680, 230)
        Me.EXCHRATE.TabIndex = 5
        Me.EXCHRATE.Text = "Exchange Rates"
        Me.EXCHRATE.UseVisualStyleBackColor = True
        '
        'save
        '
        Me.save.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.save.Location = New System.Drawing.Point(561, 172)
        Me.save.Name = "save"
        Me.save.Size = New System.Drawing.Size(97, 29)
        Me.save.TabIndex = 22
        Me.save.Text = "Save"
        Me.save.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(425, 178)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(68, 16)
        Me.Label33.TabIndex = 10
        Me.Label33.Text = "Inflation %"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(424, 152)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(43, 16)
        Me.Label44.TabIndex = 10
        Me.Label44.Text = "Vat %"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(199, 178)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(106, 16)
        Me.Label46.TabIndex = 10
        Me.Label46.Text = "Sell commission"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(199, 155)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(106, 16)
        Me.Label45.TabIndex = 10
        Me.Label45.Text = "Buy commission"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(20, 158)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(63, 16)
        Me.Label43.TabIndex = 10
        Me.Label43.Text = "Buy Rate"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(20, 181)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(63, 16)
        Me.Label42.TabIndex = 10
        Me.Label42.Text = "Sell Rate"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(20, 124)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(77, 16)
        Me.Label40.TabIndex = 10
        Me.Label40.Text = "Rate format"
        '
        'trformats
        '
        Me.trformats.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trformats.FormattingEnabled = True
        Me.trformats.Items.AddRange(New Object() {"Local currrency to Forex stock", "Forex stock to Local currency"})
        Me.trformats.Location = New System.Drawing.Point(162, 124)
        Me.trformats.Name = "trformats"
        Me.trformats.Size = New System.Drawing.Size(171, 24)
        Me.trformats.TabIndex = 11
        Me.trformats.Text = "Forex stock to Local currency"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(20, 23)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(108, 16)
        Me.Label39.TabIndex = 10
        Me.Label39.Text = "Transaction type"
        '
        'tetype
        '
        Me.tetype.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tetype.FormattingEnabled = True
        Me.tetype.Items.AddRange(New Object() {"Cash", "Non Cash", "Cheque", "Direct Bank Transfer"})
        Me.tetype.Location = New System.Drawing.Point(162, 23)
        Me.tetype.Name = "tetype"
        Me.tetype.Size = New System.Drawing.Size(85, 24)
        Me.tetype.TabIndex = 11
        Me.tetype.Text = "Cash"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.Location = New System.Drawing.Point(20, 91)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(99, 16)
        Me.Label41.TabIndex = 10
        Me.Label41.Text = "Currency status"
        '
        'tctype
        '
        Me.tctype.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tctype.FormattingEnabled = True
        Me.tctype.Items.AddRange(New Object() {"Forex stock", "Local currency"})
        Me.tctype.Location = New System.Drawing.Point(162, 91)
        Me.tctype.Name = "tctype"
        Me.tctype.Size = New System.Drawing.Size(85, 24)
        Me.tctype.TabIndex = 11
        Me.tctype.Text = "Forex stock"
        '
        'tbcom
        '
        Me.tbcom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbcom.Location = New System.Drawing.Point(334, 152)
        Me.tbcom.Name = "tbcom"
        Me.tbcom.Size = New System.Drawing.Size(82, 22)
        Me.tbcom.TabIndex = 21
        Me.tbcom.Text = "0"
        '
        'ratelock
        '
        Me.ratelock.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ratelock.Location = New System.Drawing.Point(495, 175)
        Me.ratelock.Name = "ratelock"
        Me.ratelock.Size = New System.Drawing.Size(49, 22)
        Me.ratelock.TabIndex = 21
        Me.ratelock.Text = "0"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.Color.Gray
        Me.Label35.Location = New System.Drawing.Point(450, 3)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(196, 16)
        Me.Label35.TabIndex = 10
        Me.Label35.Text = "How to add new currency..?"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(20, 58)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(61, 16)
        Me.Label29.TabIndex = 10
        Me.Label29.Text = "Currency"
        '
        'tvat
        '
        Me.tvat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvat.Location = New System.Drawing.Point(495, 149)
        Me.tvat.Name = "tvat"
        Me.tvat.Size = New System.Drawing.Size(49, 22)
        Me.tvat.TabIndex = 21
        Me.tvat.Text = "0"
        '
        'tbrate
        '
        Me.tbrate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrate.Location = New System.Drawing.Point(111, 155)
        Me.tbrate.Name = "tbrate"
        Me.tbrate.Size = New System.Drawing.Size(82, 22)
        Me.tbrate.TabIndex = 21
        Me.tbrate.Text = "1"
        '
        'tscom
        '
        Me.tscom.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tscom.Location = New System.Drawing.Point(334, 175)
        Me.tscom.Name = "tscom"
        Me.tscom.Size = New System.Drawing.Size(82, 22)
        Me.tscom.TabIndex = 21
        Me.tscom.Text = "0"
        '
        'tecur
        '
        Me.tecur.DataSource = Me.MCURRENCYBindingSource
        Me.tecur.DisplayMember = "CURRENCY_SYMBOL"
        Me.tecur.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tecur.FormattingEnabled = True
        Me.tecur.Location = New System.Drawing.Point(162, 58)
        Me.tecur.Name = "tecur"
        Me.tecur.Size = New System.Drawing.Size(85, 24)
        Me.tecur.TabIndex = 11
        Me.tecur.ValueMember = "CURRENCY_SYMBOL"
        '
        'tsrate
        '
        Me.tsrate.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsrate.Location = New System.Drawing.Point(111, 178)
        Me.tsrate.Name = "tsrate"
        Me.tsrate.Size = New System.Drawing.Size(82, 22)
        Me.tsrate.TabIndex = 21
        Me.tsrate.Text = "1"
        '
        'signal
        '
        Me.signal.AutoSize = True
        Me.signal.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.signal.ForeColor = System.Drawing.Color.DarkRed
        Me.signal.Location = New System.Drawing.Point(549, 29)
        Me.signal.Name = "signal"
        Me.signal.Size = New System.Drawing.Size(0, 18)
        Me.signal.TabIndex = 7
        '
        'CUSTOMER_TYPE
        '
        Me.CUSTOMER_TYPE.Enabled = False
        Me.CUSTOMER_TYPE.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CUSTOMER_TYPE.Location = New System.Drawing.Point(437, 77)
        Me.CUSTOMER_TYPE.Name = "CUSTOMER_TYPE"
        Me.CUSTOMER_TYPE.Size = New System.Drawing.Size(63, 24)
        Me.CUSTOMER_TYPE.TabIndex = 21
        '
        'cash
        '
        Me.cash.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.cash.Location = New System.Drawing.Point(878, 76)
        Me.cash.Name = "cash"
        Me.cash.Size = New System.Drawing.Size(98, 13)
        Me.cash.TabIndex = 18
        '
        'dupsignal
        '
        Me.dupsignal.AutoSize = True
        Me.dupsignal.ForeColor = System.Drawing.Color.DarkRed
        Me.dupsignal.Location = New System.Drawing.Point(449, 9)
        Me.dupsignal.Name = "dupsignal"
        Me.dupsignal.Size = New System.Drawing.Size(0, 13)
        Me.dupsignal.TabIndex = 7
        '
        'printer
        '
        Me.printer.AutoSize = True
        Me.printer.Location = New System.Drawing.Point(808, 81)
        Me.printer.Name = "printer"
        Me.printer.Size = New System.Drawing.Size(56, 17)
        Me.printer.TabIndex = 22
        Me.printer.Text = "Printer"
        Me.printer.UseVisualStyleBackColor = True
        Me.printer.Visible = False
        '
        'invoicedate
        '
        Me.invoicedate.CustomFormat = "dd/MM/yyyy"
        Me.invoicedate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.invoicedate.Location = New System.Drawing.Point(878, 27)
        Me.invoicedate.Name = "invoicedate"
        Me.invoicedate.Size = New System.Drawing.Size(109, 20)
        Me.invoicedate.TabIndex = 23
        '
        'S1
        '
        Me.S1.AutoSize = True
        Me.S1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.S1.Location = New System.Drawing.Point(1, 131)
        Me.S1.Name = "S1"
        Me.S1.Size = New System.Drawing.Size(51, 18)
        Me.S1.TabIndex = 24
        Me.S1.Text = "Label7"
        '
        'S2
        '
        Me.S2.AutoSize = True
        Me.S2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.S2.Location = New System.Drawing.Point(322, 131)
        Me.S2.Name = "S2"
        Me.S2.Size = New System.Drawing.Size(51, 18)
        Me.S2.TabIndex = 24
        Me.S2.Text = "Label7"
        '
        'ps
        '
        Me.ps.AutoSize = True
        Me.ps.Location = New System.Drawing.Point(769, 66)
        Me.ps.Name = "ps"
        Me.ps.Size = New System.Drawing.Size(15, 14)
        Me.ps.TabIndex = 25
        Me.ps.UseVisualStyleBackColor = True
        Me.ps.Visible = False
        '
        'accts
        '
        Me.accts.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.accts.DataSource = Me.AcctsBindingSource
        Me.accts.DisplayMember = "name"
        Me.accts.Enabled = False
        Me.accts.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.accts.FormattingEnabled = True
        Me.accts.Location = New System.Drawing.Point(17, 152)
        Me.accts.Name = "accts"
        Me.accts.Size = New System.Drawing.Size(211, 26)
        Me.accts.TabIndex = 26
        Me.accts.ValueMember = "name"
        '
        'accts1
        '
        Me.accts1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.accts1.DataSource = Me.Accts1BindingSource
        Me.accts1.DisplayMember = "name"
        Me.accts1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.accts1.FormattingEnabled = True
        Me.accts1.Location = New System.Drawing.Point(338, 152)
        Me.accts1.Name = "accts1"
        Me.accts1.Size = New System.Drawing.Size(211, 26)
        Me.accts1.TabIndex = 26
        Me.accts1.ValueMember = "name"
        '
        'contacts
        '
        Me.contacts.AutoSize = True
        Me.contacts.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.contacts.Location = New System.Drawing.Point(8, 17)
        Me.contacts.Name = "contacts"
        Me.contacts.Size = New System.Drawing.Size(0, 18)
        Me.contacts.TabIndex = 7
        Me.contacts.Visible = False
        '
        'CUSTLIM
        '
        Me.CUSTLIM.AutoSize = True
        Me.CUSTLIM.Location = New System.Drawing.Point(281, 1)
        Me.CUSTLIM.Name = "CUSTLIM"
        Me.CUSTLIM.Size = New System.Drawing.Size(0, 13)
        Me.CUSTLIM.TabIndex = 24
        Me.CUSTLIM.Visible = False
        '
        'CTTIME
        '
        Me.CTTIME.CustomFormat = ""
        Me.CTTIME.Enabled = False
        Me.CTTIME.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.CTTIME.Location = New System.Drawing.Point(879, 50)
        Me.CTTIME.Name = "CTTIME"
        Me.CTTIME.Size = New System.Drawing.Size(108, 20)
        Me.CTTIME.TabIndex = 23
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(805, 50)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(68, 15)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "Trans. time"
        Me.Label15.Visible = False
        '
        'invoicecount
        '
        Me.invoicecount.Location = New System.Drawing.Point(736, 30)
        Me.invoicecount.Name = "invoicecount"
        Me.invoicecount.Size = New System.Drawing.Size(27, 20)
        Me.invoicecount.TabIndex = 18
        Me.invoicecount.Visible = False
        '
        'TXTCOUNTER
        '
        Me.TXTCOUNTER.Location = New System.Drawing.Point(757, 7)
        Me.TXTCOUNTER.Name = "TXTCOUNTER"
        Me.TXTCOUNTER.Size = New System.Drawing.Size(27, 20)
        Me.TXTCOUNTER.TabIndex = 27
        Me.TXTCOUNTER.Visible = False
        '
        'INVOICECOUNTTableAdapter
        '
        Me.INVOICECOUNTTableAdapter.ClearBeforeFill = True
        '
        'psc
        '
        Me.psc.AutoSize = True
        Me.psc.Location = New System.Drawing.Point(905, 19)
        Me.psc.Name = "psc"
        Me.psc.Size = New System.Drawing.Size(0, 13)
        Me.psc.TabIndex = 29
        '
        'Lnotice
        '
        Me.Lnotice.AutoSize = True
        Me.Lnotice.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lnotice.ForeColor = System.Drawing.Color.Blue
        Me.Lnotice.Location = New System.Drawing.Point(753, 196)
        Me.Lnotice.Name = "Lnotice"
        Me.Lnotice.Size = New System.Drawing.Size(10, 15)
        Me.Lnotice.TabIndex = 19
        Me.Lnotice.Text = "."
        '
        'luser
        '
        Me.luser.Location = New System.Drawing.Point(736, 55)
        Me.luser.Name = "luser"
        Me.luser.Size = New System.Drawing.Size(27, 20)
        Me.luser.TabIndex = 30
        Me.luser.Visible = False
        '
        'internot
        '
        Me.internot.BackColor = System.Drawing.Color.Transparent
        Me.internot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.internot.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.internot.ForeColor = System.Drawing.Color.Transparent
        Me.internot.Location = New System.Drawing.Point(826, 171)
        Me.internot.Name = "internot"
        Me.internot.Size = New System.Drawing.Size(149, 26)
        Me.internot.TabIndex = 31
        Me.internot.UseVisualStyleBackColor = False
        '
        'dubinvoicerpv
        '
        ReportDataSource2.Name = "DataSet2"
        ReportDataSource2.Value = Me.INVOICECOUNTBindingSource
        Me.dubinvoicerpv.LocalReport.DataSources.Add(ReportDataSource2)
        Me.dubinvoicerpv.LocalReport.ReportEmbeddedResource = "fenviza.dubinvoice.rdlc"
        Me.dubinvoicerpv.Location = New System.Drawing.Point(690, 194)
        Me.dubinvoicerpv.Name = "dubinvoicerpv"
        Me.dubinvoicerpv.ShowBackButton = False
        Me.dubinvoicerpv.ShowDocumentMapButton = False
        Me.dubinvoicerpv.ShowFindControls = False
        Me.dubinvoicerpv.ShowPageNavigationControls = False
        Me.dubinvoicerpv.ShowParameterPrompts = False
        Me.dubinvoicerpv.ShowProgress = False
        Me.dubinvoicerpv.ShowPromptAreaButton = False
        Me.dubinvoicerpv.ShowRefreshButton = False
        Me.dubinvoicerpv.ShowStopButton = False
        Me.dubinvoicerpv.Size = New System.Drawing.Size(481, 280)
        Me.dubinvoicerpv.TabIndex = 32
        Me.dubinvoicerpv.Visible = False
        Me.dubinvoicerpv.WaitControlDisplayAfter = 10
        Me.dubinvoicerpv.ZoomPercent = 50
        '
        'inertnot
        '
        Me.inertnot.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.inertnot.BalloonTipText = "Double click the icon and click on interteller tab"
        Me.inertnot.BalloonTipTitle = "Valderen Incoming Interteller transafer"
        Me.inertnot.Icon = CType(resources.GetObject("inertnot.Icon"), System.Drawing.Icon)
        Me.inertnot.Visible = True
        '
        'avw
        '
        Me.avw.AutoSize = True
        Me.avw.Location = New System.Drawing.Point(691, 180)
        Me.avw.Name = "avw"
        Me.avw.Size = New System.Drawing.Size(96, 17)
        Me.avw.TabIndex = 33
        Me.avw.Text = "Active preview"
        Me.avw.UseVisualStyleBackColor = True
        '
        'ReportViewer2
        '
        Me.ReportViewer2.BorderStyle = System.Windows.Forms.BorderStyle.None
        ReportDataSource3.Name = "DataSet2"
        ReportDataSource3.Value = Me.INVOICECOUNTBindingSource
        Me.ReportViewer2.LocalReport.DataSources.Add(ReportDataSource3)
        Me.ReportViewer2.LocalReport.ReportEmbeddedResource = "fenviza.bankrpt.rdlc"
        Me.ReportViewer2.Location = New System.Drawing.Point(687, 194)
        Me.ReportViewer2.Name = "ReportViewer2"
        Me.ReportViewer2.ShowBackButton = False
        Me.ReportViewer2.ShowContextMenu = False
        Me.ReportViewer2.ShowCredentialPrompts = False
        Me.ReportViewer2.ShowDocumentMapButton = False
        Me.ReportViewer2.ShowFindControls = False
        Me.ReportViewer2.ShowPageNavigationControls = False
        Me.ReportViewer2.ShowParameterPrompts = False
        Me.ReportViewer2.ShowProgress = False
        Me.ReportViewer2.ShowPromptAreaButton = False
        Me.ReportViewer2.ShowRefreshButton = False
        Me.ReportViewer2.ShowStopButton = False
        Me.ReportViewer2.Size = New System.Drawing.Size(495, 280)
        Me.ReportViewer2.TabIndex = 34
        Me.ReportViewer2.Visible = False
        Me.ReportViewer2.ZoomPercent = 40
        '
        'ReportViewer3
        '
        Me.ReportViewer3.AutoSize = True
        ReportDataSource4.Name = "DataSet2"
        ReportDataSource4.Value = Me.INVOICECOUNTBindingSource
        Me.ReportViewer3.LocalReport.DataSources.Add(ReportDataSource4)
        Me.ReportViewer3.LocalReport.ReportEmbeddedResource = "fenviza.purchprint.rdlc"
        Me.ReportViewer3.Location = New System.Drawing.Point(687, 196)
        Me.ReportViewer3.Name = "ReportViewer3"
        Me.ReportViewer3.ShowBackButton = False
        Me.ReportViewer3.ShowFindControls = False
        Me.ReportViewer3.ShowPageNavigationControls = False
        Me.ReportViewer3.ShowRefreshButton = False
        Me.ReportViewer3.ShowStopButton = False
        Me.ReportViewer3.Size = New System.Drawing.Size(495, 280)
        Me.ReportViewer3.TabIndex = 35
        Me.ReportViewer3.Visible = False
        Me.ReportViewer3.ZoomPercent = 40
        '
        'nillcom
        '
        Me.nillcom.AutoSize = True
        Me.nillcom.Location = New System.Drawing.Point(691, 152)
        Me.nillcom.Name = "nillcom"
        Me.nillcom.Size = New System.Drawing.Size(130, 17)
        Me.nillcom.TabIndex = 36
        Me.nillcom.Text = "Commission exempted"
        Me.nillcom.UseVisualStyleBackColor = True
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label47.Font = New System.Drawing.Font("Modern No. 20", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.ForeColor = System.Drawing.Color.Firebrick
        Me.Label47.Location = New System.Drawing.Point(249, 32)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(0, 38)
        Me.Label47.TabIndex = 37
        '
        'USERPWDTableAdapter
        '
        Me.USERPWDTableAdapter.ClearBeforeFill = True
        '
        'pfundtxt
        '
        Me.pfundtxt.AutoSize = True
        Me.pfundtxt.Location = New System.Drawing.Point(7, 486)
        Me.pfundtxt.Name = "pfundtxt"
        Me.pfundtxt.Size = New System.Drawing.Size(87, 13)
        Me.pfundtxt.TabIndex = 38
        Me.pfundtxt.Text = "Purpose of funds"
        '
        'sofundtxt
        '
        Me.sofundtxt.AutoSize = True
        Me.sofundtxt.Location = New System.Drawing.Point(9, 504)
        Me.sofundtxt.Name = "sofundtxt"
        Me.sofundtxt.Size = New System.Drawing.Size(82, 13)
        Me.sofundtxt.TabIndex = 38
        Me.sofundtxt.Text = "Source of funds"
        '
        'dubhcv
        '
        Me.dubhcv.AutoSize = True
        ReportDataSource5.Name = "DataSet2"
        ReportDataSource5.Value = Me.INVOICECOUNTBindingSource
        Me.dubhcv.LocalReport.DataSources.Add(ReportDataSource5)
        Me.dubhcv.LocalReport.ReportEmbeddedResource = "fenviza.dubhcvinvoice.rdlc"
        Me.dubhcv.Location = New System.Drawing.Point(687, 196)
        Me.dubhcv.Name = "dubhcv"
        Me.dubhcv.ShowBackButton = False
        Me.dubhcv.ShowFindControls = False
        Me.dubhcv.ShowPageNavigationControls = False
        Me.dubhcv.ShowRefreshButton = False
        Me.dubhcv.ShowStopButton = False
        Me.dubhcv.Size = New System.Drawing.Size(495, 280)
        Me.dubhcv.TabIndex = 39
        Me.dubhcv.Visible = False
        Me.dubhcv.ZoomPercent = 40
        '
        'A4hcv
        '
        Me.A4hcv.AutoSize = True
        ReportDataSource6.Name = "DataSet2"
        ReportDataSource6.Value = Me.INVOICECOUNTBindingSource
        Me.A4hcv.LocalReport.DataSources.Add(ReportDataSource6)
        Me.A4hcv.LocalReport.ReportEmbeddedResource = "fenviza.Cpurchprint.rdlc"
        Me.A4hcv.Location = New System.Drawing.Point(687, 194)
        Me.A4hcv.Name = "A4hcv"
        Me.A4hcv.ShowBackButton = False
        Me.A4hcv.ShowFindControls = False
        Me.A4hcv.ShowPageNavigationControls = False
        Me.A4hcv.ShowRefreshButton = False
        Me.A4hcv.ShowStopButton = False
        Me.A4hcv.Size = New System.Drawing.Size(495, 280)
        Me.A4hcv.TabIndex = 40
        Me.A4hcv.Visible = False
        Me.A4hcv.ZoomPercent = 40
        '
        'trans
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1226, 522)
        Me.Controls.Add(Me.A4hcv)
        Me.Controls.Add(Me.dubhcv)
        Me.Controls.Add(Me.sofundtxt)
        Me.Controls.Add(Me.pfundtxt)
        Me.Controls.Add(Me.Label47)
        Me.Controls.Add(Me.nillcom)
        Me.Controls.Add(Me.ReportViewer3)
        Me.Controls.Add(Me.ReportViewer2)
        Me.Controls.Add(Me.avw)
        Me.Controls.Add(Me.dubinvoicerpv)
        Me.Controls.Add(Me.internot)
        Me.Controls.Add(Me.luser)
        Me.Controls.Add(Me.psc)
        Me.Controls.Add(Me.TXTCOUNTER)
        Me.Controls.Add(Me.accts1)
        Me.Controls.Add(Me.accts)
        Me.Controls.Add(Me.ps)
        Me.Controls.Add(Me.CUSTLIM)
        Me.Controls.Add(Me.S2)
        Me.Controls.Add(Me.S1)
        Me.Controls.Add(Me.CTTIME)
        Me.Controls.Add(Me.invoicedate)
        Me.Controls.Add(Me.printer)
        Me.Controls.Add(Me.contacts)
        Me.Controls.Add(Me.CUSTOMER_TYPE)
        Me.Controls.Add(Me.Lnotice)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtexpdate)
        Me.Controls.Add(Me.cash)
        Me.Controls.Add(Me.invoicecount)
        Me.Controls.Add(Me.txtinvoiceno)
        Me.Controls.Add(Me.signal)
        Me.Controls.Add(Me.dupsignal)
        Me.Controls.Add(Me.Custgategory)
        Me.Controls.Add(Me.txtcustame)
        Me.Controls.Add(Me.txtcustid)
        Me.Controls.Add(Me.custid)
        Me.Controls.Add(Me.transaction_type)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbtranstype)
        Me.Controls.Add(Me.purchsales)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(996, 517)
        Me.Name = "trans"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.INVOICECOUNTBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Letterhd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcurrtransBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcurrtrans, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomerdetailBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.purchsales.ResumeLayout(False)
        Me.Purchases.ResumeLayout(False)
        Me.Purchases.PerformLayout()
        CType(Me.MCURRENCYBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Sales.ResumeLayout(False)
        Me.Sales.PerformLayout()
        Me.cdetails.ResumeLayout(False)
        Me.cdetails.PerformLayout()
        Me.TRANSBANK.ResumeLayout(False)
        Me.TRANSBANK.PerformLayout()
        CType(Me.AcctsBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ACCTDST, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Accts1BindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.interteller.ResumeLayout(False)
        Me.interteller.PerformLayout()
        CType(Me.USERPWDBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.User, System.ComponentModel.ISupportInitialize).EndInit()
        Me.EXCHRATE.ResumeLayout(False)
        Me.EXCHRATE.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
