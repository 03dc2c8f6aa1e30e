' Records bank transfers on the trans form and pages back and forth through saved ones numbered
' BT1, BT2 and so on. DEPOSIT_Click checks the entry, may check the active balance of a currency
' other than opcur, calls trbank and then resets the form through Button8_Click. Button8_Click and
' Button7_Click move the shared TXTCOUNTER up or down, build the invoice number and call
' BTRANSFILE. BTRANSFILE fills the fields from the active or the reversed transaction table and
' sets the shared STFOUND flag. When a number has no record, the navigation handlers call
' themselves again to skip it, and they stop in the new-entry state at either end.
Imports System.Data.Sql
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Imports System.io
Imports MySql.Data.MySqlClient.MySqlConnection
Imports MySql.Data.MySqlClient.MySqlDataAdapter
Imports MySql.Data.MySqlClient.MySqlDataReader
Imports MySql.Data.MySqlClient.MySqlParameter
Imports MySql.Data.MySqlClient
Imports System.Globalization
Partial Public Class trans
    Inherits System.Windows.Forms.Form

    Private Sub DEPOSIT_Click(sender As System.Object, e As System.EventArgs) Handles DEPOSIT.Click
        bincount()
        Dim sqlcomConnection As New MySqlConnection(ConnStr)
        Dim conn As MySqlConnection
        Dim sqlcom As New MySqlCommand
        ' The date box text must be in dd/MM/yyyy form, or ParseExact throws. It is then
        ' reformatted to yyyy-MM-dd so it can be compared with stsysdate; for example 05/03/2024
        ' becomes 2024-03-05.
        Dim invoicedate1 = DateTime.ParseExact(invoicedate.Text, "dd/MM/yyyy",
                                      CultureInfo.InvariantCulture)

        Dim sqlfdate As String = invoicedate1.ToString("yyyy-MM-dd")
        conn = New MySqlConnection(ConnStr)
        Dim sqlcommand As New MySqlCommand

        sqlcom.Connection = sqlcomConnection
        ' When stbacksys is 0, saving is refused if the chosen date differs from the stored system
        ' date.
        If stbacksys = 0 And sqlfdate <> stsysdate Then
            MsgBox("System date is changed . You  are not allowed transact now . Ask Admin for help or you may try loging out and in again")

            Exit Sub
        End If

        CTTIME.Value = Now
        ' The equality test runs before the empty-field tests, so two empty account boxes give the
        ' same-account message.
        If bto.Text = bfrom.Text Then MsgBox(" Error!!!!!!...To and from account cannot be the same") : Exit Sub
        If bto.Text = "" Then
            MsgBox("sellect account")
            Exit Sub
        End If
        If bamount.Text = "" Then
            MsgBox("Enter amount")
            Exit Sub
        End If
        If bfrom.Text = "" Then
            MsgBox("sellect account")
            Exit Sub
        End If
        ' Saving goes ahead only when the counter text equals invoicecount. Otherwise the handler
        ' returns without any message.
        If TXTCOUNTER.Text <> invoicecount.Text Then
            Exit Sub

        End If
        '==================
        '   compare 
        Dim totalinv As Decimal
        ' The stock check is skipped for the opcur currency and for the four listed transfer
        ' types; all of them jump straight to gg.
        If bcurrency.Text = opcur Then GoTo gg
        If btype.Text = "Withdraw" Or btype.Text = "Transfer in" Or btype.Text = "Inter all accounts" Or btype.Text = "Inter assets" Then GoTo gg
        Dim stockConnection As New MySqlConnection(ConnStr)
        Dim sqlcom1 As New MySqlCommand
        sqlcom1.Connection = stockConnection
        ' Adds up bal across ACTIVE rows of PURCHASE_TRANSACTION_currency for the selected
        ' currency, to find how much of that currency is held.
        sqlcom1 = New MySqlCommand("SELECT sum(bal) FROM PURCHASE_TRANSACTION_currency  WHERE   STATUS ='ACTIVE' and TCURRENCY =@cur", stockConnection)
        sqlcom1.Parameters.AddWithValue("@cur", bcurrency.Text)
        If stockConnection.State = ConnectionState.Closed Then stockConnection.Open()
        ' A NULL sum (no active rows) leaves totalinv at zero, so any positive amount is then
        ' refused. Val reads only the leading number of the amount text: "150abc" counts as 150,
        ' which is compared with a total of, say, 120 and refused.
        If Convert.IsDBNull(sqlcom1.ExecuteScalar) Then
            totalinv = Nothing
        Else
            totalinv = sqlcom1.ExecuteScalar()
        End If
        sqlcom1.Dispose()
        stockConnection.Close()
        stockConnection.Dispose()
        '=======================
        If Val(bamount.Text) > totalinv Then
            MsgBox("Stock not enough for this transaction")
            Exit Sub

        Else
        End If
gg:
        '====================================
        '======================================
        DEPOSIT.Enabled = False

        ' DEPOSIT stays disabled from here on. It is enabled again only by the new-entry branches
        ' of Button8_Click and Button7_Click.
        trbank()
        Me.Visible = True
        bcurrency.Text = ""
        bamount.Text = ""
        bfrom.Text = ""
        bto.Text = ""
        btype.Text = ""
        brate.Text = ""
        ' Because the counter was required to equal invoicecount, counter+1 >= invoicecount holds
        ' here unless bincount or trbank changed those values. Button8_Click therefore takes its
        ' new-entry branch.
        Button8_Click(Nothing, Nothing)
        dubinvoicerpv.Visible = False
        ReportViewer3.Visible = False
        ReportViewer2.Visible = True
    End Sub
    ''' <summary>
    ''' Loads transfer txtinvoiceno.Text into the form. STFOUND is never cleared here, so callers
    ''' must set it to False first, or a stale True would skip the reversed-table search and refill
    ''' the fields.
    ''' </summary>
    Private Sub BTRANSFILE()
        Dim cash As Decimal
        '====================== search for the invoice
        Dim TXaccountname As String = ""
        Dim TXpaccount As String = ""
        Dim TXInvoicedate As DateTime
        Dim invtype As String = ""
        Dim cashValue As Decimal : cashValue = 0
        Dim bcon As New MySqlConnection(ConnStr)
        Dim bcmd As New MySqlCommand
        bcmd.Connection = bcon
        Dim reversedConnection As New MySqlConnection(ConnStr)
        Dim sqlcom As New MySqlCommand
        Dim conn As New MySqlConnection(ConnStr)
        Dim debitCmd As New MySqlCommand

        Dim transferRemarks As String
        Dim sqlDReader1 As MySqlDataReader
        transferRemarks = ""
        debitCmd.Connection = conn
        ' Only the DEBIT side of the transfer is read, and Exit Do keeps just the first matching
        ' row.
        debitCmd = New MySqlCommand("SELECT * FROM ACCT_TRANSACTIONS WHERE INVOICE_NO =@inv AND BANKING='DEBIT'", conn)
        debitCmd.Parameters.AddWithValue("@inv", txtinvoiceno.Text)
        If conn.State = ConnectionState.Closed Then conn.Open()
        sqlDReader1 = debitCmd.ExecuteReader
        Do While sqlDReader1.Read
            STFOUND = True
            STINV = sqlDReader1("INVOICE_NO").ToString
            TXInvoicedate = sqlDReader1("TRANSACTION_DATE").ToString
            TXpcurrency = sqlDReader1("DESCR").ToString
            TXpamount = sqlDReader1("DEBITEDs").ToString
            cashValue = sqlDReader1("DEBITED").ToString
            TXaccountname = sqlDReader1("ACCOUNT_NAME").ToString
            TXpaccount = sqlDReader1("PR").ToString
            invtype = sqlDReader1("TYPE").ToString
            transferRemarks = sqlDReader1("tremaks").ToString
            status3.Text = "Active Transaction"
            Exit Do
        Loop

        conn.Close()
        sqlDReader1.Dispose()
        conn.Dispose()
        '===============================  if not there search in reversed forms
        sqlcom.Connection = reversedConnection
        ' Runs only when the active table had no DEBIT row. Both reads yield the same fields, so
        ' only status3 shows which table the record came from.
        If STFOUND = False Then
            sqlcom = New MySqlCommand("SELECT * FROM ACCT_TRANSACTIONS_Reversed WHERE INVOICE_NO =@inv AND BANKING='DEBIT'", reversedConnection)
            sqlcom.Parameters.AddWithValue("@inv", txtinvoiceno.Text)
            If reversedConnection.State = ConnectionState.Closed Then reversedConnection.Open()
            Dim sqlDReader As MySqlDataReader
            sqlDReader = sqlcom.ExecuteReader
            Do While sqlDReader.Read
                STFOUND = True
                STINV = sqlDReader("INVOICE_NO").ToString
                TXInvoicedate = sqlDReader("TRANSACTION_DATE").ToString
                TXpcurrency = sqlDReader("DESCR").ToString
                TXpamount = sqlDReader("DEBITEDs").ToString
                cashValue = sqlDReader("DEBITED").ToString
                TXaccountname = sqlDReader("ACCOUNT_NAME").ToString
                TXpaccount = sqlDReader("PR").ToString
                invtype = sqlDReader("TYPE").ToString
                transferRemarks = sqlDReader("tremaks").ToString
                status3.Text = "Reversed"
                Exit Do
            Loop
            reversedConnection.Close()
            sqlDReader.Dispose()
            reversedConnection.Dispose()
        End If
        If STFOUND = True Then

            invoicedate.Value = TXInvoicedate
            txtinvoiceno.Text = STINV
            bcurrency.Text = TXpcurrency
            bamount.Text = TXpamount
            bfrom.Text = TXpaccount
            bto.Text = TXaccountname
            btype.Text = invtype
            bremarks.Text = transferRemarks
            lfrom.Text = invtype & " " & bcurrency.Text & " from"
        End If
        ' The rate is the DEBITED value divided by the DEBITEDs value. For example, 500 / 100
        ' gives 5. If either value equals Nothing (zero), the rate is shown as 1 and no division
        ' happens.
        If cashValue = Nothing Or TXpamount = Nothing Then brate.Text = 1 Else brate.Text = cashValue / TXpamount
        dpreview()

    End Sub

    ''' <summary>
    ''' Steps forward. With TXTCOUNTER 3 and invoicecount 6, it loads BT4. If BT4 is missing it
    ''' recurses to BT5. At counter 5, 5+1 &gt;= 6, so it switches to new-entry mode. The highest
    ''' number it loads is therefore invoicecount-1.
    ''' </summary>
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click

        STFOUND = False

        ' This is the new-entry branch. It calls purchsales_Click and re-enables DEPOSIT, but it
        ' does not change TXTCOUNTER itself.
        If Val(TXTCOUNTER.Text) + 1 >= Val(invoicecount.Text) Then
            purchsales_Click(Nothing, Nothing)
            status3.Text = ""
            DEPOSIT.Enabled = True
            DEPOSIT.Visible = True
            bamount.Text = 0
            invoicedate.Value = Now
            dubinvoicerpv.Visible = False
            ReportViewer3.Visible = False
            ReportViewer2.Visible = False
        Else
            TXTCOUNTER.Text = Val(TXTCOUNTER.Text) + 1
            txtinvoiceno.Text = "BT" & Val(TXTCOUNTER.Text)
            STINV = "BT" & Val(TXTCOUNTER.Text)
            Dim TXTCOUNTER1 As String = Val(TXTCOUNTER.Text)

            '=================
            BTRANSFILE()

            '====================================
            '======================================
            DEPOSIT.Enabled = False
            DEPOSIT.Visible = False
            If avw.CheckState = CheckState.Checked Then
                dubinvoicerpv.Visible = False
                ReportViewer3.Visible = False
                ReportViewer2.Visible = True

            End If
            ' A missing number causes a recursive call, so the recursion depth grows with the
            ' length of a gap of unused numbers.
            If STFOUND = True Then
            Else
                Button8_Click(Nothing, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Steps backward, mirroring Button8_Click. From counter 3 it tries BT2, then BT1. At counter 1
    ''' it falls into new-entry mode, so BT1 is the lowest number it loads.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        STFOUND = False

        ' TXTCOUNTER.Text is compared with a number here, so the text is converted to a number
        ' before the test.
        If TXTCOUNTER.Text <= 1 Then
            purchsales_Click(Nothing, Nothing)
            status3.Text = ""
            DEPOSIT.Enabled = True
            DEPOSIT.Visible = True
            bamount.Text = 0
            dubinvoicerpv.Visible = False
            ReportViewer3.Visible = False
            ReportViewer2.Visible = False
            invoicedate.Value = Now
        Else
            TXTCOUNTER.Text = Val(TXTCOUNTER.Text) - 1
            txtinvoiceno.Text = "BT" & Val(TXTCOUNTER.Text)
            STINV = "BT" & Val(TXTCOUNTER.Text)
            BTRANSFILE()
            '====================================
            '======================================
            DEPOSIT.Enabled = False
            DEPOSIT.Visible = False
            If avw.CheckState = CheckState.Checked Then
                dubinvoicerpv.Visible = False
                ReportViewer3.Visible = False
                ReportViewer2.Visible = True
            End If
            ' An empty result causes a recursive call, which keeps stepping down until a record
            ' loads or the counter reaches 1.
            If STFOUND = True Then
            Else
                Button7_Click(Nothing, Nothing)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Hiding the accts form and then showing it re-displays it even when it is already open.
    ''' </summary>
    Private Sub Label29_Click(sender As Object, e As EventArgs)
        accts.Hide()
        accts.Show()
    End Sub

End Class
