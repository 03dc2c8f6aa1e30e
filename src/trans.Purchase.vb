' Records a foreign-currency purchase on the Purchases tab: Pprint_Click checks the form and then
' calls CPROCESS inside one TransactionScope. CPROCESS writes a purchase header row, posts paired
' debit and credit rows to ACCT_TRANSACTIONS, moves currency stock in MCURRENCY and stores the
' purchase invoice counter. Each database step opens its own connection and reads its values
' straight from the form controls and from the shared fields curcur, opcur, sofunds, pfunds, sr
' and stype. Printing runs only after the scope has committed. The counter is incremented at the
' end of CPROCESS, which blocks a second run on the same invoice.
Imports MySql.Data.MySqlClient

Partial Public Class trans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' "Process" on the Purchases tab: checks the purchase, records it with CPROCESS and prints its
    ''' receipt, the purchase twin of sprint_Click.
    ''' </summary>
    Private Sub Pprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Pprint.Click
        ' ParseExact throws a FormatException unless the text is exactly two-digit day, two-digit
        ' month and four-digit year with slashes, and this happens before any check runs.
        Dim pickedDate As Date = DateTime.ParseExact(invoicedate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        ' Reformatted as yyyy-MM-dd so that it can be compared as text with stsysdate.
        Dim invoiceDay As String = pickedDate.ToString("yyyy-MM-dd")

        ' Plain string comparison: empty text or a single space does not sort above " " and fails.
        ' The reset to "00000000" does pass on the next click, so the flow then moves on to the
        ' customer checks.
        If txtcustid.Text > " " Then
        Else MsgBox("Please Enter the file No.")
            txtcustid.Text = "00000000" : Exit Sub
        End If

        ' No saved customer: the details tab opens with the file number filled in.
        If CUSTOMER_TYPE.Text > " " Then
        Else
            ' The details tab is prefilled with the file number and given psc "p", and the click
            ' ends without saving anything.
            purchsales.SelectTab(cdetails)
            cid.Select()
            psc.Text = "p" : psc.Visible = False
            cid.Text = txtcustid.Text
            MsgBox("Add customer details.") : Exit Sub
        End If

        ' When stbacksys is 0, the invoice date must equal stsysdate as text. stsysdate therefore
        ' has to hold the same yyyy-MM-dd form for any purchase to go through.
        If (stbacksys = 0) And (stsysdate <> invoiceDay) Then
            MsgBox("System date is changed . You  are not allowed transact now . Ask Admin for help or you may try loging out and in again") : Exit Sub
        End If

        ' Val reads only the leading number, so text such as "abc" counts as 0 and is rejected
        ' here. This also keeps pforeign above zero, and CPROCESS later divides by it.
        If Val(ptotalpaid.Text) > 0 And Val(pforeign.Text) > 0 Then Else MsgBox("Please Enter the Amount") : Exit Sub

        ' Only on the newest invoice; otherwise the click ends with no message.
        If Me.TXTCOUNTER.Text <> invoicecount.Text Then Exit Sub
        ' The limit applies only to cash deals with "Public" customers. For example, with CUSTLIM
        ' 5000 a paid total of 6000 is refused and the message shows 5000.
        If Val(ptotalpaid.Text) > Val(CUSTLIM.Text) And CUSTOMER_TYPE.Text = "Public" And transaction_type.Text = "cash" Then MsgBox("Transactions above " & Val(CUSTLIM.Text) & " can not be allowed for public customers") : Exit Sub
        ' Any non-cash deal must name both the receiving account (accts) and the paying account
        ' (accts1) before anything is written.
        If transaction_type.Text <> "cash" Then
            If accts.Text > " " Then Else MsgBox("Please Indicate receiving forex Account .") : Exit Sub
            If accts1.Text > " " Then Else MsgBox("Please indicate the paying account.") : accts1.Select() : Exit Sub
        End If
        ' The cash-at-hand check runs only for the "cash" type, while CPROCESS reduces the till
        ' stock according to accts1 and not according to the transaction type.
        If transaction_type.Text = "cash" And Val(ptotalpaid.Text) > Val(cash.Text) Then MsgBox("cash at hand less") : Exit Sub

        ' The answers go into the shared fields sofunds and pfunds, which CPROCESS binds into
        ' every row it writes. InputBox returns empty text on Cancel, which ends the click.
        If sofund = True Then
            sofunds = InputBox("Indicate source of funds", "Valderen Accounting  Edition", "")
            ' The label is set before the emptiness test, so a cancelled prompt still leaves the
            ' caption prefix showing.
            sofundtxt.Text = "Source of funds : " & sofunds
            If sofunds > "" Then Else Exit Sub
        End If
        If pfund = True Then
            pfunds = InputBox("Indicate Purpose of funds", "Valderen Accounting  Edition", "")
            pfundtxt.Text = "Purpose of Funds : " & pfunds
            If pfunds > "" Then Else Exit Sub
        End If

        ' CTTIME must be set before CPROCESS, which stores CTTIME.Text as the header's TTIME.
        Me.CTTIME.Value = Now()
        ' pincount runs before the scope opens, so its work is not part of the rolled-back unit.
        pincount()
        Try
            ' Connections opened inside the scope join its transaction. If CPROCESS throws,
            ' Complete is skipped and disposing the scope rolls back every row already written.
            Using scope As New Transactions.TransactionScope
                CPROCESS()
                scope.Complete()
            End Using
        Catch
            ' The step that failed left its connection open on the transaction's pooled session,
            ' which the rollback has already given back; clearing the pool closes that session, so
            ' closing the connection later cannot give it back a second time.
            MySqlConnection.ClearAllPools()
            ' Rethrowing means no receipt is printed and the customer fields stay filled, so the
            ' operator can retry the same purchase.
            Throw
        End Try
        ' From here on the transaction is committed, so a failure in ppreview or preceipt leaves
        ' the purchase recorded.
        STATUS.Text = "-"
        ppreview()
        preceipt()
        ' A second click stops at the customer checks instead of recording the purchase again.
        CUSTOMER_TYPE.Text = "" : txtcustid.Text = "" : txtcustame.Text = ""
    End Sub


    ''' <summary>
    ''' Saves one foreign-currency purchase, posts its ledger rows and moves stock. Each step opens
    ''' its own connection, and Pprint_Click runs them all in one transaction, so if a later step
    ''' throws, the rows already written are undone. All conversions of the form text happen as
    ''' each value is bound, so bad text can stop the run partway.
    ''' </summary>
    Private Sub CPROCESS()
        'Connection string 
        Dim conn As New MySqlConnection(ConnStr)

        Dim cmd As New MySqlCommand
        Dim adminuser As String
        Dim parsedDate As Date
        Dim vdate As String
        Dim octime As Date
        ' Marks the lot as already used up when it is not received into stock; see the
        ' receiving-account test below.
        Dim sold As Boolean
        ' The foreign quantity still available from this lot, stored as bal in the header row.
        Dim foreignBal As Decimal

        'Parse date selectedDate into proper format Year/Month/dayY
        parsedDate = Date.ParseExact(invoicedate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        ' This yyyy-MM-dd text is the date bound into every row that CPROCESS writes.
        vdate = (parsedDate).ToString("yyyy-MM-dd")
        cmd.Connection = conn

        octime = Now
        sold = False
        ' FEE: the local amount per foreign unit, at which the lot is later valued; a credit not
        ' paid from the till is a cheque deposit ("chqdp").
        sr = Val(pamount.Text) / Val(pforeign.Text)
        ' stype is used only by the credit row for the paying account, while every other ledger
        ' row is typed "RECEIPT".
        If accts1.Text = "Local currency @ till" Then stype = "RECEIPT" Else stype = "chqdp"
        ' The text converts implicitly to Decimal and throws on non-numeric input. Because this
        ' comes before the first insert, bad foreign-amount text stops the run with nothing
        ' written.
        foreignBal = pforeign.Text

        ' Any receiving account other than "Foreign currency" makes the lot sold with a zero
        ' balance, and the stock increase further down is then skipped as well.
        If accts.Text <> "Foreign currency" Then
            sold = True
            foreignBal = 0
        End If

        Dim idate As String = CDate(invoicedate.Value.ToShortDateString)


        Dim connect As New MySqlConnection(ConnStr)
        Dim mc As New MySqlCommand

        mc.Connection = connect


        ' Header row for the purchase. QTY receives the local amount (pamount) and AMOUNT receives
        ' the foreign amount (pforeign).
        mc = New MySqlCommand("INSERT INTO PURCHASE_TRANSACTION_currency (STATUS,INVOICE_NO,sold, TDATE,CUSTOMER_TYPE,TRANSACTION_TYPE,ID_NO,SALES_OPTION,tcurrency,QTY,FEE,AMOUNT,VAT_AMOUNT,commission,hideratE,PULA,RNDOFF,TOTAL,TTIME,USER,DISC,REMARKS,CONTACT,custname,soldfig,bal,ACCTCODE,ACCTCODE1,termid,upload,pfund,sofund)" _
                              & "VALUES (@STATUS,@INVOICE_NO,@sold, @TDATE,@CUSTOMER_TYPE,@TRANSACTION_TYPE,@ID_NO,@SALES_OPTION,@tcurrency,@QTY,@fee,@AMOUNT,@VAT_AMOUNT,@commission,@hideratE,@PULA,@RNDOFF,@TOTAL,@TTIME,@USER,@DISC,@REMARKS,@CONTACT,@custname,@soldfig,@bal,@ACCT,@ACCT1,@termid,@upload,@pfund,@sofund)", connect)

        mc.Parameters.AddWithValue("@STATUS", "ACTIVE")
        mc.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        mc.Parameters.AddWithValue("@sold", sold)
        mc.Parameters.AddWithValue("@TDATE", vdate)
        mc.Parameters.AddWithValue("@CUSTOMER_TYPE", CUSTOMER_TYPE.Text)
        mc.Parameters.AddWithValue("@TRANSACTION_TYPE", transaction_type.Text)
        mc.Parameters.AddWithValue("@ID_NO", txtcustid.Text)
        mc.Parameters.AddWithValue("@SALES_OPTION", True)
        mc.Parameters.AddWithValue("@tcurrency", curcur)
        mc.Parameters.AddWithValue("@QTY", pamount.Text)
        ' sr comes from pamount while hideratE comes from the total paid. For example, pamount
        ' 1000, ptotalpaid 1100 and pforeign 100 give FEE 10 and hideratE 11.
        mc.Parameters.AddWithValue("@fee", sr)
        mc.Parameters.AddWithValue("@AMOUNT", pforeign.Text)
        mc.Parameters.AddWithValue("@VAT_AMOUNT", pvat.Text)
        mc.Parameters.AddWithValue("@commission", Val(pcommission.Text))
        ' The text operand is converted to Double for the division and throws if it is not
        ' numeric. The divisor is above zero because Pprint_Click checked it.
        mc.Parameters.AddWithValue("@hideratE", ptotalpaid.Text / Val(pforeign.Text))
        mc.Parameters.AddWithValue("@PULA", ptotalpaid.Text)
        mc.Parameters.AddWithValue("@RNDOFF", pfigure.Text)
        mc.Parameters.AddWithValue("@TOTAL", prnded.Text)
        ' Several bound names differ in case from the SQL placeholders (@Ttime against @TTIME,
        ' @Custname, @Termid), so binding relies on the connector matching names without regard to
        ' case.
        mc.Parameters.AddWithValue("@Ttime", CTTIME.Text)
        mc.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        mc.Parameters.AddWithValue("@DISC", pdisignal.Text)
        mc.Parameters.AddWithValue("@REMARKS", PREMARKS.Text)
        mc.Parameters.AddWithValue("@CONTACT", contacts.Text)
        mc.Parameters.AddWithValue("@Custname", txtcustame.Text)
        ' A new lot starts with nothing sold from it.
        mc.Parameters.AddWithValue("@soldfig", 0)
        mc.Parameters.AddWithValue("@bal", foreignBal)
        mc.Parameters.AddWithValue("@ACCT", accts.Text)
        mc.Parameters.AddWithValue("@ACCT1", accts1.Text)
        mc.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        mc.Parameters.AddWithValue("@upload", False)
        mc.Parameters.AddWithValue("@pfund", pfunds)
        mc.Parameters.AddWithValue("@sofund", sofunds)

        ' A new connection is always Closed, so Open runs on every call and enlists in the
        ' caller's transaction.
        If connect.State = ConnectionState.Closed Then


            connect.Open()

        End If


        ' The header is written first, so a failure in any later ledger or stock step leaves only
        ' this row for the rollback to undo.
        mc.ExecuteNonQuery()
        connect.Close()
        connect.Dispose()

        'DEBITING ACCOUNTS

        'Connection string 
        Dim conn8 As New MySqlConnection(ConnStr)

        Dim dcm8 As New MySqlCommand

        dcm8.Connection = conn8

        ' Debit to the receiving account, with the local amount in DEBITED and the foreign amount
        ' in DEBITEDs. PR names the paying account as the counterpart.
        dcm8 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,DEBITED,DEBITEDs,ACCOUNT_NAME,bBY,BANKING,PR,Type,termid,upload,intert,user,tremaks,pfund,sofund)" _
                                & "VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@DEBITED,@DEBITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", conn8)


        dcm8.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        dcm8.Parameters.AddWithValue("@TRANSACTION_DATE", vdate)
        dcm8.Parameters.AddWithValue("@DESCR", curcur)
        dcm8.Parameters.AddWithValue("@DEBITED", pamount.Text)
        dcm8.Parameters.AddWithValue("@DEBITEDs", pforeign.Text)
        dcm8.Parameters.AddWithValue("@ACCOUNT_NAME", accts.Text)
        dcm8.Parameters.AddWithValue("@BY", txtcustame.Text)
        dcm8.Parameters.AddWithValue("@BANKING", "DEBIT")
        dcm8.Parameters.AddWithValue("@PR", accts1.Text)
        dcm8.Parameters.AddWithValue("@Type", "RECEIPT")
        dcm8.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        dcm8.Parameters.AddWithValue("@upload", False)
        dcm8.Parameters.AddWithValue("@intert", False)
        dcm8.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        dcm8.Parameters.AddWithValue("@REMARKS", PREMARKS.Text)
        dcm8.Parameters.AddWithValue("@pfund", pfunds)
        dcm8.Parameters.AddWithValue("@sofund", sofunds)
        ' conn8 stays open for the optional rounding row below and is closed only after both
        ' inserts.
        If conn8.State = ConnectionState.Closed Then


            conn8.Open()

        End If

        dcm8.ExecuteNonQuery()


        ' Comparing the text with 0 converts it to Double, so empty or non-numeric rounding text
        ' throws here and rolls the purchase back.
        If pfigure.Text <> 0 Then
            ' The rounding difference is posted as a debit to "Acc Rounding figures", in opcur,
            ' with the same figure in both the local and foreign columns.
            dcm8 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,DEBITED,DEBITEDs,ACCOUNT_NAME,bBY,BANKING,PR,Type,termid,upload,intert,user,tremaks,pfund,sofund)" _
                                    & "VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@DEBITED,@DEBITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", conn8)
            dcm8.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
            dcm8.Parameters.AddWithValue("@TRANSACTION_DATE", vdate)
            dcm8.Parameters.AddWithValue("@DESCR", opcur)
            dcm8.Parameters.AddWithValue("@DEBITED", pfigure.Text)
            dcm8.Parameters.AddWithValue("@DEBITEDs", pfigure.Text)
            dcm8.Parameters.AddWithValue("@ACCOUNT_NAME", "Acc Rounding figures")
            dcm8.Parameters.AddWithValue("@BY", txtcustame.Text)
            dcm8.Parameters.AddWithValue("@BANKING", "DEBIT")
            dcm8.Parameters.AddWithValue("@PR", accts1.Text)
            dcm8.Parameters.AddWithValue("@Type", "RECEIPT")
            dcm8.Parameters.AddWithValue("@Termid", Login.Termid.Text)
            dcm8.Parameters.AddWithValue("@upload", False)
            dcm8.Parameters.AddWithValue("@intert", False)
            dcm8.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
            dcm8.Parameters.AddWithValue("@REMARKS", PREMARKS.Text)
            dcm8.Parameters.AddWithValue("@pfund", pfunds)
            dcm8.Parameters.AddWithValue("@sofund", sofunds)
            dcm8.ExecuteNonQuery()
        End If


        conn8.Close()
        conn8.Dispose()

        'Connection string 
        Dim conn7 As New MySqlConnection(ConnStr)

        Dim dcm7 As New MySqlCommand
        dcm7.Connection = conn7
        ' Debit to "Purchases" for the rounded total (prnded) together with the foreign amount.
        ' The matching credit to "Supplier" further down uses the same two figures.
        dcm7 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,DEBITED,DEBITEDs,ACCOUNT_NAME,bBY,BANKING,PR,Type,termid,upload,intert,user,tremaks,pfund,sofund)" _
                                & "VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@DEBITED,@DEBITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", conn7)

        dcm7.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        dcm7.Parameters.AddWithValue("@TRANSACTION_DATE", vdate)
        dcm7.Parameters.AddWithValue("@DESCR", curcur)
        dcm7.Parameters.AddWithValue("@DEBITED", prnded.Text)
        dcm7.Parameters.AddWithValue("@DEBITEDs", pforeign.Text)
        dcm7.Parameters.AddWithValue("@ACCOUNT_NAME", "Purchases")
        dcm7.Parameters.AddWithValue("@BY", txtcustame.Text)
        dcm7.Parameters.AddWithValue("@BANKING", "DEBIT")
        dcm7.Parameters.AddWithValue("@PR", accts1.Text)
        dcm7.Parameters.AddWithValue("@Type", "RECEIPT")
        dcm7.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        dcm7.Parameters.AddWithValue("@upload", False)
        dcm7.Parameters.AddWithValue("@intert", False)
        dcm7.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        dcm7.Parameters.AddWithValue("@REMARKS", PREMARKS.Text)
        dcm7.Parameters.AddWithValue("@pfund", pfunds)
        dcm7.Parameters.AddWithValue("@sofund", sofunds)
        If conn7.State = ConnectionState.Closed Then


            conn7.Open()

        End If

        dcm7.ExecuteNonQuery()
        conn7.Close()
        conn7.Dispose()


        'Connection string 
        If Val(pcommission.Text) <> 0 Then
            ' The commission credit and the VAT credit are written only when Val of the commission
            ' is nonzero, so VAT is never posted on a purchase without commission.
            Dim conn5 As New MySqlConnection(ConnStr)

            Dim dcm5 As New MySqlCommand


            dcm5.Connection = conn5
            ' This statement has no CREDITEDs column, so commission and VAT carry only a local
            ' amount, described by opcur.
            dcm5 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,CREDITED,ACCOUNT_NAME,bBY,BANKING,PR,Type,termid,upload,intert,user,tremaks,pfund,sofund)" _
                                    & "VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@CREDITED,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", conn5)
            dcm5.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
            dcm5.Parameters.AddWithValue("@TRANSACTION_DATE", vdate)
            dcm5.Parameters.AddWithValue("@DESCR", opcur)
            ' The raw text is bound here, while the condition above used Val. The stored value
            ' therefore depends on how the server converts that text.
            dcm5.Parameters.AddWithValue("@CREDITED", pcommission.Text)
            dcm5.Parameters.AddWithValue("@ACCOUNT_NAME", "Purchase commission")
            dcm5.Parameters.AddWithValue("@BY", txtcustame.Text)
            dcm5.Parameters.AddWithValue("@BANKING", "credit")
            dcm5.Parameters.AddWithValue("@PR", accts1.Text)
            dcm5.Parameters.AddWithValue("@Type", "RECEIPT")
            dcm5.Parameters.AddWithValue("@Termid", Login.Termid.Text)
            dcm5.Parameters.AddWithValue("@upload", False)
            dcm5.Parameters.AddWithValue("@intert", False)
            dcm5.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
            dcm5.Parameters.AddWithValue("@REMARKS", PREMARKS.Text)
            dcm5.Parameters.AddWithValue("@pfund", pfunds)
            dcm5.Parameters.AddWithValue("@sofund", sofunds)
            If conn5.State = ConnectionState.Closed Then


                conn5.Open()

            End If


            dcm5.ExecuteNonQuery()
            conn5.Close()
            conn5.Dispose()

            'Connection string 
            Dim conn6 As New MySqlConnection(ConnStr)

            Dim dcm6 As New MySqlCommand


            dcm6.Connection = conn6
            dcm6 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,CREDITED,ACCOUNT_NAME,bBY,BANKING,PR,Type,termid,upload,intert,user,tremaks,pfund,sofund)" _
                                    & "VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@CREDITED,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", conn6)
            dcm6.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
            dcm6.Parameters.AddWithValue("@TRANSACTION_DATE", vdate)
            dcm6.Parameters.AddWithValue("@DESCR", opcur)
            dcm6.Parameters.AddWithValue("@CREDITED", pvat.Text)
            dcm6.Parameters.AddWithValue("@ACCOUNT_NAME", "VAT Payable")
            dcm6.Parameters.AddWithValue("@BY", txtcustame.Text)
            dcm6.Parameters.AddWithValue("@BANKING", "credit")
            dcm6.Parameters.AddWithValue("@PR", accts1.Text)
            dcm6.Parameters.AddWithValue("@Type", "RECEIPT")
            dcm6.Parameters.AddWithValue("@Termid", Login.Termid.Text)
            dcm6.Parameters.AddWithValue("@upload", False)
            dcm6.Parameters.AddWithValue("@intert", False)
            dcm6.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
            dcm6.Parameters.AddWithValue("@REMARKS", PREMARKS.Text)
            dcm6.Parameters.AddWithValue("@pfund", pfunds)
            dcm6.Parameters.AddWithValue("@sofund", sofunds)
            If conn6.State = ConnectionState.Closed Then


                conn6.Open()

            End If


            dcm6.ExecuteNonQuery()
            conn6.Close()
            conn6.Dispose()

        End If
        'CREDIT A/ C
        'Connection string 
        Dim conn9 As New MySqlConnection(ConnStr)

        Dim dcm9 As New MySqlCommand

        dcm9.Connection = conn9
        ' Credit to the paying account. PR points back to the receiving account and Type takes
        ' stype, which is "RECEIPT" for the till and "chqdp" otherwise.
        dcm9 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,CREDITED,CREDITEDs,ACCOUNT_NAME,bBY,BANKING,PR,Type,termid,upload,intert,user,tremaks,pfund,sofund)" _
                                 & "VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@CREDITED,@CREDITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", conn9)
        dcm9.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        dcm9.Parameters.AddWithValue("@TRANSACTION_DATE", vdate)
        dcm9.Parameters.AddWithValue("@DESCR", curcur)
        dcm9.Parameters.AddWithValue("@CREDITED", prnded.Text)
        dcm9.Parameters.AddWithValue("@CREDITEDs", pforeign.Text)
        dcm9.Parameters.AddWithValue("@ACCOUNT_NAME", accts1.Text)
        dcm9.Parameters.AddWithValue("@BY", txtcustame.Text)
        dcm9.Parameters.AddWithValue("@BANKING", "CREDIT")
        dcm9.Parameters.AddWithValue("@PR", accts.Text)
        dcm9.Parameters.AddWithValue("@Type", stype)
        dcm9.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        dcm9.Parameters.AddWithValue("@upload", False)
        dcm9.Parameters.AddWithValue("@intert", False)
        dcm9.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        dcm9.Parameters.AddWithValue("@REMARKS", PREMARKS.Text)
        dcm9.Parameters.AddWithValue("@pfund", pfunds)
        dcm9.Parameters.AddWithValue("@sofund", sofunds)
        If conn9.State = ConnectionState.Closed Then


            conn9.Open()

        End If

        dcm9.ExecuteNonQuery()
        dcm9.Dispose()
        conn9.Close()
        conn9.Dispose()


        'Connection string 
        Dim conn10 As New MySqlConnection(ConnStr)
        Dim dcm10 As New MySqlCommand


        ' Credit to "Supplier", mirroring the Purchases debit with the same rounded total and
        ' foreign amount.
        dcm10 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,CREDITED,CREDITEDs,ACCOUNT_NAME,bBY,BANKING,PR,Type,termid,upload,intert,user,tremaks,pfund,sofund)" _
                                 & "VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@CREDITED,@CREDITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@termid,@upload,@intert,@user,@remarks,@pfund,@sofund)", conn10)
        dcm10.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        dcm10.Parameters.AddWithValue("@TRANSACTION_DATE", vdate)
        dcm10.Parameters.AddWithValue("@DEscR", curcur)
        dcm10.Parameters.AddWithValue("@CREDITED", prnded.Text)
        dcm10.Parameters.AddWithValue("@CREDITEDs", pforeign.Text)
        dcm10.Parameters.AddWithValue("@ACCOUNT_NAME", "Supplier")
        dcm10.Parameters.AddWithValue("@BY", txtcustame.Text)
        dcm10.Parameters.AddWithValue("@BANKING", "CREDIT")
        dcm10.Parameters.AddWithValue("@PR", "Purchases")
        dcm10.Parameters.AddWithValue("@Type", "RECEIPT")
        dcm10.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        dcm10.Parameters.AddWithValue("@upload", False)
        dcm10.Parameters.AddWithValue("@intert", False)
        dcm10.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        dcm10.Parameters.AddWithValue("@REMARKS", PREMARKS.Text)
        dcm10.Parameters.AddWithValue("@pfund", pfunds)
        dcm10.Parameters.AddWithValue("@sofund", sofunds)
        ' The connection is attached after the parameters are bound. Open below runs
        ' unconditionally because conn10 is new.
        dcm10.Connection = conn10

        conn10.Open()
        dcm10.ExecuteNonQuery()
        dcm10.Dispose()
        conn10.Close()
        conn10.Dispose()

        'END OF ACTUAL CASH TAKING

        If accts.Text = "Foreign currency" Then


            ' Runs only when the receiving account is "Foreign currency" and adds the foreign
            ' amount to curcur's stock, which matches the unsold flag and the full balance set
            ' earlier.
            Dim conne As New MySqlConnection(ConnStr)
            Dim cmdf As New MySqlCommand


            cmdf.Connection = conne
            cmdf = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK+@QTY) WHERE CURRENCY_SYMBOL=@SYMBOL", conne)
            cmdf.Parameters.AddWithValue("@QTY", pforeign.Text)
            cmdf.Parameters.AddWithValue("@SYMBOL", curcur)

            If conne.State = ConnectionState.Closed Then


                conne.Open()

            End If

            cmdf.ExecuteNonQuery()
            conne.Close()
            cmdf.Dispose()
            conne.Dispose()
        End If


        'update stocks

        If accts1.Text = "Local currency @ till" Then


            ' Runs only when paid from "Local currency @ till" and takes the rounded total out of
            ' the stock row marked HOME=1. Other paying accounts leave home-currency stock
            ' unchanged.
            Dim conne As New MySqlConnection(ConnStr)
            Dim cmdf As New MySqlCommand


            cmdf.Connection = conne
            cmdf = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK-@QTY) WHERE HOME=1", conne)
            cmdf.Parameters.AddWithValue("@QTY", prnded.Text)

            If conne.State = ConnectionState.Closed Then


                conne.Open()

            End If

            cmdf.ExecuteNonQuery()
            conne.Close()
            cmdf.Dispose()
            conne.Dispose()
        End If

        'UPLOAD INVOICE COUNT

        Dim conn2 As New MySqlConnection(ConnStr)
        Dim cmd2 As New MySqlCommand
        cmd2.Connection = conn2
        ' With no WHERE clause, every row of invoicecount receives the current counter value.
        cmd2 = New MySqlCommand("UPDATE invoicecount SET purchinvoice =@purchinvoice", conn2)
        cmd2.Parameters.AddWithValue("@purchinvoice", invoicecount.Text)
        If conn2.State = ConnectionState.Closed Then


            conn2.Open()

        End If

        cmd2.ExecuteNonQuery()
        cmd2.Dispose()
        conn2.Close()
        conn2.Dispose()
        ' With "+" between text and a number, VB adds the values numerically, so "41" becomes 42.
        ' TXTCOUNTER then no longer matches, and further clicks stop at the counter guard in
        ' Pprint_Click unless TXTCOUNTER changes too.
        invoicecount.Text = invoicecount.Text + 1


    End Sub
    Private Sub requestsource()

    End Sub


End Class
