' Builds a per-teller transaction report in the Reportdaily viewer for the date range typed into
' sdate and edate, limited to the terminal in ctermid and the user in cteller. It first reads the
' home currency's column name into DVAR. It then walks the currency slots var9 down to var1 in
' mcurrency. For each slot that exists it sets a symbol parameter, an opening balance parameter
' (opN) and a closing balance parameter (clN), and appends movement rows to the shared
' Pcurrtrans.purch table. The home slot's balances come from the 'Local currency @ till' account,
' and every other slot's balances come from the 'Foreign currency' account filtered by its symbol.
' Reportdaily is shown and refreshed only after every parameter and row has been set.
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Data.SQLite
Imports MySql.Data.MySqlClient
Imports System.Globalization
Imports Microsoft.Reporting.WinForms
Partial Public Class Login
    Inherits System.Windows.Forms.Form

#Region "End of day"
    ''' <summary>
    ''' Fills the report's parameters and the Pcurrtrans.purch rows, then renders them. It uses the
    ''' form fields dr, dsNewRow and DVAR as scratch state, so it overwrites whatever they held
    ''' before. Each slot opens its own MySqlConnection per query group, and the connection is
    ''' disposed before the next group starts.
    ''' </summary>
    Private Sub tellerdailcode()

        Dim slotFound As Boolean = False

        ' Slot counter for the Do Until loop: it takes the values 9, 8, … 1, so nine mcurrency
        ' lookups run. Decimal 9 formats as "9", so the first slot name is "var9".
        Dim i As Decimal = 9
        ' Carries the currency symbol from the mcurrency lookup into the @curr filters. It is not
        ' reset per slot, but it is only used when the slot was found in that same iteration.
        Dim curr As String = "non"
        sletterhd()
        ' Marks whether the current slot is the home currency. It selects the local-till branch or
        ' the foreign-currency branch for the balances.
        Dim loc As Boolean = False
        Dim slotBalance As Decimal = 0
        'date
        Dim td As Date
        Dim tdate As String
        Dim bd As Date
        Dim tdatee As String
        ' ParseExact requires exactly dd/MM/yyyy. Any other text throws a FormatException before
        ' the dataset is cleared or any query runs. The yyyy-MM-dd form is what the SQL string
        ' comparisons against transaction_date and Tdate rely on.
        bd = Date.ParseExact(sdate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture)
        tdate = bd.ToString("yyyy-MM-dd")
        ' The end date becomes tdatee. It is used both as the inclusive upper bound for movement
        ' rows and as the cut-off for the closing balances.
        td = Date.ParseExact(edate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture)
        tdatee = td.ToString("yyyy-MM-dd")

        'clear ds
        Pcurrtrans.purch.Clear()
        'crate ds rows used to move data to ds
        Dim slotVar, balanceText As String
        Dim openParam, closeParam, purchName, repname As String
        ' Each list accumulates across slots. SetParameters is called with the whole list each
        ' time, so earlier slots' parameters are re-sent unchanged alongside the new one.
        Dim repparasym As New List(Of ReportParameter)()
        Dim repparaALD As New List(Of ReportParameter)()
        Dim repparaPUR As New List(Of ReportParameter)()
        Dim repparaWTVL As New List(Of ReportParameter)()
        Dim repparaRPS As New List(Of ReportParameter)()

        ' The title embeds the raw sdate/edate text, so the report shows the dates as typed, not
        ' in the reformatted SQL form.
        repname = cteller.Text & "'s transaction report from  " & sdate.Text & " to " & edate.Text
        repparaRPS.Add(New ReportParameter("repname", repname))

        ' The title parameter is set before the slot loop, independently of whether any currency
        ' slot is found.
        Reportdaily.LocalReport.SetParameters(repparaRPS)
        Dim conn As New MySqlConnection(ConnStr)
        Dim cmd As New MySqlCommand

        cmd.Connection = conn

        ' Picks the currency row flagged as home. Its VAR value names the dataset column that
        ' holds home-currency totals on every row added below.
        cmd.CommandText = "SELECT * FROM mcurrency WHERE home =1 "
        conn.Open()
        dr = cmd.ExecuteReader()

        ' If several rows have home = 1, the last one read wins. If none do, DVAR keeps whatever
        ' value it already held.
        While (dr.Read())

            DVAR = dr("VAR").ToString

        End While
        dr.Dispose()
        conn.Close()
        cmd.Dispose()
        conn.Dispose()
        ' The loop walks slots downward from 9 and stops once i drops to 0. Slots missing from
        ' mcurrency are skipped without any parameter or row.
        Do Until i < 1
            'convert text
            slotVar = "var" & i
            openParam = "op" & i
            closeParam = "cl" & i
            purchName = "purch" & i
            ' Reset per slot so that a slot absent from mcurrency does not inherit the previous
            ' slot's found state.
            slotFound = False

            Dim connn As New MySqlConnection(ConnStr)
            Dim cmdd As New MySqlCommand
            Dim drCur As MySqlDataReader

            cmdd.Connection = connn

            ' The slot name is built only from the loop counter, so the text spliced into this
            ' query is always "var" followed by a digit.
            cmdd.CommandText = "SELECT * FROM mcurrency WHERE var ='" & slotVar & "'"

            connn.Open()
            drCur = cmdd.ExecuteReader()

            While (drCur.Read())
                curr = drCur("currency_symbol").ToString
                ' The home column's text is converted implicitly to Boolean by VB, so a text of
                ' "True" or a non-zero number yields True. If several rows share the var, the last
                ' row's symbol and flag are kept.
                loc = drCur("home").ToString

                slotFound = True

            End While
            connn.Close()
            cmdd.Dispose()
            drCur.Dispose()
            connn.Dispose()

            ' Only slots present in mcurrency produce parameters and rows. Everything below relies
            ' on curr and loc having been set by this iteration.
            If slotFound = True Then
                ' The symbol parameter is named after the slot (for example var3). This lets the
                ' report label each amount column with its currency symbol.
                repparasym.Add(New ReportParameter("" & slotVar & "", curr))
                Reportdaily.LocalReport.SetParameters(repparasym)
                ' Home-currency slots take balances from the local till account using
                ' CREDITED/DEBITED. Other slots use the foreign account's CREDITEDS/DEBITEDS
                ' filtered by descr.
                If loc = True Then
                    Dim connH As New MySqlConnection(ConnStr)
                    Dim cmdH As New MySqlCommand

                    cmdH.Connection = connH
                    ' Terminal and user are bound as parameters once and reused by all four SUM
                    ' queries on cmdH. Only CommandText changes between them.
                    cmdH.Parameters.AddWithValue("@termid", ctermid.Text)
                    cmdH.Parameters.AddWithValue("@user", cteller.Text)
                    connH.Open()
                    ' Opening credits: everything strictly before the start date's yyyy-MM-dd
                    ' string, excluding rows whose bBY is 'interwait'.
                    cmdH.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@user and transaction_date < '" & tdate & "'"
                    Dim credite, debite As Decimal
                    ' SUM over no matching rows returns NULL, which arrives as DBNull, so the
                    ' total falls back to 0. ExecuteScalar runs a second time for the conversion,
                    ' so each non-null total is queried twice.
                    If IsDBNull(cmdH.ExecuteScalar) Then
                        credite = 0
                    Else
                        credite = CDec(cmdH.ExecuteScalar)

                    End If
                    ' Same filter as the credit query, summing DEBITED instead, so both sides
                    ' cover the same row set.
                    cmdH.CommandText = "SELECT SUM(DEBITED) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@user and transaction_date < '" & tdate & "'"
                    If IsDBNull(cmdH.ExecuteScalar) Then
                        debite = 0
                    Else
                        debite = CDec(cmdH.ExecuteScalar)

                    End If

                    ' The till balance is debits minus credits. For example, debits 1500 and
                    ' credits 400.25 give 1099.75, which formats as "1099.75". Math.Round on a
                    ' Decimal rounds halves to even, so 1099.745 becomes 1099.74.
                    slotBalance = debite - credite
                    slotBalance = Math.Round(slotBalance, 2)
                    balanceText = Format(slotBalance, "0.00")
                    ' The opening balance is published as opN for this slot. The accumulated list
                    ' re-sends the opening values already set for earlier slots.
                    repparaALD.Add(New ReportParameter("" & openParam & "", balanceText))
                    Reportdaily.LocalReport.SetParameters(repparaALD)

                    ' Closing credits wrap transaction_date in date(), so every row on the end day
                    ' counts whatever its time of day.
                    cmdH.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@user  and  date(transaction_date) <= '" & tdatee & "'"
                    If IsDBNull(cmdH.ExecuteScalar) Then
                        credite = 0
                    Else
                        credite = CDec(cmdH.ExecuteScalar)

                    End If
                    cmdH.CommandText = "SELECT SUM(DEBITED) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till'  and termid=@termid and user=@user and  date(transaction_date) <= '" & tdatee & "'"
                    If IsDBNull(cmdH.ExecuteScalar) Then
                        debite = 0
                    Else
                        debite = CDec(cmdH.ExecuteScalar)

                    End If
                    connH.Close()
                    cmdH.Dispose()
                    connH.Dispose()
                    ' The closing balance uses the same debit-minus-credit rule as the opening
                    ' one, over all rows up to and including the end day.
                    slotBalance = debite - credite
                    slotBalance = Math.Round(slotBalance, 2)
                    balanceText = Format(slotBalance, "0.00")
                    ' The closing balance is published as clN. The report therefore holds an
                    ' opening and closing pair for each found slot.
                    repparaPUR.Add(New ReportParameter("" & closeParam & "", balanceText))
                    Reportdaily.LocalReport.SetParameters(repparaPUR)
                    Dim connHN As New MySqlConnection(ConnStr)
                    Dim cmdHN As New MySqlCommand
                    Dim drHN As MySqlDataReader
                    cmdHN.Connection = connHN
                    cmdHN.Parameters.AddWithValue("@termid", ctermid.Text)
                    cmdHN.Parameters.AddWithValue("@user", cteller.Text)
                    ' Pulls the home slot's 'chqdp' rows in the range. They appear as non-cash
                    ' additions using the credited column.
                    cmdHN.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  type='chqdp'  and termid=@termid and user=@user  and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "' "
                    connHN.Open()
                    drHN = cmdHN.ExecuteReader()
                    While (drHN.Read())
                        dsNewRow = Pcurrtrans.purch.NewRow()

                        dsNewRow("TDATE") = drHN("transaction_date").ToString

                        ' These rows put 0 in the home total column and the credited amount in the
                        ' slot's column. When the slot is the home currency, both names refer to
                        ' the same column, so the later assignment wins.
                        dsNewRow("Trans") = "Add Non cash issued"
                        dsNewRow("INVOICENO") = drHN("INVOICE_NO").ToString
                        dsNewRow("custname") = drHN("pr").ToString

                        dsNewRow("" & DVAR & "") = 0

                        dsNewRow("" & slotVar & "") = Val(drHN("credited").ToString)

                        Pcurrtrans.purch.Rows.Add(dsNewRow)

                    End While
                    connHN.Close()
                    drHN.Dispose()
                    cmdHN.Dispose()
                    connHN.Dispose()
                    Dim connHP As New MySqlConnection(ConnStr)
                    Dim cmdHP As New MySqlCommand
                    Dim drHP As MySqlDataReader
                    cmdHP.Connection = connHP
                    cmdHP.Parameters.AddWithValue("@termid", ctermid.Text)
                    cmdHP.Parameters.AddWithValue("@user", cteller.Text)
                    ' Pulls the home slot's 'chqw' rows in the range. They are listed as non-cash
                    ' reductions using the debited column.
                    cmdHP.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  type='chqw'  and termid=@termid and user=@user  and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "' "
                    connHP.Open()
                    drHP = cmdHP.ExecuteReader()
                    While (drHP.Read())
                        dsNewRow = Pcurrtrans.purch.NewRow()

                        dsNewRow("TDATE") = drHP("transaction_date").ToString

                        ' Val returns 0 for empty or non-numeric text, so a missing debited value
                        ' shows as 0 rather than failing.
                        dsNewRow("Trans") = "Less Non Cash received"
                        dsNewRow("INVOICENO") = drHP("INVOICE_NO").ToString
                        dsNewRow("custname") = drHP("pr").ToString

                        dsNewRow("" & DVAR & "") = 0

                        dsNewRow("" & slotVar & "") = Val(drHP("debited").ToString)

                        Pcurrtrans.purch.Rows.Add(dsNewRow)

                    End While
                    connHP.Close()
                    drHP.Dispose()
                    cmdHP.Dispose()
                    connHP.Dispose()
                Else
                    ' Foreign slots follow the same four-query balance pattern as the till. Here
                    ' the account is 'Foreign currency', the columns are CREDITEDS/DEBITEDS, and
                    ' descr must equal the slot's symbol.
                    Dim connF As New MySqlConnection(ConnStr)
                    Dim cmdF As New MySqlCommand
                    cmdF.Connection = connF
                    cmdF.Parameters.AddWithValue("@termid", ctermid.Text)
                    cmdF.Parameters.AddWithValue("@user", cteller.Text)
                    ' curr is bound as a parameter, so the symbol read from mcurrency is never
                    ' spliced into this SQL.
                    cmdF.Parameters.AddWithValue("@curr", curr)
                    connF.Open()
                    ' Opening foreign credits: rows strictly before the start date, excluding bBY
                    ' 'interwait'.
                    cmdF.CommandText = "SELECT SUM(CREDITEDS) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@user AND descr=@curr and transaction_date < '" & tdate & "'"

                    Dim credites, debites As Decimal
                    If IsDBNull(cmdF.ExecuteScalar) Then
                        credites = 0
                    Else
                        credites = CDec(cmdF.ExecuteScalar)

                    End If
                    cmdF.CommandText = "SELECT SUM(DEBITEDS) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@user AND descr=@curr and transaction_date < '" & tdate & "'"
                    If IsDBNull(cmdF.ExecuteScalar) Then
                        debites = 0
                    Else
                        debites = CDec(cmdF.ExecuteScalar)

                    End If

                    ' Same rule as the till: debits minus credits, rounded to 2 places and
                    ' formatted as "0.00". Debits 200 and credits 50 give "150.00".
                    slotBalance = debites - credites
                    slotBalance = Math.Round(slotBalance, 2)
                    balanceText = Format(slotBalance, "0.00")
                    repparaALD.Add(New ReportParameter("" & openParam & "", balanceText))
                    Reportdaily.LocalReport.SetParameters(repparaALD)
                    ' The foreign closing cut-off compares transaction_date itself to the end date
                    ' string, without date().
                    cmdF.CommandText = "SELECT SUM(CREDITEDS) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@user AND descr=@curr  and  transaction_date <= '" & tdatee & "'"
                    If IsDBNull(cmdF.ExecuteScalar) Then
                        credites = 0
                    Else
                        credites = CDec(cmdF.ExecuteScalar)

                    End If
                    cmdF.CommandText = "SELECT SUM(DEBITEDS) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@user AND descr=@curr  and  transaction_date <= '" & tdatee & "'"
                    If IsDBNull(cmdF.ExecuteScalar) Then
                        debites = 0
                    Else
                        debites = CDec(cmdF.ExecuteScalar)

                    End If
                    cmdF.Dispose()
                    connF.Dispose()
                    ' The closing foreign balance becomes clN, the same way as for the home slot.
                    slotBalance = debites - credites
                    slotBalance = Math.Round(slotBalance, 2)
                    balanceText = Format(slotBalance, "0.00")
                    repparaPUR.Add(New ReportParameter("" & closeParam & "", balanceText))
                    Reportdaily.LocalReport.SetParameters(repparaPUR)
                End If
                ' From here on the queries run for every found slot, home or foreign. They list
                ' the period's movements rather than balances.
                Dim connsaa As New MySqlConnection(ConnStr)
                Dim cmdsaa As New MySqlCommand
                Dim drsaa As MySqlDataReader

                cmdsaa.Connection = connsaa
                cmdsaa.Parameters.AddWithValue("@termid", ctermid.Text)
                cmdsaa.Parameters.AddWithValue("@user", cteller.Text)
                cmdsaa.Parameters.AddWithValue("@curr", curr)

                ' SQL evaluates AND before OR, so each OR branch repeats the account, terminal,
                ' user, symbol and date filters. Dropping them from one branch would let that type
                ' match other tellers or dates. Matched types: Withdraw, Transfer in and
                ' Interteller in.
                cmdsaa.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  type='Withdraw' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@user AND descr =@curr and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "' or type='Transfer in' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@user and descr =@curr and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "' or type='Interteller in'  and  ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@user and descr =@curr and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "'"
                Dim Debiteds As Decimal
                connsaa.Open()
                drsaa = cmdsaa.ExecuteReader()


                While (drsaa.Read())
                    ' Incoming foreign rows are shown as "Add <type>" with the Debiteds amount in
                    ' the slot column. Val turns empty text into 0.
                    Debiteds = Val(Val(drsaa("Debiteds").ToString))

                    dsNewRow = Pcurrtrans.purch.NewRow()

                    dsNewRow("TDATE") = drsaa("transaction_date").ToString

                    dsNewRow("Trans") = "Add " & drsaa("type").ToString

                    dsNewRow("INVOICENO") = drsaa("INVOICE_NO").ToString
                    dsNewRow("custname") = drsaa("pr").ToString

                    dsNewRow("" & DVAR & "") = 0

                    ' The amount goes to the slot column after 0 goes to the home total column, so
                    ' for the home slot the amount is what remains.
                    dsNewRow("" & slotVar & "") = Debiteds

                    Pcurrtrans.purch.Rows.Add(dsNewRow)

                End While
                connsaa.Close()
                drsaa.Dispose()
                cmdsaa.Dispose()
                connsaa.Dispose()
                Dim connn5a As New MySqlConnection(ConnStr)
                Dim cmdnn5a As New MySqlCommand
                Dim drn5a As MySqlDataReader

                cmdnn5a.Connection = connn5a
                cmdnn5a.Parameters.AddWithValue("@termid", ctermid.Text)
                cmdnn5a.Parameters.AddWithValue("@user", cteller.Text)
                cmdnn5a.Parameters.AddWithValue("@curr", curr)

                ' Same three incoming types as above, but on the local till account, still
                ' filtered by descr equal to the slot symbol.
                cmdnn5a.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  type='Withdraw' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@user AND descr =@curr and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "' or type='Transfer in' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@user AND descr =@curr and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "'or type='Interteller in'  and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@user AND descr =@curr and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "'"
                connn5a.Open()
                drn5a = cmdnn5a.ExecuteReader()


                While (drn5a.Read())

                    dsNewRow = Pcurrtrans.purch.NewRow()

                    dsNewRow("TDATE") = drn5a("transaction_date").ToString

                    dsNewRow("Trans") = "Add " & drn5a("type").ToString

                    dsNewRow("INVOICENO") = drn5a("INVOICE_NO").ToString
                    dsNewRow("custname") = drn5a("pr").ToString

                    dsNewRow("" & DVAR & "") = 0

                    ' Local incoming rows also take their amount from Debiteds, not DEBITED.
                    dsNewRow("" & slotVar & "") = Val(drn5a("Debiteds").ToString)

                    Pcurrtrans.purch.Rows.Add(dsNewRow)

                End While
                connn5a.Close()
                drn5a.Dispose()
                cmdnn5a.Dispose()
                connn5a.Dispose()
                Dim connsss As New MySqlConnection(ConnStr)
                Dim cmdsss As New MySqlCommand
                Dim drsss As MySqlDataReader

                cmdsss.Connection = connsss
                cmdsss.Parameters.AddWithValue("@termid", ctermid.Text)
                cmdsss.Parameters.AddWithValue("@user", cteller.Text)
                cmdsss.Parameters.AddWithValue("@curr", curr)

                ' Outgoing foreign movements: Deposit, Transfer out and Interteller out. Only the
                ' Interteller out branch also excludes bBY 'interwait'. Each OR branch repeats its
                ' own filters because AND binds tighter.
                cmdsss.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  type='Deposit' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@user AND descr =@curr and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "' or type='Transfer out' and ACCOUNT_NAME='Foreign currency' and user=@user and termid=@termid AND descr =@curr and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "' or type='Interteller out' and bBY<> 'interwait' and ACCOUNT_NAME='Foreign currency' and user=@user and termid=@termid AND descr =@curr and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "'"
                connsss.Open()
                drsss = cmdsss.ExecuteReader()

                While (drsss.Read())
                    dsNewRow = Pcurrtrans.purch.NewRow()

                    dsNewRow("TDATE") = drsss("transaction_date").ToString

                    dsNewRow("Trans") = "Less " & drsss("type").ToString
                    dsNewRow("INVOICENO") = drsss("INVOICE_NO").ToString
                    dsNewRow("custname") = drsss("pr").ToString

                    dsNewRow("" & DVAR & "") = 0

                    ' Outgoing rows are labelled "Less <type>" and use the crediteds amount.
                    dsNewRow("" & slotVar & "") = Val(drsss("crediteds").ToString)

                    Pcurrtrans.purch.Rows.Add(dsNewRow)

                End While

                connsss.Close()
                drsss.Dispose()
                cmdsss.Dispose()
                connsss.Dispose()


                'local acount
                Dim connsaq As New MySqlConnection(ConnStr)
                Dim cmdsaq As New MySqlCommand
                Dim drsaq As MySqlDataReader

                cmdsaq.Connection = connsaq
                cmdsaq.Parameters.AddWithValue("@termid", ctermid.Text)
                cmdsaq.Parameters.AddWithValue("@user", cteller.Text)
                cmdsaq.Parameters.AddWithValue("@curr", curr)

                ' Outgoing till movements add a fourth type, Pay out. Both Interteller out and Pay
                ' out exclude bBY 'interwait', and each branch carries the full filter set.
                cmdsaq.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  type='Deposit' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@user AND descr =@curr and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "' or type='Transfer out' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@user AND descr =@curr and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "' or type='Interteller out' and bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@user AND descr =@curr and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "' or type='Pay out' and bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@user AND descr =@curr and  transaction_date >= '" & tdate & "' and  transaction_date <= '" & tdatee & "' "

                connsaq.Open()
                drsaq = cmdsaq.ExecuteReader()

                While (drsaq.Read())
                    dsNewRow = Pcurrtrans.purch.NewRow()

                    dsNewRow("TDATE") = drsaq("transaction_date").ToString

                    dsNewRow("Trans") = "Less " & drsaq("type").ToString
                    dsNewRow("INVOICENO") = drsaq("INVOICE_NO").ToString
                    dsNewRow("custname") = drsaq("pr").ToString

                    dsNewRow("" & DVAR & "") = 0

                    ' Till outgoing rows take the crediteds column, like the foreign ones.
                    dsNewRow("" & slotVar & "") = Val(drsaq("crediteds").ToString)

                    Pcurrtrans.purch.Rows.Add(dsNewRow)

                End While

                connsaq.Close()
                drsaq.Dispose()
                cmdsaq.Dispose()
                connsaq.Dispose()
                'purchase
                Dim connPc As New MySqlConnection(ConnStr)
                Dim cmdPc As New MySqlCommand
                Dim drPc As MySqlDataReader

                cmdPc.Connection = connPc
                cmdPc.Parameters.AddWithValue("@termid", ctermid.Text)
                cmdPc.Parameters.AddWithValue("@user", cteller.Text)
                cmdPc.Parameters.AddWithValue("@curr", curr)

                ' Active purchases of this symbol in the range, excluding TRANSACTION_TYPE
                ' 'transfer'. The Tdate bounds use the same yyyy-MM-dd strings as the ledger
                ' queries.
                cmdPc.CommandText = "SELECT * FROM PURCHASE_TRANSACTION_CURRENCY WHERE  STATUS ='ACTIVE' and TRANSACTION_TYPE <>'transfer' and termid=@termid and user=@user AND Tcurrency =@curr and Tdate >='" & tdate & "' and Tdate <='" & tdatee & "'"
                connPc.Open()
                drPc = cmdPc.ExecuteReader()

                While (drPc.Read())
                    dsNewRow = Pcurrtrans.purch.NewRow()

                    dsNewRow("TDATE") = drPc("TDATE").ToString

                    dsNewRow("Trans") = "Add Purchases"
                    dsNewRow("INVOICENO") = drPc("INVOICE_NO").ToString
                    dsNewRow("custname") = drPc("custname").ToString

                    ' Purchase and sale rows carry two amounts. TOTAL goes to the home total
                    ' column and amount goes to the slot column, so each row shows both the home
                    ' value and the foreign value.
                    dsNewRow("" & DVAR & "") = drPc("TOTAL").ToString

                    dsNewRow("" & slotVar & "") = drPc("amount").ToString


                    Pcurrtrans.purch.Rows.Add(dsNewRow)

                End While

                connPc.Close()
                drPc.Dispose()
                cmdPc.Dispose()
                connPc.Dispose()
                Dim connHh As New MySqlConnection(ConnStr)
                Dim cmdHh As New MySqlCommand
                Dim drHh As MySqlDataReader

                cmdHh.Connection = connHh
                cmdHh.Parameters.AddWithValue("@termid", ctermid.Text)
                cmdHh.Parameters.AddWithValue("@user", cteller.Text)
                cmdHh.Parameters.AddWithValue("@curr", curr)

                ' Reversed purchases are listed with no TRANSACTION_TYPE filter, so reversed
                ' transfers appear even though active ones are excluded above.
                cmdHh.CommandText = "SELECT * FROM PURCHASE_TRANSACTION_CURRENCY WHERE  STATUS ='Reversed' and termid=@termid and user=@user AND Tcurrency =@curr and Tdate >='" & tdate & "' and Tdate <='" & tdatee & "'"
                connHh.Open()
                drHh = cmdHh.ExecuteReader()

                While (drHh.Read())
                    dsNewRow = Pcurrtrans.purch.NewRow()

                    dsNewRow("TDATE") = drHh("TDATE").ToString

                    ' Reversed rows keep the stored amounts unchanged and are distinguished only
                    ' by their label.
                    dsNewRow("Trans") = "Reversed Purchases"
                    dsNewRow("INVOICENO") = drHh("INVOICE_NO").ToString
                    dsNewRow("custname") = drHh("custname").ToString

                    dsNewRow("" & DVAR & "") = drHh("TOTAL").ToString

                    dsNewRow("" & slotVar & "") = drHh("amount").ToString


                    Pcurrtrans.purch.Rows.Add(dsNewRow)

                End While

                connHh.Close()
                cmdHh.Dispose()
                drHh.Dispose()
                connHh.Dispose()
                'sales 
                Dim connHb As New MySqlConnection(ConnStr)
                Dim cmdHb As New MySqlCommand
                Dim drHb As MySqlDataReader

                cmdHb.Connection = connHb
                cmdHb.Parameters.AddWithValue("@termid", ctermid.Text)
                cmdHb.Parameters.AddWithValue("@user", cteller.Text)
                cmdHb.Parameters.AddWithValue("@curr", curr)
                ' Active sales of this symbol in the range are listed as reductions.
                cmdHb.CommandText = "SELECT * FROM sales_TRANSACTION_CURRENCY WHERE  STATUS = 'ACTIVE' and termid=@termid and user=@user AND Tcurrency =@curr and Tdate >='" & tdate & "' AND Tdate <= '" & tdatee & "'"
                connHb.Open()
                drHb = cmdHb.ExecuteReader()

                While (drHb.Read())
                    dsNewRow = Pcurrtrans.purch.NewRow()

                    dsNewRow("TDATE") = drHb("TDATE").ToString

                    dsNewRow("Trans") = "Less sales"
                    dsNewRow("INVOICENO") = drHb("INVOICE_NO").ToString
                    dsNewRow("custname") = drHb("custname").ToString

                    ' Same two-column layout as purchases: TOTAL in the home column and amount in
                    ' the slot column.
                    dsNewRow("" & DVAR & "") = drHb("TOTAL").ToString

                    dsNewRow("" & slotVar & "") = drHb("amount").ToString

                    Pcurrtrans.purch.Rows.Add(dsNewRow)

                End While

                connHb.Close()
                drHb.Dispose()
                cmdHb.Dispose()
                connHb.Dispose()
                Dim connHy As New MySqlConnection(ConnStr)
                Dim cmdHy As New MySqlCommand
                Dim drHy As MySqlDataReader

                cmdHy.Connection = connHy
                cmdHy.Parameters.AddWithValue("@termid", ctermid.Text)
                cmdHy.Parameters.AddWithValue("@user", cteller.Text)
                cmdHy.Parameters.AddWithValue("@curr", curr)
                ' Reversed sales use the same filters as active sales, differing only in STATUS.
                cmdHy.CommandText = "SELECT * FROM sales_TRANSACTION_CURRENCY WHERE  STATUS = 'Reversed' and termid=@termid and user=@user AND Tcurrency =@curr and Tdate >='" & tdate & "' AND Tdate <= '" & tdatee & "'"
                connHy.Open()
                drHy = cmdHy.ExecuteReader()

                While (drHy.Read())
                    dsNewRow = Pcurrtrans.purch.NewRow()

                    dsNewRow("TDATE") = drHy("TDATE").ToString

                    dsNewRow("Trans") = "Reversed sales"
                    dsNewRow("INVOICENO") = drHy("INVOICE_NO").ToString
                    dsNewRow("custname") = drHy("custname").ToString

                    dsNewRow("" & DVAR & "") = drHy("TOTAL").ToString

                    dsNewRow("" & slotVar & "") = drHy("amount").ToString

                    Pcurrtrans.purch.Rows.Add(dsNewRow)

                End While

                connHy.Close()
                cmdHy.Dispose()
                drHy.Dispose()
                connHy.Dispose()
            End If
            ' Decrementing after the found check means missing slots still advance the counter.
            ' Without it the loop would never reach 0.
            i = i - 1
        Loop

        ' Every other viewer on the form is hidden so that only Reportdaily is visible for this
        ' report.
        accountViewer1.Visible = False
        tbViewer1.Visible = False
        ReportViewer1.Visible = False
        ReportViewer2.Visible = False
        smdailyrviewer.Visible = False
        pslistReportViewer.Visible = False
        Reportdaily.Visible = True
        ' Rendering happens last, after all slots have set their parameters and rows, so the
        ' report reads the complete Pcurrtrans.purch table.
        Reportdaily.RefreshReport()
    End Sub
#End Region
End Class
