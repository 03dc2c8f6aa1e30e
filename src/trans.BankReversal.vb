' Reverses a posted bank transaction from the trans form, and also holds handlers for report
' previews and zero-commission rounding. Button3 runs the reversal. It first refuses invoices that
' are already reversed, wrongly dated or not permitted. For a currency other than mbstart.opcur,
' it then either records a new active purchase lot through srevac or checks and retires the
' invoice's own lot. Next it adjusts MCURRENCY stock for till or foreign-currency legs, and last
' it moves the invoice's ACCT_TRANSACTIONS rows into ACCT_TRANSACTIONS_Reversed. Each database
' step opens its own connection from mysqldb.ConnStr, and status3 carries the reversed state
' between clicks.
Imports MySql.Data.MySqlClient
Partial Public Class trans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records a further sforeign quantity as sold against the lot for txtinvoiceno. The same
    ''' amount is added to soldfig and taken from bal, so soldfig plus bal stays unchanged. Both
    ''' values are bound as text, and MySQL converts them.
    ''' </summary>
    Private Sub Button6_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dbconn As New MySqlConnection(mysqldb.ConnStr), dbcomm As New MySqlCommand
        Dim sql As String
        dbcomm.Connection = dbconn
        sql = ("UPDATE PURCHASE_TRANSACTION_currency SET SOLDFIG =(soldfig+@fig),bal =(bal-@fig)WHERE invoice_no=@inv")
        dbcomm = New MySqlCommand(sql, dbconn)
        dbcomm.Parameters.AddWithValue("@fig", sforeign.Text)
        dbcomm.Parameters.AddWithValue("@inv", txtinvoiceno.Text)
        dbconn.Open()
        dbcomm.ExecuteNonQuery()
        dbcomm.Dispose()
        dbconn.Dispose()
        MsgBox("success")
    End Sub

    ''' <summary>
    ''' psc.Text selects the preview: "s" opens the sales preview and "p" the purchase preview. Any
    ''' other value does nothing on click.
    ''' </summary>
    Private Sub avw_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles avw.MouseClick
        If psc.Text = "s" Then

            spreview()
        End If
        If psc.Text = "p" Then

            ppreview()
        End If
    End Sub


    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim dbconn As New MySqlConnection(mysqldb.ConnStr), dbconn3 As MySqlConnection
        Dim dbcomm As New MySqlCommand, dbcomm3 As MySqlCommand
        ' invoicedate.Text must be exactly dd/MM/yyyy or ParseExact throws before anything is
        ' written. sqlDate is the same date as yyyy-MM-dd.
        Dim pickedDate As DateTime = DateTime.ParseExact(invoicedate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        Dim sqlDate As String = pickedDate.ToString("yyyy-MM-dd")
        ' curcur is set before any branch because the lot queries, srevac and both MCURRENCY
        ' updates filter on it.
        curcur = bcurrency.Text
        ' status3 only becomes "Reversed" at the end of a completed run, so this check stops a
        ' second reversal of the same invoice on the form.
        If status3.Text = "Reversed" Then


            MsgBox("Reversed already")
            Exit Sub
        End If
        Dim dbconn2 As New MySqlConnection(mysqldb.ConnStr), dbcomm2 As New MySqlCommand
        dbcomm2.Connection = dbconn2

        ' When mbstart.stbacksys is 0, the invoice date must equal mbstart.stsysdate. sqlDate is
        ' in ISO form, and CType turns it back into a Date for the comparison.
        If mbstart.stbacksys = 0 And mbstart.stsysdate <> CType(sqlDate, Date) Then
            MsgBox("System date is changed . You  are not allowed transact now . Ask Admin for help or you may try loging out and in again")
        Else


            ' Users without mbstart.revtr also lose the button for the rest of the form's life,
            ' not just for this click.
            If mbstart.revtr = False Then
                Button3.Enabled = False
                MsgBox("You are not permited to reverse ")
                Exit Sub
            End If

            Dim dbconnx As MySqlConnection, dbcommx As MySqlCommand, dbreadx As MySqlDataReader, rowInvoice As String, otherActiveBal As Decimal
            Dim dbconny As MySqlConnection, dbcommy As MySqlCommand, thisInvoice As String
            ' Purchase-lot bookkeeping applies only to currencies other than mbstart.opcur. For
            ' the operating currency, the code goes straight on to the stock and ledger steps.
            If mbstart.opcur <> bcurrency.Text Then

                ' An outward movement being reversed brings the foreign amount back in, so srevac
                ' inserts it as a fresh ACTIVE lot.
                If btype.Text = "Deposit" Or btype.Text = "Transfer out" Then

                    srevac()
                End If

                ' An inward movement being reversed must remove this invoice's lot. The checks
                ' below make sure anything already sold from that lot is covered by other active
                ' lots.
                If btype.Text = "Withdraw" Or btype.Text = "Transfer in" Then

                    soldfig = 0
                    stbal = 0
                    thisInvoice = txtinvoiceno.Text
                    dbconny = New MySqlConnection(mysqldb.ConnStr)
                    dbcommy = New MySqlCommand
                    dbcommy.Connection = dbconny

                    ' This sums the remaining balance of every other ACTIVE lot in the same
                    ' currency, which is the stock that could still cover what was sold from this
                    ' lot. SUM gives NULL when no row matches, hence the DBNull test.
                    dbcommy = New MySqlCommand("SELECT sum(bal) FROM PURCHASE_TRANSACTION_currency  WHERE INVOICE_NO <>@inv and STATUS ='ACTIVE' and TCURRENCY =@cur", dbconny)
                    dbcommy.Parameters.AddWithValue("@inv", thisInvoice)
                    dbcommy.Parameters.AddWithValue("@cur", curcur)

                    If dbconny.State = ConnectionState.Closed Then dbconny.Open()

                    If IsDBNull(dbcommy.ExecuteScalar) Then
                        otherActiveBal = 0
                    Else
                        otherActiveBal = dbcommy.ExecuteScalar
                    End If

                    dbcommy.Dispose()
                    dbconny.Close()
                    dbconny.Dispose()

                    ' rowInvoice keeps this initial value in the refusal message only if the
                    ' reader returns no row.
                    rowInvoice = 212

                    dbconnx = New MySqlConnection(mysqldb.ConnStr)
                    dbcommx = New MySqlCommand
                    soldfig = 0
                    dbcommx.Connection = dbconnx
                    dbcommx = New MySqlCommand("SELECT * FROM PURCHASE_TRANSACTION_currency  WHERE INVOICE_NO=@inv", dbconnx)
                    dbcommx.Parameters.AddWithValue("@inv", thisInvoice)
                    If dbconnx.State = ConnectionState.Closed Then dbconnx.Open()
                    dbreadx = dbcommx.ExecuteReader


                    ' Only the first matching row is read. With no row, soldfig and stbal stay 0,
                    ' so the cover check below is skipped.
                    While dbreadx.Read


                        rowInvoice = dbreadx.Item("INVOICE_NO").ToString

                        soldfig = dbreadx.Item("soldfig")
                        stbal = dbreadx.Item("bal")
                        Exit While
                    End While

                    dbcommx.Dispose()
                    dbreadx.Dispose()
                    dbconnx.Dispose()

                    Dim fullQty As Decimal

                    ' fullQty rebuilds the lot's original quantity for the message. For example,
                    ' soldfig 300 plus stbal 200 gives 500.
                    fullQty = soldfig + stbal
                    ' A soldfig below 1 skips the cover check. With otherActiveBal 250 and soldfig 300 the
                    ' reversal is refused.
                    If soldfig >= 1 Then
                        If otherActiveBal >= soldfig Then
                            ' The quantity already sold from this lot is handed to transvalue
                            ' through BALFW before the lot is retired.
                            BALFW = soldfig
                            transvalue()
                        Else

                            ' Refusing here stops before any write in this branch, so the lot,
                            ' stock and ledger stay as they were.
                            MsgBox("This transaction  NO " & rowInvoice & "  " & soldfig & " of " & fullQty & " has been used to value a sale please make purchase of not less than " & soldfig & " and try again")
                            Exit Sub
                        End If
                    End If
                    dbconn = New MySqlConnection(mysqldb.ConnStr)
                    dbcomm = New MySqlCommand
                    dbcomm.Connection = dbconn

                    ' Once marked Reversed, the lot drops out of the ACTIVE sums used by later
                    ' reversals.
                    dbcomm = New MySqlCommand("UPDATE PURCHASE_TRANSACTION_CURRENCY SET STATUS ='Reversed' WHERE INVOICE_NO=@inv", dbconn)
                    dbcomm.Parameters.AddWithValue("@inv", txtinvoiceno.Text)
                    If dbconn.State = ConnectionState.Closed Then
                        dbconn.Open()
                    End If
                    dbcomm.ExecuteNonQuery()

                    dbconn.Close()

                End If

            End If

            ' Reversing money that went to a till or foreign-currency account takes bamount back
            ' out of that currency's stock. For example, bamount 100 lowers QTY_IN_STOCK by 100.
            If bto.Text = "Local currency @ till" Or bto.Text = "Foreign currency" Then

                Dim dbconn46 As New MySqlConnection(mysqldb.ConnStr), dbcomm46 As New MySqlCommand

                dbcomm46.Connection = dbconn46

                dbcomm46 = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK-@amt)WHERE CURRENCY_SYMBOL=@cur", dbconn46)
                dbcomm46.Parameters.AddWithValue("@amt", bamount.Text)
                dbcomm46.Parameters.AddWithValue("@cur", curcur)
                If dbconn46.State = ConnectionState.Closed Then
                    dbconn46.Open()
                End If

                dbcomm46.ExecuteNonQuery()
                dbcomm46.Dispose()
                dbconn46.Close()
                dbconn46.Dispose()


            End If

            ' Reversing money that came from such an account puts bamount back. When both from and
            ' to qualify, the two updates cancel out.
            If bfrom.Text = "Foreign currency" Or bfrom.Text = "Local currency @ till" Then

                Dim dbconn4f As New MySqlConnection(mysqldb.ConnStr), dbcomm4f As New MySqlCommand

                dbcomm4f.Connection = dbconn4f

                dbcomm4f = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK+@amt)WHERE CURRENCY_SYMBOL=@cur", dbconn4f)
                dbcomm4f.Parameters.AddWithValue("@amt", bamount.Text)
                dbcomm4f.Parameters.AddWithValue("@cur", curcur)
                If dbconn4f.State = ConnectionState.Closed Then
                    dbconn4f.Open()
                End If

                dbcomm4f.ExecuteNonQuery()
                dbcomm4f.Dispose()
                dbconn4f.Close()
                dbconn4f.Dispose()


            End If
            dbconn3 = New MySqlConnection(mysqldb.ConnStr)

            dbcomm3 = New MySqlCommand
            dbcomm3.Connection = dbconn3
            If dbconn3.State = ConnectionState.Closed Then
                dbconn3.Open()

            End If

            ' SELECT * requires ACCT_TRANSACTIONS_Reversed to have the same columns, in the same
            ' order, as ACCT_TRANSACTIONS.
            dbcomm3 = New MySqlCommand("INSERT INTO ACCT_TRANSACTIONS_Reversed  (SELECT * FROM ACCT_TRANSACTIONS WHERE INVOICE_NO=@inv)", dbconn3)
            dbcomm3.Parameters.AddWithValue("@inv", txtinvoiceno.Text)
            dbcomm3.ExecuteNonQuery()

            ' The delete must come after the copy. Otherwise the invoice's ledger rows would be
            ' gone before they were archived.
            dbcomm3 = New MySqlCommand("Delete  FROM ACCT_TRANSACTIONS WHERE INVOICE_NO=@inv", dbconn3)
            dbcomm3.Parameters.AddWithValue("@inv", txtinvoiceno.Text)
            dbcomm3.ExecuteNonQuery()
            dbcomm3.Dispose()
            dbconn3.Close()
            dbconn3.Dispose()

            ' Setting status3 here is what makes the check at the top of Button3 refuse a repeat
            ' click.
            status3.Text = "Reversed"
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds an ACTIVE purchase lot from the ledger row that credited the bto account. The new
    ''' lot lets the returned foreign amount be valued and sold again.
    ''' </summary>
    Private Sub srevac()

        curcur = bcurrency.Text
        Dim dbconn As MySqlConnection, dbconn2 As MySqlConnection, dbconn20 As MySqlConnection
        Dim dbcomm As MySqlCommand, dbcomm2 As MySqlCommand, dbcomm20 As MySqlCommand
        Dim dbread As MySqlDataReader, sqlDate As String
        Dim pickedDate As DateTime = DateTime.ParseExact(invoicedate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        sqlDate = pickedDate.ToString("yyyy-MM-dd")

        dbconn = New MySqlConnection(mysqldb.ConnStr)
        Dim foreignAmount, cashAmount, unit As Decimal
        dbcomm = New MySqlCommand
        dbconn2 = New MySqlConnection(mysqldb.ConnStr)
        dbcomm2 = New MySqlCommand
        dbcomm2.Connection = dbconn2

        With dbcomm2
            .CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE INVOICE_NO=@inv and account_name=@acct"
            .Parameters.AddWithValue("@inv", txtinvoiceno.Text)
            .Parameters.AddWithValue("@acct", bto.Text)


            If dbconn2.State = ConnectionState.Closed Then
                dbconn2.Open()
            End If


            dbread = dbcomm2.ExecuteReader
            ' With several matching rows the last one wins. With none, cashAmount, foreignAmount and unit stay 0.
            While dbread.Read
                cashAmount = dbread.Item("DEBITED").ToString
                foreignAmount = dbread.Item("DEBITEDs").ToString
                ' unit is the cash-per-foreign rate. For example, DEBITED 1500 and DEBITEDs 100
                ' give 15, so DEBITEDs must be nonzero for any row read.
                unit = cashAmount / foreignAmount
            End While
        End With
        dbcomm2.Dispose()
        dbconn2.Close()
        dbread.Dispose()
        dbconn2.Dispose()
        dbconn20 = New MySqlConnection(mysqldb.ConnStr)
        dbcomm20 = New MySqlCommand
        dbcomm20.Connection = dbconn20
        ' The new lot starts with nothing sold: soldfig 0 and bal equal to the whole foreign
        ' amount. QTY, PULA and TOTAL hold the cash value, and fee and hiderate hold unit.
        dbcomm20 = New MySqlCommand("INSERT INTO PURCHASE_TRANSACTION_currency (STATUS,INVOICE_NO,sold, TDATE,CUSTOMER_TYPE,TRANSACTION_TYPE,ID_NO,SALES_OPTION,tcurrency,QTY,FEE,AMOUNT,VAT_AMOUNT,commission,hideratE,PULA,RNDOFF,TOTAL,TTIME,USER,DISC,REMARKS,CONTACT,custname,soldfig,bal,ACCTCODE,ACCTCODE1,termid,upload)VALUES (@STATUS,@INVOICE_NO,@sold, @TDATE,@CUSTOMER_TYPE,@TRANSACTION_TYPE,@ID_NO,@SALES_OPTION,@tcurrency,@QTY,@fee,@AMOUNT,@VAT_AMOUNT,@commission,@hideratE,@PULA,@RNDOFF,@TOTAL,@TTIME,@USER,@DISC,@REMARKS,@CONTACT,@custname,@soldfig,@bal,@ACCT,@ACCT1,@termid,@upload)", dbconn20)
        dbcomm20.Parameters.AddWithValue("@STATUS", "ACTIVE")
        dbcomm20.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        dbcomm20.Parameters.AddWithValue("@sold", False)
        dbcomm20.Parameters.AddWithValue("@TDATE", sqlDate)
        dbcomm20.Parameters.AddWithValue("@CUSTOMER_TYPE", "inhouse")
        dbcomm20.Parameters.AddWithValue("@TRANSACTION_TYPE", "transfer")
        dbcomm20.Parameters.AddWithValue("@ID_NO", "in0000")
        dbcomm20.Parameters.AddWithValue("@SALES_OPTION", True)
        dbcomm20.Parameters.AddWithValue("@tcurrency", bcurrency.Text)
        dbcomm20.Parameters.AddWithValue("@QTY", cashAmount)
        dbcomm20.Parameters.AddWithValue("@fee", unit)
        dbcomm20.Parameters.AddWithValue("@AMOUNT", foreignAmount)
        dbcomm20.Parameters.AddWithValue("@VAT_AMOUNT", 0)
        dbcomm20.Parameters.AddWithValue("@commission", 0)
        dbcomm20.Parameters.AddWithValue("@hideratE", unit)
        dbcomm20.Parameters.AddWithValue("@PULA", cashAmount)
        dbcomm20.Parameters.AddWithValue("@RNDOFF", 0)
        dbcomm20.Parameters.AddWithValue("@TOTAL", cashAmount)
        ' The time, user and terminal come from the form's CTTIME picker and the Login form's
        ' fields.
        dbcomm20.Parameters.AddWithValue("@Ttime", CTTIME.Value)
        dbcomm20.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        dbcomm20.Parameters.AddWithValue("@DISC", "")
        dbcomm20.Parameters.AddWithValue("@REMARKS", "dep")
        dbcomm20.Parameters.AddWithValue("@CONTACT", "000")
        dbcomm20.Parameters.AddWithValue("@Custname", "Outward reversal")
        dbcomm20.Parameters.AddWithValue("@soldfig", 0)
        dbcomm20.Parameters.AddWithValue("@bal", foreignAmount)
        ' ACCTCODE records the source account and ACCTCODE1 the destination, the same pair the
        ' reversal read from the form.
        dbcomm20.Parameters.AddWithValue("@ACCT", bfrom.Text)
        dbcomm20.Parameters.AddWithValue("@ACCT1", bto.Text)
        dbcomm20.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        dbcomm20.Parameters.AddWithValue("@upload", False)

        If dbconn20.State = ConnectionState.Closed Then
            dbconn20.Open()
        End If
        dbcomm20.ExecuteNonQuery()
        dbcomm20.Dispose()
        dbconn20.Close()
        dbconn20.Dispose()


    End Sub

    Private Sub pcurrency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pcurrency.SelectedIndexChanged

    End Sub

    Private Sub nillcom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nillcom.CheckedChanged


        ' When nillcom is checked, commission and VAT are zeroed and the amount is rounded to the
        ' nearest 0.05. When it is unchecked, the normal sales or purchase calculation runs again.
        If purchsales.SelectedTab Is Sales Then
            If nillcom.Checked = True Then
                scommission.Text = 0
                svat.Text = 0
                stotalreceived.Text = samount.Text
                Dim roundedTotal As Decimal
                Dim roundingDiff As Decimal
                ' Scaling by 20, rounding to a whole number and dividing by 20 snaps to 0.05
                ' steps. For example, 12.39 gives 247.8, then 248, then 12.40. Math.Round sends
                ' exact midpoints to the even step.
                roundedTotal = Math.Round(20 * Val(stotalreceived.Text), 0) / 20
                ' roundingDiff is the rounded total minus the real total. Example: 12.37 rounds to
                ' 12.35, giving -0.02.
                roundingDiff = Math.Round(20 * (roundedTotal - Val(stotalreceived.Text)), 3) / 20
                sfigure.Text = roundingDiff

                If mbstart.srndstyl = "More to customer" Then
                    ' Under "More to customer", a sale that rounded up by at least 0.0061 steps
                    ' down 0.05; the purchase branch below steps a payout that rounded down up.
                    If roundingDiff >= 0.0061 Or roundingDiff <= -0.1 Then
                        ' For example, 12.39 rounds up to 12.40 with a difference of +0.01. It
                        ' then steps down to 12.35, and sfigure becomes -0.04.
                        roundedTotal = roundedTotal - 0.05
                        sfigure.Text = roundingDiff - 0.05
                    End If
                End If
                ' srnded always shows two decimals, whichever rounding branch ran.
                srnded.Text = Format(roundedTotal, "0.00")
            Else
                salescode()

            End If

        End If

        If purchsales.SelectedTab Is Purchases Then

            If nillcom.Checked = True Then
                pcommission.Text = 0
                pvat.Text = 0
                ptotalpaid.Text = pamount.Text
                Dim roundedTotal, roundingDiff As Decimal

                ' Purchases use the same 0.05 rounding as sales, applied to the amount paid out.
                roundedTotal = Math.Round(20 * Val(ptotalpaid.Text), 0) / 20
                roundingDiff = Math.Round(20 * (roundedTotal - Val(ptotalpaid.Text)), 3) / 20
                pfigure.Text = roundingDiff
                If mbstart.srndstyl = "More to customer" Then
                    If roundingDiff <= -0.0061 Or roundingDiff >= 0.1 Then
                        ' For example, a payout of 12.37 rounds to 12.35 with a difference of
                        ' -0.02. It is lifted to 12.40, and pfigure becomes 0.03.
                        roundedTotal = roundedTotal + 0.05
                        pfigure.Text = roundingDiff + 0.05
                    End If
                End If
                prnded.Text = Format(roundedTotal, "0.00")
            Else
                pfcode()
            End If

        End If
    End Sub

    Private Sub tetype_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tetype.SelectedIndexChanged
        ' Changing tetype reruns the tecur lost-focus logic with Nothing for sender and e, so that
        ' handler's work must not rely on either argument.
        tecur_LostFocus(Nothing, Nothing)


    End Sub

    Private Sub dubinvoicerpv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dubinvoicerpv.Load

    End Sub

    Private Sub txtcustid_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcustid.SelectedIndexChanged

    End Sub

    Private Sub Purchases_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Purchases.Click

    End Sub

    Private Sub pforeign_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pforeign.TextChanged


    End Sub

    Private Sub sforeign_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sforeign.TextChanged

    End Sub

    Private Sub bfrom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bfrom.SelectedIndexChanged

    End Sub
End Class
