Imports MySql.Data.MySqlClient

''' <summary>
''' Purchases recorded with "Process" on trans's Purchases tab, the sale that values stock at the
''' purchase's FEE, and the receipt printed on the user's receipt printer.
''' </summary>
Public Class purchase
    ''' <summary>
    ''' A fresh database with the Administrator "admin", the home currency BWP and USD (buy 10,
    ''' sell 12, buy commission 1%, sell commission 2%, VAT 10%) as the rates screen saves them,
    ''' the Public customer C1 as the customer screen saves it, and 5000 deposited in the till.
    ''' </summary>
    Private Shared Sub setup()
        ' Every test in this class starts here, so each sees empty tables, a purchase invoice
        ' counter of 0 and only the rows written below.
        db.reset()
        ui.run(Sub() signin.administrator("admin", "pw1"))
        ' One statement serves both currencies: @6 fills all four sell rates, @7 all four buy
        ' rates and @8 the home flag, while @3 is commission and @4 Bcommission. USD's 2 and 1
        ' therefore give a 2% sell and a 1% buy commission. Stock starts at '0' and VAR is left
        ' empty.
        Dim ins = "INSERT INTO MCURRENCY (currency_code,Qty_in_stock,VAR,CURRENCY_SYMBOL,DESCRIPTION,commission,Bcommission,VAT_PERCENT,SRATE1,SRATE2,SRATE3,SRATE4,BRATE1,BRATE2,BRATE3,BRATE4,format,home,ratelock)VALUES('0000','0',@0,@1,@2,@3,@4,@5,@6,@6,@6,@6,@7,@7,@7,@7,0,@8,0)"
        ' BWP trades at 1 both ways with no commission or VAT and home 1. The purchase test reads
        ' the home stock back through HOME=1.
        db.exec(ins, "", "BWP", "Pula", 0, 0, 0, 1, 1, 1)
        ' Accounts created with the currency 'Home' are pointed at BWP.
        db.exec("UPDATE accts SET acur =@0 where acur='Home'", "BWP")
        db.exec(ins, "", "USD", "Dollar", 2, 1, 10, 12, 10, 0)
        ' C1's CUSTOMER_NAME is 'Moyo Ann', yet the purchase test expects custname 'Ann Moyo',
        ' first names before surname. TELEPHONE_WORK 31 and cell 71 reappear on the receipt as
        ' 31/71.
        db.exec("INSERT INTO CUSTOMER_DETAIL (FILE_NO,SURNAME, FIRSTNAMES,CUSTOMER_TYPE,REGISTRATION_DATE,CUSTOMER_NAME,POSTAL_ADDRESS,cell,TELEPHONE_WORK,NATIONALITY,cemail,alstatus,occupation) VALUES ('C1','Moyo','Ann','Public','2099-01-01','Moyo Ann','Box 1','71','31','Botswana','','Normal','Non')")
        ' The deposit is written to the ledger only, so MCURRENCY's home stock stays 0. That is
        ' why a cash purchase of 989 leaves it at -989 and a bank-paid one leaves it at 0.
        db.exec("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,DEBITED,DEBITEDs,ACCOUNT_NAME,bBY,BANKING,PR,Type,Termid,upload,intert,user,tremaks)VALUES ('BT1',CURDATE(),'BWP',5000,5000,'Local currency @ till','admin','DEBIT','Capital','Deposit','T1',0,0,'admin','')")
    End Sub

    ''' <summary>Sets the user's receipt printer and paper in User settings, as a user does.</summary>
    Public Shared Sub settings(ByVal printer As String, ByVal paper As String)
        ui.run(Sub()
                   signin.user("admin", "pw1")
                   ui.forms.Login.UserSettingsToolStripMenuItem.PerformClick()
                   With ui.forms.USERPG
                       .TabControl1.SelectTab(.TabPage1)
                       ' TabPage1 must be the selected page for the click that follows, which
                       ' looks for a bare spot on that page.
                       .username.Text = "admin"
                       ' the user shown first is loaded by a click on the page, as a user does when its boxes are empty
                       ui.click(.TabPage1, Enumerable.Range(1, 60).Select(Function(i) New Point(i * 10, 5)).First(Function(p) .TabPage1.GetChildAtPoint(p) Is Nothing))
                       ' The click above tries points 10 pixels apart from x=10 to x=600 along y=5
                       ' and takes the first with no child control under it. First throws if every
                       ' one is covered.
                       .Printer.Text = printer : .rpaper.Text = paper
                       ' The PDF test relies on this to send the receipt to the PDF folder under
                       ' HOME.
                       .userprok.PerformClick()
                   End With
                   ui.pump()
               End Sub)
    End Sub

    ''' <summary>Types the customer's file number and a foreign amount, leaving each box as a user does.</summary>
    Private Shared Sub quote(ByVal cur As ComboBox, ByVal foreign As TextBox, ByVal currency As String, ByVal amount As String, Optional ByVal file As String = "C1")
        With ui.forms.trans
            ' Focusing another box after typing makes each box lose focus as a user would leave
            ' it. The file number and currency therefore take effect before the amount is typed,
            ' and ending on txtcustid makes the amount box lose focus too.
            .txtcustid.Focus() : .txtcustid.Text = file : cur.Focus()
            cur.Text = currency : foreign.Focus() : foreign.Text = amount : .txtcustid.Focus()
        End With
        ui.pump()
    End Sub

    ''' <summary>Signs in and buys 100 USD from C1 with "Process".</summary>
    Private Shared Sub buy()
        signin.user("admin", "pw1")
        With ui.forms.trans
            ' 100 USD at the buy rate 10 is worth 1000 BWP. The 1% buy commission is 10 and VAT at
            ' 10% of it is 1, so C1 is paid 1000 - 10 - 1 = 989.
            quote(.pcurrency, .pforeign, "USD", "100")
            .Pprint.PerformClick()
        End With
    End Sub

    <Fact>
    Public Sub process_records_a_purchase()
        setup()
        ui.run(AddressOf buy)
        ' Single fails unless exactly one purchase row was written.
        Dim p = db.rows("SELECT * FROM PURCHASE_TRANSACTION_currency").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"P1", "USD", "C1", "Ann Moyo"}, {p("INVOICE_NO"), p("tcurrency"), p("ID_NO"), p("custname")})
        ' QTY holds the home value 1000 and AMOUNT the 100 dollars. PULA and TOTAL are the 989
        ' paid out, and bal is the whole 100 still unsold.
        Assert.Equal({1000D, 100D, 10D, 1D, 989D, 989D, 100D}, {p("QTY"), p("AMOUNT"), p("FEE"), p("VAT_AMOUNT"), p("PULA"), p("TOTAL"), p("bal")})
        ' Each ledger line is flattened into one string of its six columns and sorted by account,
        ' so the whole posting is compared in one assertion.
        Dim lines = db.rows("SELECT ACCOUNT_NAME, DEBITED, DEBITEDS, CREDITED, CREDITEDS, Type FROM ACCT_TRANSACTIONS WHERE INVOICE_NO='P1' ORDER BY ACCOUNT_NAME").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray()
        ' Foreign currency is debited the full 1000, while the till, Purchases and Supplier carry
        ' the net 989. The 10 commission and 1 VAT are credited to their own accounts, and foreign
        ' amounts appear only on lines where dollars move.
        Assert.Equal({"Foreign currency 1000.00 100.00 0.00 0.00 RECEIPT", "Local currency @ till 0.00 0.00 989.00 100.00 RECEIPT",
                      "Purchase commission 0.00 0.00 10.00 0.00 RECEIPT", "Purchases 989.00 100.00 0.00 0.00 RECEIPT",
                      "Supplier 0.00 0.00 989.00 100.00 RECEIPT", "VAT Payable 0.00 0.00 1.00 0.00 RECEIPT"}, lines)
        ' USD stock rises from 0 to the 100 bought, and the home stock falls by the 989 paid.
        Assert.Equal(100D, CDec(db.value("SELECT QTY_IN_STOCK FROM MCURRENCY WHERE CURRENCY_SYMBOL='USD'")))
        Assert.Equal(-989D, CDec(db.value("SELECT QTY_IN_STOCK FROM MCURRENCY WHERE HOME=1")))
        ' The purchase counter moves from 0 to 1, matching the invoice number P1.
        Assert.Equal(1, CInt(db.value("SELECT purchinvoice FROM invoicecount")))
    End Sub

    <Fact>
    Public Sub the_receipt_comes_out_of_the_users_printer_as_a_pdf_page()
        setup()
        settings("PDF", "A4")
        Dim folder = IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF")
        ' PDFs already in the folder are remembered, so only a file made by this purchase counts.
        Dim before = If(IO.Directory.Exists(folder), IO.Directory.GetFiles(folder, "*.pdf"), {})
        ui.run(Sub()
                   buy()
                   With ui.forms.trans
                       Assert.Contains("rnames: Purchase Transaction ", .ReportViewer3.ReportText)
                       Assert.Contains("Receiptno: P1", .ReportViewer3.ReportText)
                       ' Contact joins work telephone 31 and cell 71 with a slash, followed by a
                       ' blank line and then the postal address.
                       Assert.Contains("dname2: Contact        : 31/71" & vbCrLf & vbCrLf & "Address        : Box 1", .ReportViewer3.ReportText)
                   End With
               End Sub)
        Dim pdf As String = Nothing
        ' Polls every 200 ms for up to about 20 seconds for a PDF that was not there before.
        For i = 1 To 100
            pdf = If(IO.Directory.Exists(folder), IO.Directory.GetFiles(folder, "*.pdf").Except(before).FirstOrDefault(), Nothing)
            If pdf IsNot Nothing Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.NotNull(pdf)
        ' The extra half second gives the file time to be completed before it is read whole.
        Threading.Thread.Sleep(500)
        ' "/Type /Page" followed by any character but 's' matches page objects and skips the
        ' "/Type /Pages" tree node, so one match means a one-page receipt.
        Assert.Equal(1, Text.RegularExpressions.Regex.Matches(IO.File.ReadAllText(pdf), "/Type\s*/Page[^s]").Count)
    End Sub

    <Fact>
    Public Sub a_later_sale_of_part_of_the_lot_is_costed_at_its_fee()
        setup()
        ui.run(Sub()
                   buy()
                   With ui.forms.trans
                       ' The sale is made on the same trans form right after the purchase, so lot
                       ' P1 is there to sell from.
                       .purchsales.SelectTab(.Sales)
                       quote(.scurrency, .sforeign, "USD", "40")
                       .sprint.PerformClick()
                   End With
               End Sub)
        ' cos is the 40 dollars sold times the lot's FEE of 10, giving 400, not the sale rate of
        ' 12.
        Assert.Equal(400D, CDec(db.value("SELECT cos FROM SALES_TRANSACTION_currency WHERE INVOICE_NO='S1'")))
        Dim lot = db.rows("SELECT soldfig, bal FROM PURCHASE_TRANSACTION_currency WHERE INVOICE_NO='P1'").Rows(0)
        ' soldfig gains the 40, and bal drops from 100 to 60.
        Assert.Equal({40D, 60D}, {lot("soldfig"), lot("bal")})
    End Sub

    <Fact>
    Public Sub process_stops_without_a_customer_or_a_payment()
        setup()
        ui.run(Sub()
                   signin.user("admin", "pw1")
                   With ui.forms.trans
                       ' Each step repairs only the previous gap, so the expected texts come in
                       ' order: no file number, a zero amount, a paid total without a foreign
                       ' amount, then an unknown customer.
                       .txtcustid.Text = ""
                       .Pprint.PerformClick()
                       Assert.Contains("Please Enter the file No.", ui.said)
                       quote(.pcurrency, .pforeign, "USD", "0")
                       .Pprint.PerformClick()
                       Assert.Contains("Please Enter the Amount", ui.said)
                       ' A paid total alone is refused with the same text as a zero amount, so
                       ' that text must now appear twice.
                       .ptotalpaid.Text = "500" : .pforeign.Text = ""
                       .Pprint.PerformClick()
                       Assert.Equal(2, ui.said.Where(Function(m) m = "Please Enter the Amount").Count())
                       ' C9 is in no table and CUSTOMER_TYPE is emptied, so Process moves to the
                       ' customer details tab with C9 carried into cid instead of buying.
                       .txtcustid.Text = "C9" : .CUSTOMER_TYPE.Text = ""
                       .Pprint.PerformClick()
                       Assert.Contains("Add customer details.", ui.said)
                       Assert.Same(.cdetails, .purchsales.SelectedTab)
                       Assert.Equal("C9", .cid.Text)
                   End With
               End Sub)
        ' None of the refused attempts writes a purchase row or uses an invoice number.
        Assert.Equal(0, db.rows("SELECT * FROM PURCHASE_TRANSACTION_currency").Rows.Count)
        Assert.Equal(0, CInt(db.value("SELECT purchinvoice FROM invoicecount")))
    End Sub

    <Fact>
    Public Sub a_purchase_whose_stock_update_fails_leaves_no_rows_behind()
        setup()
        ui.run(Sub()
                   signin.user("admin", "pw1")
                   With ui.forms.trans
                       quote(.pcurrency, .pforeign, "USD", "100")
                       ' The trigger makes every MCURRENCY update fail with SQLSTATE 45000, so the
                       ' click throws once Process reaches its stock update.
                       db.exec("CREATE TRIGGER stockfails BEFORE UPDATE ON mcurrency FOR EACH ROW SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT='stock locked'")
                       Assert.ThrowsAny(Of Exception)(Sub() .Pprint.PerformClick())
                   End With
               End Sub)
        db.exec("DROP TRIGGER stockfails")
        ' Neither the purchase row nor any P1 ledger line remains after the failure. COUNT(*)
        ' comes back as a Long, hence 0L.
        Assert.Equal(0L, db.value("SELECT count(*) FROM PURCHASE_TRANSACTION_currency"))
        Assert.Equal(0L, db.value("SELECT count(*) FROM ACCT_TRANSACTIONS WHERE INVOICE_NO='P1'"))
        ' The failed step's connection, once collected, does not give its session to two connections.
        GC.Collect() : GC.WaitForPendingFinalizers()
        ' Six connections are opened with the program's own connection string. Six distinct
        ' ServerThread ids mean each one got a session of its own.
        Dim open As New List(Of MySqlConnection)
        For i = 1 To 6
            open.Add(New MySqlConnection(Global.fenviza.mysqldb.ConnStr)) : open.Last().Open()
        Next
        Assert.Equal(6, open.Select(Function(c) c.ServerThread).Distinct().Count())
        open.ForEach(Sub(c) c.Dispose())
    End Sub

    <Fact>
    Public Sub process_takes_an_emptied_commission_box_as_no_commission()
        setup()
        ui.run(Sub()
                   signin.user("admin", "pw1")
                   With ui.forms.trans
                       quote(.pcurrency, .pforeign, "USD", "100")
                       ' The box is cleared after quote filled it, so Process meets an empty
                       ' commission; it must be taken as 0 rather than refused.
                       .pcommission.Text = ""
                       .Pprint.PerformClick()
                   End With
               End Sub)
        Assert.Equal(0D, CDec(db.value("SELECT commission FROM PURCHASE_TRANSACTION_currency")))
        ' With no commission, no Purchase commission ledger line is written at all.
        Assert.Equal(0L, db.value("SELECT count(*) FROM ACCT_TRANSACTIONS WHERE ACCOUNT_NAME='Purchase commission'"))
    End Sub

    <Fact>
    Public Sub a_purchase_paid_from_a_bank_account_credits_it_as_a_cheque_deposit()
        setup()
        ' A BWP Bank asset account and a customer of type Bank exist only for this test.
        db.exec("INSERT INTO ACCTS (cat,subcat,name,acur)VALUES ('Asset','Current Assets','Bank','BWP')")
        db.exec("INSERT INTO CUSTOMER_DETAIL (FILE_NO,SURNAME, FIRSTNAMES,CUSTOMER_TYPE,REGISTRATION_DATE,CUSTOMER_NAME,POSTAL_ADDRESS,cell,TELEPHONE_WORK,NATIONALITY,cemail,alstatus,occupation) VALUES ('C2','Bank','Fnb','Bank','2099-01-01','Bank Fnb','','','','','','Normal','Non')")
        ui.run(Sub()
                   signin.user("admin", "pw1")
                   With ui.forms.trans
                       quote(.pcurrency, .pforeign, "USD", "100", "C2")
                       ' Bank is chosen as accts1 where a cash purchase uses the till.
                       .accts.Text = "Foreign currency" : .accts1.Text = "Bank"
                       .Pprint.PerformClick()
                   End With
               End Sub)
        Assert.Equal("DIRECT BANK DEPOSIT", db.value("SELECT TRANSACTION_TYPE FROM PURCHASE_TRANSACTION_currency"))
        Assert.Equal("chqdp", db.value("SELECT Type FROM ACCT_TRANSACTIONS WHERE ACCOUNT_NAME='Bank'"))
        ' Home stock stays at 0 here, unlike the -989 left by a cash purchase, because the till
        ' pays nothing.
        Assert.Equal(0D, CDec(db.value("SELECT QTY_IN_STOCK FROM MCURRENCY WHERE HOME=1")))
    End Sub
End Class
