' Handles the purchase side of the trans form: it prices a currency purchase from stored rates,
' reverses a saved purchase, and steps through sales invoices. Entering the paid total reads the
' MCURRENCY row for the chosen currency and fills the foreign amount. A reversal first checks
' status, rights and ownership. If part of the lot has already been sold, it moves that quantity
' onto other active lots of the same currency through transvalue, which takes BALFW as input and
' leaves its results in the form fields stcos and smark. It then adjusts stock, marks the purchase
' row Reversed and deletes its account rows.
Imports MySql.Data.MySqlClient
Partial Public Class trans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On Enter, picks one buy rate from the currency row and may replace it with a discount rate
    ''' kept inside the rate-lock band. It then divides the local total paid by that rate to fill
    ''' pforeign, runs pfcode with the new amount in place, and moves focus to the commission box.
    ''' </summary>
    Private Sub ptotalpaid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ptotalpaid.KeyPress
        If e.KeyChar = Chr(13) Then
            Dim currencySymbol, invoicexx As String

            Dim cashRate, chequeRate, rateLockPercent As Decimal
            Dim amt As Integer, conv As Long
            Dim conn As MySqlConnection


            Dim command As MySqlCommand
            Dim reader As MySqlDataReader
            Dim cashSellRate, chequeSellRate As Decimal
            Dim readin, branchRate, rate, commissionRate, Bcom, listRate, reUSDsell, bankTransferRate, branchSellRate, bankSellRate, vatPercent As Decimal
            currencySymbol = pcurrency.Text

            conn = New MySqlConnection(ConnStr)

            command = New MySqlCommand
            command.Connection = conn
            ' Every matching row overwrites the variables in the loop below, so the last row read
            ' wins. If no row matches, every rate stays zero.
            command.CommandText = "SELECT * FROM MCURRENCY WHERE CURRENCY_SYMBOL =@symbol "
            command.Parameters.AddWithValue("@symbol", currencySymbol)
            If (conn.State = ConnectionState.Closed) Then
                conn.Open()
            End If
            reader = command.ExecuteReader()

            Do While reader.Read
                ' pformat is a form field rather than a local, so the flag read here is still set
                ' after this handler ends. Each column is read as text and converted implicitly to
                ' Decimal.
                pformat = reader.Item("format").ToString()
                cashRate = reader.Item("Brate1").ToString()
                chequeRate = reader.Item("Brate2").ToString()
                branchRate = reader.Item("Brate3").ToString()
                bankTransferRate = reader.Item("Brate4").ToString()
                cashSellRate = reader.Item("srate1").ToString()
                chequeSellRate = reader.Item("srate2").ToString()
                branchSellRate = reader.Item("srate3").ToString()
                bankSellRate = reader.Item("srate4").ToString()
                vatPercent = reader.Item("VAT_PERCENT").ToString()
                rateLockPercent = reader.Item("ratelock").ToString
                commissionRate = reader.Item("commission").ToString
                Bcom = reader.Item("Bcommission").ToString

            Loop

            conn.Close()
            reader.Dispose()
            conn.Dispose()

            ' With pformat True, the list rate is the reciprocal of the stored buy rate, so a
            ' stored 0.8 gives 1.25. Otherwise the stored rate is used as it is. In both branches
            ' Cheque uses Brate2, Direct Bank Transfer uses Brate4 and Branch Transfer uses
            ' Brate3. Any other transaction type text falls through to the cash rate, Brate1.
            If pformat = True Then
                If transaction_type.Text = "Cheque" Then
                    listRate = 1 / chequeRate
                    ' Only the label shows the 4-place rounding. listRate keeps full
                    ' precision for the margin and amount below.
                    rate = Math.Round(listRate, 4)
                    Lrate.Text = "1 " & curcur & "@" & (rate) & " " & opcur
                ElseIf transaction_type.Text = "Direct Bank Transfer" Then
                    listRate = 1 / bankTransferRate
                    rate = Math.Round(listRate, 4)
                    Lrate.Text = "1 " & curcur & "@" & (rate) & " " & opcur

                ElseIf transaction_type.Text = "Branch Transfer" Then
                    listRate = 1 / branchRate
                    rate = Math.Round(listRate, 4)
                    Lrate.Text = "1 " & curcur & "@" & (rate) & " " & opcur

                Else 'cash'
                    listRate = 1 / cashRate
                    rate = Math.Round(listRate, 4)
                    Lrate.Text = "1 " & curcur & "@" & (rate) & " " & opcur
                End If
            Else
                If transaction_type.Text = "Cheque" Then
                    listRate = chequeRate
                    rate = Math.Round(listRate, 4)
                    Lrate.Text = "1 " & curcur & "@" & (rate) & " " & opcur
                ElseIf transaction_type.Text = "Direct Bank Transfer" Then
                    listRate = bankTransferRate
                    rate = Math.Round(listRate, 4)
                    Lrate.Text = "1 " & curcur & "@" & (rate) & " " & opcur

                ElseIf transaction_type.Text = "Branch Transfer" Then
                    listRate = branchRate
                    rate = Math.Round(listRate, 4)
                    Lrate.Text = "1 " & curcur & "@" & (rate) & " " & opcur

                Else 'cash'
                    listRate = cashRate
                    rate = Math.Round(listRate, 4)
                    Lrate.Text = "1 " & curcur & "@" & (rate) & " " & opcur
                End If
            End If

            Dim upperRate, lowerRate, uprice, marginShare As Decimal
            uprice = 0.0


            ' Val returns 0 for empty or non-numeric text, so a blank discount box also leaves the
            ' list rate unchanged.
            If IsNothing(pdisc_rate.Text) Then
            Else
                If Val(pdisc_rate.Text) = 0 Then
                    uprice = listRate
                Else
                    ' ratelock is a percentage. With ratelock 2 and listRate 1.25, marginShare is
                    ' 0.02 and the accepted band runs from 1.225 to 1.275. An entered 1.30 falls
                    ' outside it, so the box is reset to 0 and the list rate is used.
                    marginShare = rateLockPercent * 0.01
                    upperRate = Val(listRate) + Val(listRate) * marginShare
                    lowerRate = Val(listRate) - Val(listRate) * marginShare

                    uprice = Val(pdisc_rate.Text) 'price entered'


                    If (uprice > upperRate) Or (uprice < lowerRate) Then
                        MsgBox("Check your discount margin " & " " & lowerRate & " to " & upperRate)
                        pdisc_rate.Text = 0
                        uprice = listRate
                    End If
                End If

            End If
            ' amt is an Integer, so the quotient is rounded to a whole unit when it is assigned.
            ' For example, 1000 paid at 1.25 gives 800, and 1000 at 1.3 gives 769.23, stored as
            ' 769. The Math.Round on the next line therefore has nothing left to round.
            amt = Val(ptotalpaid.Text) / uprice
            pforeign.Text = Math.Round(amt, 0)


            pfcode()
            Me.pcommission.Select()
        End If

    End Sub

    ''' <summary>
    ''' Enter here continues the field chain that starts at the paid total and moves focus on to the
    ''' print button.
    ''' </summary>
    Private Sub pcommission_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles pcommission.KeyPress
        If e.KeyChar = Chr(13) Then
            Me.Pprint.Select()
        End If

    End Sub




    ''' <summary>
    ''' Spreads the quantity in BALFW across other active lots of curcur. Each lot drawn on has its
    ''' SOLDFIG raised and its BAL lowered in the table. The cost is fee times quantity, summed into
    ''' stcos, and a trail of invoice(,fee*qty=cost) entries builds up in smark. BALFW ends at 0, or
    ''' at a leftover of 0.1 or less.
    ''' </summary>
    Private Sub transvalue() 'compute purchases and update bal'
        ' stfee starts at 1, so if no lot row is read, the final leftover step prices at a fee of
        ' 1.
        STCOS1 = 0
        stcos = 0
        smark = ""
        stfee = 1
        Dim connuv As New MySqlConnection(ConnStr)
        Dim commanduv As MySqlCommand
        Dim readeruv As MySqlDataReader
        Dim commanduv1 As New MySqlCommand
        commanduv1.Connection = connuv

        ' Updates go through a second connection because the first one holds the open reader for
        ' the whole loop. A MySqlConnection runs no other command while it has an open reader.
        Dim connup As New MySqlConnection(ConnStr)
        Dim commandup As New MySqlCommand
        commandup.Connection = connup
        connup.Open()

        ' The first pass draws on lots already partly used (SOLD=1 with BAL above zero). There is
        ' no ORDER BY, so lots come in whatever order the server returns. The invoice on screen is
        ' excluded.
        commanduv1.CommandText = "SELECT * FROM PURCHASE_TRANSACTION_currency WHERE INVOICE_NO<>@invoice and status='ACTIVE' and TCURRENCY =@currency AND SOLD=1 AND BAL>0 "
        commanduv1.Parameters.AddWithValue("@invoice", txtinvoiceno.Text)
        commanduv1.Parameters.AddWithValue("@currency", curcur)
        If (connuv.State = ConnectionState.Closed) Then
            connuv.Open()
        End If
        readeruv = commanduv1.ExecuteReader()

        Do While readeruv.Read

            stoldfig = readeruv.Item("soldfig").ToString

            stbal = readeruv.Item("bal").ToString
            stfee = readeruv.Item("fee").ToString
            stpinvoice = readeruv.Item("invoice_no").ToString

            ' For example, with BALFW 150: lot A with bal 100 and fee 2 is drained (cost 200,
            ' BALFW becomes 50). Lot B with bal 80 and fee 3 then gives 50 (cost 150) and the loop
            ' exits. stcos is 350 and smark is A(,2*100=200)B(,3*50=150).
            If stbal >= BALFW Then
                commandup = New MySqlCommand("UPDATE PURCHASE_TRANSACTION_currency SET SOLDFIG =(soldfig+@qty),sold=1,bal =(bal-@qty)WHERE invoice_no=@invoice", connup)
                commandup.Parameters.AddWithValue("@qty", BALFW)
                commandup.Parameters.AddWithValue("@invoice", stpinvoice)
                commandup.ExecuteNonQuery()
                STCOS1 = CDbl(stfee) * CDbl(BALFW)
                stcos += STCOS1
                smark = smark & stpinvoice & "(" & "," & stfee & "*" & BALFW & "=" & STCOS1 & ")"
                BALFW = 0
                Exit Do
            Else
                commandup = New MySqlCommand("UPDATE PURCHASE_TRANSACTION_currency SET SOLDFIG =(soldfig+@qty),sold=1,bal =(bal-@qty)WHERE invoice_no=@invoice", connup)
                commandup.Parameters.AddWithValue("@qty", stbal)
                commandup.Parameters.AddWithValue("@invoice", stpinvoice)
                commandup.ExecuteNonQuery()
                STCOS1 = CDbl(stfee) * CDbl(stbal)
                stcos += STCOS1
                smark = smark & stpinvoice & "(" & "," & stfee & "*" & stbal & "=" & STCOS1 & ")"
                BALFW = BALFW - stbal
            End If

        Loop
        readeruv.Dispose()
        connuv.Dispose()
        connup.Dispose()
        ' The second pass runs only when the partly used lots did not cover the quantity. It reads
        ' untouched lots (SOLD=0) with no BAL filter, and the same update marks each lot it draws
        ' on as sold=1.
        If BALFW > 0 Then
            Dim connuv2 As New MySqlConnection(ConnStr)
            Dim commanduv2 As MySqlCommand
            Dim readeruv2 As MySqlDataReader
            Dim commanduv3 As New MySqlCommand
            commanduv3.Connection = connuv2

            Dim connup2 As New MySqlConnection(ConnStr)
            Dim commandup2 As New MySqlCommand
            commandup2.Connection = connup2
            connup2.Open()

            commanduv3.CommandText = "SELECT * FROM PURCHASE_TRANSACTION_currency WHERE INVOICE_NO<>@invoice and status='ACTIVE' and TCURRENCY =@currency AND SOLD=0 "
            commanduv3.Parameters.AddWithValue("@invoice", txtinvoiceno.Text)
            commanduv3.Parameters.AddWithValue("@currency", curcur)
            If (connuv2.State = ConnectionState.Closed) Then
                connuv2.Open()
            End If
            readeruv2 = commanduv3.ExecuteReader()

            Do While readeruv2.Read

                stoldfig = readeruv2.Item("soldfig").ToString

                stbal = readeruv2.Item("bal").ToString
                stfee = readeruv2.Item("fee").ToString
                stpinvoice = readeruv2.Item("invoice_no").ToString()

                If stbal >= BALFW Then
                    commandup2 = New MySqlCommand("UPDATE PURCHASE_TRANSACTION_currency SET SOLDFIG =(soldfig+@qty),sold=1,bal =(bal-@qty)WHERE invoice_no=@invoice", connup2)
                    commandup2.Parameters.AddWithValue("@qty", BALFW)
                    commandup2.Parameters.AddWithValue("@invoice", stpinvoice)
                    commandup2.ExecuteNonQuery()
                    STCOS1 = CDbl(stfee) * CDbl(BALFW)
                    stcos += STCOS1

                    smark = smark & stpinvoice & "(" & "," & stfee & "*" & BALFW & "=" & STCOS1 & ")"
                    BALFW = 0

                    Exit Do
                Else

                    commandup2 = New MySqlCommand("UPDATE PURCHASE_TRANSACTION_currency SET SOLDFIG =(soldfig+@qty),sold=1,bal =(bal-@qty)WHERE invoice_no=@invoice", connup2)
                    commandup2.Parameters.AddWithValue("@qty", stbal)
                    commandup2.Parameters.AddWithValue("@invoice", stpinvoice)
                    commandup2.ExecuteNonQuery()
                    STCOS1 = CDbl(stfee) * CDbl(stbal)
                    stcos += STCOS1
                    smark = smark & stpinvoice & "(" & "," & stfee & "*" & stbal & "=" & STCOS1 & ")"
                    BALFW = BALFW - stbal
                End If
            Loop
            readeruv2.Dispose()
            connuv2.Dispose()
            connup2.Dispose()
        End If

        ' A remainder above 0.1 after both passes is costed at the fee of the last lot read and
        ' logged with no invoice number. A remainder of 0.1 or less is left in BALFW uncosted.
        If BALFW > 0.1 Then
            STCOS1 = CDbl(stfee) * CDbl(BALFW)
            stcos += STCOS1

            smark = smark & "(" & "," & stfee & "*" & BALFW & "=" & STCOS1 & ")"
            BALFW = 0

        End If
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: the on-screen status, then the revtr right, then lot
    ''' coverage and ownership. Only after all of these pass do the stock, status and account
    ''' changes run.
    ''' </summary>
    Private Sub Reverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Reverse.Click
        curcur = pcurrency.Text
        If STATUS.Text = "Reversed" Then
            MsgBox("Reversed already")
            Exit Sub
        End If
        Dim conn As New MySqlConnection(ConnStr)
        Dim command As New MySqlCommand
        Dim commandD As MySqlCommand
        Dim reader As MySqlDataReader
        command.Connection = conn
        If revtr = False Then
            MsgBox("You are not permited to reverse ")
            Exit Sub
        End If

        soldfig = 0
        stbal = 0
        Dim INV, purchaseUser, foundInvoice As String
        Dim conCO As MySqlConnection
        Dim commandCO As MySqlCommand

        INV = txtinvoiceno.Text
        Dim shortfall, SUMBAL As Decimal
        Dim lotAmount As Double
        conCO = New MySqlConnection(ConnStr)
        commandCO = New MySqlCommand
        commandCO.Connection = conCO

        ' SUMBAL is the balance still open on every other active lot in this currency. SUM gives
        ' NULL when no row matches, which is mapped to 0. The scalar query then runs a second time
        ' to read the value.
        commandCO = New MySqlCommand("SELECT sum(bal) FROM PURCHASE_TRANSACTION_currency  WHERE  bal>0 and INVOICE_NO<>@invoice and STATUS ='ACTIVE' and TCURRENCY =@currency", conCO)
        commandCO.Parameters.AddWithValue("@invoice", INV)
        commandCO.Parameters.AddWithValue("@currency", curcur)
        If (conCO.State = ConnectionState.Closed) Then
            conCO.Open()
        End If
        If IsDBNull(commandCO.ExecuteScalar) Then
            SUMBAL = 0

        Else
            SUMBAL = commandCO.ExecuteScalar()
        End If

        commandCO.Dispose()
        conCO.Close()
        conCO.Dispose()

        Dim readerpuv As MySqlDataReader
        Dim commandpuv As MySqlCommand
        purchaseUser = ""
        foundInvoice = 212
        Dim connpuv As New MySqlConnection(ConnStr)
        Dim commandpuv1 As New MySqlCommand

        soldfig = 0

        commandpuv1.Connection = connpuv
        commandpuv1 = New MySqlCommand("SELECT * FROM PURCHASE_TRANSACTION_currency  WHERE INVOICE_NO=@invoice", connpuv)
        commandpuv1.Parameters.AddWithValue("@invoice", INV)

        'This section checks for balance if zero soldfig will also be zero which means balance is not enough for previous purchase :'
        If (connpuv.State = ConnectionState.Closed) Then
            connpuv.Open()
        End If
        readerpuv = commandpuv1.ExecuteReader()

        ' Only the first row for the invoice is used. soldfig is how much of this lot has already
        ' been drawn on.
        Do While readerpuv.Read
            foundInvoice = readerpuv.Item("INVOICE_NO").ToString
            soldfig = readerpuv.Item("soldfig")
            lotAmount = readerpuv.Item("amount")
            stbal = readerpuv.Item("bal")
            purchaseUser = readerpuv.Item("user")

            Exit Do
        Loop
        commandpuv1.Dispose()
        readerpuv.Dispose()
        connpuv.Dispose()

        ' A Supervisor counts as Administrator for this check only: the copy is raised, and
        ' STADMIN keeps the user's own right.
        Dim revright As String = STADMIN
        If revright = "Supervisor" Then
            revright = "Administrator"
        End If
        ' The right is granted when revright is Administrator or when the logged-in user recorded
        ' the purchase.
        If (revright = "Administrator") Or (purchaseUser = stusernames) Then

        Else
            MsgBox("This is not your transaction ask for assistance from '" & purchaseUser & "'")
            Exit Sub
        End If
        ' For example, soldfig 300 with SUMBAL 200 gives a shortfall of 100, so the reversal stops
        ' and asks for a purchase of at least 100. With SUMBAL 500, BALFW becomes 300 and
        ' transvalue moves that quantity onto the other lots. A soldfig below 1 skips this step
        ' entirely.
        shortfall = soldfig - SUMBAL
        If soldfig >= 1 Then
            If SUMBAL >= soldfig Then
                Me.BALFW = soldfig
                transvalue()
            Else
                MsgBox("This transaction " & foundInvoice & "  " & soldfig & " of " & lotAmount & " has been used to value a sale please make purchase of not less than " & shortfall & " and try again")
                Exit Sub
            End If
        End If

        ' Which stock rows change depends on the account box texts. The foreign amount shown is
        ' subtracted from curcur's stock, and the prnded amount is added to every row flagged
        ' HOME=1. Both amounts are passed as text.
        If accts.Text = "Foreign currency" Then
            Dim conncash As New MySqlConnection(ConnStr)
            Dim commandcash As New MySqlCommand
            commandcash.Connection = conncash
            commandcash = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK-@qty)WHERE CURRENCY_SYMBOL=@currency", conncash)
            commandcash.Parameters.AddWithValue("@qty", pforeign.Text)
            commandcash.Parameters.AddWithValue("@currency", curcur)
            If (conncash.State = ConnectionState.Closed) Then
                conncash.Open()
            End If
            commandcash.ExecuteNonQuery()
            commandcash.Dispose()
            conncash.Close()
            conncash.Dispose()
        End If
        If accts1.Text = "Local currency @ till" Then
            Dim conncash As New MySqlConnection(ConnStr)
            Dim commandcash As New MySqlCommand
            commandcash.Connection = conncash
            commandcash = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK+@qty)WHERE HOME=1", conncash)
            commandcash.Parameters.AddWithValue("@qty", prnded.Text)
            If (conncash.State = ConnectionState.Closed) Then
                conncash.Open()
            End If
            commandcash.ExecuteNonQuery()
            commandcash.Dispose()
            conncash.Close()
            conncash.Dispose()
        End If

        Dim reversalConn As New MySqlConnection(ConnStr)
        Dim reversalCmd As New MySqlCommand
        reversalCmd.Connection = reversalConn

        ' Once the row's status is no longer ACTIVE, this lot is excluded from the SUMBAL and
        ' transvalue queries in later reversals.
        reversalCmd = New MySqlCommand("UPDATE PURCHASE_TRANSACTION_CURRENCY SET STATUS ='Reversed' WHERE INVOICE_NO=@invoice", reversalConn)
        reversalCmd.Parameters.AddWithValue("@invoice", txtinvoiceno.Text)
        If (reversalConn.State = ConnectionState.Closed) Then
            reversalConn.Open()
        End If
        reversalCmd.ExecuteNonQuery()
        reversalConn.Close()

        ' Removes every account transaction row carrying this invoice number.
        reversalCmd = New MySqlCommand("Delete  FROM ACCT_TRANSACTIONS WHERE INVOICE_NO=@invoice", reversalConn)
        reversalCmd.Parameters.AddWithValue("@invoice", txtinvoiceno.Text)
        ' reversalConn was closed after the status update, so it is reopened here.
        If (reversalConn.State = ConnectionState.Closed) Then
            reversalConn.Open()
        End If
        reversalCmd.ExecuteNonQuery()

        reversalCmd.Dispose()
        reversalConn.Close()
        reversalConn.Dispose()
        ' The label is set last, so a second click stops at the first check.
        Me.STATUS.Text = "Reversed"
    End Sub

    ''' <summary>
    ''' Steps back one sales invoice. TXTCOUNTER is decremented, S plus the number is loaded through
    ''' SALESFILE, and if STFOUND stays False the handler calls itself to keep stepping back. For
    ''' example, from S5 with S4 missing, it shows S3. At a counter of 1 or less it calls
    ''' purchsales_Click instead.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        CTTIME.Value = Now
        STFOUND = False
        ReportViewer3.Visible = False
        ReportViewer2.Visible = False
        dubinvoicerpv.Visible = False

        If CDbl(TXTCOUNTER.Text) <= 1 Then
            purchsales_Click(Nothing, Nothing)
            STATUS1.Text = ""
            Exit Sub
        End If
        TXTCOUNTER.Text = Val(TXTCOUNTER.Text) - 1
        txtinvoiceno.Text = "S" & Val(TXTCOUNTER.Text)
        STINV = "S" & Val(TXTCOUNTER.Text)

        SALESFILE()
        If STFOUND = True Then
        Else
            Button4_Click(Nothing, Nothing)
        End If
        If avw.CheckState = CheckState.Checked Then
            spreview()
        End If


    End Sub

    ''' <summary>
    ''' Steps forward in the same way, stopping when counter plus 1 reaches invoicecount. With
    ''' invoicecount 10, a counter of 8 moves to S9, but at 9 the click goes to purchsales_Click. So
    ''' S(invoicecount-1) is the last invoice shown.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        CTTIME.Value = Now
        invoicedate.Value = Now
        STFOUND = False
        ReportViewer3.Visible = False
        ReportViewer2.Visible = False
        dubinvoicerpv.Visible = False
        Dim newct As String
        If (CDbl(TXTCOUNTER.Text) + 1) >= CDbl(invoicecount.Text) Then
            purchsales_Click(Nothing, Nothing)
            STATUS1.Text = ""
            Exit Sub
        End If
        TXTCOUNTER.Text = Val(TXTCOUNTER.Text) + 1
        txtinvoiceno.Text = "S" & Val(TXTCOUNTER.Text)
        STINV = "S" & Val(TXTCOUNTER.Text)

        newct = Val(TXTCOUNTER.Text)

        SALESFILE()
        If STFOUND = True Then
        Else
            Button5_Click(Nothing, Nothing)
        End If
        If avw.CheckState = CheckState.Checked Then
            spreview()
        End If


    End Sub

    ''' <summary>
    ''' Enter moves focus to the total received box. The handler below moves focus from the currency
    ''' box to the foreign amount box in the same way.
    ''' </summary>
    Private Sub sdisc_rate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles sdisc_rate.KeyPress
        If e.KeyChar = Chr(13) Then
            Me.stotalreceived.Select()
        End If

    End Sub

    Private Sub scurrency_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles scurrency.KeyPress
        If e.KeyChar = Chr(13) Then
            Me.sforeign.Select()
        End If

    End Sub

    Private Sub stotalreceived_HideSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles stotalreceived.HideSelectionChanged


    End Sub


End Class
