' Prepares the transaction panel of the trans form for whichever mode control reports focus:
' purchase, sale, bank transfer, exchange rate or inter-teller. For purchase and sale,
' purchsales_Click first sums the customer's active quantity for the invoice date into custqty,
' then reads the next invoice number, then shows the limit or account choices. custqty must be
' summed before transtypesale runs, because the cash branch of transtypesale shows the remaining
' limit from it. Each counter routine reads the invoicecount table and writes the stored value
' plus one into three text boxes. The list lookups share the sql and da variables.
Imports MySql.Data.MySqlClient
Imports System.Globalization
Partial Public Class trans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For a cash sale, shows the customer's quantity and remaining limit, and hides the account
    ''' pickers. Any other type instead fills two account tables: accts1 gets Asset accounts in the
    ''' operating currency, and accts gets accounts in any other currency.
    ''' </summary>
    Private Sub transtypesale()
        If transaction_type.Text = "cash" Then
            S1.Text = "Sales within restricted period :" & custqty
            ' The remaining limit is mbstart.custlims minus custqty. For example, a limit of 1000
            ' with 250 already sold today shows 750.
            S2.Text = txtcustame.Text & "  restricted limit is " & (mbstart.custlims - custqty)
            CUSTLIM.Text = mbstart.custlims - custqty
            accts.Visible = False
            accts1.Visible = False
            S1.Visible = True
            S2.Visible = True
            ' These captions are set even though the controls stay hidden in the cash branch.
            accts.Text = "Foreign currency"
            accts1.Text = "Local currency @ till"
        Else
            S1.Text = " Foreign currency account"
            S2.Text = "Local currency account"
            accts.Visible = True
            accts1.Visible = True
            S1.Visible = True
            S2.Visible = True
            ' GET the accounts
            ACCTDST.accts1.Clear()
            Dim cmb As MySqlCommandBuilder
            'GET THE COMBO DATASOURCE
            Dim connec As New MySqlConnection(mysqldb.ConnStr)
            Dim command As New MySqlCommand
            command.Connection = connec
            If connec.State = ConnectionState.Closed Then
                connec.Open()
            End If
            ' Only Asset accounts held in the operating currency mbstart.opcur are listed.
            sql = "SELECT name FROM ACCTS where acur=@opcur and cat='Asset'"
            da = New MySqlDataAdapter(sql, connec)
            da.SelectCommand.Parameters.AddWithValue("@opcur", mbstart.opcur)
            cmb = New MySqlCommandBuilder(da)
            da.Fill(ACCTDST.accts1)
            cmb.Dispose()
            ACCTDST.accts.Clear()
            ' This query has no category filter, so every account whose currency differs from the
            ' operating currency is listed.
            sql = "SELECT name FROM ACCTS where acur <>@opcur"
            da = New MySqlDataAdapter(sql, connec)
            da.SelectCommand.Parameters.AddWithValue("@opcur", mbstart.opcur)
            cmb = New MySqlCommandBuilder(da)
            da.Fill(ACCTDST.accts)
            ' The connection stays open across both fills and is closed only after the second.
            connec.Close()
            da.Dispose()
            connec.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Reads the purchase counter and shows the next number. Each row read overwrites the three
    ''' boxes, so with several rows the last one wins. With no rows, the boxes keep whatever they
    ''' held before. The stored counter is only read here.
    ''' </summary>
    Private Sub pincount()
        Dim cnn As New MySqlConnection(mysqldb.ConnStr)
        Dim command As New MySqlCommand
        Dim reader As MySqlDataReader
        command.Connection = cnn
        command = New MySqlCommand("SELECT * FROM invoicecount", cnn)

        If cnn.State = ConnectionState.Closed Then
            cnn.Open()
        End If
        reader = command.ExecuteReader
        While reader.Read
            ' Addition binds tighter than &, so a stored 41 becomes "P42" here and 42 in the other
            ' two boxes. A null or non-numeric column makes CDbl throw.
            txtinvoiceno.Text = "P" & CDbl(reader("purchinvoice").ToString) + 1
            invoicecount.Text = CDbl(reader("purchinvoice").ToString) + 1
            TXTCOUNTER.Text = CDbl(reader("purchinvoice").ToString) + 1

        End While
        cnn.Close()
        command.Dispose()
        reader.Dispose()
        cnn.Dispose()

    End Sub

    ''' <summary>
    ''' Same pattern as pincount, using the saleinvoice column and an "S" prefix.
    ''' </summary>
    Private Sub sincount()
        Dim cnn As New MySqlConnection(mysqldb.ConnStr)
        Dim command As New MySqlCommand
        Dim reader As MySqlDataReader
        command.Connection = cnn
        command = New MySqlCommand("SELECT * FROM invoicecount", cnn)
        If cnn.State = ConnectionState.Closed Then
            cnn.Open()
        End If

        reader = command.ExecuteReader
        While reader.Read
            ' A stored 41 gives "S42".
            txtinvoiceno.Text = "S" & CDbl(reader("saleinvoice").ToString) + 1
            invoicecount.Text = CDbl(reader("saleinvoice").ToString) + 1
            TXTCOUNTER.Text = CDbl(reader("saleinvoice").ToString) + 1
        End While
        command.Dispose()
        cnn.Close()
        reader.Dispose()
        cnn.Dispose()
    End Sub
    ''' <summary>
    ''' Same pattern for bank transfers, using the BTRANSFERINVOICE column and a "BT" prefix.
    ''' </summary>
    Private Sub bincount()
        Dim cnn As New MySqlConnection(mysqldb.ConnStr)
        Dim command As New MySqlCommand
        Dim reader As MySqlDataReader
        command.Connection = cnn
        command = New MySqlCommand("SELECT * FROM invoicecount", cnn)
        If cnn.State = ConnectionState.Closed Then
            cnn.Open()
        End If

        reader = command.ExecuteReader
        While reader.Read
            txtinvoiceno.Text = "BT" & CDbl(reader("BTRANSFERINVOICE").ToString) + 1
            invoicecount.Text = CDbl(reader("BTRANSFERINVOICE").ToString) + 1
            TXTCOUNTER.Text = CDbl(reader("BTRANSFERINVOICE").ToString) + 1
        End While
        command.Dispose()
        cnn.Close()
        reader.Dispose()
        cnn.Dispose()
    End Sub
    ''' <summary>
    ''' Same pattern for inter-teller transfers, using the INTERINVOICE column and an "INT" prefix.
    ''' </summary>
    Private Sub iincount()
        Dim cnn As New MySqlConnection(mysqldb.ConnStr)
        Dim command As New MySqlCommand
        Dim reader As MySqlDataReader
        command.Connection = cnn
        command = New MySqlCommand("SELECT * FROM invoicecount", cnn)
        If cnn.State = ConnectionState.Closed Then
            cnn.Open()
        End If

        reader = command.ExecuteReader
        While reader.Read
            txtinvoiceno.Text = "INT" & CDbl(reader("INTERINVOICE").ToString) + 1
            invoicecount.Text = CDbl(reader("INTERINVOICE").ToString) + 1
            TXTCOUNTER.Text = CDbl(reader("INTERINVOICE").ToString) + 1
        End While
        command.Dispose()
        cnn.Close()
        reader.Dispose()
        cnn.Dispose()
    End Sub


    ''' <summary>
    ''' Focus() moves input focus to the control and returns whether that worked. Each mode block
    ''' below is entered on that result, tested in this order: purchase, sale, bank transfer,
    ''' exchange rate, inter-teller.
    ''' </summary>
    Private Sub purchsales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles purchsales.Click

        Dim CNN As New MySqlConnection(mysqldb.ConnStr)
        Dim sdt As Date
        Dim tdate As String
        Dim command As New MySqlCommand
        ' The invoice date must be exactly dd/MM/yyyy, or ParseExact throws FormatException. It is
        ' then rewritten as yyyy-MM-dd to match the TDATE values it is compared with.
        sdt = Date.ParseExact(invoicedate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture)
        tdate = sdt.ToString("yyyy-MM-dd")

        command.Connection = CNN
        ' Reset here so the purchase or sale sum starts from zero on every click.
        custqty = 0

        ReportViewer3.Visible = False

        If Purchases.Focus Then
            Lnotice.Visible = False
            lbtranstype.Visible = True
            transaction_type.Visible = True
            custid.Visible = True
            txtcustid.Visible = True
            txtcustame.Visible = True
            CUSTOMER_TYPE.Visible = True
            txtexpdate.Visible = True
            Label3.Visible = True
            psc.Text = "p"
            psc.Visible = False
            fcur()

            Dim pconnec As New MySqlConnection(mysqldb.ConnStr)

            Dim pcommand As New MySqlCommand
            Dim preader As MySqlDataReader
            pcommand.Connection = pconnec

            ' Sums qty over this customer's ACTIVE purchase rows dated on the invoice date. Two
            ' rows of 100 and 50 give custqty 150.
            pcommand.CommandText = "SELECT * FROM PURCHASE_TRANSACTION_currency WHERE ID_NO =@idno and STATUS ='ACTIVE' and  TDATE =@tdate"
            pcommand.Parameters.AddWithValue("@idno", txtcustid.Text)
            pcommand.Parameters.AddWithValue("@tdate", tdate)


            If pconnec.State = ConnectionState.Closed Then
                pconnec.Open()
            End If


            preader = pcommand.ExecuteReader

            While preader.Read
                custqty = custqty + CDbl(preader("qty").ToString)
            End While
            pcommand.Dispose()
            pconnec.Close()
            preader.Dispose()
            pconnec.Dispose()
            ' The next purchase number is loaded only after the quantity sum.
            pincount()

            ' Amount fields are zeroed and unlocked for a new purchase entry.
            pforeign.Text = 0
            pcommission.Text = 0
            pvat.Text = 0
            ptotalpaid.Text = 0
            pamount.Text = 0
            prnded.Text = 0

            pforeign.Enabled = True
            pcommission.Enabled = True
            pvat.Enabled = True
            ptotalpaid.Enabled = True
            pamount.Enabled = True
            prnded.Enabled = True
            pdisc_rate.Enabled = True
            pcurrency.Enabled = True
            ReportViewer3.Visible = False
            transtype()
        End If
        If Sales.Focus Then
            Lnotice.Visible = False
            lbtranstype.Visible = True
            transaction_type.Visible = True
            custid.Visible = True
            txtcustid.Visible = True
            txtcustame.Visible = True
            CUSTOMER_TYPE.Visible = True
            txtexpdate.Visible = True
            Label3.Visible = True
            psc.Text = "s"
            psc.Visible = False
            fcur()
            Dim sconnec As New MySqlConnection(mysqldb.ConnStr)

            Dim scommand As New MySqlCommand
            Dim reader1 As MySqlDataReader

            scommand.Connection = sconnec
            ' Same daily sum as the purchase branch, taken from the sales table.
            scommand = New MySqlCommand("SELECT * FROM sales_transaction_currency WHERE ID_NO =@idno and STATUS ='ACTIVE' and TDATE =@tdate ", sconnec)
            scommand.Parameters.AddWithValue("@idno", txtcustid.Text)
            scommand.Parameters.AddWithValue("@tdate", tdate)

            If sconnec.State = ConnectionState.Closed Then
                sconnec.Open()
            End If


            reader1 = scommand.ExecuteReader

            While reader1.Read
                custqty = custqty + CDbl(reader1("qty").ToString)
            End While
            scommand.Dispose()
            sconnec.Close()
            reader1.Dispose()
            sconnec.Dispose()


            ' Loads the next sale number before the amount fields are reset.
            sincount()
            sforeign.Text = 0
            scommission.Text = 0
            svat.Text = 0
            stotalreceived.Text = 0
            samount.Text = 0
            srnded.Text = 0
            SREMARKS.Text = ""
            sforeign.Enabled = True
            scommission.Enabled = True
            svat.Enabled = True
            stotalreceived.Enabled = True
            samount.Enabled = True
            srnded.Enabled = True
            sdisc_rate.Enabled = True
            scurrency.Enabled = True
            ReportViewer3.Visible = False
            ' Runs last so the cash limit uses the custqty just summed.
            transtypesale()
        End If

        ' Bank transfers need no customer, so the customer and account controls are hidden before
        ' currencies and the transfer number are loaded.
        If TRANSBANK.Focus Then
            Lnotice.Visible = False
            S1.Visible = False
            S2.Visible = False
            accts.Visible = False
            accts1.Visible = False
            lbtranstype.Visible = False
            transaction_type.Visible = False
            custid.Visible = False
            txtcustid.Visible = False
            txtcustame.Visible = False
            CUSTOMER_TYPE.Visible = False
            txtexpdate.Visible = False
            Label3.Visible = False
            lcur()
            bincount()
            bbank()
        End If
        If EXCHRATE.Focus Then
            S1.Visible = False
            S2.Visible = False
            accts.Visible = False
            accts1.Visible = False
            lbtranstype.Visible = False
            transaction_type.Visible = False
            custid.Visible = False
            txtcustid.Visible = False
            txtcustame.Visible = False
            CUSTOMER_TYPE.Visible = False
            txtexpdate.Visible = False
            Label3.Visible = False
            Dim formats As Boolean
            fcur()

            Dim connec2 As New MySqlConnection(mysqldb.ConnStr)

            Dim command2 As New MySqlCommand
            Dim reader2 As MySqlDataReader


            command2.Connection = connec2

            ' Looks up the rates for the currency symbol in tecur. If no row matches, the rate
            ' boxes keep their previous values and formats stays False.
            command2 = New MySqlCommand("SELECT * FROM MCURRENCY WHERE CURRENCY_SYMBOL=@symbol", connec2)
            command2.Parameters.AddWithValue("@symbol", tecur.Text)
            If connec2.State = ConnectionState.Closed Then
                connec2.Open()
            End If

            reader2 = command2.ExecuteReader
            While reader2.Read
                tsrate.Text = reader2("SRATE1").ToString
                tbrate.Text = reader2("BRATE1").ToString
                tscom.Text = reader2("COMMISSION").ToString
                tbcom.Text = reader2("bCOMMISSION").ToString
                tvat.Text = reader2("VAT_PERCENT").ToString
                ' A null FORMAT value makes CBool throw.
                formats = CBool(reader2("FORMAT"))
            End While
            command2.Dispose()
            connec2.Close()
            reader2.Dispose()
            connec2.Dispose()
            ' trformats changes only when the flag is True. Otherwise its current caption stays.
            If formats = True Then
                trformats.Text = "Local currrency to Forex stock"
            End If


        End If

        If interteller.Focus Then
            Lnotice.Visible = False
            S1.Visible = False
            S2.Visible = False
            accts.Visible = False
            accts1.Visible = False
            lbtranstype.Visible = False
            transaction_type.Visible = False
            custid.Visible = False
            txtcustid.Visible = False
            txtcustame.Visible = False
            CUSTOMER_TYPE.Visible = False
            txtexpdate.Visible = False
            Label3.Visible = False
            ' Inter-teller mode lists every user except the one logged in, taken from
            ' Login.UsernameTextBox. Both tables are cleared first because Fill appends.
            pcurrtrans.MCURRENCY.Clear()
            User.USERPWD.Clear()
            Dim connec2 As New MySqlConnection(mysqldb.ConnStr)
            Dim command2 As New MySqlCommand
            command2.Connection = connec2
            sql = "SELECT * FROM userpwd WHERE user_name <>@username "
            da = New MySqlDataAdapter(sql, connec2)
            da.SelectCommand.Parameters.AddWithValue("@username", Login.UsernameTextBox.Text)
            Dim cmb1 As New MySqlCommandBuilder(da)
            ' The adapter opens the closed connection for the fill and closes it again, so connec2
            ' is never opened explicitly.
            da.Fill(User.USERPWD)
            cmb1.Dispose()
            command2.Dispose()
            da.Dispose()
            allcur()

            iincount()

            bbank()
        End If
    End Sub
    ''' <summary>
    ''' Reloads the full currency list, including the FORMAT and HOME columns, into
    ''' pcurrtrans.MCURRENCY. The table is cleared first so rows are not repeated.
    ''' </summary>
    Private Sub lcur()
        Dim cnn As New MySqlConnection(mysqldb.ConnStr)
        Dim cmb As MySqlCommandBuilder
        Dim command As New MySqlCommand
        command.Connection = cnn
        pcurrtrans.MCURRENCY.Clear()
        If cnn.State = ConnectionState.Closed Then
            cnn.Open()
        End If
        sql = "SELECT CURRENCY_CODE,CURRENCY_SYMBOL,DESCRIPTION,FORMAT,HOME FROM MCURRENCY"

        da = New MySqlDataAdapter(sql, cnn)
        cmb = New MySqlCommandBuilder(da)
        da.Fill(pcurrtrans.MCURRENCY)
        cmb.Dispose()
        da.Dispose()
        cnn.Close()

        cnn.Dispose()

    End Sub


End Class
