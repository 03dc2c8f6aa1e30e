Imports MySql.Data.MySqlClient
Partial Public Class Login
Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Builds the summary daily report for the terminal named in ctermid over the sdate to edate
    ''' range. It fills one Pcurrtrans.sdailybf row per non-home currency with opening and closing
    ''' balances and period movements. It then lists the period's non-inhouse purchase and sale
    ''' transactions in Pcurrtrans._pcurrtrans, and computes the local till figures for the home
    ''' currency, which go to smdailyrviewer as report parameters. dsNewRow is not declared here, so
    ''' each added row goes through that shared member.
    ''' </summary>
    Private Sub alldaily()

        ' Holds the text form of each local till figure just before it is wrapped in a report
        ' parameter; it is overwritten for every parameter, so its value only matters between the
        ' Format call and the Add that follows.
        Dim valueText As String
        Dim vbfrep As String
        ' Inside the loop this holds the foreign currency symbol being processed; after the loop
        ' it holds the home currency symbol that the till queries bind to @cur and that popcur
        ' shows.
        Dim ctcur As String = "N"
        ' Fill adds to any rows already in the table, so clearing it first stops a second run from
        ' repeating currencies.
        Pcurrtrans.sdailybf.Clear()
        Dim dd1 As String
        Dim dd2 As String
        Dim dt As Date
        ' ParseExact throws a FormatException unless the box holds exactly dd/MM/yyyy. The parsed
        ' date is rewritten as yyyy-MM-dd so the string comparisons against transaction_date and
        ' Tdate order correctly.
        dt = DateTime.ParseExact(sdate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        dd1 = dt.ToString("yyyy-MM-dd")
        Dim dt1 As Date
        dt1 = DateTime.ParseExact(edate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        dd2 = dt1.ToString("yyyy-MM-dd")

        Dim currencyConn As MySqlConnection

        ' Each query block opens its own connection from mysqldb.ConnStr and disposes it when the
        ' block ends, so no connection is carried from one block to the next.
        currencyConn = New MySqlConnection(mysqldb.ConnStr)

        Dim currencyCmd As MySqlCommand

        currencyCmd = New MySqlCommand
        currencyCmd.Connection = currencyConn
        If currencyConn.State = ConnectionState.Closed Then
            currencyConn.Open()

        End If
        Dim currencySql As String
        ' home = 0 picks the foreign currencies, one report row each; the home currency is read
        ' separately further down with home = 1.
        currencySql = "SELECT currency_symbol FROM mcurrency where home =0"
        ' The adapter reuses the connection opened above; because that connection is already open,
        ' Fill leaves it open, and it is closed explicitly after the fill.
        Dim currencyAdapter As New MySqlDataAdapter(currencySql, currencyConn)
        ' Only currency_symbol comes from the query. The balbf, balcf and movement columns are
        ' written per row by the loop below.
        currencyAdapter.Fill(Pcurrtrans.sdailybf)
        currencyConn.Close()
        currencyAdapter.Dispose()
        currencyCmd.Dispose()
        currencyConn.Dispose()

        Dim rowIndex As Decimal 'currency row counter
        Dim creditTotal As Decimal 'credit total
        Dim debitTotal As Decimal 'debit total
        Dim bal As Decimal 'value written to the report row
        ' The loop walks the currency rows from last to first, using the Decimal counter through
        ' CInt as the row index.
        rowIndex = Pcurrtrans.sdailybf.Rows.Count

        While rowIndex > 0
            rowIndex = rowIndex - 1
            ' The counter starts at Rows.Count and is decremented before use, so with three
            ' currencies the passes read rows 2, 1 and 0 and never index past the end.
            ctcur = Pcurrtrans.sdailybf.Rows(CInt(rowIndex))("currency_symbol")

            Dim mconn80 As MySqlConnection

            mconn80 = New MySqlConnection(mysqldb.ConnStr)

            Dim mcmd80 As MySqlCommand

            mcmd80 = New MySqlCommand
            mcmd80.Connection = mconn80
            ' The four parameters are bound once and stay attached while CommandText changes, so
            ' every query run through this command reads the same terminal, currency and dates.
            mcmd80.Parameters.AddWithValue("@termid", ctermid.Text)
            mcmd80.Parameters.AddWithValue("@cur", ctcur)
            mcmd80.Parameters.AddWithValue("@d1", dd1)
            mcmd80.Parameters.AddWithValue("@d2", dd2)
            If mconn80.State = ConnectionState.Closed Then
                mconn80.Open()

            End If
            ' Foreign balances read the 'Foreign currency' account, with descr holding the
            ' currency symbol, and compare strictly before the start date.
            mcmd80.CommandText = "SELECT SUM(CREDITEDS) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr=@cur and transaction_date < @d1"

            ' SUM returns NULL when no rows match, which comes back as DBNull. That case is mapped
            ' to 0 so the Decimal assignment cannot fail.
            If Convert.IsDBNull(mcmd80.ExecuteScalar()) Then
                creditTotal = 0
            Else
                ' ExecuteScalar returns an Object, which is converted to Decimal on assignment;
                ' this branch runs the same query a second time to obtain the value.
                creditTotal = mcmd80.ExecuteScalar
            End If
            mcmd80.CommandText = "SELECT SUM(DEBITEDS) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr=@cur and transaction_date < @d1"

            If Convert.IsDBNull(mcmd80.ExecuteScalar()) Then
                debitTotal = 0
            Else
                debitTotal = mcmd80.ExecuteScalar
            End If

            ' The balance is debits minus credits over everything dated before the start date, so
            ' it excludes the start day itself. For example, debits 1500.00 and credits 400.00
            ' give an opening balance of 1100.00.
            bal = debitTotal - creditTotal
            ' Math.Round with two places rounds half to even by default, so 2.345 becomes 2.34 and
            ' 2.355 becomes 2.36.
            bal = Math.Round(bal, 2)
            Pcurrtrans.sdailybf.Rows(CInt(rowIndex))("balbf") = bal

            'closing balance 

            mcmd80.CommandText = "SELECT SUM(CREDITEDS) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr=@cur  and  transaction_date <= @d2"

            ' The closing figures reuse the same command with no lower date bound, so they take in
            ' every row dated up to the end date.
            If Convert.IsDBNull(mcmd80.ExecuteScalar()) Then
                creditTotal = 0
            Else
                creditTotal = mcmd80.ExecuteScalar
            End If
            mcmd80.CommandText = "SELECT SUM(DEBITEDS) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr=@cur  and  transaction_date <= @d2"

            If Convert.IsDBNull(mcmd80.ExecuteScalar()) Then
                debitTotal = 0
            Else
                debitTotal = mcmd80.ExecuteScalar
            End If


            ' Disposing the connection also closes it, so the pass's first connection is released
            ' before the transfer-in block opens a second one.
            mcmd80.Dispose()
            mconn80.Dispose()

            ' The closing balance uses every row up to and including the end date, so it equals
            ' the opening balance plus the net movement within the range.
            bal = debitTotal - creditTotal
            bal = Math.Round(bal, 2)
            ' With an opening balance of 1100.00, period debits of 300.00 and period credits of
            ' 50.00, the closing figure is 1350.00.
            Pcurrtrans.sdailybf.Rows(CInt(rowIndex))("balcf") = bal

            'transfer in for foregin accounts

            Dim mconn82 As MySqlConnection

            mconn82 = New MySqlConnection(mysqldb.ConnStr)

            Dim mcmd82 As MySqlCommand

            mcmd82 = New MySqlCommand
            mcmd82.Connection = mconn82
            mcmd82.Parameters.AddWithValue("@termid", ctermid.Text)
            mcmd82.Parameters.AddWithValue("@cur", ctcur)
            mcmd82.Parameters.AddWithValue("@d1", dd1)
            mcmd82.Parameters.AddWithValue("@d2", dd2)


            ' transferin starts from the 'Interteller in' debits for this currency inside the
            ' range, with both end dates included.
            mcmd82.CommandText = "SELECT SUM(DEBITEDs) FROM ACCT_TRANSACTIONS WHERE  type= 'Interteller in'  and  ACCOUNT_NAME='Foreign currency' and termid=@termid  and descr =@cur and  transaction_date >= @d1 and  transaction_date <= @d2"

            mconn82.Open()
            If Convert.IsDBNull(mcmd82.ExecuteScalar()) Then
                bal = 0
            Else
                bal = mcmd82.ExecuteScalar
            End If


            bal = Math.Round(bal, 2)
            ' This assignment has to stay ahead of the 'Transfer in' sum below, because that step
            ' reads this column back and adds to it; without it the addition would have no stored
            ' value to start from.
            Pcurrtrans.sdailybf.Rows(CInt(rowIndex))("transferin") = bal


            'withdraw for foreign accounts

            mcmd82.CommandText = "SELECT SUM(DEBITEDs) FROM ACCT_TRANSACTIONS WHERE  type='Withdraw' and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr =@cur and  transaction_date >= @d1 and  transaction_date <= @d2"

            ' Withdrawals are summed from the debit column of the foreign account, and deposits
            ' further down from the credit column.
            If Convert.IsDBNull(mcmd82.ExecuteScalar()) Then
                bal = 0
            Else
                bal = mcmd82.ExecuteScalar
            End If


            bal = Math.Round(bal, 2)
            Pcurrtrans.sdailybf.Rows(CInt(rowIndex))("withdraw") = bal


            'foreign account transfer in

            mcmd82.CommandText = "SELECT SUM(DEBITEDs) FROM ACCT_TRANSACTIONS WHERE  type='Transfer in' and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr =@cur and  transaction_date >= @d1 and  transaction_date <= @d2"

            ' This 'Transfer in' sum is not stored on its own but added onto the interteller
            ' figure already held in transferin.
            If Convert.IsDBNull(mcmd82.ExecuteScalar()) Then
                bal = 0
            Else
                bal = mcmd82.ExecuteScalar
            End If

            mcmd82.Dispose()
            mconn82.Dispose()
            bal = Math.Round(bal, 2)
            ' The stored column value comes back as an Object and is added late-bound; interteller
            ' in of 200.00 and transfer in of 50.00 leave transferin at 250.00.
            Pcurrtrans.sdailybf.Rows(CInt(rowIndex))("transferin") = Pcurrtrans.sdailybf.Rows(CInt(rowIndex))("transferin") + bal

            'interteller out

            Dim mconn83 As MySqlConnection

            mconn83 = New MySqlConnection(mysqldb.ConnStr)

            Dim mcmd83 As MySqlCommand

            mcmd83 = New MySqlCommand
            mcmd83.Connection = mconn83
            mcmd83.Parameters.AddWithValue("@termid", ctermid.Text)
            mcmd83.Parameters.AddWithValue("@cur", ctcur)
            mcmd83.Parameters.AddWithValue("@d1", dd1)
            mcmd83.Parameters.AddWithValue("@d2", dd2)


            ' transferout likewise starts from the 'interteller out' credits, and the 'Transfer
            ' out' credits are added to it in the last block of the pass.
            mcmd83.CommandText = "SELECT SUM(CREDITEDs) FROM ACCT_TRANSACTIONS WHERE  type='interteller out'  and  ACCOUNT_NAME='Foreign currency' and termid=@termid  and descr =@cur and  transaction_date >= @d1 and  transaction_date <= @d2"

            mconn83.Open()
            If Convert.IsDBNull(mcmd83.ExecuteScalar()) Then
                bal = 0
            Else
                bal = mcmd83.ExecuteScalar
            End If


            bal = Math.Round(bal, 2)
            ' Set here before the addition further down reads it back, for the same reason as
            ' transferin.
            Pcurrtrans.sdailybf.Rows(CInt(rowIndex))("transferout") = bal

            'foreign account deposit

            mcmd83.CommandText = "SELECT SUM(CREDITEDs) FROM ACCT_TRANSACTIONS WHERE  type='deposit' and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr =@cur and  transaction_date >= @d1 and  transaction_date <= @d2"

            ' The deposit query reuses the interteller-out command and its parameters, changing
            ' only the type filter.
            If Convert.IsDBNull(mcmd83.ExecuteScalar()) Then
                bal = 0
            Else
                bal = mcmd83.ExecuteScalar
            End If

            mcmd83.Dispose()
            mconn83.Dispose()
            bal = Math.Round(bal, 2)
            Pcurrtrans.sdailybf.Rows(CInt(rowIndex))("deposit") = bal

            'transfer out

            Dim mconn81 As MySqlConnection

            mconn81 = New MySqlConnection(mysqldb.ConnStr)

            Dim mcmd81 As MySqlCommand

            mcmd81 = New MySqlCommand
            mcmd81.Connection = mconn81
            mcmd81.Parameters.AddWithValue("@termid", ctermid.Text)
            mcmd81.Parameters.AddWithValue("@cur", ctcur)
            mcmd81.Parameters.AddWithValue("@d1", dd1)
            mcmd81.Parameters.AddWithValue("@d2", dd2)


            ' Only 'Transfer out' credits are summed here; they complete the transferout column
            ' begun above.
            mcmd81.CommandText = "SELECT SUM(crediteds) FROM ACCT_TRANSACTIONS WHERE type='Transfer out'  and  ACCOUNT_NAME='Foreign currency' and termid=@termid  and descr =@cur and  transaction_date >= @d1 and  transaction_date <= @d2"

            mconn81.Open()
            If Convert.IsDBNull(mcmd81.ExecuteScalar()) Then
                bal = 0
            Else
                bal = mcmd81.ExecuteScalar
            End If


            bal = Math.Round(bal, 2)
            ' Interteller out of 80.00 plus transfer out of 20.00 gives transferout 100.00.
            Pcurrtrans.sdailybf.Rows(CInt(rowIndex))("transferout") = Pcurrtrans.sdailybf.Rows(CInt(rowIndex))("transferout") + bal

            'purchases

            mcmd81.CommandText = "SELECT SUM(amount) FROM PURCHASE_TRANSACTION_CURRENCY WHERE  STATUS ='ACTIVE' and TRANSACTION_TYPE <>'transfer' and termid=@termid AND Tcurrency =@cur and Tdate >=@d1 and Tdate <=@d2"

            ' Per-currency purchase and sale totals come from the currency transaction tables by
            ' Tcurrency and Tdate and sum amount, while the local till figures later sum qty
            ' across all currencies.
            If Convert.IsDBNull(mcmd81.ExecuteScalar()) Then
                bal = 0
            Else
                bal = mcmd81.ExecuteScalar
            End If

            bal = Math.Round(bal, 2)
            Pcurrtrans.sdailybf.Rows(CInt(rowIndex))("purch") = bal

            'sales

            mcmd81.CommandText = "SELECT SUM(amount) FROM sales_TRANSACTION_CURRENCY WHERE  STATUS = 'ACTIVE' and termid=@termid AND Tcurrency =@cur and Tdate >=@d1 AND Tdate <= @d2"

            ' Unlike the purchase total, the sales total has no TRANSACTION_TYPE filter.
            If Convert.IsDBNull(mcmd81.ExecuteScalar()) Then
                bal = 0
            Else
                bal = mcmd81.ExecuteScalar
            End If

            bal = Math.Round(bal, 2)
            Pcurrtrans.sdailybf.Rows(CInt(rowIndex))("sales") = bal


            ' Each pass opens and releases four connections in turn, so three foreign currencies
            ' open twelve connections in total.
            mconn81.Close()
            mcmd81.Dispose()
            mconn81.Dispose()
        End While

        'purchases and sales transactions

        Pcurrtrans._pcurrtrans.Clear()
        ' The transaction list is cleared just above and then filled with purchase rows followed
        ' by sale rows; neither query has ORDER BY, so within each group rows come in the order
        ' the server returns them.
        Dim pconn1 As MySqlConnection

        pconn1 = New MySqlConnection(mysqldb.ConnStr)

        Dim pcmd1 As MySqlCommand

        pcmd1 = New MySqlCommand
        pcmd1.Connection = pconn1
        pcmd1.Parameters.AddWithValue("@termid", ctermid.Text)
        pcmd1.Parameters.AddWithValue("@d1", dd1)
        pcmd1.Parameters.AddWithValue("@d2", dd2)


        ' The list covers every currency of the terminal, keeps only active rows and drops inhouse
        ' customers, while the per-currency purchase totals above keep inhouse rows and drop
        ' transfers.
        pcmd1.CommandText = "SELECT * FROM Purchase_TRANSACTION_CURRENCY WHERE  STATUS = 'ACTIVE' and CUSTOMER_TYPE <> 'inhouse' and termid=@termid  and Tdate >=@d1 AND Tdate <= @d2"

        pconn1.Open()
        Dim preader1 As MySqlDataReader = pcmd1.ExecuteReader()

        ' Each row read becomes one new table row; every column is copied as text, so numeric
        ' values reach the report as strings.
        While preader1.Read
            dsNewRow = Pcurrtrans._pcurrtrans.NewRow()
            ' The Trans label separates purchases from sales in the report; fee fills prate and
            ' qty fills pamountequiv.
            dsNewRow("pcurrency") = preader1("tcurrency").ToString()
            dsNewRow("Trans") = "Purchase transactions"
            ' ToString turns a DBNull column into an empty string, so a missing value shows blank
            ' instead of failing.
            dsNewRow("pamount") = preader1("amount").ToString()
            dsNewRow("prate") = preader1("fee").ToString()
            dsNewRow("pamountequiv") = preader1("qty").ToString()
            dsNewRow("ptotal") = preader1("total").ToString()
            dsNewRow("pcom") = preader1("commission").ToString()
            dsNewRow("pvat") = preader1("VAT_AMOUNT").ToString()
            Pcurrtrans._pcurrtrans.Rows.Add(dsNewRow)

        End While
        pconn1.Close()
        pcmd1.Dispose()
        preader1.Dispose()
        pconn1.Dispose()

        'sales

        Dim pconn22 As MySqlConnection

        pconn22 = New MySqlConnection(mysqldb.ConnStr)

        Dim pcmd22 As MySqlCommand

        pcmd22 = New MySqlCommand
        pcmd22.Connection = pconn22
        pcmd22.Parameters.AddWithValue("@termid", ctermid.Text)
        pcmd22.Parameters.AddWithValue("@d1", dd1)
        pcmd22.Parameters.AddWithValue("@d2", dd2)


        ' Same shape as the purchase list, with the rows labelled as sale transactions.
        pcmd22.CommandText = "SELECT * FROM sales_TRANSACTION_CURRENCY WHERE  STATUS = 'ACTIVE' and termid=@termid and CUSTOMER_TYPE <> 'inhouse'  and Tdate >=@d1 AND Tdate <= @d2"

        pconn22.Open()
        Dim preader22 As MySqlDataReader = pcmd22.ExecuteReader()

        While preader22.Read
            dsNewRow = Pcurrtrans._pcurrtrans.NewRow()
            dsNewRow("pcurrency") = preader22("tcurrency").ToString()
            dsNewRow("Trans") = "Sale transactions"
            dsNewRow("pamount") = preader22("amount").ToString()
            dsNewRow("prate") = preader22("fee").ToString()
            dsNewRow("pamountequiv") = preader22("qty").ToString()
            dsNewRow("ptotal") = preader22("total").ToString()
            dsNewRow("pcom") = preader22("commission").ToString()
            dsNewRow("pvat") = preader22("VAT_AMOUNT").ToString()
            Pcurrtrans._pcurrtrans.Rows.Add(dsNewRow)

        End While
        pconn22.Close()
        pcmd22.Dispose()
        preader22.Dispose()
        pconn22.Dispose()

        Dim mconn8 As MySqlConnection

        mconn8 = New MySqlConnection(mysqldb.ConnStr)

        Dim mcmd8 As MySqlCommand

        mcmd8 = New MySqlCommand
        mcmd8.Connection = mconn8
        ' Reads the home currency, whose symbol replaces the last foreign symbol held in ctcur.
        mcmd8.CommandText = "SELECT * FROM MCURRENCY WHERE home =1"
        If mconn8.State = ConnectionState.Closed Then
            mconn8.Open()

        End If
        Dim homeCurrencyReader As MySqlDataReader = mcmd8.ExecuteReader()

        ' If several currencies have home = 1, the last one read wins. If none does, ctcur keeps
        ' the symbol from the last pass of the loop (row 0), or "N" when there were no foreign
        ' currencies. Every local-till query using @cur depends on this value.
        While homeCurrencyReader.Read
            ctcur = homeCurrencyReader("CURRENCY_SYMBOL").ToString()

        End While
        mconn8.Close()
        mcmd8.Dispose()
        homeCurrencyReader.Dispose()
        mconn8.Dispose()
        'balance brought forward
        Dim sconn1 As MySqlConnection

        ' The opening till balance is taken over all currencies of the terminal, with no descr
        ' filter, unlike the till movement figures below.
        sconn1 = New MySqlConnection(mysqldb.ConnStr)

        Dim scmd1 As MySqlCommand

        scmd1 = New MySqlCommand
        scmd1.Connection = sconn1
        scmd1.Parameters.AddWithValue("@termid", ctermid.Text)
        ' Only the terminal and the start date are bound, because both opening queries use just
        ' these two.
        scmd1.Parameters.AddWithValue("@d1", dd1)

        sconn1.Open()
        ' The local till is summed from CREDITED and DEBITED, while the foreign accounts use the
        ' CREDITEDS and DEBITEDS columns. Both exclude 'interwait' rows from the balances.
        scmd1.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till' and termid=@termid  and transaction_date < @d1"

        If Convert.IsDBNull(scmd1.ExecuteScalar()) Then
            creditTotal = 0
        Else
            creditTotal = scmd1.ExecuteScalar
        End If
        scmd1.CommandText = "SELECT SUM(DEBITED) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till' and termid=@termid  and transaction_date < @d1"

        If Convert.IsDBNull(scmd1.ExecuteScalar()) Then
            ' debitTotal is reused here to hold the till's debit total.
            debitTotal = 0
        Else
            debitTotal = scmd1.ExecuteScalar
        End If

        Dim tillAmount As Decimal

        ' The opening till balance is local debits minus credits before the start date, matching
        ' the rule used for the foreign currencies.
        tillAmount = debitTotal - creditTotal
        tillAmount = Math.Round(tillAmount, 2)
        ' For example, 1234.5 becomes "1234.50". The decimal separator follows the current
        ' culture.
        valueText = Format(tillAmount, "0.00")

        sconn1.Close()
        scmd1.Dispose()
        sconn1.Dispose()

        'closing balance 

        Dim davailablecash1 As List(Of Microsoft.Reporting.WinForms.ReportParameter) = New List(Of Microsoft.Reporting.WinForms.ReportParameter)
        Dim davailablecash As List(Of Microsoft.Reporting.WinForms.ReportParameter) = New List(Of Microsoft.Reporting.WinForms.ReportParameter)
        Dim dpurchases As List(Of Microsoft.Reporting.WinForms.ReportParameter) = New List(Of Microsoft.Reporting.WinForms.ReportParameter)
        Dim dsales As List(Of Microsoft.Reporting.WinForms.ReportParameter) = New List(Of Microsoft.Reporting.WinForms.ReportParameter)
        Dim BMparams As List(Of Microsoft.Reporting.WinForms.ReportParameter) = New List(Of Microsoft.Reporting.WinForms.ReportParameter)

        Dim psup As String
        Dim vrep As String
        ' The heading uses the teller name and the date boxes' text as typed, not the reformatted
        ' dates.
        psup = "" & cteller.Text & "'s summerized report from  " & sdate.Text & " to " & edate.Text & ""
        ' A home symbol of ABC gives "(ABC)" in the popcur parameter.
        vrep = "(" & ctcur & ")"
        ' The same list grows and is resent after each Add, so every SetParameters call carries
        ' all the parameters gathered so far. Each name must be defined in the report.
        BMparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("popcur", vrep))
        smdailyrviewer.LocalReport.SetParameters(BMparams)
        BMparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("balbf", valueText))
        smdailyrviewer.LocalReport.SetParameters(BMparams)
        BMparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("preps", psup))
        smdailyrviewer.LocalReport.SetParameters(BMparams)
        ' Now() is rendered with the machine's current date format.
        vbfrep = " Generated by bforex system on " & Now() & " by " & cteller.Text
        BMparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("frep", vbfrep))
        smdailyrviewer.LocalReport.SetParameters(BMparams)

        Dim mconn1 As MySqlConnection

        mconn1 = New MySqlConnection(mysqldb.ConnStr)

        Dim mcmd1 As MySqlCommand

        mcmd1 = New MySqlCommand
        mcmd1.Connection = mconn1
        mcmd1.Parameters.AddWithValue("@termid", ctermid.Text)
        ' @cur now holds the home currency symbol; the closing queries do not use it, but the
        ' movement queries below match it against descr.
        mcmd1.Parameters.AddWithValue("@cur", ctcur)
        mcmd1.Parameters.AddWithValue("@d1", dd1)
        mcmd1.Parameters.AddWithValue("@d2", dd2)

        mconn1.Open()
        ' The closing till queries share this command with the transfer-in and interteller-in
        ' queries, so the connection opened here serves all of them until it is disposed.
        mcmd1.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till' and termid=@termid   and  transaction_date <= @d2"

        If Convert.IsDBNull(mcmd1.ExecuteScalar()) Then
            creditTotal = 0
        Else
            creditTotal = mcmd1.ExecuteScalar
        End If
        mcmd1.CommandText = "SELECT SUM(DEBITED) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till' and termid=@termid   and  transaction_date <= @d2"

        If Convert.IsDBNull(mcmd1.ExecuteScalar()) Then
            debitTotal = 0
        Else
            debitTotal = mcmd1.ExecuteScalar
        End If

        ' The closing till balance covers everything up to the end date inclusive.
        tillAmount = debitTotal - creditTotal
        tillAmount = Math.Round(tillAmount, 2)
        valueText = Format(tillAmount, "0.00")

        BMparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("balcf", valueText))
        smdailyrviewer.LocalReport.SetParameters(BMparams)

        ' Transfer in is kept in its own variable because tillAmount is reused for the interteller
        ' figure, and the two are added together before formatting.
        Dim tillTransferIn As Decimal
        'transfer in

        mcmd1.CommandText = "SELECT SUM(DEBITEDs) FROM ACCT_TRANSACTIONS WHERE  type='Transfer in'  and  ACCOUNT_NAME='Local currency @ till' and termid=@termid  and descr =@cur and  transaction_date >= @d1 and  transaction_date <= @d2"

        ' Till movements read the DEBITEDS and CREDITEDS columns filtered by descr, while the till
        ' balances above read DEBITED and CREDITED without that filter.
        If Convert.IsDBNull(mcmd1.ExecuteScalar()) Then
            tillTransferIn = 0
        Else
            tillTransferIn = mcmd1.ExecuteScalar
        End If


        'interteller in 

        mcmd1.CommandText = "SELECT SUM(DEBITEDs) FROM ACCT_TRANSACTIONS WHERE  type='interteller in'  and  ACCOUNT_NAME='Local currency @ till' and termid=@termid  and descr =@cur and  transaction_date >= @d1 and  transaction_date <= @d2"

        ' The interteller-in sum reuses the same command, changing only the type filter.
        If Convert.IsDBNull(mcmd1.ExecuteScalar()) Then
            tillAmount = 0
        Else
            tillAmount = mcmd1.ExecuteScalar
        End If


        ' For example, interteller in 300.00 plus transfer in 120.00 gives ptransin 420.00.
        tillAmount = tillAmount + tillTransferIn

        ' Disposing here releases the balance connection; the remaining movements run on a new
        ' connection bound to the same four parameter values.
        mcmd1.Dispose()
        mconn1.Dispose()


        tillAmount = Math.Round(tillAmount, 2)
        valueText = Format(tillAmount, "0.00")

        BMparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("ptransin", valueText))
        smdailyrviewer.LocalReport.SetParameters(BMparams)


        'withdraw

        Dim mconn7 As MySqlConnection

        mconn7 = New MySqlConnection(mysqldb.ConnStr)

        Dim mcmd7 As MySqlCommand

        mcmd7 = New MySqlCommand
        mcmd7.Connection = mconn7
        mcmd7.Parameters.AddWithValue("@termid", ctermid.Text)
        mcmd7.Parameters.AddWithValue("@cur", ctcur)
        mcmd7.Parameters.AddWithValue("@d1", dd1)
        mcmd7.Parameters.AddWithValue("@d2", dd2)


        ' Withdrawals from the till are summed from the debit column and deposits from the credit
        ' column, within the inclusive date range.
        mcmd7.CommandText = "SELECT SUM(DEBITEDs) FROM ACCT_TRANSACTIONS WHERE  type='Withdraw' and ACCOUNT_NAME='Local currency @ till' and termid=@termid AND descr =@cur and  transaction_date >= @d1 and  transaction_date <= @d2"

        mconn7.Open()
        If Convert.IsDBNull(mcmd7.ExecuteScalar()) Then
            bal = 0
        Else
            bal = mcmd7.ExecuteScalar
        End If


        ' bal is reused again, this time for each single movement figure sent to the report.
        bal = Math.Round(bal, 2)

        valueText = Format(bal, "0.00")

        BMparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("pwith", valueText))
        smdailyrviewer.LocalReport.SetParameters(BMparams)
        'deposit


        mcmd7.CommandText = "SELECT SUM(CREDITEDs) FROM ACCT_TRANSACTIONS WHERE  type='deposit' and ACCOUNT_NAME='Local currency @ till' and termid=@termid AND descr =@cur and  transaction_date >= @d1 and  transaction_date <= @d2"

        ' Same pattern as the withdraw figure, producing pdeposit.
        If Convert.IsDBNull(mcmd7.ExecuteScalar()) Then
            bal = 0
        Else
            bal = mcmd7.ExecuteScalar
        End If


        bal = Math.Round(bal, 2)

        valueText = Format(bal, "0.00")

        BMparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("pdeposit", valueText))
        smdailyrviewer.LocalReport.SetParameters(BMparams)

        'transfer out

        mcmd7.CommandText = "SELECT SUM(crediteds) FROM ACCT_TRANSACTIONS WHERE type='Transfer out'  and  ACCOUNT_NAME='Local currency @ till' and termid=@termid  and descr =@cur and  transaction_date >= @d1 and  transaction_date <= @d2"

        ' Till transfer out is taken from 'Transfer out' credits only; no interteller-out amount
        ' is added here, unlike the foreign transferout column.
        If Convert.IsDBNull(mcmd7.ExecuteScalar()) Then
            bal = 0
        Else
            bal = mcmd7.ExecuteScalar
        End If


        bal = Math.Round(bal, 2)

        valueText = Format(bal, "0.00")

        BMparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("ptransout", valueText))
        smdailyrviewer.LocalReport.SetParameters(BMparams)

        'purchases

        mcmd7.CommandText = "SELECT SUM(qty) FROM PURCHASE_TRANSACTION_CURRENCY WHERE  STATUS ='ACTIVE' and TRANSACTION_TYPE <>'transfer' and termid=@termid  and Tdate >=@d1 and Tdate <=@d2"

        ' The till purchases total sums qty, not amount, over every currency of the terminal; two
        ' purchases with qty 100 and 250.5 give ppurch "350.50".
        If Convert.IsDBNull(mcmd7.ExecuteScalar()) Then
            bal = 0
        Else
            bal = mcmd7.ExecuteScalar
        End If

        bal = Math.Round(bal, 2)
        valueText = Format(bal, "0.00")
        BMparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("ppurch", valueText))
        smdailyrviewer.LocalReport.SetParameters(BMparams)

        'sales

        mcmd7.CommandText = "SELECT SUM(qty) FROM sales_TRANSACTION_CURRENCY WHERE  STATUS = 'ACTIVE' and termid=@termid  and Tdate >=@d1 AND Tdate <= @d2"

        ' Sales follow the same rule but without the TRANSACTION_TYPE filter that purchases use.
        If Convert.IsDBNull(mcmd7.ExecuteScalar()) Then
            bal = 0
        Else
            bal = mcmd7.ExecuteScalar
        End If

        mcmd7.Dispose()
        mconn7.Dispose()

        bal = Math.Round(bal, 2)

        valueText = Format(bal, "0.00")
        BMparams.Add(New Microsoft.Reporting.WinForms.ReportParameter("psale", valueText))
        smdailyrviewer.LocalReport.SetParameters(BMparams)
        ' sletterhd runs only after every parameter has been set and before the viewers are
        ' switched.
        sletterhd()
        ' Only the summary viewer is left visible, so this report replaces whichever report was
        ' showing.
        accountViewer1.Visible = False
        tbViewer1.Visible = False
        ReportViewer1.Visible = False
        ReportViewer2.Visible = False
        smdailyrviewer.Visible = True
        pslistReportViewer.Visible = False
        Reportdaily.Visible = False
        tbViewer1.Visible = False
        ' Refresh runs last, after every parameter and both data tables have been filled.
        smdailyrviewer.RefreshReport()
    End Sub
End Class
