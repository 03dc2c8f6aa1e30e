' Builds a general transaction report for the date range typed into sdate and edate, and shows it
' in Reportdaily. It first reads the home currency's var name into DVAR. It then probes nine
' currency slots, var9 down to var1. For each slot that has an mcurrency row, it computes an
' opening and a closing balance and appends that slot's movements to the Pcurrtrans.purch table.
' Each query opens its own connection from mysqldb.ConnStr and disposes it before the next one
' runs, so no two readers are ever open at once. Report parameters collect in lists that grow
' across slots, and each list is sent again in full after every addition.
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms
Imports System.Globalization

Partial Public Class Login
    Inherits System.Windows.Forms.Form

#Region " Dailly report"
    ''' <summary>
    ''' The method returns no value. Its effects are the report parameters, the rows in
    ''' Pcurrtrans.purch and which viewer is visible. It has no error handling, so a parse or
    ''' database exception leaves the method before Reportdaily is shown.
    ''' </summary>
    Private Sub dailcode()

        Dim pcash1 As List(Of ReportParameter)
        Dim neword As List(Of ReportParameter)
        Dim pcash As List(Of ReportParameter)
        Dim pcashrate As List(Of ReportParameter)
        Dim pcashvar As String
        Dim closingName As String

        Dim wordvar As String
        Dim balanceText As String
        Dim slotFound As Boolean = False
        Dim isHome As Boolean = False
        ' Counts down from 9 to 1, and each value names that slot's keys; for example, 9 gives
        ' var9, op9 and cl9.
        Dim slotNo As Decimal = 9
        ' Keeps its value from one slot to the next, but is read for a slot only after that slot's
        ' mcurrency row has overwritten it. isHome works the same way.
        Dim currencySymbol As String = "non"

        sletterhd()
        Dim slotBalance As Decimal = 0
        Dim fdate As Date
        ' ParseExact with the invariant culture accepts only a two-digit day, a two-digit month
        ' and a four-digit year separated by slashes. Any other text throws FormatException before
        ' the table is cleared, so earlier rows stay in place.
        fdate = fdate.ParseExact(sdate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture)

        ' Rewritten in year-month-day order, the form MySQL reads as a date literal, so the string
        ' bound to @sdate compares as a date.
        Dim sdate1 As String = fdate.ToString("yyyy-MM-dd")
        Dim tdate As Date
        tdate = tdate.ParseExact(edate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture)

        Dim edate1 As String = tdate.ToString("yyyy-MM-dd")
        ' Emptied before any slot runs so rows from an earlier run of the report do not carry
        ' over. Every row added below goes into this one table.
        Pcurrtrans.purch.Clear()

        Dim constr As New MySqlConnection(mysqldb.ConnStr)
        Dim s1 As New MySqlCommand()
        s1.Connection = constr

        ' Only the home = 1 row matters here. Its VAR value becomes DVAR, the name of the column
        ' that takes home-currency totals in purchase and sale rows.
        s1.CommandText = "SELECT * FROM mcurrency WHERE home =1 "
        If (constr.State = ConnectionState.Closed) Then
            constr.Open()
        End If
        dr = s1.ExecuteReader()

        ' If several rows have home = 1, the last one read wins. If none match, DVAR keeps
        ' whatever value it held before this call.
        While dr.Read()
            DVAR = dr("VAR").ToString()

        End While
        constr.Close()
        ' The reader is disposed after its connection is closed. Every query below follows the
        ' same open, read, close, dispose order.
        dr.Dispose()
        s1.Dispose()
        constr.Dispose()

        Dim varName As String
        Dim openingName As String
        ' There are four lists: ParamList1 holds the var symbols, pcash the op balances, pcashrate
        ' the cl balances and neword the title. Each list grows across slots, so each
        ' SetParameters call sends all earlier entries again along with the new one.
        Dim ParamList1 = New List(Of ReportParameter)()
        pcash = New List(Of ReportParameter)()
        pcashrate = New List(Of ReportParameter)
        pcash1 = New List(Of ReportParameter)
        neword = New List(Of ReportParameter)()

        ' The title uses the dates exactly as typed, not the reformatted strings, so it reads in
        ' day/month/year order.
        wordvar = "General  transaction report from  " & sdate.Text & " to " & edate.Text
        neword.Add(New ReportParameter("repname", wordvar))
        Reportdaily.LocalReport.SetParameters(neword)

        ' Runs exactly nine times, for slot 9 down to slot 1, whether or not each slot exists.
        ' Rows are therefore appended highest slot first.
        While (slotNo) >= (1)

            varName = "var" & slotNo
            openingName = "op" & slotNo
            closingName = "cl" & slotNo
            pcashvar = "purch" & slotNo
            ' Reset per slot so a slot with no mcurrency row does not inherit the previous slot's
            ' found state.
            slotFound = False
            Dim spcurr As MySqlCommand
            Dim constrpcurr As New MySqlConnection(mysqldb.ConnStr)
            spcurr = New MySqlCommand()
            spcurr.Connection = constrpcurr
            ' Looks up this slot's currency by binding varName, for example var9, as @var.
            spcurr.CommandText = "SELECT * FROM mcurrency WHERE var = @var "
            spcurr.Parameters.AddWithValue("@var", varName)
            If (constrpcurr.State = ConnectionState.Closed) Then
                constrpcurr.Open()
            End If
            Dim currencyReader As MySqlDataReader = spcurr.ExecuteReader()
            ' Each Read overwrites currencySymbol and isHome, so the last matching row is the one
            ' that counts. Any row at all sets slotFound.
            While currencyReader.Read()
                currencySymbol = currencyReader("currency_symbol").ToString()
                ' Visual Basic's implicit string-to-Boolean conversion accepts True/False or a
                ' number. For example, '1' becomes True and '0' becomes False; other text throws
                ' InvalidCastException.
                isHome = currencyReader("home").ToString()
                slotFound = True
            End While
            constrpcurr.Close()
            currencyReader.Dispose()
            spcurr.Dispose()
            constrpcurr.Dispose()
            ' slotFound is set only when a slot's mcurrency row was read above. Only then are
            ' balances and rows produced for that slot.
            If (slotFound = True) Then

                ' Home slots take their balances from the 'Local currency @ till' account using
                ' CREDITED and DEBITED, and also list non-cash rows. Every other slot uses the
                ' 'Foreign currency' account, filtered by descr.
                If (isHome = True) Then
                    Dim homeDebit As Decimal
                    Dim homeCredit As Decimal
                    Dim constr2p As New MySqlConnection(mysqldb.ConnStr)
                    Dim s2 As New MySqlCommand()
                    s2.Connection = constr2p
                    constr2p.Open()
                    ' The opening sum uses a strict < on the start date, so transactions dated on
                    ' the start day count as movements in the period, not as part of the opening
                    ' figure.
                    s2.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Local currency @ till'  and transaction_date < @sdate"
                    s2.Parameters.AddWithValue("@sdate", sdate1)
                    ' SUM returns NULL when no row matches, so the scalar is first tested for
                    ' DBNull and treated as 0. Only when it is not NULL is the query run again to
                    ' read the number.
                    If (Convert.IsDBNull(s2.ExecuteScalar())) Then
                        homeCredit = 0
                    Else
                        homeCredit = s2.ExecuteScalar()

                    End If

                    ' Reuses s2 with its @sdate parameter still attached, which is why this second
                    ' sum adds no parameter.
                    s2.CommandText = "SELECT SUM(DEBITED) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Local currency @ till' and transaction_date < @sdate"
                    If (Convert.IsDBNull(s2.ExecuteScalar())) Then
                        homeDebit = 0
                    Else
                        homeDebit = s2.ExecuteScalar()

                    End If

                    s2.Dispose()

                    constr2p.Dispose()
                    ' The balance is debits minus credits. For example, debits of 1500.50 and
                    ' credits of 400.25 give 1100.25, while debits of 100 and credits of 250 give
                    ' -150.00.
                    slotBalance = homeDebit - homeCredit
                    ' Math.Round with no mode uses banker's rounding, so 2.345 becomes 2.34 and
                    ' 2.355 becomes 2.36 before formatting to two decimals.
                    slotBalance = Math.Round(slotBalance, 2)
                    balanceText = Format(slotBalance, "0.00")

                    ' The opening figure goes to this slot's op parameter, for example op9 for
                    ' slot 9, as text such as '1100.25'.
                    pcash.Add(New ReportParameter("" & openingName & "", balanceText))

                    Reportdaily.LocalReport.SetParameters(pcash)

                    Dim constr2pc1 As New MySqlConnection(mysqldb.ConnStr)
                    Dim s2c1 As New MySqlCommand()
                    s2c1.Connection = constr2pc1
                    If (constr2pc1.State = ConnectionState.Closed) Then
                        constr2pc1.Open()
                    End If

                    ' The closing sum uses <= on the end date. It therefore equals the opening
                    ' figure plus the account's intert = 0 movements dated from the start date to
                    ' the end date inclusive.
                    s2c1.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Local currency @ till'   and  transaction_date <= @edate"
                    s2c1.Parameters.AddWithValue("@edate", edate1)
                    If (Convert.IsDBNull(s2c1.ExecuteScalar())) Then
                        homeCredit = 0
                    Else
                        homeCredit = s2c1.ExecuteScalar()

                    End If

                    ' The @edate parameter added above stays bound for this second sum.
                    s2c1.CommandText = "SELECT SUM(DEBITED) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Local currency @ till'   and  transaction_date <= @edate"
                    If (Convert.IsDBNull(s2c1.ExecuteScalar())) Then
                        homeDebit = 0
                    Else
                        homeDebit = s2c1.ExecuteScalar()

                    End If

                    s2c1.Dispose()

                    constr2pc1.Dispose()
                    slotBalance = homeDebit - homeCredit
                    slotBalance = Math.Round(slotBalance, 2)

                    balanceText = Format(slotBalance, "0.00")

                    ' The closing figure goes to this slot's cl parameter, for example cl9.
                    pcashrate.Add(New ReportParameter("" & closingName & "", balanceText))

                    Reportdaily.LocalReport.SetParameters(pcashrate)


                    Dim contracomp As New MySqlConnection(mysqldb.ConnStr)
                    Dim scomp As New MySqlCommand()
                    scomp.Connection = contracomp
                    ' Non-cash rows are filtered only by type and date range, not by account or
                    ' symbol. They are added once for each home slot found, and never if no slot
                    ' is home.
                    scomp.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  type='chqdp'    and  transaction_date >= @sdate and  transaction_date <= @edate "
                    scomp.Parameters.AddWithValue("@sdate", sdate1)
                    scomp.Parameters.AddWithValue("@edate", edate1)
                    contracomp.Open()
                    Dim chqdpReader As MySqlDataReader = scomp.ExecuteReader()
                    While chqdpReader.Read()

                        ' dsNewRow is reused for every row. NewRow gives a detached row with the
                        ' purch schema, and the row joins the table only at Rows.Add.
                        dsNewRow = Pcurrtrans.purch.NewRow()
                        dsNewRow("TDATE") = chqdpReader("transaction_date").ToString()
                        dsNewRow("Trans") = "Add Non cash issued"
                        dsNewRow("INVOICENO") = chqdpReader("INVOICE_NO").ToString()
                        dsNewRow("custname") = chqdpReader("pr").ToString()
                        ' The home column is zeroed because these rows carry only a slot amount.
                        ' The column names come from DVAR and varName at run time, so both must
                        ' exist in purch or the row indexer throws.
                        dsNewRow("" & DVAR & "") = 0
                        ' Val reads the leading number of the text and returns 0 for empty text,
                        ' so a NULL credited value becomes 0 rather than an error.
                        dsNewRow("" & varName & "") = Val(chqdpReader("credited").ToString())
                        Pcurrtrans.purch.Rows.Add(dsNewRow)
                    End While

                    contracomp.Close()

                    chqdpReader.Dispose()
                    scomp.Dispose()
                    contracomp.Dispose()
                    Dim contracomp1 As New MySqlConnection(mysqldb.ConnStr)
                    Dim scomp1 As New MySqlCommand()
                    scomp1.Connection = contracomp1
                    ' Same shape as the chqdp rows, but for type chqw, labelled 'Less' and taking
                    ' the slot amount from the debited column.
                    scomp1.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  type='chqw'    and  transaction_date >= @sdate and  transaction_date <= @edate "
                    scomp1.Parameters.AddWithValue("@sdate", sdate1)
                    scomp1.Parameters.AddWithValue("@edate", edate1)
                    contracomp1.Open()
                    Dim chqwReader As MySqlDataReader = scomp1.ExecuteReader()
                    While chqwReader.Read()

                        dsNewRow = Pcurrtrans.purch.NewRow()
                        dsNewRow("TDATE") = chqwReader("transaction_date").ToString()
                        dsNewRow("Trans") = "Less Non cash received"
                        dsNewRow("INVOICENO") = chqwReader("INVOICE_NO").ToString()
                        dsNewRow("custname") = chqwReader("pr").ToString()
                        dsNewRow("" & DVAR & "") = 0
                        dsNewRow("" & varName & "") = Val(chqwReader("debited").ToString())
                        Pcurrtrans.purch.Rows.Add(dsNewRow)
                    End While

                    contracomp1.Close()

                    chqwReader.Dispose()
                    scomp1.Dispose()
                    contracomp1.Dispose()
                Else

                    ' Foreign slots sum the CREDITEDS and DEBITEDS columns of the 'Foreign
                    ' currency' account for the symbol read from mcurrency.
                    Dim foreignDebit As Decimal
                    Dim foreignCredit As Decimal
                    Dim constr2pc As New MySqlConnection(mysqldb.ConnStr)
                    Dim s2c As New MySqlCommand()
                    s2c.Connection = constr2pc
                    If (constr2pc.State = ConnectionState.Closed) Then
                        constr2pc.Open()
                    End If
                    ' descr holds the currency symbol for foreign currency rows, which is why
                    ' currencySymbol is passed as @sym.
                    s2c.CommandText = "SELECT SUM(CREDITEDS) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Foreign currency' AND descr= @sym and transaction_date < @sdate"
                    s2c.Parameters.AddWithValue("@sym", currencySymbol)
                    s2c.Parameters.AddWithValue("@sdate", sdate1)
                    If (Convert.IsDBNull(s2c.ExecuteScalar())) Then
                        foreignCredit = 0
                    Else
                        foreignCredit = s2c.ExecuteScalar()

                    End If

                    ' The @sym and @sdate parameters from the first sum stay bound to s2c, so this
                    ' query adds none.
                    s2c.CommandText = "SELECT SUM(DEBITEDS) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Foreign currency' AND descr= @sym and transaction_date < @sdate"
                    If (Convert.IsDBNull(s2c.ExecuteScalar())) Then
                        foreignDebit = 0
                    Else
                        foreignDebit = s2c.ExecuteScalar()

                    End If

                    s2c.Dispose()

                    constr2pc.Dispose()

                    ' Same debit-minus-credit rule as the home branch, rounded to two decimals and
                    ' sent as op for this slot.
                    slotBalance = foreignDebit - foreignCredit
                    slotBalance = Math.Round(slotBalance, 2)
                    balanceText = Format(slotBalance, "0.00")

                    pcash.Add(New ReportParameter("" & openingName & "", balanceText))

                    Reportdaily.LocalReport.SetParameters(pcash)

                    Dim constr2pc2 As New MySqlConnection(mysqldb.ConnStr)
                    Dim s2c2 As New MySqlCommand()
                    s2c2.Connection = constr2pc2
                    If (constr2pc2.State = ConnectionState.Closed) Then
                        constr2pc2.Open()
                    End If
                    ' A new command is built for the closing sums, so @sym is bound again along
                    ' with @edate.
                    s2c2.CommandText = "SELECT SUM(CREDITEDS) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Foreign currency' AND descr= @sym and transaction_date <= @edate"
                    s2c2.Parameters.AddWithValue("@sym", currencySymbol)
                    s2c2.Parameters.AddWithValue("@edate", edate1)
                    If (Convert.IsDBNull(s2c2.ExecuteScalar())) Then
                        foreignCredit = 0
                    Else
                        foreignCredit = s2c2.ExecuteScalar()

                    End If

                    s2c2.CommandText = "SELECT SUM(DEBITEDS) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Foreign currency' AND descr= @sym and transaction_date <= @edate"
                    If (Convert.IsDBNull(s2c2.ExecuteScalar())) Then
                        foreignDebit = 0
                    Else
                        foreignDebit = s2c2.ExecuteScalar()

                    End If

                    s2c2.Dispose()

                    constr2pc2.Dispose()
                    slotBalance = foreignDebit - foreignCredit
                    slotBalance = Math.Round(slotBalance, 2)

                    balanceText = Format(slotBalance, "0.00")

                    pcashrate.Add(New ReportParameter("" & closingName & "", balanceText))

                    Reportdaily.LocalReport.SetParameters(pcashrate)

                End If
                ' Reached for home and foreign slots alike: this slot's var parameter carries its
                ' currency symbol to the report.
                ParamList1.Add(New ReportParameter("" & varName & "", currencySymbol))
                Reportdaily.LocalReport.SetParameters(ParamList1)

                Dim contr3 As New MySqlConnection(mysqldb.ConnStr)
                Dim sopt3 As New MySqlCommand()
                sopt3.Connection = contr3
                ' SQL AND binds tighter than OR, so each OR branch repeats the account, symbol and
                ' date conditions to keep them applying to both types.
                sopt3.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  type='Withdraw' and ACCOUNT_NAME='Foreign currency'  AND descr = @sym and  transaction_date >= @sdate and  transaction_date <= @edate or type='Transfer in' and ACCOUNT_NAME='Foreign currency'  AND descr = @sym and  transaction_date >= @sdate and  transaction_date <= @edate"
                sopt3.Parameters.AddWithValue("@sym", currencySymbol)
                sopt3.Parameters.AddWithValue("@sdate", sdate1)
                sopt3.Parameters.AddWithValue("@edate", edate1)
                If (contr3.State = ConnectionState.Closed) Then
                    contr3.Open()
                End If
                Dim foreignWithdrawReader As MySqlDataReader = sopt3.ExecuteReader()
                While foreignWithdrawReader.Read()

                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = foreignWithdrawReader("transaction_date").ToString()
                    dsNewRow("Trans") = "Add " & foreignWithdrawReader("type").ToString()
                    dsNewRow("INVOICENO") = foreignWithdrawReader("INVOICE_NO").ToString()
                    dsNewRow("" & DVAR & "") = 0
                    ' Withdraw and Transfer in rows are labelled 'Add' plus their type and take
                    ' the slot amount from Debiteds. custname is left unset on these rows.
                    dsNewRow("" & varName & "") = Val(foreignWithdrawReader("Debiteds").ToString())
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                End While

                contr3.Close()
                sopt3.Dispose()
                foreignWithdrawReader.Dispose()
                contr3.Dispose()

                Dim contr33 As New MySqlConnection(mysqldb.ConnStr)
                Dim sopt33 As New MySqlCommand()
                sopt33.Connection = contr33
                ' Same query on the 'Local currency @ till' account. These rows also need descr to
                ' equal the slot's symbol to appear.
                sopt33.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  type='Withdraw' and ACCOUNT_NAME='Local currency @ till'  AND descr = @sym and  transaction_date >= @sdate and  transaction_date <= @edate or type='Transfer in' and ACCOUNT_NAME='Local currency @ till'  AND descr = @sym and  transaction_date >= @sdate and  transaction_date <= @edate"
                sopt33.Parameters.AddWithValue("@sym", currencySymbol)
                sopt33.Parameters.AddWithValue("@sdate", sdate1)
                sopt33.Parameters.AddWithValue("@edate", edate1)
                If (contr33.State = ConnectionState.Closed) Then
                    contr33.Open()
                End If
                Dim localWithdrawReader As MySqlDataReader = sopt33.ExecuteReader()
                While localWithdrawReader.Read()

                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = localWithdrawReader("transaction_date").ToString()
                    dsNewRow("Trans") = "Add " & localWithdrawReader("type").ToString()
                    dsNewRow("INVOICENO") = localWithdrawReader("INVOICE_NO").ToString()
                    dsNewRow("" & DVAR & "") = 0
                    dsNewRow("" & varName & "") = Val(localWithdrawReader("Debiteds").ToString())
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                End While

                contr33.Close()
                localWithdrawReader.Dispose()
                sopt33.Dispose()
                contr33.Dispose()

                Dim contr33d As New MySqlConnection(mysqldb.ConnStr)
                Dim sopt33d As New MySqlCommand()
                sopt33d.Connection = contr33d
                ' Deposit and Transfer out rows on the 'Foreign currency' account form the 'Less'
                ' side and take the slot amount from crediteds.
                sopt33d.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  type='Deposit' and ACCOUNT_NAME='Foreign currency'  AND descr = @sym and  transaction_date >= @sdate and  transaction_date <= @edate or type='Transfer out' and ACCOUNT_NAME='Foreign currency'  AND descr = @sym and  transaction_date >= @sdate and  transaction_date <= @edate"
                sopt33d.Parameters.AddWithValue("@sym", currencySymbol)
                sopt33d.Parameters.AddWithValue("@sdate", sdate1)
                sopt33d.Parameters.AddWithValue("@edate", edate1)
                If (contr33d.State = ConnectionState.Closed) Then
                    contr33d.Open()
                End If
                Dim foreignDepositReader As MySqlDataReader = sopt33d.ExecuteReader()
                While foreignDepositReader.Read()

                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = foreignDepositReader("transaction_date").ToString()
                    dsNewRow("Trans") = "Less " & foreignDepositReader("type").ToString()
                    dsNewRow("INVOICENO") = foreignDepositReader("INVOICE_NO").ToString()
                    dsNewRow("" & DVAR & "") = 0
                    ' As with the other movement rows, the home column stays 0 and only this
                    ' slot's column holds the amount.
                    dsNewRow("" & varName & "") = Val(foreignDepositReader("crediteds").ToString())
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                End While

                contr33d.Close()
                sopt33d.Dispose()
                foreignDepositReader.Dispose()
                contr33d.Dispose()
                Dim contr33dh As New MySqlConnection(mysqldb.ConnStr)
                Dim sopt33dh As New MySqlCommand()
                sopt33dh.Connection = contr33dh
                ' The till account adds a third type, Pay out, to the 'Less' rows. Each of the
                ' three OR branches repeats every filter for the same precedence reason.
                sopt33dh.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  type='Deposit' and ACCOUNT_NAME='Local currency @ till'  AND descr = @sym and  transaction_date >= @sdate and  transaction_date <= @edate or type='Transfer out' and ACCOUNT_NAME='Local currency @ till'  AND descr = @sym and  transaction_date >= @sdate and  transaction_date <= @edate or type='Pay out' and ACCOUNT_NAME='Local currency @ till'  AND descr = @sym and  transaction_date >= @sdate and  transaction_date <= @edate"
                sopt33dh.Parameters.AddWithValue("@sym", currencySymbol)
                sopt33dh.Parameters.AddWithValue("@sdate", sdate1)
                sopt33dh.Parameters.AddWithValue("@edate", edate1)
                If (contr33dh.State = ConnectionState.Closed) Then
                    contr33dh.Open()
                End If
                Dim localDepositReader As MySqlDataReader = sopt33dh.ExecuteReader()
                While localDepositReader.Read()

                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = localDepositReader("transaction_date").ToString()
                    dsNewRow("Trans") = "Less " & localDepositReader("type").ToString()
                    dsNewRow("INVOICENO") = localDepositReader("INVOICE_NO").ToString()
                    dsNewRow("" & DVAR & "") = 0
                    dsNewRow("" & varName & "") = Val(localDepositReader("crediteds").ToString())
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                End While

                contr33dh.Close()
                sopt33dh.Dispose()
                localDepositReader.Dispose()
                contr33dh.Dispose()
                Dim contra1 As New MySqlConnection(mysqldb.ConnStr)
                Dim spurch As New MySqlCommand()
                spurch.Connection = contra1
                ' Active purchases exclude TRANSACTION_TYPE 'transfer'. date(Tdate) drops any time
                ' part, so a purchase at any hour of the end date is included.
                spurch.CommandText = "SELECT * FROM PURCHASE_TRANSACTION_CURRENCY WHERE  STATUS ='ACTIVE' and TRANSACTION_TYPE <>'transfer' AND Tcurrency = @sym and date(Tdate) >= @sdate and date(Tdate) <= @edate"
                spurch.Parameters.AddWithValue("@sym", currencySymbol)
                spurch.Parameters.AddWithValue("@sdate", sdate1)
                spurch.Parameters.AddWithValue("@edate", edate1)
                If (contra1.State = ConnectionState.Closed) Then
                    contra1.Open()
                End If
                Dim purchaseReader As MySqlDataReader = spurch.ExecuteReader()
                While purchaseReader.Read()

                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = purchaseReader("TDATE").ToString()
                    dsNewRow("Trans") = "Add Purchases"
                    dsNewRow("INVOICENO") = purchaseReader("INVOICE_NO").ToString()
                    dsNewRow("custname") = purchaseReader("custname").ToString()
                    ' Purchase and sale rows are the only ones that fill both columns: TOTAL goes
                    ' to the DVAR column and amount to the slot column. If DVAR and varName name
                    ' the same column, the amount written second is the one kept.
                    dsNewRow("" & DVAR & "") = purchaseReader("TOTAL").ToString()
                    dsNewRow("" & varName & "") = purchaseReader("amount").ToString()
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                End While

                contra1.Close()
                spurch.Dispose()
                purchaseReader.Dispose()
                contra1.Dispose()

                Dim contra12 As New MySqlConnection(mysqldb.ConnStr)
                Dim spurch2 As New MySqlCommand()
                spurch2.Connection = contra12
                ' Reversed purchases have no transfer exclusion and compare Tdate directly with
                ' the date strings, unlike the active-purchase query.
                spurch2.CommandText = "SELECT * FROM PURCHASE_TRANSACTION_CURRENCY WHERE  STATUS ='Reversed' AND Tcurrency = @sym and Tdate >= @sdate and Tdate <= @edate"
                spurch2.Parameters.AddWithValue("@sym", currencySymbol)
                spurch2.Parameters.AddWithValue("@sdate", sdate1)
                spurch2.Parameters.AddWithValue("@edate", edate1)
                If (contra12.State = ConnectionState.Closed) Then
                    contra12.Open()
                End If
                Dim reversedPurchaseReader As MySqlDataReader = spurch2.ExecuteReader()
                While reversedPurchaseReader.Read()

                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = reversedPurchaseReader("TDATE").ToString()
                    dsNewRow("Trans") = "Reversed Purchases"
                    dsNewRow("INVOICENO") = reversedPurchaseReader("INVOICE_NO").ToString()
                    dsNewRow("custname") = reversedPurchaseReader("custname").ToString()
                    dsNewRow("" & DVAR & "") = reversedPurchaseReader("TOTAL").ToString()
                    dsNewRow("" & varName & "") = reversedPurchaseReader("amount").ToString()
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                End While

                contra12.Close()
                spurch2.Dispose()
                reversedPurchaseReader.Dispose()
                contra12.Dispose()
                Dim contra0 As New MySqlConnection(mysqldb.ConnStr)
                Dim ssusal As New MySqlCommand()
                ssusal.Connection = contra0
                ' Active sales for this symbol are listed as 'Less sales', with the same TOTAL and
                ' amount mapping as purchases.
                ssusal.CommandText = "SELECT * FROM sales_TRANSACTION_CURRENCY WHERE  STATUS = 'ACTIVE' AND Tcurrency = @sym and Tdate >= @sdate AND Tdate <= @edate"
                ssusal.Parameters.AddWithValue("@sym", currencySymbol)
                ssusal.Parameters.AddWithValue("@sdate", sdate1)
                ssusal.Parameters.AddWithValue("@edate", edate1)
                If (contra0.State = ConnectionState.Closed) Then
                    contra0.Open()
                End If
                Dim salesReader As MySqlDataReader = ssusal.ExecuteReader()
                While salesReader.Read()

                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = salesReader("TDATE").ToString()
                    dsNewRow("Trans") = "Less sales"
                    dsNewRow("INVOICENO") = salesReader("INVOICE_NO").ToString()
                    dsNewRow("custname") = salesReader("custname").ToString()
                    dsNewRow("" & DVAR & "") = salesReader("TOTAL").ToString()
                    dsNewRow("" & varName & "") = salesReader("amount").ToString()
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                End While

                contra0.Close()
                ssusal.Dispose()
                salesReader.Dispose()
                contra0.Dispose()
                Dim contra02 As New MySqlConnection(mysqldb.ConnStr)
                Dim ssusal2 As New MySqlCommand()
                ssusal2.Connection = contra02
                ' Reversed sales use that same mapping under the label 'Reversed sales'.
                ssusal2.CommandText = "SELECT * FROM sales_TRANSACTION_CURRENCY WHERE  STATUS = 'Reversed' AND Tcurrency = @sym and Tdate >= @sdate AND Tdate <= @edate"
                ssusal2.Parameters.AddWithValue("@sym", currencySymbol)
                ssusal2.Parameters.AddWithValue("@sdate", sdate1)
                ssusal2.Parameters.AddWithValue("@edate", edate1)
                If (contra02.State = ConnectionState.Closed) Then
                    contra02.Open()
                End If
                Dim reversedSalesReader As MySqlDataReader = ssusal2.ExecuteReader()
                While reversedSalesReader.Read()

                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = reversedSalesReader("TDATE").ToString()
                    dsNewRow("Trans") = "Reversed sales"
                    dsNewRow("INVOICENO") = reversedSalesReader("INVOICE_NO").ToString()
                    dsNewRow("custname") = reversedSalesReader("custname").ToString()
                    dsNewRow("" & DVAR & "") = reversedSalesReader("TOTAL").ToString()
                    dsNewRow("" & varName & "") = reversedSalesReader("amount").ToString()
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                End While

                contra02.Close()
                ssusal2.Dispose()
                reversedSalesReader.Dispose()
                contra02.Dispose()


            End If

            ' The decrement comes after the slot's work, so slot 1 is processed and the loop ends
            ' when slotNo reaches 0.
            slotNo -= 1
        End While
        ' Hides the other report viewers named here so that only Reportdaily shows the result.
        accountViewer1.Visible = False
        tbViewer1.Visible = False
        ReportViewer1.Visible = False
        ReportViewer2.Visible = False
        smdailyrviewer.Visible = False
        pslistReportViewer.Visible = False
        Reportdaily.Visible = True
        ' RefreshReport renders the report again so the viewer picks up the parameters set during
        ' the loop.
        Reportdaily.RefreshReport()

    End Sub
#End Region


End Class
