' Records a currency sale entered on the trans form, and reads back cash-on-hand figures from the
' same ledger. SPRINTS reads the form's fields and writes one SALES_TRANSACTION_currency row. It
' then writes a set of ACCT_TRANSACTIONS ledger rows for the same invoice, adjusts MCURRENCY
' stock, and stores and advances the invoice counter. fhandcash and handcash total the ledger rows
' of one account with intert 0 into the cash box, so their figures include what SPRINTS has
' posted. Values declared outside these methods, such as curcur, stcos, smark, pfunds and sofunds,
' link these routines with the rest of the program.
Imports MySql.Data.MySqlClient
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Partial Public Class trans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each statement opens, runs and closes its own connection, and no transaction spans them. If
    ''' a later write throws, the rows already inserted stay in place. The invoice counter is not
    ''' advanced in that case, because it is the last step.
    ''' </summary>
    Private Sub SPRINTS()
        ' curcur keeps the sale's currency symbol for the foreign stock update below and for
        ' fhandcash, which filters ledger rows on it.
        curcur = scurrency.Text
        Dim mycon1, mycon2, mycon34, mycon3, mycon4, mycon5, mycon6 As MySqlConnection
        mycon1 = New MySqlConnection(mysqldb.ConnStr)
        Dim mysqlcmd As New MySqlCommand
        Dim mysqlcmd1, mysqlcmd2, mysqlcmd3, mysqlcmd31, mysqlcmd4, mysqlcmd5, mysqlcmd6 As MySqlCommand
        Dim saleDate, trancredtype As String
        Dim dval As Date
        ' The type of the receiving-account ledger row depends on accts1: RECEIPT for the local
        ' till, chqw for any other value.
        If accts1.Text = "Local currency @ till" Then
            trancredtype = "RECEIPT"
        Else
            trancredtype = "chqw"
        End If
        mysqlcmd.Connection = mycon1
        ' ParseExact throws on text that is not in day/month/four-digit-year form. It runs before
        ' any write, so a bad date stops the sale with nothing stored. The parsed date is then
        ' written out again as yyyy-MM-dd text for the date columns.
        Dim pickedDate As Date = Date.ParseExact(invoicedate.Text, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        saleDate = pickedDate.ToString("yyyy-MM-dd")
        dval = Now
        ' Val reads the leading number and yields 0 for empty or non-numeric text, so BALFW
        ' becomes 0 in that case.
        BALFW = Val(sforeign.Text)  'getting the balance foward
        Call transvalue()
        ' SREMARKS is filled from smark only after transvalue has run, so every row below carries
        ' the remark as it stands at that point.
        SREMARKS.Text = smark
        ' sr is the local amount per foreign unit, stored as the sale row's fee: 1000 in samount
        ' over 50 in sforeign gives 20. Val returns Double, so a zero sforeign gives Infinity or
        ' NaN rather than an exception.
        sr = Val(samount.Text) / Val(sforeign.Text)
        'adding REceipt details
        mycon4 = New MySqlConnection(mysqldb.ConnStr)
        mysqlcmd4 = New MySqlCommand
        mysqlcmd4.Connection = mycon4
        ' One sales row is written per invoice. The column list, not the placeholder names,
        ' decides where each value lands, and most text-box values are passed as strings.
        mysqlcmd4 = New MySqlCommand("INSERT INTO SALES_TRANSACTION_currency (STATUS,INVOICE_NO, TDATE,CUSTOMER_TYPE,TRANSACTION_TYPE,ID_NO,SALES_OPTION,tcurrency,QTY,FEE,AMOUNT,VAT_AMOUNT,commission,hideratE,PULA,RNDOFF,TOTAL,TTIME,USER,DISC,REMARKS,CONTACT,custname,ACCTCODE,ACCTCODE1,cos,Termid,upload,pfund,sofund)VALUES (@STATUS,@INVOICE_NO, @TDATE,@CUSTOMER_TYPE,@TRANSACTION_TYPE,@ID_NO,@SALES_OPTION,@tcurrency,@QTY,@fee,@AMOUNT,@VAT_AMOUNT,@commission,@hideratE,@PULA,@RNDOFF,@TOTAL,@TTIME,@USER,@DISC,@REMARKS,@CONTACT,@custname,@ACCT,@ACCT1,@cos,@Termid,@upload,@pfund,@sofund)", mycon4)
        mysqlcmd4.Parameters.AddWithValue("@STATUS", "ACTIVE")
        mysqlcmd4.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        mysqlcmd4.Parameters.AddWithValue("@TDATE", saleDate)
        mysqlcmd4.Parameters.AddWithValue("@CUSTOMER_TYPE", CUSTOMER_TYPE.Text)
        mysqlcmd4.Parameters.AddWithValue("@TRANSACTION_TYPE", transaction_type.Text)
        mysqlcmd4.Parameters.AddWithValue("@ID_NO", txtcustid.Text)
        mysqlcmd4.Parameters.AddWithValue("@SALES_OPTION", True)
        mysqlcmd4.Parameters.AddWithValue("@tcurrency", scurrency.Text) 'modification
        mysqlcmd4.Parameters.AddWithValue("@QTY", samount.Text)
        mysqlcmd4.Parameters.AddWithValue("@fee", sr)
        mysqlcmd4.Parameters.AddWithValue("@AMOUNT", sforeign.Text)
        mysqlcmd4.Parameters.AddWithValue("@VAT_AMOUNT", svat.Text)
        mysqlcmd4.Parameters.AddWithValue("@commission", Val(scommission.Text))
        ' hideratE is the total received per foreign unit: 1050 over 50 gives 21. Like sr, it
        ' becomes Infinity or NaN when sforeign is 0.
        mysqlcmd4.Parameters.AddWithValue("@hideratE", Val(stotalreceived.Text) / Val(sforeign.Text))
        mysqlcmd4.Parameters.AddWithValue("@PULA", stotalreceived.Text)
        mysqlcmd4.Parameters.AddWithValue("@RNDOFF", sfigure.Text)
        mysqlcmd4.Parameters.AddWithValue("@TOTAL", srnded.Text)
        mysqlcmd4.Parameters.AddWithValue("@Ttime", CTTIME.Text)
        mysqlcmd4.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        mysqlcmd4.Parameters.AddWithValue("@DISC", pdisignal.Text)
        mysqlcmd4.Parameters.AddWithValue("@REMARKS", SREMARKS.Text)
        mysqlcmd4.Parameters.AddWithValue("@CONTACT", contacts.Text)    'custome phone no
        mysqlcmd4.Parameters.AddWithValue("@Custname", txtcustame.Text)
        mysqlcmd4.Parameters.AddWithValue("@ACCT", accts.Text)
        mysqlcmd4.Parameters.AddWithValue("@ACCT1", accts1.Text)
        mysqlcmd4.Parameters.AddWithValue("@cos", stcos)
        mysqlcmd4.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        ' Every row this method writes carries upload False.
        mysqlcmd4.Parameters.AddWithValue("@upload", False)
        mysqlcmd4.Parameters.AddWithValue("@pfund", pfunds)
        ' sofunds here and SOFUNDS below name the same variable, since Visual Basic identifiers
        ' ignore case.
        mysqlcmd4.Parameters.AddWithValue("@sofund", sofunds)
        If mycon4.State = ConnectionState.Closed Then mycon4.Open()
        mysqlcmd4.ExecuteNonQuery()
        mycon4.Close()
        mysqlcmd4.Dispose()
        mycon4.Dispose()
        mycon34 = New MySqlConnection(mysqldb.ConnStr)
        mysqlcmd31 = New MySqlCommand
        mysqlcmd31.Connection = mycon34
        ' The first ledger row credits the account in accts with stcos in local terms and sforeign
        ' in foreign units, with DESCR holding the currency. When accts is Foreign currency, this
        ' is the row that lowers the balance fhandcash computes.
        mysqlcmd31 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,CREDITED,CREDITEDs,ACCOUNT_NAME,bBY,BANKING,PR,Type,Termid,upload,intert,user,tremaks,pfund,sofund)VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@CREDITED,@CREDITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@Termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", mycon34)
        mysqlcmd31.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        mysqlcmd31.Parameters.AddWithValue("@TRANSACTION_DATE", saleDate)
        mysqlcmd31.Parameters.AddWithValue("@DESCR", scurrency.Text)
        mysqlcmd31.Parameters.AddWithValue("@CREDITED", stcos)
        mysqlcmd31.Parameters.AddWithValue("@CREDITEDs", sforeign.Text)
        mysqlcmd31.Parameters.AddWithValue("@ACCOUNT_NAME", accts.Text)
        mysqlcmd31.Parameters.AddWithValue("@BY", txtcustame.Text)
        mysqlcmd31.Parameters.AddWithValue("@BANKING", "DEBIT")
        mysqlcmd31.Parameters.AddWithValue("@PR", accts1.Text)
        mysqlcmd31.Parameters.AddWithValue("@Type", "RECEIPT")
        mysqlcmd31.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        mysqlcmd31.Parameters.AddWithValue("@upload", False)
        mysqlcmd31.Parameters.AddWithValue("@intert", False)
        mysqlcmd31.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        mysqlcmd31.Parameters.AddWithValue("@REMARKS", SREMARKS.Text)
        mysqlcmd31.Parameters.AddWithValue("@pfund", pfunds)
        mysqlcmd31.Parameters.AddWithValue("@sofund", SOFUNDS)
        If mycon34.State = ConnectionState.Closed Then mycon34.Open()
        mysqlcmd31.ExecuteNonQuery()
        mycon34.Close()
        mysqlcmd31.Dispose()
        mycon34.Dispose()
        mycon3 = New MySqlConnection(mysqldb.ConnStr)
        mysqlcmd3 = New MySqlCommand
        mysqlcmd3.Connection = mycon3
        ' Placeholders named @DEBITED and @DEBITEDs fill the CREDITED and CREDITEDs columns here,
        ' so Sales is credited samount and sforeign, while the BANKING text reads DEBIT.
        mysqlcmd3 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,CREDITED,CREDITEDs,ACCOUNT_NAME,bBY,BANKING,PR,Type,Termid,upload,intert,user,tremaks,pfund,sofund)VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@DEBITED,@DEBITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@Termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", mycon3)
        mysqlcmd3.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        mysqlcmd3.Parameters.AddWithValue("@TRANSACTION_DATE", saleDate)
        mysqlcmd3.Parameters.AddWithValue("@DESCR", scurrency.Text)
        mysqlcmd3.Parameters.AddWithValue("@DEBITED", samount.Text)
        mysqlcmd3.Parameters.AddWithValue("@DEBITEDs", sforeign.Text)
        mysqlcmd3.Parameters.AddWithValue("@ACCOUNT_NAME", "Sales")
        mysqlcmd3.Parameters.AddWithValue("@BY", txtcustame.Text)
        mysqlcmd3.Parameters.AddWithValue("@BANKING", "DEBIT")
        mysqlcmd3.Parameters.AddWithValue("@PR", accts1.Text)
        mysqlcmd3.Parameters.AddWithValue("@Type", "RECEIPT")
        mysqlcmd3.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        mysqlcmd3.Parameters.AddWithValue("@upload", False)
        mysqlcmd3.Parameters.AddWithValue("@intert", False)
        mysqlcmd3.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        mysqlcmd3.Parameters.AddWithValue("@REMARKS", SREMARKS.Text)
        mysqlcmd3.Parameters.AddWithValue("@pfund", pfunds)
        mysqlcmd3.Parameters.AddWithValue("@sofund", SOFUNDS)
        If mycon3.State = ConnectionState.Closed Then mycon3.Open()
        mysqlcmd3.ExecuteNonQuery()
        mycon3.Close()
        mysqlcmd3.Dispose()
        mycon3.Dispose()
        ' Val reads empty text as 0, as the sale row above does. VAT is posted only inside this
        ' branch, so with zero commission no VAT line is written, whatever svat holds.
        If Val(scommission.Text) <> 0 Then
            mycon5 = New MySqlConnection(mysqldb.ConnStr)
            mysqlcmd5 = New MySqlCommand
            mysqlcmd5.Connection = mycon5
            ' The commission and VAT rows carry mbstart.opcur as DESCR instead of the sale
            ' currency. They fill only CREDITED and leave the foreign-unit column out of the
            ' insert.
            mysqlcmd5 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,CREDITED,ACCOUNT_NAME,bBY,BANKING,PR,Type,Termid,upload,intert,user,tremaks,pfund,sofund)VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@CREDITED,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@Termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", mycon5)
            mysqlcmd5.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
            mysqlcmd5.Parameters.AddWithValue("@TRANSACTION_DATE", saleDate)
            mysqlcmd5.Parameters.AddWithValue("@DESCR", mbstart.opcur)
            mysqlcmd5.Parameters.AddWithValue("@CREDITED", scommission.Text)
            mysqlcmd5.Parameters.AddWithValue("@ACCOUNT_NAME", "Sales commission")
            mysqlcmd5.Parameters.AddWithValue("@BY", txtcustame.Text)
            mysqlcmd5.Parameters.AddWithValue("@BANKING", "credit")
            mysqlcmd5.Parameters.AddWithValue("@PR", accts1.Text)
            mysqlcmd5.Parameters.AddWithValue("@Type", "RECEIPT")
            mysqlcmd5.Parameters.AddWithValue("@Termid", Login.Termid.Text)
            mysqlcmd5.Parameters.AddWithValue("@upload", False)
            mysqlcmd5.Parameters.AddWithValue("@intert", False)
            mysqlcmd5.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
            mysqlcmd5.Parameters.AddWithValue("@REMARKS", SREMARKS.Text)
            mysqlcmd5.Parameters.AddWithValue("@pfund", pfunds)
            mysqlcmd5.Parameters.AddWithValue("@sofund", SOFUNDS)
            If mycon5.State = ConnectionState.Closed Then mycon5.Open()
            mysqlcmd5.ExecuteNonQuery()
            mycon5.Close()
            mysqlcmd5.Dispose()
            mycon5.Dispose()
            mycon6 = New MySqlConnection(mysqldb.ConnStr)
            mysqlcmd6 = New MySqlCommand
            mysqlcmd6.Connection = mycon6
            mysqlcmd6 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,CREDITED,ACCOUNT_NAME,bBY,BANKING,PR,Type,Termid,upload,intert,user,tremaks,pfund,sofund)VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@CREDITED,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@Termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", mycon6)
            mysqlcmd6.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
            mysqlcmd6.Parameters.AddWithValue("@TRANSACTION_DATE", saleDate)
            mysqlcmd6.Parameters.AddWithValue("@DESCR", mbstart.opcur)
            mysqlcmd6.Parameters.AddWithValue("@CREDITED", svat.Text)
            mysqlcmd6.Parameters.AddWithValue("@ACCOUNT_NAME", "VAT Payable")
            mysqlcmd6.Parameters.AddWithValue("@BY", txtcustame.Text)
            mysqlcmd6.Parameters.AddWithValue("@BANKING", "credit")
            mysqlcmd6.Parameters.AddWithValue("@PR", accts1.Text)
            mysqlcmd6.Parameters.AddWithValue("@Type", "RECEIPT")
            mysqlcmd6.Parameters.AddWithValue("@Termid", Login.Termid.Text)
            mysqlcmd6.Parameters.AddWithValue("@upload", False)
            mysqlcmd6.Parameters.AddWithValue("@intert", False)
            mysqlcmd6.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
            mysqlcmd6.Parameters.AddWithValue("@REMARKS", SREMARKS.Text)
            mysqlcmd6.Parameters.AddWithValue("@pfund", pfunds)
            mysqlcmd6.Parameters.AddWithValue("@sofund", SOFUNDS)
            If mycon6.State = ConnectionState.Closed Then mycon6.Open()
            mysqlcmd6.ExecuteNonQuery()
            mycon6.Close()
            mysqlcmd6.Dispose()
            mycon6.Dispose()

        End If
        ' The rounding amount goes to Acc Rounding figures, in both the local and the foreign
        ' credited column, only when sfigure reads as nonzero.
        If sfigure.Text <> 0 Then
            mycon34 = New MySqlConnection(mysqldb.ConnStr)
            mysqlcmd31 = New MySqlCommand
            mysqlcmd31.Connection = mycon34
            mysqlcmd31 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,credited,crediteds,ACCOUNT_NAME,bBY,BANKING,PR,Type,termid,upload,intert,user,tremaks,pfund,sofund)VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@DEBITED,@DEBITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", mycon34)
            mysqlcmd31.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
            mysqlcmd31.Parameters.AddWithValue("@TRANSACTION_DATE", saleDate)
            mysqlcmd31.Parameters.AddWithValue("@DESCR", mbstart.opcur)
            mysqlcmd31.Parameters.AddWithValue("@DEBITED", sfigure.Text)
            mysqlcmd31.Parameters.AddWithValue("@DEBITEDs", sfigure.Text)
            mysqlcmd31.Parameters.AddWithValue("@ACCOUNT_NAME", "Acc Rounding figures")
            mysqlcmd31.Parameters.AddWithValue("@BY", txtcustame.Text)
            mysqlcmd31.Parameters.AddWithValue("@BANKING", "credit")
            mysqlcmd31.Parameters.AddWithValue("@PR", accts1.Text)
            mysqlcmd31.Parameters.AddWithValue("@Type", "RECEIPT")
            mysqlcmd31.Parameters.AddWithValue("@Termid", Login.Termid.Text)
            mysqlcmd31.Parameters.AddWithValue("@upload", False)
            mysqlcmd31.Parameters.AddWithValue("@intert", False)
            mysqlcmd31.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
            mysqlcmd31.Parameters.AddWithValue("@REMARKS", SREMARKS.Text)
            mysqlcmd31.Parameters.AddWithValue("@pfund", pfunds)
            mysqlcmd31.Parameters.AddWithValue("@sofund", SOFUNDS)
            mycon34.Open()
            mysqlcmd31.ExecuteNonQuery()
            mycon34.Close()
        End If
        mycon2 = New MySqlConnection(mysqldb.ConnStr)
        mysqlcmd2 = New MySqlCommand
        mysqlcmd2.Connection = mycon2
        ' The receiving account in accts1 is debited the rounded total srnded and the foreign
        ' quantity, with PR pointing back to accts and Type set from trancredtype. When accts1 is
        ' Local currency @ till, handcash counts this DEBITED amount.
        mysqlcmd2 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,DEBITED,DEBITEDs,ACCOUNT_NAME,bBY,BANKING,PR,Type,Termid,upload,intert,user,tremaks,pfund,sofund)VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@CREDITED,@CREDITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@Termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", mycon2)
        mysqlcmd2.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        mysqlcmd2.Parameters.AddWithValue("@TRANSACTION_DATE", saleDate)
        mysqlcmd2.Parameters.AddWithValue("@DESCR", scurrency.Text)
        mysqlcmd2.Parameters.AddWithValue("@CREDITED", srnded.Text)
        mysqlcmd2.Parameters.AddWithValue("@CREDITEDs", sforeign.Text)
        mysqlcmd2.Parameters.AddWithValue("@ACCOUNT_NAME", accts1.Text)
        mysqlcmd2.Parameters.AddWithValue("@BY", txtcustame.Text)
        mysqlcmd2.Parameters.AddWithValue("@BANKING", "CREDIT")
        mysqlcmd2.Parameters.AddWithValue("@PR", accts.Text)
        mysqlcmd2.Parameters.AddWithValue("@Type", trancredtype)
        mysqlcmd2.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        mysqlcmd2.Parameters.AddWithValue("@upload", False)
        mysqlcmd2.Parameters.AddWithValue("@intert", False)
        mysqlcmd2.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        mysqlcmd2.Parameters.AddWithValue("@REMARKS", SREMARKS.Text)
        mysqlcmd2.Parameters.AddWithValue("@pfund", pfunds)
        mysqlcmd2.Parameters.AddWithValue("@sofund", SOFUNDS)
        If mycon2.State = ConnectionState.Closed Then mycon2.Open()
        mysqlcmd2.ExecuteNonQuery()
        mycon2.Close()
        mysqlcmd2.Dispose()
        mycon2.Dispose()
        mycon3 = New MySqlConnection(mysqldb.ConnStr)
        mysqlcmd3 = New MySqlCommand
        mysqlcmd3.Connection = mycon3
        ' Cost of Sales takes the debit side of stcos, matching the credit of stcos to accts in
        ' the first ledger row. Both rows use sforeign as the foreign figure.
        mysqlcmd3 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,debited,debiteds,ACCOUNT_NAME,bBY,BANKING,PR,Type,Termid,upload,intert,user,tremaks,pfund,sofund)VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@CREDITED,@CREDITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@Termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", mycon3)
        mysqlcmd3.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        mysqlcmd3.Parameters.AddWithValue("@TRANSACTION_DATE", saleDate)
        mysqlcmd3.Parameters.AddWithValue("@DESCR", scurrency.Text)
        mysqlcmd3.Parameters.AddWithValue("@credited", stcos)
        mysqlcmd3.Parameters.AddWithValue("@crediteds", sforeign.Text)
        mysqlcmd3.Parameters.AddWithValue("@ACCOUNT_NAME", "Cost of Sales")
        mysqlcmd3.Parameters.AddWithValue("@BY", txtcustame.Text)
        mysqlcmd3.Parameters.AddWithValue("@BANKING", "CREDIT")
        mysqlcmd3.Parameters.AddWithValue("@PR", accts.Text)
        mysqlcmd3.Parameters.AddWithValue("@Type", "RECEIPT")
        mysqlcmd3.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        mysqlcmd3.Parameters.AddWithValue("@upload", False)
        mysqlcmd3.Parameters.AddWithValue("@intert", False)
        mysqlcmd3.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        mysqlcmd3.Parameters.AddWithValue("@REMARKS", SREMARKS.Text)
        mysqlcmd3.Parameters.AddWithValue("@pfund", pfunds)
        mysqlcmd3.Parameters.AddWithValue("@sofund", SOFUNDS)
        If mycon3.State = ConnectionState.Closed Then mycon3.Open()
        mysqlcmd3.ExecuteNonQuery()
        mycon3.Close()
        mysqlcmd3.Dispose()
        mycon3.Dispose()
        ' Foreign stock drops by the quantity sold only when accts is exactly Foreign currency.
        ' The row is matched on curcur, so a symbol with no MCURRENCY row changes nothing.
        If accts.Text = "Foreign currency" Then
            'subtract from foreign available balance
            Dim mycon As MySqlConnection
            Dim mysqlcmd10 As MySqlCommand
            mycon = New MySqlConnection(mysqldb.ConnStr)
            mysqlcmd10 = New MySqlCommand
            mysqlcmd10.Connection = mycon
            mysqlcmd10 = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK-@qty)WHERE CURRENCY_SYMBOL=@cur", mycon)
            mysqlcmd10.Parameters.AddWithValue("@qty", sforeign.Text)
            mysqlcmd10.Parameters.AddWithValue("@cur", curcur)
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            mysqlcmd10.ExecuteNonQuery()
            mycon.Close()
            mysqlcmd10.Dispose()
            mycon.Dispose()
        End If
        ' This uses the same till test as trancredtype: the home-currency stock row, picked by
        ' HOME=1, grows by the rounded total, and every row with HOME=1 would be raised.
        If accts1.Text = "Local currency @ till" Then
            Dim mycon As MySqlConnection
            Dim mysqlcmd10 As MySqlCommand
            mycon = New MySqlConnection(mysqldb.ConnStr)
            mysqlcmd10 = New MySqlCommand
            mysqlcmd10.Connection = mycon
            mysqlcmd10 = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK+@qty)WHERE HOME=1", mycon)
            mysqlcmd10.Parameters.AddWithValue("@qty", srnded.Text)
            If mycon.State = ConnectionState.Closed Then mycon.Open()
            mysqlcmd10.ExecuteNonQuery()
            mycon.Close()
            mysqlcmd10.Dispose()
            mycon.Dispose()
        End If
        mycon1 = New MySqlConnection(mysqldb.ConnStr)
        mysqlcmd1 = New MySqlCommand
        mysqlcmd1.Connection = mycon1
        ' The UPDATE has no WHERE clause, so every invoicecount row takes the number shown in the
        ' invoicecount box.
        mysqlcmd1 = New MySqlCommand("UPDATE invoicecount SET saleinvoice =@count", mycon1)
        mysqlcmd1.Parameters.AddWithValue("@count", invoicecount.Text)
        If mycon1.State = ConnectionState.Closed Then mycon1.Open()
        mysqlcmd1.ExecuteNonQuery()
        mycon1.Close()
        mysqlcmd1.Dispose()
        mycon1.Dispose()
        ' Adding a number to a string makes Visual Basic add numerically, so text 41 becomes 42,
        ' ready for the next invoice. This step runs only after all the writes above have
        ' succeeded.
        invoicecount.Text = invoicecount.Text + 1
    End Sub
    ''' <summary>
    ''' The foreign balance for curcur is the sum of DEBITEDS minus the sum of CREDITEDS over
    ''' Foreign currency ledger rows with intert 0. For example, 500 debited and 120 credited show
    ''' 380 in cash. curcur must already hold the wanted symbol, for instance as set by SPRINTS.
    ''' </summary>
    Private Sub fhandcash()
        Dim mycom As MySqlCommand
        Dim mysqlcon As New MySqlConnection(mysqldb.ConnStr)
        mycom = New MySqlCommand
        mycom.Connection = mysqlcon
        Dim credibal, debitbal As Decimal
        If mysqlcon.State = ConnectionState.Closed Then mysqlcon.Open()
        mycom.Parameters.AddWithValue("@cur", curcur)
        mycom.CommandText = "SELECT SUM(CREDITEDS) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Foreign currency'  AND descr=@cur "
        ' SUM over no matching rows returns NULL, which is read here as 0. The query runs once for
        ' the test and again to read the value.
        If Convert.IsDBNull(mycom.ExecuteScalar()) = True Then
            credibal = 0
        Else
            credibal = mycom.ExecuteScalar
        End If
        mycom.CommandText = "SELECT SUM(DEBITEDS) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Foreign currency'  AND descr=@cur "
        If Convert.IsDBNull(mycom.ExecuteScalar()) = True Then
            debitbal = 0
        Else
            debitbal = mycom.ExecuteScalar
        End If
        mysqlcon.Close()
        ' Decimal.Subtract keeps the difference exact before it is converted to text for the cash
        ' box.
        cash.Text = Decimal.Subtract(debitbal, credibal)
    End Sub
    ''' <summary>
    ''' The local till balance uses the local columns, DEBITED minus CREDITED, for Local currency @
    ''' till rows with intert 0, with no currency filter. Every row SPRINTS writes has intert False,
    ''' so each till sale's srnded is included here.
    ''' </summary>
    Private Sub handcash()
        Dim mycom As MySqlCommand
        Dim mysqlcon As New MySqlConnection(mysqldb.ConnStr)
        mycom = New MySqlCommand
        mycom.Connection = mysqlcon
        ' Declared without a type, both variables hold Object, so the subtraction below is
        ' resolved at run time on whatever the server returned.
        Dim credibal, debitbal
        If mysqlcon.State = ConnectionState.Closed Then mysqlcon.Open()
        mycom.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Local currency @ till'"
        If Convert.IsDBNull(mycom.ExecuteScalar()) = True Then
            credibal = 0
        Else
            credibal = mycom.ExecuteScalar
        End If
        mycom.CommandText = "SELECT SUM(DEBITED) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Local currency @ till'"
        If Convert.IsDBNull(mycom.ExecuteScalar()) = True Then
            debitbal = 0
        Else
            debitbal = mycom.ExecuteScalar
        End If
        mysqlcon.Close()
        ' With no matching rows, both sums are 0 and cash shows 0.
        cash.Text = debitbal - credibal
    End Sub
End Class
