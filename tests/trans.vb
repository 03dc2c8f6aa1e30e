Imports System.Reflection

''' <summary>
''' The transactions screen (trans) as a signed-in user drives it: exchange rates, customers,
''' sales and their reversal, purchase reversal, bank and cash entries, interteller transfers and
''' quotes. The data is made through the program's own screens; the purchases, whose "Process" is
''' another job, are written as CPROCESS writes them.
''' </summary>
Public Class transjobs
    ''' <summary>Signs in as name (the administrator "admin" by default); trans opens.</summary>
    Public Shared Sub open(Optional ByVal name As String = "admin", Optional ByVal password As String = "pw1")
        ' signin.user already pumps once. The extra pump gives trans, which the sign-in opens, its
        ' own turn to finish loading before a test touches it.
        signin.user(name, password)
        ui.pump()
    End Sub

    ''' <summary>Selects a tab of trans and clicks it, as a user does.</summary>
    Public Shared Sub tab(ByVal page As TabPage)
        With ui.forms.trans
            ' SelectTab alone does not raise the TabControl's Click event. The protected OnClick
            ' is then called through reflection so that the handlers tied to clicking a tab also
            ' run.
            .purchsales.SelectTab(page)
            GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(.purchsales, {EventArgs.Empty})
        End With
        ui.pump()
    End Sub

    ''' <summary>Moves the focus from one box to another, as a user tabbing away does.</summary>
    Public Shared Sub leave(ByVal box As Control, ByVal [next] As Control)
        ' Focusing box and then next raises box's Leave and validation events, as a user tabbing
        ' away would. Pumping after each step lets those handlers fill the dependent fields before
        ' the test reads them.
        box.Focus() : ui.pump()
        [next].Focus() : ui.pump()
    End Sub

    ''' <summary>Clicks a button and lets its job run to the end.</summary>
    Public Shared Sub click(ByVal b As Button)
        b.PerformClick()
        ui.pump()
    End Sub

    ''' <summary>Saves a currency on the Exchange Rates tab as a user types it.</summary>
    Public Shared Sub rate(ByVal cur As String, ByVal status As String, Optional ByVal sell As String = "1", Optional ByVal buy As String = "1", Optional ByVal com As String = "0", Optional ByVal vat As String = "0")
        With ui.forms.trans
            tab(.EXCHRATE)
            ' Every currency is saved as the Cash type. status chooses between "Local currency"
            ' and "Forex stock".
            .tecur.Text = cur : .tetype.Text = "Cash" : .tctype.Text = status
            ' The same commission value is typed into both the sell and the buy commission boxes.
            ' The rate lock is always "0".
            .tsrate.Text = sell : .tbrate.Text = buy : .tscom.Text = com : .tbcom.Text = com : .tvat.Text = vat : .ratelock.Text = "0"
            .save.PerformClick()
        End With
        ui.pump()
    End Sub

    ''' <summary>Adds a customer on Customer details with New and Save.</summary>
    Public Shared Sub customer(ByVal id As String, ByVal surname As String, ByVal first As String)
        With ui.forms.trans
            .purchsales.SelectTab(.cdetails)
            ' Button1 is clicked before the fields are typed, so the save adds a new customer. The
            ' expiry is set two years ahead, which a later test reads back.
            .Button1.PerformClick()
            .cid.Text = id : .csname.Text = surname : .cfname.Text = first : .ccustomertype.Text = "Public"
            .cexpiry.Value = Today.AddYears(2)
            .CSAVE.PerformClick()
        End With
        ui.pump()
    End Sub

    ''' <summary>
    ''' A cash purchase from the till into "Foreign currency", its rows written as CPROCESS
    ''' (trans.Purchase.vb) writes them, with no commission and no rounding; FEE holds the rate paid.
    ''' </summary>
    Public Shared Sub purchase(ByVal inv As String, ByVal cur As String, ByVal foreign As Decimal, ByVal rate As Decimal)
        ' local is the till value of the purchase, foreign × rate; for example, 200 USD at 10
        ' gives 2000.
        Dim local = foreign * rate, day = Today.ToString("yyyy-MM-dd")
        ' Parameters @0 to @6 are inv, day, cur, local, foreign, rate and time. local goes into
        ' QTY, PULA and TOTAL; foreign goes into AMOUNT and bal; the rate goes into FEE and
        ' hideratE. The whole foreign amount starts unsold, as the lot's balance.
        db.exec("INSERT INTO PURCHASE_TRANSACTION_currency (STATUS,INVOICE_NO,sold,TDATE,CUSTOMER_TYPE,TRANSACTION_TYPE,ID_NO,SALES_OPTION,tcurrency,QTY,FEE,AMOUNT,VAT_AMOUNT,commission,hideratE,PULA,RNDOFF,TOTAL,TTIME,USER,DISC,REMARKS,CONTACT,custname,soldfig,bal,ACCTCODE,ACCTCODE1,termid,upload,pfund,sofund) VALUES ('ACTIVE',@0,0,@1,'Public','cash','ID1',1,@2,@3,@5,@4,0,0,@5,@3,0,@3,@6,'admin','','','/','John Doe',0,@4,'Foreign currency','Local currency @ till','T1',0,'Not requested','Not requested')", inv, day, cur, local, foreign, rate, Now.ToLongTimeString())
        ' Each line gives two amount columns and four values, separated by "|". The Foreign
        ' currency and Purchases rows are debits; the till and Supplier rows are credits.
        For Each line In {"DEBITED,DEBITEDs|'Foreign currency','DEBIT','Local currency @ till','RECEIPT'", "DEBITED,DEBITEDs|'Purchases','DEBIT','Local currency @ till','RECEIPT'",
                          "CREDITED,CREDITEDs|'Local currency @ till','CREDIT','Foreign currency',NULL", "CREDITED,CREDITEDs|'Supplier','CREDIT','Purchases','RECEIPT'"}
            Dim part = line.Split("|"c)
            ' The column names are placed into the SQL text, and @3 and @4 fill them in that
            ' order, so DEBITED or CREDITED gets the local value and the "s" column gets the
            ' foreign amount.
            db.exec("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR," & part(0) & ",ACCOUNT_NAME,BANKING,PR,Type,bBY,termid,upload,intert,user,tremaks,pfund,sofund) VALUES (@0,@1,@2,@3,@4," & part(1) & ",'John Doe','T1',0,0,'admin','','Not requested','Not requested')", inv, day, cur, local, foreign)
        Next
        ' USD stock rises by the foreign amount. The home currency's stock falls by the local
        ' value, so after P1 the home stock stands at -2000.
        db.exec("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK+@0) WHERE CURRENCY_SYMBOL=@1", foreign, cur)
        db.exec("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK-@0) WHERE HOME=1", local)
        ' The counter keeps the number after the first letter; "P1" stores "1", so the program's
        ' next purchase number follows it.
        db.exec("UPDATE invoicecount SET purchinvoice =@0", inv.Substring(1))
    End Sub

    ''' <summary>
    ''' A fresh database with the administrator, the local currency BWP, USD at sell 12 / buy 10
    ''' with 2% commission and 12% VAT, the customer ID1, a bank account and a purchase P1 of 200
    ''' USD.
    ''' </summary>
    Public Shared Sub setup()
        ' The order matters. The administrator must exist before signing in, and BWP is saved as
        ' the local currency before USD is saved as stock.
        db.reset()
        ui.run(Sub() signin.administrator("admin", "pw1"))
        ' purchase.settings is called with "PDF" and "A4" after the administrator exists and
        ' before the first sign-in.
        Global.fenviza.Tests.purchase.settings("PDF", "A4")
        ui.run(Sub()
                   open()
                   rate("BWP", "Local currency")
                   rate("USD", "Forex stock", "12", "10", "2", "12")
                   customer("ID1", "Doe", "John")
               End Sub)
        ' The Bank account is inserted directly in BWP. The bank and cash entry tests name it as a
        ' from or to account.
        db.exec("INSERT INTO accts (cat,subcat,name,acur) VALUES ('Asset','Current Assets','Bank','BWP')")
        purchase("P1", "USD", 200, 10)
    End Sub

    ''' <summary>Types a sale on the Sales tab for the customer ID1, up to its quote.</summary>
    Public Shared Sub quote(ByVal cur As String, ByVal foreign As String)
        With ui.forms.trans
            tab(.Sales)
            .txtcustid.Text = "ID1"
            ' Leaving the customer id box loads customer ID1 before the currency and amount are
            ' typed.
            leave(.txtcustid, .scurrency)
            .scurrency.Text = cur : .sforeign.Text = foreign
            ' Leaving sforeign is what brings the amount, commission, VAT and rounded total up to
            ' date for the assertions.
            leave(.sforeign, .SREMARKS)
        End With
    End Sub

    ''' <summary>Signs in and sells 100 USD to ID1 with "Process", in a run of its own.</summary>
    Public Shared Sub sale()
        ' The sale runs on its own, so the test that follows signs in again and finds S1 only
        ' through the database.
        ui.run(Sub()
                   open()
                   quote("USD", "100")
                   click(ui.forms.trans.sprint)
               End Sub)
    End Sub

    <Fact>
    Public Sub exchange_rates_save_the_local_and_a_foreign_currency()
        setup()
        Dim usd = db.rows("SELECT * FROM mcurrency WHERE currency_symbol='USD'").Rows(0)
        ' Decimal values are compared as Decimal and everything else as Boolean. USD must keep
        ' sell 12, buy 10, 2% commission and 12% VAT, with neither the inverted format nor the
        ' home flag set.
        Assert.Equal({12D, 10D, 2D, 12D, False, False}, {usd("SRATE1"), usd("BRATE4"), usd("commission"), usd("VAT_PERCENT"), usd("format"), usd("home")}.Select(Function(v) If(TypeOf v Is Decimal, CDec(v), CBool(v))).Cast(Of Object))
        Assert.Equal(1, CInt(db.value("SELECT count(*) FROM mcurrency WHERE home=1 AND currency_symbol='BWP' AND srate1=1")))
        ' Saving a currency must not create any account with the currency "Home".
        Assert.Equal(0L, db.value("SELECT count(*) FROM accts WHERE acur='Home'"))
        ui.run(Sub()
                   open()
                   With ui.forms.trans
                       tab(.EXCHRATE)
                       .tecur.Text = "USD" : .tetype.Text = "Cash"
                       Assert.Equal(12D, CDec(.tsrate.Text))
                       ' The format string is typed exactly as the program lists it. Switching to
                       ' the inverted format turns the shown rates into their reciprocals: sell
                       ' 1/12 ≈ 0.083333 and buy 1/10 = 0.1.
                       .trformats.Text = "Local currrency to Forex stock"
                       Assert.Equal(1 / 12, CDbl(.tsrate.Text), 6)
                       Assert.Equal(0.1, CDbl(.tbrate.Text), 6)
                       .tsrate.Text = "0.08" : .tbrate.Text = "0.1"
                       .save.PerformClick()
                   End With
               End Sub)
        ' After saving in the inverted format, the typed 0.08 and 0.1 are stored in srate1 and
        ' brate1, srate2 keeps 1/12, and format is true.
        Dim saved = db.rows("SELECT srate1, brate1, srate2, format FROM mcurrency WHERE currency_symbol='USD'").Rows(0)
        Assert.Equal(0.08D, CDec(saved("srate1"))) : Assert.Equal(0.1D, CDec(saved("brate1")))
        Assert.Equal(1 / 12, CDbl(saved("srate2")), 6)
        Assert.True(CBool(saved("format")))
    End Sub

    <Fact>
    Public Sub a_new_currency_takes_a_var_no_other_holds_and_as_local_currency_becomes_the_only_home()
        db.reset()
        ui.run(Sub() signin.administrator("admin", "pw1"))
        ui.run(Sub()
                   open()
                   rate("BWP", "Local currency") : rate("USD", "Forex stock", "12", "10") : rate("EUR", "Forex stock", "13", "11")
               End Sub)
        ' Deleting USD leaves BWP and EUR. GBP and ZAR are added afterwards, so the four rows must
        ' each hold their own var.
        db.exec("DELETE FROM mcurrency WHERE currency_symbol='USD'")
        ui.run(Sub()
                   open()
                   rate("GBP", "Forex stock", "15", "14") : rate("ZAR", "Local currency")
               End Sub)
        Assert.Equal(4L, db.value("SELECT count(DISTINCT var) FROM mcurrency"))
        ' ZAR, saved as the local currency last, must be the only home currency. BWP loses its
        ' home flag.
        Assert.Equal("ZAR", db.value("SELECT group_concat(currency_symbol) FROM mcurrency WHERE home=1"))
        Assert.Equal(0L, db.value("SELECT count(*) FROM accts WHERE acur IN ('BWP', 'Home')"))
    End Sub

    <Fact>
    Public Sub a_rate_left_empty_or_not_a_number_is_asked_for_again_and_nothing_is_saved()
        db.reset()
        ui.run(Sub() signin.administrator("admin", "pw1"))
        ui.run(Sub()
                   open()
                   ' Both an empty sell rate and a non-numeric one must give the same request, and
                   ' nothing may be written to mcurrency.
                   For Each sell In {"", "abc"}
                       rate("USD", "Forex stock", sell, "10")
                       Assert.Equal("Enter the rates and the rate lock as numbers", ui.said.Last())
                   Next
               End Sub)
        Assert.Equal(0L, db.value("SELECT count(*) FROM mcurrency"))
    End Sub

    <Fact>
    Public Sub customers_are_added_saved_and_their_id_edited()
        setup()
        ui.run(Sub()
                   open()
                   With ui.forms.trans
                       tab(.Sales)
                       .txtcustid.Text = "ID1"
                       leave(.txtcustid, .scurrency)
                       ' Typing ID1 on Sales and leaving the box loads that customer's expiry into
                       ' Customer details, the two years set by customer() during setup.
                       Assert.Equal(Today.AddYears(2), .cexpiry.Value.Date)
                       .purchsales.SelectTab(.cdetails)
                       .caddress.Text = "Box 1" : .cexpiry.Value = Today.AddYears(3)
                       .CSAVE.PerformClick()
                       .purchsales.SelectTab(.cdetails)
                       ' Checking idedit shows cid2. Saving with cid2 still empty must ask for the
                       ' new id instead of saving.
                       .idedit.Checked = True
                       Assert.True(.cid2.Visible)
                       .CSAVE.PerformClick()
                       Assert.Contains("Enter new id", ui.said)
                       .cid2.Text = "ID2"
                       .CSAVE.PerformClick()
                   End With
               End Sub)
        ' Single() requires that editing the address, the expiry and the id changed the one row
        ' rather than adding another. CUSTOMER_NAME is surname then first name, and
        ' REGISTRATION_DATE holds the expiry as typed.
        Dim row = db.rows("SELECT * FROM customer_detail").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"ID2", "Doe", "John", "Doe John", "Box 1", Today.AddYears(3).ToString("yyyy-MM-dd")}, {row("FILE_NO"), row("SURNAME"), row("FIRSTNAMES"), row("CUSTOMER_NAME"), row("POSTAL_ADDRESS"), row("REGISTRATION_DATE")})
    End Sub

    <Fact>
    Public Sub a_customer_typed_after_another_is_saved_is_added_and_its_edited_id_kept()
        setup()
        ui.run(Sub()
                   open()
                   customer("ID2", "Roe", "Ann")
                   With ui.forms.trans
                       .purchsales.SelectTab(.cdetails)
                       ' The fields are typed over ID2 without clicking New, yet ID3 must be added
                       ' as a new row instead of overwriting ID2.
                       .cid.Text = "ID3" : .csname.Text = "Poe" : .cfname.Text = "Ed"
                       .CSAVE.PerformClick()
                       .purchsales.SelectTab(.cdetails)
                       .idedit.Checked = True : .cid2.Text = "ID4"
                       .CSAVE.PerformClick()
                       .purchsales.SelectTab(.cdetails)
                       ' Saving again with idedit cleared must update the row under its new id,
                       ' ID4. Its old id ID3 must not come back.
                       .idedit.Checked = False : .caddress.Text = "Box 4"
                       .CSAVE.PerformClick()
                   End With
               End Sub)
        ' Each row is joined with spaces, so an empty postal address leaves a trailing space, as
        ' in "ID1 Doe ".
        Assert.Equal({"ID1 Doe ", "ID2 Roe ", "ID4 Poe Box 4"}, db.rows("SELECT file_no, surname, postal_address FROM customer_detail ORDER BY file_no").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))
    End Sub

    <Fact>
    Public Sub a_sale_records_its_rows_and_values_its_cost_from_the_purchases()
        setup()
        ui.run(Sub()
                   open()
                   quote("USD", "100")
                   With ui.forms.trans
                       Assert.Equal("200.00", .cash.Text)
                       click(.sprint)
                       Assert.Equal("S1", .txtinvoiceno.Text)
                   End With
               End Sub)
        Dim sale = db.rows("SELECT * FROM sales_transaction_currency").Rows.Cast(Of DataRow).Single()
        ' These are the expected figures. 100 USD × sell 12 = 1200 local, and 2% commission = 24.
        ' VAT of 12% is charged on the commission, giving 2.88, so the total is 1226.88, rounded
        ' to 1226.90. The cost is 100 × the lot rate of 10 = 1000.
        Assert.Equal({"S1", "ACTIVE", "ID1", "USD", "1200.00", "100.00", "24.00", "2.88", "1226.90", "1000.00"}, {"INVOICE_NO", "STATUS", "ID_NO", "tcurrency", "QTY", "AMOUNT", "commission", "VAT_AMOUNT", "TOTAL", "cos"}.Select(Function(c) sale(c).ToString()))
        Dim ledger = db.rows("SELECT account_name, debited, credited FROM acct_transactions WHERE invoice_no='S1' ORDER BY account_name").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & r(2))
        ' The ledger must balance: debits 1226.90 + 1000 equal credits 1200 + 24 + 2.88 + 1000 +
        ' 0.02. The 0.02 rounding is credited to Acc Rounding figures.
        Assert.Equal({"Acc Rounding figures 0.00 0.02", "Cost of Sales 1000.00 0.00", "Foreign currency 0.00 1000.00", "Local currency @ till 1226.90 0.00", "Sales 0.00 1200.00", "Sales commission 0.00 24.00", "VAT Payable 0.00 2.88"}, ledger)
        ' The sale draws 100 from P1's 200, so both the lot balance and USD's stock end at 100.
        ' The sale counter becomes 1.
        Assert.Equal(100D, CDec(db.value("SELECT bal FROM purchase_transaction_currency WHERE invoice_no='P1'")))
        Assert.Equal(100D, CDec(db.value("SELECT qty_in_stock FROM mcurrency WHERE currency_symbol='USD'")))
        Assert.Equal(1, CInt(db.value("SELECT saleinvoice FROM invoicecount")))
    End Sub

    <Fact>
    Public Sub a_sale_is_held_to_the_customer_limit_the_till_and_warned_of_short_stock()
        setup()
        ' With a customer limit of 1000, a 100 USD sale (1200 local) and a 300 USD sale (3600
        ' local) are both over the limit, so no sale row may be written.
        db.exec("UPDATE userpwd SET customerlimit=1000")
        ui.run(Sub()
                   open()
                   quote("USD", "100")
                   click(ui.forms.trans.sprint)
                   Assert.Contains("Transactions above 1000 can not be allowed for public customers", ui.said)
                   quote("USD", "300")
                   click(ui.forms.trans.sprint)
               End Sub)
        Assert.Equal(0L, db.value("SELECT count(*) FROM sales_transaction_currency"))
        db.exec("UPDATE userpwd SET customerlimit=10000")
        ' With a higher limit but only 50 left in the lot, the shortfall is reported with the
        ' balance, yet the sale still goes through and is recorded.
        db.exec("UPDATE purchase_transaction_currency SET bal=50")
        ui.run(Sub()
                   open()
                   quote("USD", "100")
                   click(ui.forms.trans.sprint)
                   Assert.Contains("50.00 Stock not enough for this transaction", ui.said)
               End Sub)
        Assert.Equal(1L, db.value("SELECT count(*) FROM sales_transaction_currency"))
    End Sub

    <Fact>
    Public Sub a_sale_is_reversed_and_the_sales_browsed()
        setup()
        sale()
        ui.run(Sub()
                   open()
                   With ui.forms.trans
                       tab(.Sales)
                       ' Button4 browses back from the newest sale and lands on S1, filling in its
                       ' amount and rounded total.
                       click(.Button4)
                       Assert.Equal("S1", .txtinvoiceno.Text)
                       Assert.Equal(100D, CDec(.sforeign.Text))
                       Assert.Equal("1226.90", .srnded.Text)
                       ' sreverse must not be covered by another control before it is clicked.
                       Assert.Same(.sreverse, ui.under(.sreverse))
                       .sreverse.PerformClick()
                       Assert.Equal("Reversed", .STATUS1.Text)
                   End With
               End Sub)
        ' After reversal, S1's ledger rows are gone. A purchase row under invoice S1 is active
        ' again, holding the 100 USD at the cost rate of 10, and USD stock returns to 200.
        Assert.Equal("Reversed", db.value("SELECT status FROM sales_transaction_currency"))
        Assert.Equal(0L, db.value("SELECT count(*) FROM acct_transactions WHERE invoice_no='S1'"))
        Dim back = db.rows("SELECT status, bal, fee FROM purchase_transaction_currency WHERE invoice_no='S1'").Rows(0)
        Assert.Equal({"ACTIVE", "100.00", "10.0000000000"}, back.ItemArray.Select(Function(v) v.ToString()))
        Assert.Equal(200D, CDec(db.value("SELECT qty_in_stock FROM mcurrency WHERE currency_symbol='USD'")))
    End Sub

    <Fact>
    Public Sub a_purchase_is_reversed_once_by_a_user_with_the_right_and_the_purchases_browsed()
        setup()
        ' P2 adds 50 USD at 11, so stock is 250 USD and the home stock is -2000 - 550 = -2550.
        purchase("P2", "USD", 50, 11)
        ui.run(Sub()
                   open()
                   With ui.forms.trans
                       tab(.Purchases)
                       click(.TXTBACK)
                       Assert.Equal("P2", .txtinvoiceno.Text)
                       .Reverse.PerformClick()
                       ' The first try is made without the reverse right (revt). It is refused and
                       ' changes nothing.
                       Assert.Contains("You are not permited to reverse ", ui.said)
                   End With
               End Sub)
        db.exec("UPDATE userpwd SET revt=1")
        ui.run(Sub()
                   open()
                   With ui.forms.trans
                       tab(.Purchases)
                       ' Browsing back once shows P2, the newest purchase, and twice shows P1. The
                       ' rounded total 2000.00 is 200 × 10.
                       click(.TXTBACK) : click(.TXTBACK)
                       Assert.Equal("P1", .txtinvoiceno.Text)
                       Assert.Equal(200D, CDec(.pforeign.Text))
                       Assert.Equal("2000.00", .prnded.Text)
                       .Reverse.PerformClick()
                       Assert.Equal("Reversed", .STATUS.Text)
                       ' A second reversal of the same purchase must only report that it is
                       ' reversed already.
                       .Reverse.PerformClick()
                       Assert.Contains("Reversed already", ui.said)
                   End With
               End Sub)
        Assert.Equal("Reversed", db.value("SELECT status FROM purchase_transaction_currency WHERE invoice_no='P1'"))
        Assert.Equal(0L, db.value("SELECT count(*) FROM acct_transactions WHERE invoice_no='P1'"))
        ' Reversing P1 takes its 200 out of 250, leaving 50 USD. Its 2000 goes back to the home
        ' stock: -2550 + 2000 = -550.
        Assert.Equal(50D, CDec(db.value("SELECT qty_in_stock FROM mcurrency WHERE currency_symbol='USD'")))
        Assert.Equal(-550D, CDec(db.value("SELECT qty_in_stock FROM mcurrency WHERE home=1")))
    End Sub

    <Fact>
    Public Sub a_purchase_that_valued_a_sale_is_not_reversed_until_other_stock_covers_it()
        setup()
        db.exec("UPDATE userpwd SET revt=1")
        ' P1 is marked as having valued sales of 150 with 50 left. Reversing it must be refused
        ' until 150 of other stock exists.
        db.exec("UPDATE purchase_transaction_currency SET soldfig=150, bal=50, sold=1")
        ui.run(Sub()
                   open()
                   With ui.forms.trans
                       tab(.Purchases)
                       click(.TXTBACK)
                       .Reverse.PerformClick()
                   End With
                   Assert.Contains("This transaction P1  150.00 of 200 has been used to value a sale please make purchase of not less than 150.00 and try again", ui.said)
               End Sub)
        Assert.Equal("ACTIVE", db.value("SELECT status FROM purchase_transaction_currency"))
    End Sub

    <Fact>
    Public Sub a_supervisor_reverses_a_sale_and_a_purchase_of_another_user_and_stays_a_supervisor()
        setup()
        ' The supervisor is copied from the admin row, with its own id, password, name and right,
        ' and all permission flags set to 1.
        db.exec("INSERT INTO userpwd (USER_ID,USER_PASSWORD,USER_NAME,USER_RIGHT,customerlimit,user,upicture,sale,revt,purch,banking,exchangerate,newacct,newcurrency,backsys,sysdate,printer,printerpaper,rndstyle) SELECT '@super','pw3','super','Supervisor',1000,'user3',upicture,1,1,1,1,1,1,1,0,sysdate,printer,printerpaper,rndstyle FROM userpwd")
        sale()
        ui.run(Sub()
                   open("super", "pw3")
                   With ui.forms.trans
                       tab(.Sales)
                       click(.Button4)
                       .sreverse.PerformClick()
                       Assert.Equal("Reversed", .STATUS1.Text)
                       ' STADMIN must still read Supervisor after each reversal. The user right
                       ' must not be changed by reversing another user's transactions.
                       Assert.Equal("Supervisor", mbstart.STADMIN)
                       tab(.Purchases)
                       click(.TXTBACK) : click(.Reverse)
                       Assert.Equal("Reversed", .STATUS.Text)
                       Assert.Equal("Supervisor", mbstart.STADMIN)
                   End With
               End Sub)
    End Sub

    ''' <summary>Enters one bank or cash entry on the Accounts tab and clicks its button.</summary>
    Public Shared Sub entry(ByVal type As String, ByVal cur As String, ByVal from As String, ByVal [to] As String, ByVal amount As String)
        With ui.forms.trans
            tab(.TRANSBANK)
            .btype.Text = type : .bcurrency.Text = cur
            ' Leaving the type box after choosing the type and currency updates the from and to
            ' lists before an account is picked. Nothing leaves a box as the type fills it.
            leave(.btype, .bamount)
            If from IsNot Nothing Then .bfrom.Text = from
            If [to] IsNot Nothing Then .bto.Text = [to]
            .bamount.Text = amount
            click(.DEPOSIT)
        End With
    End Sub

    <Fact>
    Public Sub bank_and_cash_entries_of_each_type_post_a_debit_and_a_credit()
        setup()
        ui.run(Sub()
                   open()
                   ' Seven entries give BT1 to BT7 in this order, one for each type.
                   entry("Deposit", "BWP", Nothing, "Bank", "500")
                   entry("Withdraw", "BWP", "Bank", Nothing, "200")
                   entry("Transfer out", "USD", Nothing, "Bank", "50")
                   entry("Transfer in", "USD", "Bank", Nothing, "30")
                   entry("Inter assets", "BWP", "Bank", "Local currency @ till", "100")
                   entry("Inter all accounts", "BWP", "Sales", "Bank", "40")
                   entry("Pay out", "BWP", Nothing, "Acc Rounding figures", "25")
               End Sub)
        Dim posted = db.rows("SELECT invoice_no, type, descr, account_name, debited, debiteds, credited FROM acct_transactions WHERE invoice_no LIKE 'BT%' ORDER BY invoice_no, banking DESC").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray))
        ' Each entry posts one debit row and one credit row. For USD, debited is the local value
        ' at the lot rate of 10 and debiteds is the foreign amount: 50 USD shows as 500.00 and
        ' 50.00.
        Assert.Equal({"BT1 Deposit BWP Bank 500.00 500.00 0.00", "BT1 Deposit BWP Local currency @ till 0.00 0.00 500.00",
                      "BT2 Withdraw BWP Local currency @ till 200.00 200.00 0.00", "BT2 Withdraw BWP Bank 0.00 0.00 200.00",
                      "BT3 Transfer out USD Bank 500.00 50.00 0.00", "BT3 Transfer out USD Foreign currency 0.00 0.00 500.00",
                      "BT4 Transfer in USD Foreign currency 300.00 30.00 0.00", "BT4 Transfer in USD Bank 0.00 0.00 300.00",
                      "BT5 Inter assets BWP Local currency @ till 100.00 100.00 0.00", "BT5 Inter assets BWP Bank 0.00 0.00 100.00",
                      "BT6 Inter all accounts BWP Bank 40.00 40.00 0.00", "BT6 Inter all accounts BWP Sales 0.00 0.00 40.00",
                      "BT7 Pay out BWP Acc Rounding figures 25.00 25.00 0.00", "BT7 Pay out BWP Local currency @ till 0.00 0.00 25.00"}, posted)
        ' Transfer out draws 50 from P1 (200 → 150). Transfer in opens its own lot, BT4, with 30.
        ' USD stock is 200 - 50 + 30 = 180.
        Assert.Equal(150D, CDec(db.value("SELECT bal FROM purchase_transaction_currency WHERE invoice_no='P1'")))
        Assert.Equal(30D, CDec(db.value("SELECT bal FROM purchase_transaction_currency WHERE invoice_no='BT4'")))
        Assert.Equal(180D, CDec(db.value("SELECT qty_in_stock FROM mcurrency WHERE currency_symbol='USD'")))
        Assert.Equal(7, CInt(db.value("SELECT btransferinvoice FROM invoicecount")))
    End Sub

    <Fact>
    Public Sub pay_out_chosen_after_a_foreign_currency_offers_the_local_expense_and_asset_accounts()
        setup()
        ui.run(Sub()
                   open()
                   With ui.forms.trans
                       tab(.TRANSBANK)
                       .btype.Text = "Transfer out" : .bcurrency.Text = "USD"
                       leave(.btype, .bamount)
                       ' Pay out is chosen after Transfer out in USD to check that the account
                       ' lists are rebuilt for the local accounts, not left as they were for the
                       ' foreign currency.
                       .btype.Text = "Pay out"
                       leave(.btype, .bamount)
                       ' Names are sorted so that the comparison does not depend on the order the
                       ' rows are loaded in.
                       Dim names = Function(t As DataTable) t.Rows.Cast(Of DataRow).Select(Function(r) r("name").ToString()).OrderBy(Function(n) n)
                       Assert.Equal({"Acc Rounding figures", "Cost of Sales"}, names(.ACCTDST.accts1))
                       Assert.Equal({"Bank", "Local currency @ till"}, names(.ACCTDST.accts))
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub foreign_transfers_out_give_back_the_connections_that_value_their_stock()
        setup()
        Dim before, after As Long
        ui.run(Sub()
                   open()
                   ' One transfer runs before the count is taken, so any connection opened once
                   ' for the first entry is already counted in both figures. Three more transfers
                   ' must leave the count unchanged.
                   entry("Transfer out", "USD", Nothing, "Bank", "10")
                   before = db.connections()
                   For i = 1 To 3
                       entry("Transfer out", "USD", Nothing, "Bank", "10")
                   Next
                   after = db.connections()
               End Sub)
        Assert.Equal(before, after)
    End Sub

    <Fact>
    Public Sub a_foreign_transfer_out_needs_the_stock_and_the_cash()
        setup()
        ui.run(Sub()
                   open()
                   ' 500 USD is more than the 200 in stock. The refusal must leave no BT rows at
                   ' all.
                   entry("Transfer out", "USD", Nothing, "Bank", "500")
                   Assert.Contains("Stock not enough for this transaction", ui.said)
               End Sub)
        Assert.Equal(0L, db.value("SELECT count(*) FROM acct_transactions WHERE invoice_no LIKE 'BT%'"))
    End Sub

    <Fact>
    Public Sub a_bank_entry_is_browsed_and_reversed()
        setup()
        db.exec("UPDATE userpwd SET revt=1")
        ui.run(Sub()
                   open()
                   entry("Deposit", "BWP", Nothing, "Bank", "500")
                   entry("Inter assets", "BWP", "Bank", "Local currency @ till", "100")
                   With ui.forms.trans
                       ' Button7 browses back from the newest bank entry, BT2, to BT1. bto shows
                       ' BT1's account.
                       click(.Button7)
                       Assert.Equal("BT2", .txtinvoiceno.Text)
                       click(.Button7)
                       Assert.Equal("BT1", .txtinvoiceno.Text)
                       Assert.Equal("Bank", .bto.Text)
                       ' Button3 reverses. A second reversal only reports that it is reversed
                       ' already.
                       click(.Button3)
                       Assert.Equal("Reversed", .status3.Text)
                       click(.Button3)
                       Assert.Contains("Reversed already", ui.said)
                   End With
               End Sub)
        ' Reversing BT1 moves its two rows to acct_transactions_reversed and leaves BT2's two rows
        ' as they are.
        Assert.Equal(0L, db.value("SELECT count(*) FROM acct_transactions WHERE invoice_no='BT1'"))
        Assert.Equal(2L, db.value("SELECT count(*) FROM acct_transactions_reversed WHERE invoice_no='BT1'"))
        Assert.Equal(2L, db.value("SELECT count(*) FROM acct_transactions WHERE invoice_no='BT2'"))
    End Sub

    <Fact>
    Public Sub reversing_a_lot_that_valued_stock_draws_that_stock_from_the_other_lots()
        setup()
        db.exec("UPDATE userpwd SET revt=1")
        ui.run(Sub()
                   open()
                   ' Transfer in opens a 30 USD lot, BT1. Transfer out of 230 then uses up P1's
                   ' 200 and BT1's 30, so every lot is at 0 before the reversals.
                   entry("Transfer in", "USD", "Bank", Nothing, "30")
                   entry("Transfer out", "USD", Nothing, "Bank", "230")
                   With ui.forms.trans
                       ' Button7 goes to BT2 first, then BT1. Each is reversed before P1 is
                       ' reversed on the Purchases tab.
                       click(.Button7) : click(.Button3)
                       click(.Button7) : click(.Button3)
                       tab(.Purchases)
                       click(.TXTBACK) : click(.Reverse)
                   End With
               End Sub)
        ' In the end every lot is at 0, BT1 and P1 are reversed, BT2 is still active, and USD
        ' stock is 0.
        Assert.Equal({"BT1 Reversed 0.00", "BT2 ACTIVE 0.00", "P1 Reversed 0.00"}, db.rows("SELECT invoice_no, status, bal FROM purchase_transaction_currency ORDER BY invoice_no").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))
        Assert.Equal(0D, CDec(db.value("SELECT qty_in_stock FROM mcurrency WHERE currency_symbol='USD'")))
    End Sub

    <Fact>
    Public Sub interteller_transfers_are_sent_received_and_rejected()
        setup()
        ' The clerk is copied from the admin row as a Teller, with its own id and password and
        ' without the reverse right.
        db.exec("INSERT INTO userpwd (USER_ID,USER_PASSWORD,USER_NAME,USER_RIGHT,customerlimit,user,upicture,sale,revt,purch,banking,exchangerate,newacct,newcurrency,backsys,sysdate,printer,printerpaper,rndstyle) SELECT '@clerk','pw2','clerk','Teller',1000,'user2',upicture,1,0,1,1,1,1,1,0,sysdate,printer,printerpaper,rndstyle FROM userpwd")
        ui.run(Sub()
                   open()
                   With ui.forms.trans
                       ' Each send is made from a freshly selected interteller tab. The sends
                       ' become INT1 and INT2, waiting for clerk with credited 100 and 40.
                       For Each amount In {"100", "40"}
                           tab(.interteller)
                           .ttransferto.Text = "clerk" : .tcurrency.Text = "BWP" : .tamount.Text = amount
                           .isend.PerformClick()
                       Next
                   End With
               End Sub)
        Assert.Equal({"INT1 100.00", "INT2 40.00"}, db.rows("SELECT invoice_no, credited FROM acct_transactions WHERE bby='interwait' AND pr='clerk' ORDER BY invoice_no").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1)))
        ui.run(Sub()
                   open("clerk", "pw2")
                   With ui.forms.trans
                       tab(.interteller)
                       ' Button9 is made visible first, because Button.PerformClick raises Click
                       ' only when the button can be selected, which requires it to be visible.
                       .Button9.Visible = True
                       .Button9.PerformClick()
                       ' Button9 shows the newest transfer, INT2. Button10 steps back to INT1,
                       ' which names admin as the sender, and INT1 is received.
                       Assert.Equal("INT2", .txtinvoiceno.Text)
                       .Button10.PerformClick()
                       Assert.Equal("INT1", .txtinvoiceno.Text)
                       Assert.Equal("admin", .ttransferto.Text)
                       .ireceive.PerformClick()
                   End With
                   Assert.Contains("RECEIVED", ui.said)
               End Sub)
        ' After the run INT2 has no ledger rows. INT1 is posted as a debit and a credit of the
        ' till, both by admin.
        Assert.Equal(0L, db.value("SELECT count(*) FROM acct_transactions WHERE invoice_no='INT2'"))
        Assert.Equal({"CREDIT Local currency @ till admin", "DEBIT Local currency @ till admin"}, db.rows("SELECT banking, account_name, bby FROM acct_transactions WHERE invoice_no='INT1' ORDER BY banking").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)))
    End Sub

    <Fact>
    Public Sub no_commission_is_waived_on_the_open_tab_and_the_box_keeps_the_focus()
        setup()
        ui.run(Sub()
                   open()
                   quote("USD", "100")
                   With ui.forms.trans
                       ' The click lands 6 pixels from the left, at half the height, where a
                       ' CheckBox draws its box, so the check comes from a click and not from
                       ' setting Checked.
                       ui.click(.nillcom, New Point(6, .nillcom.Height \ 2))
                       Assert.True(.nillcom.Checked)
                       Assert.True(.nillcom.Focused)
                       ' With commission waived, commission and VAT are 0 and the rounded total is
                       ' the plain 100 × 12 = 1200.00.
                       Assert.Equal({"0", "0", "1200.00"}, {.scommission.Text, .svat.Text, .srnded.Text})
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub quotes_take_commission_bands_vat_and_the_rounding_style()
        setup()
        ui.run(Sub()
                   open()
                   quote("USD", "100")
                   With ui.forms.trans
                       ' The sale figures are 1200, commission 24, VAT 2.88 (12% of 24), a total
                       ' of 1226.88 and a rounded 1226.90.
                       Assert.Equal({"1200", "24", "2.88", "1226.88", "1226.90"}, {.samount.Text, .scommission.Text, .svat.Text, .stotalreceived.Text, .srnded.Text})
                       tab(.Purchases)
                       .txtcustid.Text = "ID1"
                       leave(.txtcustid, .pcurrency)
                       .pcurrency.Text = "USD" : .pforeign.Text = "100"
                       leave(.pforeign, .PREMARKS)
                       ' The purchase figures are 100 × buy 10 = 1000, commission 20, VAT 2.4, and
                       ' paid 1000 - 20 - 2.4 = 977.6, rounded to 977.60.
                       Assert.Equal({"1000", "20", "2.4", "977.6", "977.60"}, {.pamount.Text, .pcommission.Text, .pvat.Text, .ptotalpaid.Text, .prnded.Text})
                   End With
               End Sub)
        ' A commission band from 0 to 5000 with a value of 30 is added. With it the 1200 sale
        ' takes commission 30 and VAT 3.6, for 1233.6.
        db.exec("INSERT INTO comstruct (cfrom, cto, com) VALUES (0, 5000, 30)")
        ui.run(Sub()
                   open()
                   ' With "More to customer", the sale total is rounded down to a multiple of
                   ' 0.05: 99.99 × 12 = 1199.88, and 1199.88 + 33.6 = 1233.48 → 1233.45, or
                   ' 1199.88 → 1199.85 without commission.
                   mbstart.srndstyl = "More to customer"
                   quote("USD", "100")
                   With ui.forms.trans
                       Assert.Equal({"30", "3.6", "1233.6", "1233.60"}, {.scommission.Text, .svat.Text, .stotalreceived.Text, .srnded.Text})
                       .sforeign.Text = "99.99"
                       leave(.sforeign, .SREMARKS)
                       Assert.Equal({"1199.88", "1233.48", "1233.45"}, {.samount.Text, .stotalreceived.Text, .srnded.Text})
                       .nillcom.Checked = True
                       Assert.Equal("1199.85", .srnded.Text)
                       .nillcom.Checked = False
                       tab(.Purchases)
                       .pcurrency.Text = "USD"
                       ' Purchases of 6001 and 6001.5 local lie above the 5000 band and match the
                       ' 2% commission. For 6001: 6001 - 120.02 - 14.4024 = 5866.58, rounded up to
                       ' 5866.60, which is more to the customer.
                       For Each q In {"600.1 5866.58 5866.60", "600.15 5867.07 5867.10"}
                           .pforeign.Text = q.Split(" "c)(0)
                           leave(.pforeign, .PREMARKS)
                           Assert.Equal(q.Split(" "c).Skip(1), {.ptotalpaid.Text, .prnded.Text})
                       Next
                       ' 600.101 × 10 = 6001.01. With commission waived, this rounds up to
                       ' 6001.05.
                       .pforeign.Text = "600.101"
                       leave(.pforeign, .PREMARKS)
                       .nillcom.Checked = True
                       Assert.Equal("6001.05", .prnded.Text)
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub quotes_in_a_currency_with_no_rates_after_an_inverted_one_come_to_nothing()
        setup()
        ' USD is switched to the inverted format, and then EUR, which has no row in mcurrency, is
        ' quoted. Both the sale and the purchase amounts must come to 0.
        db.exec("UPDATE mcurrency SET format=1 WHERE currency_symbol='USD'")
        ui.run(Sub()
                   open()
                   quote("USD", "100")
                   With ui.forms.trans
                       .scurrency.Text = "EUR"
                       leave(.sforeign, .SREMARKS)
                       Assert.Equal("0", .samount.Text)
                       tab(.Purchases)
                       .pcurrency.Text = "USD" : .pforeign.Text = "100"
                       leave(.pforeign, .PREMARKS)
                       .pcurrency.Text = "EUR"
                       leave(.pforeign, .PREMARKS)
                       Assert.Equal("0", .pamount.Text)
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub browsing_sales_passes_over_an_invoice_number_with_no_row()
        setup()
        sale()
        ' The sale counter is set to 2 with no S2 row, so browsing back must pass over 2 and show
        ' S1.
        db.exec("UPDATE invoicecount SET saleinvoice=2")
        ui.run(Sub()
                   open()
                   With ui.forms.trans
                       tab(.Sales)
                       click(.Button4)
                       Assert.Equal("S1", .txtinvoiceno.Text)
                       Assert.Equal(100D, CDec(.sforeign.Text))
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub a_sale_asks_for_a_blank_foreign_amount_and_takes_a_blank_commission_as_none()
        setup()
        ui.run(Sub()
                   open()
                   quote("USD", "100")
                   ' Emptying the foreign amount after the quote must stop the sale with a request
                   ' for the amount.
                   ui.forms.trans.sforeign.Text = ""
                   click(ui.forms.trans.sprint)
                   Assert.Contains("Please Enter the Amount", ui.said)
                   quote("USD", "100")
                   ' An emptied commission is taken as 0. The sale is stored with no commission
                   ' and no Sales commission ledger row.
                   ui.forms.trans.scommission.Text = ""
                   click(ui.forms.trans.sprint)
               End Sub)
        Assert.Equal(0D, CDec(db.value("SELECT commission FROM sales_transaction_currency WHERE invoice_no='S1'")))
        Assert.Equal(0L, db.value("SELECT count(*) FROM acct_transactions WHERE account_name='Sales commission'"))
    End Sub

    <Fact>
    Public Sub an_error_while_trans_opens_and_a_receipt_preview_that_fails_are_shown()
        setup()
        ui.run(Sub()
                   ui.answers.Enqueue("admin")
                   ui.connect()
                   ' customer_detail is renamed after connecting but before the password is
                   ' accepted, so loading trans fails. The shown message must name the table.
                   db.exec("RENAME TABLE customer_detail TO customer_hold")
                   ui.forms.Login.PasswordTextBox.Text = "pw1"
                   ui.forms.Login.OK.PerformClick()
                   ui.pump()
                   Assert.Contains(ui.said, Function(m) m.Contains("customer_detail"))
               End Sub)
        ' The table is renamed back so that the second run signs in normally.
        db.exec("RENAME TABLE customer_hold TO customer_detail")
        ui.run(Sub()
                   open()
                   tab(ui.forms.trans.Sales)
                   ' The messages are cleared first, so the click on the avw preview must add
                   ' exactly one message.
                   ui.said.Clear()
                   GetType(Control).GetMethod("OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ui.forms.trans.avw, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
                   Assert.Single(ui.said)
               End Sub)
    End Sub
End Class
