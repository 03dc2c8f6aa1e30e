' Handles the sale side of a currency-exchange form: checking and committing a new sale, reloading
' stored sale and purchase invoices for viewing, stepping through purchase invoices, and looking
' up a customer when the file number field loses focus. Form-level fields carry the shared state.
' STINV names the invoice to load, and STFOUND reports whether a loader matched a row; callers
' must clear STFOUND before each load because the loaders never reset it. The TX-prefixed fields
' carry a row's values from the reader loop to the controls. The customer lookup fills
' CUSTOMER_TYPE, which sprint_Click requires before it goes ahead.
Imports MySql.Data.MySqlClient
Imports System.Data.SQLite
Imports Microsoft.Reporting.WinForms
Imports Microsoft.VisualBasic.FileIO
Imports System.IO

Partial Public Class trans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs a chain of guards, each showing a message and leaving early on failure. Only when every
    ''' guard passes does it call the commit and print helpers in a fixed order and then clear the
    ''' customer fields.
    ''' </summary>
    Private Sub sprint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sprint.Click

        Dim saleConn As New MySqlConnection(ConnStr)
        Dim pickedDate As Date

        Dim saleCmd As New MySqlCommand
        ' ParseExact needs the picker's text to be exactly in dd/MM/yyyy form, or it throws a
        ' FormatException. The yyyy-MM-dd string built from it is what gets compared with
        ' stsysdate.
        pickedDate = DateTime.ParseExact(invoicedate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        Dim isoDate As String = pickedDate.ToString("yyyy-MM-dd")

        ' This is an ordinal string test, so an empty box fails, since "" sorts before a single
        ' space.
        If txtcustid.Text > " " Then

        Else MsgBox("Please Enter the file No.")
            txtcustid.Text = "00000000" : Exit Sub
        End If

        ' An empty customer type means no customer record was loaded. The user is sent to the
        ' customer details tab with the file number copied into cid so the record can be added.
        If CUSTOMER_TYPE.Text > " " Then

        Else
            purchsales.SelectTab(cdetails)
            cid.Select()
            psc.Text = "s" : psc.Visible = False
            cid.Text = txtcustid.Text
            MsgBox("Add customer details.") : Exit Sub
        End If

        saleCmd.Connection = saleConn
        '`````````````````````````````````````````````
        '            back dating 
        If (stbacksys = 0) And (stsysdate <> isoDate) Then
            MsgBox("System date is changed . You  are not allowed transact now . Ask Admin for help or you may try loging out and in again") : Exit Sub
        End If

        ' Both the total received and the foreign amount must be positive. A blank or zero in
        ' either stops the sale here.
        If stotalreceived.Text > 0.0 And Val(sforeign.Text) > 0 Then
            Dim rate As Decimal = Val(samount.Text) / Val(sforeign.Text)
            Me.CTTIME.Value = Now()
        Else
            MsgBox("Please Enter the Amount") : Exit Sub
        End If

        ' The sale only proceeds when the counter is on the newest invoice slot, not browsing an
        ' old one, and the foreign amount fits within the cash on hand. Otherwise the handler ends
        ' without any message.
        If Me.TXTCOUNTER.Text = invoicecount.Text AndAlso Val(sforeign.Text) <= Val(cash.Text) Then
            Dim publicCashLimit As Double
            publicCashLimit = Val(Me.CUSTLIM.Text)
            ' Example: with CUSTLIM at 5000, a Public cash sale receiving 6000 is refused, while a
            ' Bank customer with the same total passes this check.
            If Val(stotalreceived.Text) > publicCashLimit And CUSTOMER_TYPE.Text = "Public" And transaction_type.Text = "cash" Then MsgBox("Transactions above " & publicCashLimit & " can not be allowed for public customers") : Exit Sub

            ' Non-cash transaction types must name both the receiving and the paying account
            ' before going on.
            If transaction_type.Text <> "cash" Then
                If accts.Text > " " Then
                Else
                    MsgBox("Please Indicate receiving forex Account .") : Exit Sub
                End If
                If accts1.Text > " " Then
                Else
                    MsgBox("Please indicate the paying account.") : accts1.Select() : Exit Sub
                End If
            End If

            If Val(sforeign.Text) > Val(cash.Text) Then MsgBox("cash at hand less") : Exit Sub


            Dim stockTotal As Decimal
            Dim stockConn As New MySqlConnection(ConnStr)
            Dim stockCmd As New MySqlCommand
            stockCmd.Connection = stockConn

            ' Adds up the remaining balance of active purchase lots in the current currency,
            ' curcur. This total is the stock the sale draws from.
            stockCmd = New MySqlCommand("SELECT sum(bal) FROM PURCHASE_TRANSACTION_currency  WHERE  bal>0 and STATUS ='ACTIVE' and TCURRENCY =@cur", stockConn)
            stockCmd.Parameters.AddWithValue("@cur", curcur)

            If stockConn.State = ConnectionState.Closed Then stockConn.Open()

            ' SUM over no matching rows returns NULL, which is treated as a stock of 0.
            If Convert.IsDBNull(stockCmd.ExecuteScalar) Then
                stockTotal = 0.0
            Else
                stockTotal = stockCmd.ExecuteScalar
            End If

            stockCmd.Dispose()
            stockConn.Close()
            stockConn.Dispose()

            If Val(sforeign.Text) > stockTotal Then
                MsgBox(stockTotal & " Stock not enough for this transaction")
            End If
            ' When the sofund and pfund flags are set, the user is prompted for the source and
            ' purpose of funds. An empty answer, including a cancelled prompt, stops the sale
            ' before anything is committed.
            If sofund = True Then
                sofunds = InputBox("Indicate source of funds", "Valderen Accounting  Edition", "")
                sofundtxt.Text = "Source of funds : " & sofunds
                If sofunds > "" Then Else Exit Sub
            End If

            If pfund = True Then
                pfunds = InputBox("Indicate Purpose of funds", "Valderen Accounting  Edition", "")
                pfundtxt.Text = "Purpose of Funds : " & pfunds
                If pfunds > "" Then Else Exit Sub
            End If

            ' Every check has passed at this point. The timestamp is refreshed so the commit and
            ' print calls that follow use the moment of saving.
            Me.CTTIME.Value = Now()
            sincount()

            SPRINTS()
            STATUS1.Text = "-"
            spreview()
            preceipt()
            Me.Visible = True
            ' Clearing the customer fields means the next sale fails the check on txtcustid until
            ' a customer is entered again.
            CUSTOMER_TYPE.Text = "" : txtcustid.Text = "" : txtcustame.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Loads the sale invoice named by STINV into the sales tab and locks the amount fields so a
    ''' stored sale is shown read-only. "S0" is treated as no invoice.
    ''' </summary>
    Private Sub SALESFILE()

        If STINV = "S0" Then Exit Sub

        Dim spconn As New MySqlConnection(ConnStr)
        Dim comspfile As New MySqlCommand
        Dim readspfile As MySqlDataReader
        Dim srate As Decimal
        Dim saleRoundOff As Decimal
        Dim tmptime As Date = Now()
        comspfile = New MySqlCommand("SELECT * FROM SALES_TRANSACTION_currency WHERE INVOICE_NO =@inv ", spconn)
        comspfile.Parameters.AddWithValue("@inv", STINV)
        If spconn.State = ConnectionState.Closed Then spconn.Open()
        readspfile = comspfile.ExecuteReader()
        ' If several rows share the invoice number, the last one read wins.
        While readspfile.Read
            STFOUND = True
            INVDATE = CDate(readspfile("TDATE").ToString)
            CUSTOMERTYPE = readspfile("CUSTOMER_TYPE").ToString
            transactiontype = readspfile("TRANSACTION_TYPE").ToString
            txcustid = readspfile("ID_NO").ToString
            TXpcurrency = readspfile("tcurrency").ToString
            TXpamount = CDec(readspfile("QTY").ToString)
            TXpforeign = CDec(readspfile("AMOUNT").ToString)
            TXpvat = CDec(readspfile("VAT_AMOUNT").ToString)
            TXpcommission = CDec(readspfile("commission").ToString)
            TXptotalpaid = CDec(readspfile("PULA").ToString)
            saleRoundOff = CDec(readspfile("RNDOFF").ToString)
            TXprnded = CDec(readspfile("TOTAL").ToString)
            tmptime = CDate(readspfile("Ttime").ToString)
            TXusername = readspfile("USER").ToString
            TXpdisignal = readspfile("DISC").ToString
            TXPREMARKS = readspfile("REMARKS").ToString
            TXcontacts = readspfile("CONTACT").ToString
            SACCT = readspfile("ACCTCODE").ToString
            SACCT1 = readspfile("ACCTCODE1").ToString
            STATUS1.Text = readspfile("STATUS").ToString
            pfundtxt.Text = "Purpose of Funds : " & readspfile("pfund").ToString
            sofundtxt.Text = "Source of Funds : " & readspfile("sofund").ToString

        End While
        comspfile.Dispose()
        spconn.Close()
        readspfile.Dispose()
        spconn.Dispose()
        ' Leaves the screen untouched when no row matched, as PURCHFILE does.
        If STFOUND = False Then Exit Sub
        Me.CTTIME.Text = tmptime
        ' The rate is local amount (QTY) divided by foreign amount (AMOUNT), rounded to four
        ' places. For QTY 1250 and AMOUNT 100 the label reads "1 " plus the currency plus "@12.5"
        ' plus opcur. An AMOUNT of 0 makes the Decimal division throw.
        srate = TXpamount / TXpforeign

        srate = Math.Round(srate, 4)
        lrates.Text = "1 " & TXpcurrency & "@" & srate & opcur
        invoicedate.Value = INVDATE
        CUSTOMER_TYPE.Text = CUSTOMERTYPE
        transaction_type.Text = transactiontype
        txtcustid.Text = txcustid
        scurrency.Text = TXpcurrency
        samount.Text = TXpamount
        sforeign.Text = TXpforeign
        svat.Text = TXpvat
        scommission.Text = TXpcommission
        stotalreceived.Text = TXptotalpaid
        srnded.Text = TXprnded
        pdisignal.Text = TXpdisignal
        SREMARKS.Text = TXPREMARKS
        contacts.Text = TXcontacts

        sforeign.Enabled = False
        scommission.Enabled = False
        svat.Enabled = False
        stotalreceived.Enabled = False
        samount.Enabled = False
        srnded.Enabled = False
        sdisc_rate.Enabled = False
        scurrency.Enabled = False
        sfigure.Enabled = False
        SREMARKS.Enabled = False
        accts.Text = SACCT
        accts1.Text = SACCT1
        accts.Visible = True

        accts1.Visible = True
        ' The round-off goes into sfigure. The rounded total is then rewritten with two decimals,
        ' so 123.5 shows as "123.50", replacing the raw value set above.
        sfigure.Text = saleRoundOff
        srnded.Text = Format(TXprnded, "0.00")
    End Sub
    ''' <summary>
    ''' Purchase-side twin of SALESFILE. It reads PURCHASE_TRANSACTION_currency, fills the purchase
    ''' tab, STATUS and the customer name, and shows the rate in Lrate. "P0" is treated as no
    ''' invoice.
    ''' </summary>
    Private Sub PURCHFILE()

        If STINV = "P0" Then Exit Sub

        Dim ppconn As New MySqlConnection(ConnStr)
        Dim compurfile As New MySqlCommand
        Dim readpfile As MySqlDataReader
        compurfile = New MySqlCommand("SELECT * FROM PURCHASE_TRANSACTION_currency WHERE INVOICE_NO =@inv ", ppconn)
        compurfile.Parameters.AddWithValue("@inv", STINV)
        If ppconn.State = ConnectionState.Closed Then ppconn.Open()
        ' This time is only a placeholder. Any matched row overwrites CTTIME with its stored
        ' Ttime.
        CTTIME.Value = Now()

        readpfile = compurfile.ExecuteReader()

        Dim purchaseRoundOff As Decimal
        Dim purchaseRate As Decimal
        While readpfile.Read
            STFOUND = True

            INVDATE = Convert.ToDateTime(readpfile("TDATE"))
            CUSTOMERTYPE = readpfile("CUSTOMER_TYPE").ToString
            transactiontype = readpfile("TRANSACTION_TYPE").ToString
            txcustid = readpfile("ID_NO").ToString
            TXpcurrency = readpfile("tcurrency").ToString
            TXpamount = CDec(readpfile("QTY").ToString)
            TXpforeign = CDec(readpfile("AMOUNT").ToString)
            TXpvat = CDec(readpfile("VAT_AMOUNT").ToString)
            TXpcommission = CDec(readpfile("commission").ToString)
            TXptotalpaid = CDec(readpfile("PULA").ToString)
            TXprnded = CDec(readpfile("TOTAL").ToString)
            purchaseRoundOff = CDec(readpfile("RNDOFF").ToString)
            CTTIME.Text = readpfile("Ttime").ToString
            TXusername = readpfile("USER").ToString
            TXpdisignal = readpfile("DISC").ToString
            TXPREMARKS = readpfile("REMARKS").ToString
            TXcontacts = readpfile("CONTACT").ToString
            SACCT = readpfile("ACCTCODE").ToString
            SACCT1 = readpfile("ACCTCODE1").ToString
            STATUS.Text = readpfile("STATUS").ToString
            txtcustame.Text = readpfile("custname").ToString
            pfundtxt.Text = "Purpose of Funds : " & readpfile("pfund").ToString
            sofundtxt.Text = "Source of Funds : " & readpfile("sofund").ToString
        End While
        compurfile.Dispose()
        ppconn.Close()
        readpfile.Dispose()
        ppconn.Dispose()

        ' The caller sets STFOUND to False beforehand, so it is still False here only if no row
        ' matched the invoice number.
        If STFOUND = False Then Exit Sub

        purchaseRate = TXpamount / TXpforeign

        purchaseRate = Math.Round(purchaseRate, 4)
        Lrate.Text = "1 " & TXpcurrency & "@" & purchaseRate & opcur
        invoicedate.Value = INVDATE
        CUSTOMER_TYPE.Text = CUSTOMERTYPE
        transaction_type.Text = transactiontype
        txtcustid.Text = txcustid
        pcurrency.Text = TXpcurrency
        pamount.Text = TXpamount
        pforeign.Text = TXpforeign
        pvat.Text = TXpvat
        pcommission.Text = TXpcommission
        ptotalpaid.Text = TXptotalpaid
        prnded.Text = TXprnded
        pdisignal.Text = TXpdisignal
        PREMARKS.Text = TXPREMARKS
        contacts.Text = TXcontacts
        pforeign.Enabled = False
        pcommission.Enabled = False
        pvat.Enabled = False
        ptotalpaid.Enabled = False
        pamount.Enabled = False
        prnded.Enabled = False
        pdisc_rate.Enabled = False
        pcurrency.Enabled = False
        pfigure.Enabled = False
        PREMARKS.Enabled = False
        accts.Text = SACCT
        accts1.Text = SACCT1
        accts.Visible = True
        accts1.Visible = True
        pfigure.Text = purchaseRoundOff
        prnded.Text = Format(TXprnded, "0.00")

    End Sub
    ''' <summary>
    ''' Steps back one purchase invoice. Example: with a counter of 5 it loads "P4". If P4 has no
    ''' row, STFOUND stays False and the handler calls itself to try P3, and so on until the counter
    ''' reaches 1.
    ''' </summary>
    Private Sub TXTBACK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TXTBACK.Click
        Me.CTTIME.Value = Now()
        ' This must be cleared before PURCHFILE runs, because the recursive step below depends on
        ' it to detect a missing invoice.
        STFOUND = False
        Me.ReportViewer3.Visible = False
        Me.ReportViewer2.Visible = False
        Me.dubinvoicerpv.Visible = False

        ' At 1 or below there is nothing earlier to show, so the form is reset through the tab
        ' handler and browsing stops.
        If CDbl(TXTCOUNTER.Text) <= 1 Then
            Call purchsales_Click(Nothing, Nothing)
            STATUS.Text = ""
            Exit Sub
        Else
            TXTCOUNTER.Text = (Val(TXTCOUNTER.Text) - 1)
            txtinvoiceno.Text = "P" & Val(TXTCOUNTER.Text)
            STINV = "P" & Val(TXTCOUNTER.Text)
            PURCHFILE()
            If STFOUND = False Then TXTBACK_Click(Nothing, Nothing)
            ' When the avw box is ticked, each invoice reached is also previewed.
            If Me.avw.CheckState = CheckState.Checked Then
                ppreview()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Steps forward one purchase invoice, skipping missing numbers by calling itself again.
    ''' Example: with invoicecount at 10 and the counter at 8, it loads P9. From 9, the test 9 + 1
    ''' &gt;= 10 resets the form instead, because the slot at invoicecount belongs to a new entry.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.CTTIME.Value = Now()
        invoicedate.Value = Now()
        STFOUND = False
        Me.ReportViewer3.Visible = False
        Me.ReportViewer2.Visible = False
        Me.dubinvoicerpv.Visible = False
        If CDbl(TXTCOUNTER.Text) + 1 >= invoicecount.Text Then
            Call purchsales_Click(Nothing, Nothing)
            STATUS.Text = ""
            Exit Sub
        Else
            TXTCOUNTER.Text = Val(TXTCOUNTER.Text) + 1
            txtinvoiceno.Text = "P" & Val(TXTCOUNTER.Text)
            STINV = "P" & Val(TXTCOUNTER.Text)
            Dim nextCounter As String = Val(TXTCOUNTER.Text)
            PURCHFILE()
            If STFOUND = False Then Button2_Click(Nothing, Nothing)
            If Me.avw.CheckState = CheckState.Checked Then
                ppreview()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Looks up the typed file number, fills both the transaction header and the customer details
    ''' tab, flags duplicate names and ID expiry, then picks a default transaction type.
    ''' </summary>
    Private Sub txtcustid_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcustid.LostFocus
        Dim lookupConn As New MySqlConnection(ConnStr)
        Dim lookupCmd As New MySqlCommand
        lookupCmd.Connection = lookupConn
        ' The form is reset through the tab handler first, so values from an earlier customer do
        ' not linger when the new lookup fails.
        Call purchsales_Click(Nothing, Nothing)
        Dim counts As Decimal = 0.0
        Dim customerFound As Boolean = False
        Dim customerConn As New MySqlConnection(ConnStr)
        Dim customerCmd As New MySqlCommand
        Dim customerReader As MySqlDataReader
        customerCmd = New MySqlCommand("SELECT * FROM CUSTOMER_DETAIL WHERE file_no =@fileno ", customerConn)
        customerCmd.Parameters.AddWithValue("@fileno", txtcustid.Text)
        If customerConn.State = ConnectionState.Closed Then customerConn.Open()
        customerReader = customerCmd.ExecuteReader()
        While customerReader.Read
            STCUSTNAME = customerReader("FIRSTNAMES").ToString & " " & customerReader("SURNAME").ToString
            txtcustame.Text = STCUSTNAME
            CUSTOMER_TYPE.Text = customerReader("CUSTOMER_TYPE").ToString
            contacts.Text = customerReader("telephone_work").ToString & "/" & customerReader("Cell").ToString
            '-----------------customer table--------------------------------------------
            cid.Text = customerReader("fILE_NO").ToString
            csname.Text = customerReader("SURNAME").ToString
            cfname.Text = customerReader("FIRSTNAMES").ToString
            ccustomertype.Text = customerReader("CUSTOMER_TYPE").ToString
            caddress.Text = customerReader("POSTAL_ADDRESS").ToString
            ccell.Text = customerReader("CELL").ToString
            ctel.Text = customerReader("TELEPHONE_WORK").ToString
            cnatinality.Text = customerReader("NATIONALITY").ToString
            txtexpdate.Text = customerReader("REGISTRATION_DATE").ToString
            ' CDate on the registration date text throws if the stored value is empty or not a
            ' date.
            cexpiry.Value = CDate(txtexpdate.Text)
            cemail.Text = customerReader("cemail").ToString
            alstatus.Text = customerReader("alstatus").ToString
            Me.Label47.Text = customerReader("alstatus").ToString

            SAVED.Checked = True
            customerFound = True
        End While

        customerCmd.Dispose()
        customerConn.Close()
        customerReader.Dispose()
        customerConn.Dispose()

        ' A "Normal" status is blanked so the label only shows statuses that need attention.
        If Label47.Text = "Normal" Then Label47.Text = ""

        ' When no customer matches, the customer tab is cleared and opened with the file number
        ' prefilled, and the checks below are skipped.
        If customerFound = False Then
            Me.SAVED.Checked = False
            cid.Text = txtcustid.Text
            csname.Text = "" : cfname.Text = ""
            Me.Label47.Text = ""
            ccustomertype.Text = "" : caddress.Text = ""
            ccell.Text = "" : ctel.Text = ""
            cnatinality.Text = "" : cexpiry.Text = ""
            txtcustame.Text = "" : CUSTOMER_TYPE.Text = ""

            purchsales.SelectTab(cdetails)
            csname.Select() : Exit Sub

        End If

        Dim nameCountConn As New MySqlConnection(ConnStr)
        Dim nameCountCmd As New MySqlCommand
        Dim nameCountReader As MySqlDataReader
        ' Counts customers whose stored name equals "first names + space + surname". A count above
        ' 1 is shown as a warning, such as "3  <name> records found".
        nameCountCmd = New MySqlCommand("SELECT count(CUSTOMER_NAME) FROM CUSTOMER_DETAIL WHERE CUSTOMER_NAME =@custname ", nameCountConn)
        nameCountCmd.Parameters.AddWithValue("@custname", STCUSTNAME)
        If nameCountConn.State = ConnectionState.Closed Then nameCountConn.Open()
        nameCountReader = nameCountCmd.ExecuteReader()
        While nameCountReader.Read
            counts = nameCountReader(0)
        End While

        nameCountCmd.Dispose()
        nameCountConn.Close()
        nameCountReader.Dispose()
        nameCountConn.Dispose()


        If counts > 1 Then
            Me.dupsignal.Text = counts & "  " & txtcustame.Text & " records found"
        Else
            Me.dupsignal.Text = " "
        End If

        Dim pickedDate As Date
        pickedDate = DateTime.ParseExact(invoicedate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        Dim isoDate As String = pickedDate.ToString("yyyy-MM-dd")

        ' This is an ordinal string comparison, so it only orders dates correctly when the stored
        ' text is also in yyyy-MM-dd form. An earlier value raises the expiry warning.
        If txtexpdate.Text < isoDate Then
            signal.Text = "Check ID expiry date"
        Else
            signal.Text = ""
        End If

        ' Bank and Bureau customers default to DIRECT BANK DEPOSIT, Branch to BRANCH TRANSFER, and
        ' Public to cash. Any other type leaves the transaction type as it was. The Public cash
        ' pairing is what the cash limit check in sprint_Click looks for.
        If CUSTOMER_TYPE.Text = "Bank" Then transaction_type.Text = "DIRECT BANK DEPOSIT"
        If CUSTOMER_TYPE.Text = "Branch" Then transaction_type.Text = "BRANCH TRANSFER"
        If CUSTOMER_TYPE.Text = "Public" Then transaction_type.Text = "cash"
        If CUSTOMER_TYPE.Text = "Bureau" Then transaction_type.Text = "DIRECT BANK DEPOSIT"

    End Sub

    Private Sub pdisc_rate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles pdisc_rate.KeyPress
        ' Pressing Enter in the discount rate box moves focus to the total-paid box.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            ptotalpaid.Select()
        End If
    End Sub

End Class
