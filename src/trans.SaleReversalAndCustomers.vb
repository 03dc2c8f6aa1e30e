' Event handlers for the trans form covering three jobs: turning a local amount into foreign
' currency at the rate read from MCURRENCY, reversing a recorded sale, and saving a customer to
' CUSTOMER_DETAIL. Every database step opens its own MySqlConnection from ConnStr, runs one
' statement and closes it, so no two statements share a transaction. The handlers share the
' form-level curcur, pformat, sql and da with the rest of the class. Focus is passed along on
' Enter: the received total, then commission, then print. A customer save returns focus to the
' purchase or sales tab named by psc.
Imports MySql.Data.MySqlClient

Partial Public Class trans
    Inherits System.Windows.Forms.Form

    'this function is for calculating forex
    Private Sub stotalreceived_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles stotalreceived.KeyPress

        'make sure we are dealing with foreign here
        If e.KeyChar = Chr(13) Then
            'get selected  currency
            Dim roundfig, cashBuyingRate, chequeBuyingRate, branchBuyingRate, bankBuyingRate, cashSellingRate, chequeSellingRate, branchSellingRate, bankSellingRate, ratelock, sellingrate, comm As Decimal, conn As New MySqlConnection(ConnStr), command As New MySqlCommand, reader As MySqlDataReader
            ' Runs only on Enter. The symbol in scurrency is stored in the shared curcur and used
            ' both for the lookup and for the rate label shown in lrates.
            curcur = scurrency.Text
            command.Connection = conn
            fhandcash()
            ' Each rate column is read as text and converted with CDec, so a NULL or non-numeric
            ' value in any of them throws before a rate is chosen.
            command = New MySqlCommand("SELECT * FROM MCURRENCY WHERE CURRENCY_SYMBOL =@symbol ", conn)
            command.Parameters.AddWithValue("@symbol", curcur)

            If conn.State = ConnectionState.Closed Then
                conn.Open()

            End If
            reader = command.ExecuteReader
            ' If no row matches the symbol, every rate stays 0 and pformat false. If several rows
            ' match, the last one wins.
            pformat = False
            While reader.Read
                pformat = reader("format").ToString
                cashBuyingRate = CDec(reader("Brate1").ToString)
                chequeBuyingRate = CDec(reader("Brate2").ToString)
                branchBuyingRate = CDec(reader("Brate3").ToString)
                bankBuyingRate = CDec(reader("Brate4").ToString)
                cashSellingRate = CDec(reader("srate1").ToString)
                chequeSellingRate = CDec(reader("srate2").ToString)
                branchSellingRate = CDec(reader("srate3").ToString)
                bankSellingRate = CDec(reader("srate4").ToString)
                Dim vpercent As Decimal = CDec(reader("VAT_PERCENT").ToString)
                ratelock = CDec(reader("ratelock").ToString)
                comm = CDec(reader("commission").ToString)

            End While
            conn.Close()
            reader.Dispose()
            conn.Dispose()

            ' When the currency's format flag is set, the stored rate is inverted before use. For
            ' example, srate1 = 0.25 gives 1 / 0.25 = 4. A stored rate of 0 on this path makes the
            ' Decimal division throw DivideByZeroException.
            If pformat Then


                ' The transaction type picks the selling-rate column: Cheque uses srate2, DIRECT
                ' BANK DEPOSIT uses srate4, BRANCH TRANSFER uses srate3, and any other text uses
                ' the cash rate srate1. The label shows the rate rounded to four places, but the
                ' unrounded rate goes into the calculation.
                If transaction_type.Text = "Cheque" Then
                    sellingrate = 1 / chequeSellingRate
                    roundfig = Math.Round(sellingrate, 4)
                    lrates.Text = "1 " & curcur & "@" & roundfig & " " & opcur
                ElseIf transaction_type.Text = "DIRECT BANK DEPOSIT" Then
                    sellingrate = 1 / bankSellingRate
                    roundfig = Math.Round(sellingrate, 4)
                    lrates.Text = "1 " & curcur & "@" & roundfig & " " & opcur
                ElseIf transaction_type.Text = "BRANCH TRANSFER" Then
                    sellingrate = 1 / branchSellingRate
                    roundfig = Math.Round(sellingrate, 4)
                    lrates.Text = "1 " & curcur & "@" & roundfig & " " & opcur
                Else
                    sellingrate = 1 / cashSellingRate
                    roundfig = Math.Round(sellingrate, 4)
                    lrates.Text = "1 " & curcur & "@" & roundfig & " " & opcur

                End If

            Else
                ' Same choice of column as above but without inversion. This label has no space
                ' between the rate and opcur.
                If transaction_type.Text = "Cheque" Then
                    sellingrate = chequeSellingRate
                    roundfig = Math.Round(sellingrate, 4)
                    lrates.Text = "1 " & curcur & "@" & roundfig & opcur
                ElseIf transaction_type.Text = "DIRECT BANK DEPOSIT" Then
                    sellingrate = bankSellingRate
                    roundfig = Math.Round(sellingrate, 4)
                    lrates.Text = "1 " & curcur & "@" & roundfig & opcur
                ElseIf transaction_type.Text = "BRANCH TRANSFER" Then
                    sellingrate = branchSellingRate
                    roundfig = Math.Round(sellingrate, 4)
                    lrates.Text = "1 " & curcur & "@" & roundfig & opcur
                Else
                    sellingrate = cashSellingRate
                    roundfig = Math.Round(sellingrate, 4)
                    lrates.Text = "1 " & curcur & "@" & roundfig & opcur

                End If

            End If

            Dim appliedRate As Decimal
            ' A discount rate of 0, or text that Val reads as 0 (an empty box included), means the
            ' looked-up selling rate is used unchanged.
            If Val(sdisc_rate.Text) = 0 Then

                appliedRate = sellingrate


            Else
                appliedRate = Val(sdisc_rate.Text)
                Dim vmargin, maxrate, minrate As Decimal
                ' ratelock is a percentage band around the selling rate. With sellingrate 10 and
                ' ratelock 5, vmargin is 0.05 and the allowed range is 9.5 to 10.5. The band's
                ' ends are themselves accepted, because the test is strict.
                vmargin = ratelock * 0.01
                maxrate = Val(sellingrate) + (Val(sellingrate) * vmargin)
                minrate = Val(sellingrate) - (Val(sellingrate) * vmargin)
                ' An entered rate outside the band is refused: the user sees the band, the
                ' discount box is reset to 0, and the looked-up rate is used instead.
                If appliedRate > maxrate Or appliedRate < minrate Then
                    MsgBox("Check your discount margin " & minrate & " to " & maxrate)
                    sdisc_rate.Text = 0
                    appliedRate = sellingrate

                End If

            End If
            ' The quotient is a Double (Val returns Double), and storing it in an Integer rounds
            ' it to a whole unit, half to even. So 1000 / 0.3 = 3333.33 becomes 3333, and
            ' Math.Round below gets a value that is already whole. A quotient outside the Integer
            ' range, or Infinity from a zero appliedRate, throws OverflowException.
            Dim forex_value As Integer
            'calculate foreign
            forex_value = Val(stotalreceived.Text) / appliedRate
            ' The foreign amount is written to sforeign as a whole number, and focus then moves to
            ' the commission box so the Enter chain continues.
            sforeign.Text = Math.Round(forex_value, 0)
            scommission.Select()

            salescode()
        End If


    End Sub

    Private Sub scommission_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles scommission.KeyPress
        ' Enter in the commission box moves focus to the print control without any further
        ' calculation.
        If e.KeyChar = Chr(13) Then
            sprint.Select()
        End If
    End Sub

    ''' <summary>
    ''' Reverses the sale shown on the form. It checks who may reverse it, restores the currency
    ''' stock, records a compensating purchase row, marks the sale Reversed and removes its account
    ''' postings. Each step commits on its own, so an exception part way leaves the earlier steps
    ''' applied.
    ''' </summary>
    Private Sub sreverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sreverse.Click
        Dim conn, conn1, conn2, conn3 As MySqlConnection, com1, com2, com3 As MySqlCommand, dr As MySqlDataReader
        ' The guard reads only the form's status label, which this handler sets at its end. A
        ' second click on the same loaded sale therefore stops here.
        If STATUS1.Text = "Reversed" Then
            Exit Sub
        End If
        curcur = scurrency.Text
        'deduct foreign from the available stock
        'update forex if it is foreign transaction
        Dim DateString = invoicedate.Text
        ' The invoice date must be in day/month/year form or ParseExact throws FormatException. It
        ' is rewritten as year-month-day for the TDATE column of the inserted row.
        Dim dDate As Date = Date.ParseExact(DateString, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        Dim newdate As String = dDate.ToString("yyyy-MM-dd")

        conn = New MySqlConnection(ConnStr)
        Dim soldAmount, soldfee, cos As Decimal, com As New MySqlCommand
        Dim saleUser As String = ""

        conn1 = New MySqlConnection(ConnStr)
        com2 = New MySqlCommand
        com2.Connection = conn1
        com2.CommandText = "SELECT * FROM SALES_TRANSACTION_CURRENCY WHERE INVOICE_NO=@invoice"
        com2.Parameters.AddWithValue("@invoice", txtinvoiceno.Text)
        If conn1.State = ConnectionState.Closed Then
            conn1.Open()
        End If

        dr = com2.ExecuteReader
        ' When several rows share the invoice, the last row read supplies cos, soldAmount and user.
        While dr.Read
            cos = CDec(dr("cos").ToString)
            soldAmount = CDec(dr("AMOUNT").ToString)
            ' The per-unit fee is cost over amount, for example cos 500 and AMOUNT 100 give 5. An
            ' AMOUNT of 0 makes this Decimal division throw. If no row matches the invoice, cos,
            ' soldAmount and soldfee stay 0 and saleUser stays empty.
            soldfee = cos / soldAmount
            saleUser = (dr("user").ToString)


        End While
        com2.Dispose()
        conn1.Close()
        dr.Dispose()
        conn1.Dispose()
        ' A Supervisor counts as Administrator for this check only: the copy is raised, and
        ' STADMIN keeps the user's own right.
        Dim revright As String = STADMIN
        If revright = "Supervisor" Then
            revright = "Administrator"
        End If
        ' A user without the raised right may reverse only a sale recorded under their own name in
        ' stusernames. Anyone else is told whose sale it is, and nothing has been changed yet at
        ' that point.
        If revright = "Administrator" Or saleUser = stusernames Then

        Else
            MsgBox("This is not your transaction ask for assistance from '" & saleUser & "'")
            Exit Sub
        End If
        com.Connection = conn

        ' For a foreign-currency sale, the foreign amount shown in sforeign is added back to that
        ' currency's stock, matched on the symbol in curcur.
        If accts.Text = "Foreign currency" Then
            ' edit and send foreign
            Dim conn2nd As New MySqlConnection(ConnStr)
            Dim com2nd As New MySqlCommand
            com2nd.Connection = conn2nd
            com2nd = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK+@qty)WHERE CURRENCY_SYMBOL=@symbol", conn2nd)
            com2nd.Parameters.AddWithValue("@qty", sforeign.Text)
            com2nd.Parameters.AddWithValue("@symbol", curcur)

            If conn2nd.State = ConnectionState.Closed Then
                conn2nd.Open()

            End If
            com2nd.ExecuteNonQuery()
            com2nd.Dispose()
            conn2nd.Close()
            conn2nd.Dispose()
        End If

        ' When the payment went to the local till, the rounded local amount in srnded is taken out
        ' of the home currency row, the one flagged HOME=1.
        If accts1.Text = "Local currency @ till" Then
            Dim conn1st As New MySqlConnection(ConnStr)
            Dim com1st As New MySqlCommand
            com1st.Connection = conn1st
            com1st = New MySqlCommand("UPDATE MCURRENCY SET QTY_IN_STOCK =(QTY_IN_STOCK-@qty)WHERE HOME=1", conn1st)
            com1st.Parameters.AddWithValue("@qty", srnded.Text)

            If conn1st.State = ConnectionState.Closed Then
                conn1st.Open()

            End If
            com1st.ExecuteNonQuery()
            com1st.Dispose()
            conn1st.Close()
            conn1st.Dispose()

        End If

        'replacement for branch
        conn3 = New MySqlConnection(ConnStr)
        com3 = New MySqlCommand
        com3.Connection = conn3

        ' The compensating purchase row reuses the sale's figures. cos goes into QTY, PULA and
        ' TOTAL, soldAmount into AMOUNT and bal, and the per-unit fee into both FEE and hideratE.
        ' It is also given fixed inhouse/transfer markers and the customer name "sale reversed".
        com3 = New MySqlCommand("INSERT INTO PURCHASE_TRANSACTION_currency (STATUS,INVOICE_NO,sold, TDATE,CUSTOMER_TYPE,TRANSACTION_TYPE,ID_NO,SALES_OPTION,tcurrency,QTY,FEE,AMOUNT,VAT_AMOUNT,commission,hideratE,PULA,RNDOFF,TOTAL,TTIME,USER,DISC,REMARKS,CONTACT,custname,soldfig,bal,ACCTCODE,ACCTCODE1,termid,upload)VALUES (@STATUS,@INVOICE_NO,@sold, @TDATE,@CUSTOMER_TYPE,@TRANSACTION_TYPE,@ID_NO,@SALES_OPTION,@tcurrency,@QTY,@fee,@AMOUNT,@VAT_AMOUNT,@commission,@hideratE,@PULA,@RNDOFF,@TOTAL,@TTIME,@USER,@DISC,@REMARKS,@CONTACT,@custname,@soldfig,@bal,@ACCT,@ACCT1,@termid,@upload)", conn3)
        com3.Parameters.AddWithValue("@STATUS", "ACTIVE")
        com3.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        com3.Parameters.AddWithValue("@sold", False)
        com3.Parameters.AddWithValue("@TDATE", newdate)
        com3.Parameters.AddWithValue("@CUSTOMER_TYPE", "inhouse")
        com3.Parameters.AddWithValue("@TRANSACTION_TYPE", "transfer")
        com3.Parameters.AddWithValue("@ID_NO", "in0000")
        com3.Parameters.AddWithValue("@SALES_OPTION", True)
        com3.Parameters.AddWithValue("@tcurrency", scurrency.Text)
        com3.Parameters.AddWithValue("@QTY", cos)
        com3.Parameters.AddWithValue("@fee", soldfee)
        com3.Parameters.AddWithValue("@AMOUNT", soldAmount)
        com3.Parameters.AddWithValue("@VAT_AMOUNT", 0)
        com3.Parameters.AddWithValue("@commission", 0)
        com3.Parameters.AddWithValue("@hideratE", soldfee)
        com3.Parameters.AddWithValue("@PULA", cos)
        com3.Parameters.AddWithValue("@RNDOFF", 0)
        com3.Parameters.AddWithValue("@TOTAL", cos)
        com3.Parameters.AddWithValue("@Ttime", CTTIME.Value)
        com3.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        com3.Parameters.AddWithValue("@DISC", pdisignal.Text)
        com3.Parameters.AddWithValue("@REMARKS", "dep")
        com3.Parameters.AddWithValue("@CONTACT", "000")
        com3.Parameters.AddWithValue("@Custname", "sale reversed")
        com3.Parameters.AddWithValue("@soldfig", 0)
        com3.Parameters.AddWithValue("@bal", soldAmount)
        com3.Parameters.AddWithValue("@ACCT", accts.Text)
        com3.Parameters.AddWithValue("@ACCT1", accts1.Text)
        com3.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        com3.Parameters.AddWithValue("@upload", False)

        If conn3.State = ConnectionState.Closed Then
            conn3.Open()

        End If
        com3.ExecuteNonQuery()
        com3.Dispose()
        conn3.Close()
        conn3.Dispose()

        conn2 = New MySqlConnection(ConnStr)

        com1 = New MySqlCommand
        com1.Connection = conn2

        ' Every sales row carrying this invoice number is marked Reversed, not only the row whose
        ' figures were read above.
        com1 = New MySqlCommand("UPDATE SALES_TRANSACTION_CURRENCY SET STATUS ='Reversed' WHERE INVOICE_NO=@invoice", conn2)
        com1.Parameters.AddWithValue("@invoice", txtinvoiceno.Text)

        If conn2.State = ConnectionState.Closed Then
            conn2.Open()

        End If
        com1.ExecuteNonQuery()
        conn2.Close()

        ' conn2 was closed after the update, so the state check reopens the same connection before
        ' the delete runs. The delete removes all account postings for the invoice.
        com1 = New MySqlCommand("Delete  FROM ACCT_TRANSACTIONS WHERE INVOICE_NO=@invoice", conn2)
        com1.Parameters.AddWithValue("@invoice", txtinvoiceno.Text)

        If conn2.State = ConnectionState.Closed Then
            conn2.Open()

        End If
        com1.ExecuteNonQuery()
        com1.Dispose()
        conn2.Close()
        conn2.Dispose()

        ' Setting the label last means the top guard only blocks a repeat once every database step
        ' above has completed.
        STATUS1.Text = "Reversed"
    End Sub

    ''' <summary>
    ''' Saves the customer in the entry boxes. A lookup on the file number decides between updating
    ''' the existing row and inserting a new one. The customer list behind the purchase/sales form
    ''' is then reloaded, and the saved customer is carried to the active tab.
    ''' </summary>
    Private Sub CSAVE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CSAVE.Click
        Dim DateString = cexpiry.Text
        ' cexpiry must be day/month/year. An empty box, which Button1 leaves behind, makes
        ' ParseExact throw before any lookup runs. The date is stored as REGISTRATION_DATE on both
        ' paths.
        Dim dDate As Date = Date.ParseExact(DateString, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        Dim newdate As String = dDate.ToString("yyyy-MM-dd")


        'check master file
        Dim conned As New MySqlConnection(ConnStr), comed As New MySqlCommand, readered As MySqlDataReader
        comed.Connection = conned

        comed.CommandText = "SELECT * FROM CUSTOMER_DETAIL WHERE FILE_NO=@fileno "
        comed.Parameters.AddWithValue("@fileno", cid.Text)
        If conned.State = ConnectionState.Closed Then
            conned.Open()
        End If


        readered = comed.ExecuteReader
        ' Finding any row with this file number chooses the update path; no row, the insert.
        SAVED.Checked = False
        While readered.Read
            SAVED.Checked = True
            Exit While
        End While
        conned.Close()
        comed.Dispose()
        readered.Dispose()

        conned.Dispose()

        Dim custname = csname.Text & " " & cfname.Text, expiry As String = ""
        expiry = cexpiry.Text

        ' SAVED is set by the lookup above, so only a file number already on file is updated.
        If SAVED.Checked = True Then
            Dim newFileNo As String = cid.Text
            ' With idedit ticked, the row is renamed to the id in cid2. An empty cid2 stops the
            ' save before anything is written. The WHERE clause still finds the row by the old id
            ' in cid.
            If idedit.Checked Then
                newFileNo = cid2.Text
                If cid2.Text = "" Then
                    MsgBox("Enter new id")
                    Exit Sub

                End If
                txtcustid.Text = newFileNo


            End If

            'update the system master
            Dim conn2 As New MySqlConnection(ConnStr), com2 As New MySqlCommand
            'if it is saved then update

            com2.Connection = conn2
            ' Every listed column is overwritten with the current box values, including FILE_NO,
            ' which may change. Columns not listed, such as occupation, keep their stored values.
            com2 = New MySqlCommand("UPDATE CUSTOMER_DETAIL SET " &
                                     "REGISTRATION_DATE =@regdate" &
                                     ",FILE_NO =@fileno" &
                                     ",SURNAME =@surname" &
                                     "," &
                                     "FIRSTNAMES =@firstname" &
                                     ",CUSTOMER_TYPE =@customertype" &
                                     "," & "CUSTOMER_NAME =@customername" &
                                     "," & "POSTAL_ADDRESS =@postaladdress" &
                                     ",cell =@cell" & "," & "TELEPHONE_WORK =@telephonework" &
                                     ",NATIONALITY =@nationality" &
                                     ",cemail =@cemail" &
                                     ",alstatus =@alstatus" &
                                     " WHERE FILE_NO=@oldfileno", conn2)
            com2.Parameters.AddWithValue("@regdate", newdate)
            com2.Parameters.AddWithValue("@fileno", newFileNo)
            com2.Parameters.AddWithValue("@surname", csname.Text)
            com2.Parameters.AddWithValue("@firstname", cfname.Text)
            com2.Parameters.AddWithValue("@customertype", ccustomertype.Text)
            com2.Parameters.AddWithValue("@customername", custname)
            com2.Parameters.AddWithValue("@postaladdress", caddress.Text)
            com2.Parameters.AddWithValue("@cell", ccell.Text)
            com2.Parameters.AddWithValue("@telephonework", ctel.Text)
            com2.Parameters.AddWithValue("@nationality", cnatinality.Text)
            com2.Parameters.AddWithValue("@cemail", cemail.Text)
            com2.Parameters.AddWithValue("@alstatus", alstatus.Text)
            com2.Parameters.AddWithValue("@oldfileno", cid.Text)

            conn2.Open()

            'this section will update the current customer
            com2.ExecuteNonQuery()
            ' The row now has the new id, which the boxes below and the next save use.
            cid.Text = newFileNo
            conn2.Close()
            conn2.Dispose()

        Else

            ' SAVED is ticked before the insert, so a later save of the same id on this form
            ' already counts as existing. The lookup also sets it again on each save.
            SAVED.Checked = True

            Dim conn1 As New MySqlConnection(ConnStr), com1 As New MySqlCommand
            com1.Connection = conn1
            com1.CommandText = " INSERT INTO CUSTOMER_DETAIL (FILE_NO,SURNAME, FIRSTNAMES,CUSTOMER_TYPE,REGISTRATION_DATE,CUSTOMER_NAME,POSTAL_ADDRESS,cell,TELEPHONE_WORK,NATIONALITY,cemail,alstatus,occupation) VALUES (@file_no,@surname,@firstname,@customertype,@expiry,@customername,@postaladdress,@cell,@telephonework,@nationality,@cemail,@alstatus,@occup)"
            com1.Parameters.AddWithValue("@file_NO", cid.Text)
            com1.Parameters.AddWithValue("@surname", csname.Text)
            com1.Parameters.AddWithValue("@firstname", cfname.Text)
            com1.Parameters.AddWithValue("@customertype", ccustomertype.Text)
            com1.Parameters.AddWithValue("@expiry", newdate)
            com1.Parameters.AddWithValue("@customername", custname)
            com1.Parameters.AddWithValue("@postaladdress", caddress.Text)
            com1.Parameters.AddWithValue("@cell", ccell.Text)
            com1.Parameters.AddWithValue("@telephonework", ctel.Text)
            com1.Parameters.AddWithValue("@nationality", cnatinality.Text)
            com1.Parameters.AddWithValue("@cemail", cemail.Text)
            com1.Parameters.AddWithValue("@alstatus", alstatus.Text)
            ' A new customer always gets the occupation "Non". The update path never writes this
            ' column.
            com1.Parameters.AddWithValue("@occup", "Non")
            conn1.Open()

            com1.ExecuteNonQuery()
            conn1.Close()
            conn1.Dispose()
        End If

        Dim conn7 As New MySqlConnection(ConnStr), com7 As New MySqlCommand
        com7.Connection = conn7
        conn7.Open()

        'this section updates the combo box customers  with the new customer
        Me.pcurrtrans.customer_detail.Clear()
        ' The shared customer_detail table is cleared and then refilled with every customer,
        ' sorted by name, so combo boxes bound to it pick up the new or renamed entry.
        sql = "SELECT * FROM Customer_DETAIL ORDER BY CUSTOMER_NAME ASC"
        da = New MySqlDataAdapter(sql, conn7)
        da.Fill(Me.pcurrtrans.customer_detail)
        conn7.Close()
        conn7.Dispose()

        txtcustid.Text = cid.Text
        txtcustame.Text = custname
        ' psc chooses where focus returns: "p" goes to the Purchases tab and its foreign box, "s"
        ' goes to the Sales tab. Any other value leaves the current tab and focus as they are.
        If psc.Text = "p" Then
            purchsales.SelectTab(Purchases)
            pforeign.Select()
        End If
        If psc.Text = "s" Then
            purchsales.SelectTab(Sales)
            sforeign.Select()
        End If


    End Sub

    ''' <summary>
    ''' Clears the customer entry boxes and unticks SAVED. cemail, alstatus, cid2 and idedit keep
    ''' their values. The emptied expiry box must be filled in again before CSAVE_Click can parse
    ''' it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SAVED.Checked = False
        cid.Text = ""
        csname.Text = ""
        cfname.Text = ""
        ccustomertype.Text = ""
        caddress.Text = ""
        ccell.Text = ""
        ctel.Text = ""
        cnatinality.Text = ""
        cexpiry.Text = ""
    End Sub

End Class
