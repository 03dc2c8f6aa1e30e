' Runs the banking side of the trans form, where choosing a transaction type and currency reloads
' the account lists and fixes which side of the entry is the till or the foreign-currency stock.
' Saving posts the entry and prints a receipt. bcurrency_LostFocus, also reached from
' btype_LostFocus, calls bbank to set curcur and the form fields, then reads the rate for curcur
' from MCURRENCY into brate. trbank relies on that state: it reads the type, currency, rate and
' the fixed texts in bfrom and bto to write a debit row and a credit row to ACCT_TRANSACTIONS,
' adjust currency stock and store the banking invoice counter. dpreview then fills ReportViewer2's
' parameters from the same fields before the receipt is exported and printed.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports System.Drawing.Drawing2D
Partial Public Class trans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills ACCTDST.accts1 and ACCTDST.accts for the chosen currency and type, then sets the
    ''' captions, fixed texts and enabled state of the entry fields. It writes nothing to the
    ''' database. It leaves curcur set for bcurrency_LostFocus, which calls this first and then
    ''' looks up that currency's rate.
    ''' </summary>
    Private Sub bbank()

        Dim mconnection As New MySqlConnection(ConnStr)
        Dim cmd3 As New MySqlCommand
        cmd3.Connection = mconnection

        ' DEPOSIT starts from the rbanking flag; bcurrency_LostFocus may change it afterwards for
        ' a currency whose MCURRENCY row is not marked home.
        If rbanking = False Then
            DEPOSIT.Enabled = False
        Else
            DEPOSIT.Enabled = True
        End If

        ' curcur is taken before the "All" default below, so an empty currency queries with an
        ' empty acur, not "All". Pay out runs in the home currency, so its lists are loaded for it.
        curcur = bcurrency.Text
        If btype.Text = "Pay out" Then
            curcur = opcur
        End If
        bcurrency.Enabled = True

        If bcurrency.Text = "" Then
            bcurrency.Text = "All"
        End If
        ' Both tables are cleared before refilling, so switching currency leaves no rows of the
        ' previous currency in the lists.
        ACCTDST.accts1.Clear()
        ACCTDST.accts.Clear()
        Dim connection As MySqlConnection
        connection = New MySqlConnection(ConnStr)
        ' For a foreign currency both lists hold every account in that currency. For the home
        ' currency both are limited to Asset accounts, except in two cases: Pay out puts Expenses
        ' in accts1 and Asset in accts, and Inter all accounts drops the category filter. Pay out
        ' always takes the home-currency branch because curcur was forced to opcur above.
        sql = "SELECT cat,subcat,name FROM ACCTS where acur=@acur"
        Dim sql1 = "SELECT cat,subcat,name FROM ACCTS where acur=@acur"
        If curcur = opcur Then
            sql = "SELECT cat,subcat,name FROM ACCTS where acur=@acur and cat='Asset'"
            sql1 = "SELECT cat,subcat,name FROM ACCTS where acur=@acur and cat='Asset'"

            If btype.Text = "Pay out" Then
                sql = "SELECT cat,subcat,name FROM ACCTS where acur=@acur and cat='Expenses'"
                sql1 = "SELECT cat,subcat,name FROM ACCTS where acur=@acur and cat='Asset'"
            End If
            If btype.Text = "Inter all accounts" Then
                sql = "SELECT cat,subcat,name FROM ACCTS where acur=@acur "
                sql1 = "SELECT cat,subcat,name FROM ACCTS where acur=@acur "

            End If

        End If

        ' Both adapters share one connection that starts closed; Fill opens and closes it itself,
        ' so no explicit Open is needed.
        da = New MySqlDataAdapter(sql, connection)
        da.SelectCommand.Parameters.AddWithValue("@acur", curcur)
        Dim cb As New MySqlCommandBuilder(da)
        da.Fill(ACCTDST.accts1)

        da = New MySqlDataAdapter(sql1, connection)
        da.SelectCommand.Parameters.AddWithValue("@acur", curcur)
        Dim cb1 As New MySqlCommandBuilder(da)
        da.Fill(ACCTDST.accts)

        cb.Dispose()
        cb1.Dispose()
        connection.Close()
        connection.Dispose()

        ' Each type fixes one side to the literal "Local currency @ till" for the home currency or
        ' "Foreign currency" otherwise, and leaves the other side free. trbank matches these exact
        ' strings to decide which MCURRENCY stock to raise or lower, so rewording them here stops
        ' the stock updates. Deposit and Transfer out draw from the till or stock through bfrom,
        ' while Withdraw and Transfer in put money there through bto.
        If btype.Text = "Deposit" Then
            If curcur = opcur Then
                lfrom.Text = "Deposit " & curcur & " from"
                bfrom.Text = "Local currency @ till"
                bto.Text = ""
                bfrom.Enabled = False
                bto.Enabled = True
                ' The home currency converts at 1, so the rate is pinned and locked. In the
                ' foreign branches brate is left for bcurrency_LostFocus to fill from MCURRENCY.
                brate.Text = 1
                brate.Enabled = False

            Else
                lfrom.Text = "Deposit " & curcur & " from"
                bfrom.Text = "Foreign currency"
                bto.Text = ""
                bfrom.Enabled = False
                bto.Enabled = True


            End If
            lto.Text = "Debit account"
            DEPOSIT.Text = " Deposit " & curcur


        End If

        If btype.Text = "Withdraw" Then
            If curcur = opcur Then
                lfrom.Text = "Withdraw " & curcur & " from"
                bto.Text = "Local currency @ till"
                bfrom.Text = ""
                bto.Enabled = False
                bfrom.Enabled = True
                brate.Text = 1
                brate.Enabled = False

            Else
                lfrom.Text = "Withdraw " & curcur & " from"
                bto.Text = "Foreign currency"
                bfrom.Text = ""
                bto.Enabled = False
                bfrom.Enabled = True


            End If
            lto.Text = "Debit account"
            DEPOSIT.Text = " withdraw " & curcur


        End If
        If btype.Text = "Transfer out" Then
            If curcur = opcur Then
                lfrom.Text = "Transfer " & curcur & " from"
                bfrom.Text = "Local currency @ till"
                bto.Text = ""
                bfrom.Enabled = False
                bto.Enabled = True
                brate.Text = 1
                brate.Enabled = False


            Else
                lfrom.Text = "Transfer " & curcur & " from"
                bfrom.Text = "Foreign currency"
                bto.Text = ""
                bfrom.Enabled = False
                bto.Enabled = True
            End If
            lto.Text = "Debit account"
            DEPOSIT.Text = " Transfer out " & curcur


        End If
        If btype.Text = "Transfer in" Then
            If curcur = opcur Then
                lfrom.Text = "Transfer " & curcur & " from"
                lto.Text = "Debit account"
                bto.Text = "Local currency @ till"
                bfrom.Text = ""
                bto.Enabled = False
                bfrom.Enabled = True
                brate.Text = 1
                brate.Enabled = False
            Else
                lfrom.Text = "Transfer " & curcur & " from"
                bto.Text = "Foreign currency"
                bfrom.Text = ""
                bto.Enabled = False
                bfrom.Enabled = True
                lto.Text = "Debit account"
            End If
            DEPOSIT.Text = " Transfer  in  " & curcur
        End If
        ' Pay out is held to the home currency by locking the currency box to opcur. trbank
        ' rereads bcurrency.Text, so it posts in the same currency the lists were loaded for. Both
        ' sides stay editable even though bfrom is prefilled with the till.
        If btype.Text = "Pay out" Then
            curcur = opcur
            bcurrency.Enabled = False
            bcurrency.Text = opcur
            lfrom.Text = "Pay in " & curcur & " from"
            lto.Text = "Debit  account"
            bto.Text = ""
            bfrom.Text = "Local currency @ till"
            bto.Enabled = True
            bfrom.Enabled = True
            brate.Text = 1
            brate.Enabled = False
            DEPOSIT.Text = "Pay Out"

        End If
        ' The two Inter types set neither side to a stock literal, so trbank's stock updates only
        ' run for them if a side holds one of those texts. The rate of 1 set here is overwritten
        ' by bcurrency_LostFocus right after bbank returns.
        If btype.Text = "Inter assets" Then

            bcurrency.Enabled = True
            lfrom.Text = "Transfer " & curcur & " from"

            lto.Text = "Debit account"
            bto.Text = ""
            bfrom.Text = ""
            bto.Enabled = True
            bfrom.Enabled = True
            brate.Text = 1
            brate.Enabled = False

            DEPOSIT.Text = curcur & " inter a/c Transfer "

        End If
        If btype.Text = "Inter all accounts" Then

            bcurrency.Enabled = True
            lfrom.Text = "Transfer " & curcur & " from"
            lto.Text = "Debit account"
            bto.Text = ""
            bfrom.Text = ""
            bto.Enabled = True
            bfrom.Enabled = True
            brate.Text = 1
            brate.Enabled = False

            DEPOSIT.Text = " Transfer " & curcur

        End If

        GC.Collect()
    End Sub
    ''' <summary>
    ''' Refreshes the form for the current currency and type, then reads the rate for curcur.
    ''' Because bbank runs first, curcur is opcur for Pay out and otherwise the currency text as it
    ''' stood before any "All" default. If no MCURRENCY row matches, the loop never runs, brate
    ''' shows 0 and the currency is treated as not home.
    ''' </summary>
    Private Sub bcurrency_LostFocus(sender As Object, e As System.EventArgs) Handles bcurrency.LostFocus

        Dim mconnection As New MySqlConnection(ConnStr)

        Dim mcmd As New MySqlCommand
        mcmd.Connection = mconnection

        Dim rateReader As MySqlDataReader
        Dim rateInverted, isHomeCurrency As Boolean
        Dim buyRate, shownRate As Decimal
        bbank()
        mcmd.CommandText = "SELECT * FROM MCURRENCY WHERE CURRENCY_SYMBOL =@symbol"
        mcmd.Parameters.AddWithValue("@symbol", curcur)
        If mconnection.State = ConnectionState.Closed Then
            mconnection.Open()
        End If
        rateReader = mcmd.ExecuteReader()

        ' Only the first matching row is read, because Exit While stops after it; the reader is
        ' disposed after its connection is closed.
        While rateReader.Read
            buyRate = (rateReader("BRATE1").ToString())
            rateInverted = CBool(rateReader("format"))
            isHomeCurrency = CBool(rateReader("home"))

            Exit While
        End While
        mconnection.Close()
        rateReader.Dispose()
        mconnection.Dispose()
        ' When format is set, the stored BRATE1 is inverted before use, e.g. BRATE1 0.08 becomes
        ' 1/0.08 = 12.5. Either way the shown rate is rounded to 4 places, so 12.34567 becomes
        ' 12.3457, and trbank multiplies the amount by this rounded text.
        If rateInverted = True Then
            buyRate = 1 / buyRate
            shownRate = Math.Round(buyRate, 4)

        Else
            shownRate = Math.Round(buyRate, 4)

        End If
        brate.Text = shownRate
        ' The home currency keeps the rate locked. For any other currency the rate is editable
        ' only for Withdraw and Transfer in, the two types that trbank records in
        ' PURCHASE_TRANSACTION_currency together with that rate.
        If isHomeCurrency Then
            brate.Enabled = False
        Else
            If btype.Text = "Withdraw" Or btype.Text = "Transfer in" Then
                brate.Enabled = True
            Else
                brate.Enabled = False
            End If
            ' Deposit and Withdraw in a non-home currency disable DEPOSIT and show a warning.
            ' Every other type re-enables DEPOSIT, replacing whatever bbank set from rbanking.
            If btype.Text = "Withdraw" Or btype.Text = "Deposit" Then

                DEPOSIT.Enabled = False
                MsgBox("You may not be able to deposit or withdraw  foreign currency. Use transfer in or out instead")

            Else
                DEPOSIT.Enabled = True

            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the type box reruns the full refresh and rate lookup, since the lists, captions and
    ''' rate editability all depend on the type.
    ''' </summary>
    Private Sub btype_LostFocus(sender As Object, e As System.EventArgs) Handles btype.LostFocus
        bcurrency_LostFocus(Nothing, Nothing)
    End Sub
    Private Sub btype_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles btype.SelectedIndexChanged
    End Sub

    Private Sub bcurrency_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles bcurrency.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Saves the entry shown on the form as a pair of ACCT_TRANSACTIONS rows sharing txtinvoiceno,
    ''' adjusts till or foreign-currency stock, stores the invoice counter and prints the receipt.
    ''' It relies on bbank and bcurrency_LostFocus having already set bfrom, bto and brate for the
    ''' current type and currency.
    ''' </summary>
    Private Sub trbank()

        ' the banking code to save deposits -withdrawals-transfers
        Dim mydate As DateTime = DateTime.ParseExact(invoicedate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        ' ParseExact throws a FormatException if invoicedate.Text is not in dd/MM/yyyy form,
        ' before anything is written. The parsed date is then rewritten as yyyy-MM-dd for the
        ' MySQL inserts.
        Dim formattedDate1 As String = mydate.ToString("yyyy-MM-dd")

        Dim cmd2 As MySqlCommand
        Dim amt As Decimal
        curcur = bcurrency.Text

        ' amt is the home-currency value: Val of the amount times Val of the rate, so 100 at rate
        ' 12.5 gives 1250. Val reads non-numeric text as 0, so a blank rate makes amt 0.
        amt = Val(bamount.Text) * Val(brate.Text)

        ' Only entries in a currency other than opcur get extra handling here. Withdraw and
        ' Transfer in add a PURCHASE_TRANSACTION_currency row, the Inter types add nothing, and
        ' the remaining types check cash first.
        If bcurrency.Text <> opcur Then
            'operation on foreign currency
            If btype.Text = "Withdraw" Or btype.Text = "Transfer in" Then

                Dim connection1 As New MySqlConnection(ConnStr)
                Dim cmd1 As New MySqlCommand
                cmd1.Connection = connection1

                ' QTY, PULA and TOTAL carry the converted amt, while AMOUNT and bal carry the raw
                ' foreign amount, and fee and hideratE both carry the rate. With 100 at 12.5 that
                ' stores 1250 against 100.
                cmd1 = New MySqlCommand("INSERT INTO PURCHASE_TRANSACTION_currency (STATUS,INVOICE_NO,sold, TDATE,CUSTOMER_TYPE,TRANSACTION_TYPE,ID_NO,SALES_OPTION,tcurrency,QTY,FEE,AMOUNT,VAT_AMOUNT,commission,hideratE,PULA,RNDOFF,TOTAL,TTIME,USER,DISC,REMARKS,CONTACT,custname,soldfig,bal,ACCTCODE,ACCTCODE1,termid,upload)VALUES (@STATUS,@INVOICE_NO,@sold, @TDATE,@CUSTOMER_TYPE,@TRANSACTION_TYPE,@ID_NO,@SALES_OPTION,@tcurrency,@QTY,@fee,@AMOUNT,@VAT_AMOUNT,@commission,@hideratE,@PULA,@RNDOFF,@TOTAL,@TTIME,@USER,@DISC,@REMARKS,@CONTACT,@custname,@soldfig,@bal,@ACCT,@ACCT1,@termid,@upload)", connection1)
                cmd1.Parameters.AddWithValue("@STATUS", "ACTIVE")
                cmd1.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
                cmd1.Parameters.AddWithValue("@sold", False)
                cmd1.Parameters.AddWithValue("@TDATE", formattedDate1)
                cmd1.Parameters.AddWithValue("@CUSTOMER_TYPE", "inhouse")
                'transfer
                cmd1.Parameters.AddWithValue("@TRANSACTION_TYPE", "transfer")
                cmd1.Parameters.AddWithValue("@ID_NO", "in0000")
                cmd1.Parameters.AddWithValue("@SALES_OPTION", True)
                cmd1.Parameters.AddWithValue("@tcurrency", curcur)
                cmd1.Parameters.AddWithValue("@QTY", amt)
                cmd1.Parameters.AddWithValue("@fee", Val(brate.Text))
                cmd1.Parameters.AddWithValue("@AMOUNT", bamount.Text)
                cmd1.Parameters.AddWithValue("@VAT_AMOUNT", 0)
                cmd1.Parameters.AddWithValue("@commission", 0)
                cmd1.Parameters.AddWithValue("@hideratE", Val(brate.Text))
                cmd1.Parameters.AddWithValue("@PULA", amt)
                cmd1.Parameters.AddWithValue("@RNDOFF", 0)
                cmd1.Parameters.AddWithValue("@TOTAL", amt)
                cmd1.Parameters.AddWithValue("@Ttime", CTTIME.Value)
                cmd1.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
                cmd1.Parameters.AddWithValue("@DISC", pdisignal.Text)
                cmd1.Parameters.AddWithValue("@REMARKS", "dep")
                cmd1.Parameters.AddWithValue("@CONTACT", "000")
                cmd1.Parameters.AddWithValue("@Custname", btype.Text)
                cmd1.Parameters.AddWithValue("@soldfig", 0)
                cmd1.Parameters.AddWithValue("@bal", bamount.Text)
                cmd1.Parameters.AddWithValue("@ACCT", accts.Text)
                cmd1.Parameters.AddWithValue("@ACCT1", accts1.Text)
                cmd1.Parameters.AddWithValue("@Termid", Login.Termid.Text)
                cmd1.Parameters.AddWithValue("@upload", False)

                If connection1.State = ConnectionState.Closed Then
                    connection1.Open()
                End If
                cmd1.ExecuteNonQuery()
                connection1.Close()
                cmd1.Dispose()
                connection1.Dispose()
            ElseIf btype.Text = "Inter all accounts" Or btype.Text = "Inter assets" Then

            Else

                ' After fhandcash runs, the amount is compared with cash.Text. If it is larger,
                ' the method returns before any insert or update, so nothing is posted.
                fhandcash()

                If Val(bamount.Text) > Val(cash.Text) Then
                    MsgBox("cash at hand less")
                    Exit Sub
                End If

                BALFW = Val(bamount.Text)

                transvalue()

                SREMARKS.Text = smark

            End If

        End If


        ' Each statement from here on opens its own connection, with no transaction around them,
        ' so an exception part-way through leaves the earlier rows and stock changes in place.
        Dim connection2 As MySqlConnection

        '//////debit acct  //////////////////////////////////////////////////////////////////////////////////////////

        connection2 = New MySqlConnection(ConnStr)
        cmd2 = New MySqlCommand
        cmd2.Connection = connection2

        ' In the debit row, DEBITED holds amt, DEBITEDs holds the raw amount, ACCOUNT_NAME is bto
        ' and PR names the opposite account, bfrom.
        cmd2 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,DEBITED,DEBITEDs,ACCOUNT_NAME,bBY,BANKING,PR,Type,Termid,upload,intert,user,tremaks)VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@DEBITED,@DEBITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@Termid,@upload,@intert,@user,@tremaks)", connection2)
        cmd2.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        cmd2.Parameters.AddWithValue("@TRANSACTION_DATE", formattedDate1)
        cmd2.Parameters.AddWithValue("@DESCR", curcur)
        '''''
        cmd2.Parameters.AddWithValue("@DEBITED", amt)
        cmd2.Parameters.AddWithValue("@DEBITEDs", bamount.Text)
        cmd2.Parameters.AddWithValue("@ACCOUNT_NAME", bto.Text)
        '''''
        cmd2.Parameters.AddWithValue("@BY", Login.UsernameTextBox.Text)
        cmd2.Parameters.AddWithValue("@BANKING", "DEBIT")
        cmd2.Parameters.AddWithValue("@PR", bfrom.Text)
        cmd2.Parameters.AddWithValue("@Type", btype.Text)
        cmd2.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        cmd2.Parameters.AddWithValue("@upload", False)
        cmd2.Parameters.AddWithValue("@intert", False)
        cmd2.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        cmd2.Parameters.AddWithValue("@tremaks", bremarks.Text)
        If connection2.State = ConnectionState.Closed Then
            connection2.Open()
        End If
        cmd2.ExecuteNonQuery()
        connection2.Close()
        connection2.Dispose()

        '/////////////////credit acct//////////////////////////////
        Dim connection3 As New MySqlConnection(ConnStr)
        Dim cmd3 As New MySqlCommand
        cmd3.Connection = connection3

        ' The column list names CREDITED and CREDITEDS while the parameters keep the debit names.
        ' Values bind by position in VALUES, so amt lands in CREDITED and the raw amount in
        ' CREDITEDS. ACCOUNT_NAME and PR are swapped relative to the debit row.
        cmd3 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,CREDITED,CREDITEDS,ACCOUNT_NAME,bBY,BANKING,PR,Type,Termid,upload,intert,user,tremaks)VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@DEBITED,@DEBITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@Termid,@upload,@intert,@user,@tremaks)", connection3)
        cmd3.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        cmd3.Parameters.AddWithValue("@TRANSACTION_DATE", formattedDate1)
        cmd3.Parameters.AddWithValue("@DESCR", curcur)
        '''''
        cmd3.Parameters.AddWithValue("@DEBITED", amt)
        cmd3.Parameters.AddWithValue("@DEBITEDs", bamount.Text)
        cmd3.Parameters.AddWithValue("@ACCOUNT_NAME", bfrom.Text)
        '''''
        cmd3.Parameters.AddWithValue("@BY", Login.UsernameTextBox.Text)
        cmd3.Parameters.AddWithValue("@BANKING", "CREDIT")
        cmd3.Parameters.AddWithValue("@PR", bto.Text)
        cmd3.Parameters.AddWithValue("@Type", btype.Text)
        cmd3.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        cmd3.Parameters.AddWithValue("@upload", False)
        cmd3.Parameters.AddWithValue("@intert", False)
        cmd3.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        cmd3.Parameters.AddWithValue("@tremaks", bremarks.Text)
        If connection3.State = ConnectionState.Closed Then
            connection3.Open()
        End If
        cmd3.ExecuteNonQuery()
        connection3.Close()
        connection3.Dispose()

        ' Stock moves use the raw amount, not amt, on the MCURRENCY row for curcur. A
        ' foreign-currency source is reduced and a foreign-currency target is increased.
        If bfrom.Text = "Foreign currency" Then
            Dim connection5 As New MySqlConnection(ConnStr)
            Dim cmd5 As New MySqlCommand
            cmd5.Connection = connection5
            cmd5 = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK-@amount)WHERE CURRENCY_SYMBOL=@symbol", connection5)
            cmd5.Parameters.AddWithValue("@amount", bamount.Text)
            cmd5.Parameters.AddWithValue("@symbol", curcur)
            If connection5.State = ConnectionState.Closed Then
                connection5.Open()
            End If
            cmd5.ExecuteNonQuery()
            connection5.Close()
            connection5.Dispose()
        End If
        If bto.Text = "Foreign currency" Then
            Dim connection6 As New MySqlConnection(ConnStr)
            Dim cmd6 As New MySqlCommand
            cmd6.Connection = connection6
            cmd6 = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK+@amount)WHERE CURRENCY_SYMBOL=@symbol", connection6)
            cmd6.Parameters.AddWithValue("@amount", bamount.Text)
            cmd6.Parameters.AddWithValue("@symbol", curcur)
            If connection6.State = ConnectionState.Closed Then
                connection6.Open()
            End If
            cmd6.ExecuteNonQuery()
            connection6.Close()
            connection6.Dispose()


        End If
        ' The till row is found by HOME=1 rather than by symbol. It goes up when the till is the
        ' target and down when it is the source; at rate 1 the raw amount equals amt.
        If bto.Text = "Local currency @ till" Then

            Dim connection7 As New MySqlConnection(ConnStr)
            Dim cmd7 As New MySqlCommand
            cmd7.Connection = connection7
            cmd7 = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK+@amount)" & " " & "WHERE HOME=1", connection7)
            cmd7.Parameters.AddWithValue("@amount", bamount.Text)
            If connection7.State = ConnectionState.Closed Then
                connection7.Open()
            End If
            cmd7.ExecuteNonQuery()
            connection7.Close()
            connection7.Dispose()

        End If
        If bfrom.Text = "Local currency @ till" Then

            Dim connection8 As New MySqlConnection(ConnStr)
            Dim cmd8 As New MySqlCommand
            cmd8.Connection = connection8
            cmd8 = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK-@amount)" & " " & "WHERE HOME=1", connection8)
            cmd8.Parameters.AddWithValue("@amount", bamount.Text)
            If connection8.State = ConnectionState.Closed Then
                connection8.Open()
            End If
            cmd8.ExecuteNonQuery()
            connection8.Close()
            connection8.Dispose()

        End If

        'update invoicecount
        Dim connection4 As New MySqlConnection(ConnStr)
        Dim cmd4 As New MySqlCommand
        cmd4.Connection = connection4
        ' With no WHERE clause, this writes the current counter into BTRANSFERinvoice on every row
        ' of invoicecount. The box is then advanced by converting its text for the addition, so
        ' "41" becomes 42.
        cmd4 = New MySqlCommand("UPDATE invoicecount SET BTRANSFERinvoice =@count", connection4)
        cmd4.Parameters.AddWithValue("@count", invoicecount.Text)

        If connection4.State = ConnectionState.Closed Then
            connection4.Open()
        End If
        cmd4.ExecuteNonQuery()
        connection4.Close()
        connection4.Dispose()
        invoicecount.Text = invoicecount.Text + 1
        ' status3 is set before dpreview, which passes it to the report as Rstates.
        status3.Text = "-"
        ' dpreview must set the parameters before Export renders ReportViewer2.LocalReport, so the
        ' printed receipt shows this entry; the page index is reset to 0 before Print.
        dpreview()
        Export(ReportViewer2.LocalReport)
        m_currentPageIndex = 0
        Print()
        ' After printing, each stream in m_streams is closed and the field is cleared, so the next
        ' Export starts from Nothing.
        If m_streams Is Nothing = False Then
            For Each stream As Stream In m_streams
                stream.Close()
            Next
            m_streams = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Sets ReportViewer2's receipt parameters from the form fields and refreshes the viewer.
    ''' trbank calls it after posting and before Export. LocalReport.SetParameters rejects a name
    ''' the report does not define, so these names must match the report definition.
    ''' </summary>
    Private Sub dpreview()

        GC.Collect()
        sletterhd()

        Dim dname, amountCaption As String
        ' dname combines the type, the logged-in user and a signature line. amountCaption pairs
        ' the currency with the raw amount, such as "USD : 100", not the converted amt.
        dname = btype.Text & " by " & Login.UsernameTextBox.Text & vbCrLf & vbCrLf & "Sign : ............."
        amountCaption = bcurrency.Text & " : " & bamount.Text
        Dim receiptparameters As New List(Of ReportParameter)
        Dim amountparameters As New List(Of ReportParameter)
        Dim dnameparameters As New List(Of ReportParameter)
        Dim pdateparameters As New List(Of ReportParameter)
        Dim ptimeparameters As New List(Of ReportParameter)
        Dim drnameparameters As New List(Of ReportParameter)
        Dim crnameparameters As New List(Of ReportParameter)
        ' The date comes from invoicedate.Value here, while trbank parsed invoicedate.Text. Each
        ' parameter goes through its own SetParameters call.
        pdateparameters.Add(New ReportParameter("pdate", invoicedate.Value.Date))
        ReportViewer2.LocalReport.SetParameters(pdateparameters)

        ptimeparameters.Add(New ReportParameter("ptime", CTTIME.Value))
        ReportViewer2.LocalReport.SetParameters(ptimeparameters)
        amountparameters.Add(New ReportParameter("pfinpar", amountCaption))
        ReportViewer2.LocalReport.SetParameters(amountparameters)
        dnameparameters.Add(New ReportParameter("dname", dname))
        ReportViewer2.LocalReport.SetParameters(dnameparameters)
        ' drname is the debit account (bto) and crname the credit account (bfrom), matching
        ' ACCOUNT_NAME in the two ACCT_TRANSACTIONS rows.
        drnameparameters.Add(New ReportParameter("drname", bto.Text))
        ReportViewer2.LocalReport.SetParameters(drnameparameters)
        crnameparameters.Add(New ReportParameter("crname", bfrom.Text))
        ReportViewer2.LocalReport.SetParameters(crnameparameters)
        '''''''''''''''''''''''''''''
        receiptparameters.Add(New ReportParameter("Receiptno", txtinvoiceno.Text))
        ReportViewer2.LocalReport.SetParameters(receiptparameters)
        '''''''''''''''''''''''''''

        Dim rstparameters As New List(Of ReportParameter)

        rstparameters.Add(New ReportParameter("Rstates", status3.Text))
        ReportViewer2.LocalReport.SetParameters(rstparameters)

        ReportViewer2.RefreshReport()
    End Sub

End Class
