' Builds four reports on the form from MySQL accounting data: a balance sheet, a single-account
' statement, an income statement and a trial balance. Each routine parses the sdate and edate text
' boxes as dd/MM/yyyy and rewrites them as yyyy-MM-dd for the queries. It then clears the shared
' tbdst.ACCT_TRANSACTIONS table and refills it with transaction rows whose intert is 0. The rows
' are tagged through their Termid and user columns so the report templates can group them. A title
' goes in as the repname parameter, and the matching viewer is refreshed and made visible, with
' ACCTDST.accts serving as a scratch list of account names between queries.
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms
Partial Public Class Login
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Balance sheet. Balance-sheet accounts contribute every transaction up to the end date, with
    ''' no lower bound, so their totals are cumulative balances. Income and expense accounts
    ''' contribute no rows; their sums are folded into two synthetic rows, net income or loss for
    ''' the period and retained earnings from before it.
    ''' </summary>
    Private Sub BSHEET()
        sletterhd()
        Me.tbdst.ACCT_TRANSACTIONS.Clear()

        Dim da As MySqlDataAdapter
        Dim myconnection As MySqlConnection
        Dim cmd As MySqlCommand

        Dim fromDate As String
        ' ParseExact throws FormatException unless the text matches dd/MM/yyyy exactly, with
        ' two-digit day and month; the result is reformatted as yyyy-MM-dd for the query
        ' parameters.
        Dim startDay As DateTime = DateTime.ParseExact(Me.sdate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        Dim endDay As DateTime

        fromDate = startDay.ToString("yyyy-MM-dd")

        endDay = DateTime.ParseExact(Me.edate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        Dim toDate As String
        toDate = endDay.ToString("yyyy-MM-dd")

        myconnection = New MySqlConnection(ConnStr)
        cmd = New MySqlCommand
        cmd.Connection = myconnection

        ' Only these three cat values count as balance-sheet accounts, and they must match the
        ' stored text exactly.
        sql = "SELECT name,cat,subcat FROM accts WHERE  cat = 'Asset' or cat = 'Liability' or cat = 'Owners equity'"

        Me.ACCTDST.accts.Clear()
        da = New MySqlDataAdapter(sql, myconnection)
        da.Fill(Me.ACCTDST.accts)
        da.Dispose()
        myconnection.Close()
        myconnection.Dispose()
        Dim dr As DataRow
        Dim accountName, category As String
        Dim subcategory As String
        Dim dr2 As DataRow

        Dim totalEarlierDebit, totalEarlierCredit, totalPeriodCredit, totalPeriodDebit As Decimal


        For Each dr In Me.ACCTDST.accts
            accountName = dr("name").ToString
            category = dr("cat").ToString
            subcategory = dr("subcat").ToString
            ' Termid becomes category plus s. Asset gives Assets and Owners equity gives Owners
            ' equitys, while Liability is shortened first so it gives Liabilities rather than
            ' Liabilitys.
            If category = "Liability" Then category = "Liabilitie"
            Dim myconnection14 = New MySqlConnection(ConnStr)
            Dim cmd14 As New MySqlCommand
            cmd14.Connection = myconnection14
            myconnection14.Open()



            ' Each fill appends to tbdst.ACCT_TRANSACTIONS, which is not cleared per account, so
            ' the table accumulates the rows of every balance-sheet account.
            da = New MySqlDataAdapter("SELECT * FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME=@name  and  transaction_date <= @edate ", myconnection14)
            da.SelectCommand.Parameters.AddWithValue("@name", accountName)
            da.SelectCommand.Parameters.AddWithValue("@edate", toDate)
            da.Fill(Me.tbdst.ACCT_TRANSACTIONS)

            ' The loop walks the whole accumulated table but changes only the current account's
            ' rows, so accounts tagged on earlier iterations keep their tags.
            For Each dr2 In tbdst.ACCT_TRANSACTIONS
                If dr2("ACCOUNT_NAME") = accountName Then

                    dr2("Termid") = category & "s"
                    ' The loaded user value is overwritten with the subcategory plus s, which the
                    ' report uses as a grouping key.
                    dr2("user") = subcategory & "s"

                End If
            Next

            da.Dispose()
            myconnection14.Close()
            cmd14.Dispose()
            myconnection14.Dispose()


        Next

        'add income and expencess
        myconnection = New MySqlConnection(ConnStr)
        cmd = New MySqlCommand
        cmd.Connection = myconnection
        ' Income and expense accounts are only summed here; none of their transactions are loaded
        ' into the report table.
        sql = "SELECT name FROM accts WHERE  cat = 'Income' or cat = 'Expenses' "
        Me.ACCTDST.accts.Clear()
        da = New MySqlDataAdapter(sql, myconnection)
        da.Fill(Me.ACCTDST.accts)
        da.Dispose()
        myconnection.Close()
        myconnection.Dispose()

        Dim accountRow As DataRow
        Dim earlierCredit, earlierDebit, periodCredit, periodDebit As Decimal


        For Each accountRow In Me.ACCTDST.accts
            accountName = accountRow("name").ToString
            category = accountRow("cat").ToString

            subcategory = accountRow("subcat").ToString

            Dim periodCreditConn = New MySqlConnection(ConnStr)
            Dim periodCreditCmd As New MySqlCommand
            periodCreditCmd.Connection = periodCreditConn
            periodCreditConn.Open()

            periodCreditCmd.Parameters.AddWithValue("@name", accountName)
            periodCreditCmd.Parameters.AddWithValue("@sdate", fromDate)
            periodCreditCmd.Parameters.AddWithValue("@edate", toDate)
            periodCreditCmd.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME=@name and transaction_date>=@sdate  and  transaction_date <= @edate "
            ' SUM over no matching rows returns NULL, which arrives as DBNull and counts as 0;
            ' otherwise the query runs a second time to read the value.
            If Convert.IsDBNull(periodCreditCmd.ExecuteScalar()) Then
                periodCredit = 0
            Else
                periodCredit = periodCreditCmd.ExecuteScalar()
            End If
            periodCreditConn.Close()
            periodCreditCmd.Dispose()
            periodCreditConn.Dispose()

            ' One connection serves three sums: only CommandText changes between them, and @name,
            ' @sdate and @edate stay bound even when a query does not reference @edate.
            Dim sumsConn = New MySqlConnection(ConnStr)
            Dim sumsCmd As New MySqlCommand
            sumsCmd.Connection = sumsConn
            sumsConn.Open()
            sumsCmd.Parameters.AddWithValue("@name", accountName)
            sumsCmd.Parameters.AddWithValue("@sdate", fromDate)
            sumsCmd.Parameters.AddWithValue("@edate", toDate)
            ' These sums are strictly before the start date and feed retained earnings, while the
            ' >= and <= sums feed net income, so no transaction is counted in both.
            sumsCmd.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME=@name and transaction_date<@sdate "

            If Convert.IsDBNull(sumsCmd.ExecuteScalar()) Then
                earlierCredit = 0
            Else
                earlierCredit = sumsCmd.ExecuteScalar()
            End If

            sumsCmd.CommandText = "SELECT SUM(debited) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME=@name and transaction_date<@sdate"

            If Convert.IsDBNull(sumsCmd.ExecuteScalar()) Then
                earlierDebit = 0
            Else
                earlierDebit = sumsCmd.ExecuteScalar()
            End If

            sumsCmd.CommandText = "SELECT SUM(debited) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME=@name and transaction_date>=@sdate and  transaction_date <= @edate "

            If Convert.IsDBNull(sumsCmd.ExecuteScalar()) Then
                periodDebit = 0
            Else
                periodDebit = sumsCmd.ExecuteScalar()
            End If


            sumsConn.Close()
            sumsCmd.Dispose()
            sumsConn.Dispose()

            ' Running totals across all income and expense accounts; the Decimal locals start at 0
            ' because VB initialises them on declaration.
            totalEarlierCredit = totalEarlierCredit + earlierCredit
            totalEarlierDebit = totalEarlierDebit + earlierDebit
            totalPeriodCredit = totalPeriodCredit + periodCredit
            totalPeriodDebit = totalPeriodDebit + periodDebit

            For Each dr2 In tbdst.ACCT_TRANSACTIONS
                If dr2("ACCOUNT_NAME") = accountName Then
                    dr2("Termid") = category & "s"
                    dr2("user") = subcategory & "s"


                End If
                ' Till account rows get their description replaced with opcur; this runs on every
                ' outer iteration with the same result.
                If dr2("ACCOUNT_NAME") = "Local currency @ till" Then
                    dr2("DESCR") = opcur


                End If
            Next
        Next


        Dim netIncome, retainedEarnings As Decimal

        ' Credits 5000 and debits 3200 in the period give 1800, a Net income row credited 1800.
        ' Credits 3000 and debits 4000 give -1000, which is flipped to a Net Loss row debited
        ' 1000.
        netIncome = totalPeriodCredit - totalPeriodDebit
        ' The same difference for transactions before the start date, so profit from earlier
        ' periods appears on the balance sheet as retained earnings.
        retainedEarnings = totalEarlierCredit - totalEarlierDebit

        dsNewRow = tbdst.ACCT_TRANSACTIONS.NewRow()
        Dim nam As String
        Dim nam2 As String
        If netIncome < 0 Then
            nam = "Net Loss"

            netIncome = netIncome * -1

            dsNewRow.Item("debited") = netIncome
            dsNewRow.Item("credited") = 0

        Else
            nam = "Net income"

            dsNewRow.Item("credited") = netIncome
            dsNewRow.Item("debited") = 0
        End If


        dsNewRow.Item("ACCOUNT_NAME") = nam
        dsNewRow.Item("invoice_no") = "Net "
        dsNewRow.Item("descr") = " "
        dsNewRow.Item("bby") = "Net "
        dsNewRow.Item("banking") = "Net "
        dsNewRow.Item("pr") = "Net "
        dsNewRow.Item("type") = "Net "
        ' These are the tags category plus s and subcategory plus s produce for a Liability
        ' account whose subcategory is Current Liabilities, so the synthetic row groups with those
        ' accounts' rows.
        dsNewRow.Item("termid") = "Liabilities"
        dsNewRow.Item("user") = "Current Liabilitiess"

        tbdst.ACCT_TRANSACTIONS.Rows.Add(dsNewRow)


        dsNewRow = tbdst.ACCT_TRANSACTIONS.NewRow()
        dsNewRow.Item("invoice_no") = "-"
        dsNewRow.Item("descr") = ""
        dsNewRow.Item("bby") = "-"
        dsNewRow.Item("banking") = "-"
        dsNewRow.Item("pr") = "-"
        dsNewRow.Item("type") = "-"
        dsNewRow.Item("termid") = "Liabilities"
        dsNewRow.Item("user") = "Current Liabilitiess"
        ' Both branches use the same label, and only the side changes. Earlier credits 200 and
        ' debits 900 give -700, shown as a 700 debit.
        If retainedEarnings < 0 Then
            nam2 = "Retained Earnings "
            retainedEarnings = retainedEarnings * -1
            dsNewRow.Item("debited") = retainedEarnings
            dsNewRow.Item("credited") = 0

        Else
            nam2 = "Retained Earnings "


            dsNewRow.Item("credited") = retainedEarnings
            dsNewRow.Item("debited") = 0
        End If
        dsNewRow.Item("ACCOUNT_NAME") = nam2


        tbdst.ACCT_TRANSACTIONS.Rows.Add(dsNewRow)
        Dim reportparms As New List(Of ReportParameter)()
        Dim reportparm As New List(Of ReportParameter)()
        Dim reportparms2 As New List(Of ReportParameter)()
        Dim reportparmd As New List(Of ReportParameter)()

        Dim reportparmd2 As New List(Of ReportParameter)()

        ' The title uses the edate text as typed, not the reformatted date.
        Dim repname As String = "Balance sheet ending " + Me.edate.Text
        reportparmd2.Add(New ReportParameter("repname", repname))
        ReportViewer3.LocalReport.SetParameters(reportparmd2)

        ReportViewer3.RefreshReport()
        ' ReportViewer3 is shared with the income statement; the assignments below leave it as the
        ' only one of these viewers shown.
        ReportViewer3.Visible = True
        tbViewer1.Visible = False
        Reportdaily.Visible = False
        ReportViewer1.Visible = False
        ReportViewer2.Visible = False
        pslistReportViewer.Visible = False
        smdailyrviewer.Visible = False

    End Sub


    ''' <summary>
    ''' Account statement for the name in acct.Text. A balance-sheet account starts with a
    ''' brought-forward row summarising all earlier transactions, followed by its transactions in
    ''' the period. An income or expense account, or a name with no match in accts, gets only the
    ''' period's transactions.
    ''' </summary>
    Private Sub acctstate()
        sletterhd()
        Dim da As MySqlDataAdapter
        Dim myconnection As MySqlConnection
        Dim cmd As MySqlCommand
        Dim category As String = ""


        Me.tbdst.ACCT_TRANSACTIONS.Clear()

        Dim startDay As DateTime = DateTime.ParseExact(Me.sdate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        Dim endDay As DateTime
        Dim fromDate As String
        fromDate = startDay.ToString("yyyy-MM-dd")
        endDay = DateTime.ParseExact(Me.edate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        Dim toDate As String
        toDate = endDay.ToString("yyyy-MM-dd")
        Dim accountName As String
        accountName = acct.Text

        myconnection = New MySqlConnection(ConnStr)
        cmd = New MySqlCommand
        cmd.Connection = myconnection
        cmd.CommandText = "SELECT * FROM accts WHERE  name= @name"
        cmd.Parameters.AddWithValue("@name", accountName)


        If myconnection.State = ConnectionState.Closed Then
            myconnection.Open()
        End If
        ' dr is not declared in this method, so this assigns a reader to a member declared outside
        ' it, not to the DataRow locals used elsewhere.
        dr = cmd.ExecuteReader()

        ' If several rows match, the last row's category wins. If none matches, category stays empty
        ' and no brought-forward row is added.
        While dr.Read()
            category = dr("cat").ToString
        End While

        myconnection.Close()
        cmd.Dispose()
        dr.Dispose()
        myconnection.Dispose()

        Dim creditTotal, broughtForward As Decimal
        Dim credit, debit, debitTotal As Decimal
        Dim myconnection2 As MySqlConnection
        Dim cmd2 As MySqlCommand

        ' Only balance-sheet categories carry a balance from earlier periods; income and expense
        ' statements start from zero each period.
        If category = "Asset" Or category = "Liability" Or category = "Owners equity" Then

            myconnection2 = New MySqlConnection(ConnStr)
            cmd2 = New MySqlCommand
            cmd2.Connection = myconnection2
            If myconnection2.State = ConnectionState.Closed Then
                myconnection2.Open()
            End If

            cmd2.Parameters.AddWithValue("@name", accountName)
            cmd2.Parameters.AddWithValue("@sdate", fromDate)
            ' Only @name and @sdate are bound, which is all that the two before-start queries use.
            cmd2.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE  intert=0 and ACCOUNT_NAME=@name and transaction_date<@sdate  "

            If Convert.IsDBNull(cmd2.ExecuteScalar()) Then
                credit = 0
            Else
                credit = cmd2.ExecuteScalar()
            End If

            cmd2.CommandText = "SELECT SUM(debited) FROM ACCT_TRANSACTIONS WHERE  intert=0 and ACCOUNT_NAME=@name and transaction_date<@sdate"

            If Convert.IsDBNull(cmd2.ExecuteScalar()) Then
                debit = 0
            Else
                debit = cmd2.ExecuteScalar()
            End If
            myconnection2.Close()
            cmd2.Dispose()
            myconnection2.Dispose()

            ' Credits minus debits before the start date, written to credited. Credits 1000 and
            ' debits 700 give 300; credits 700 and debits 1000 give -300, its sign kept.
            creditTotal = creditTotal + credit
            debitTotal = debitTotal + debit
            broughtForward = creditTotal - debitTotal

            dsNewRow = tbdst.ACCT_TRANSACTIONS.NewRow()
            dsNewRow("ACCOUNT_NAME") = accountName
            dsNewRow("invoice_no") = "-"
            dsNewRow("descr") = "-"
            dsNewRow("bby") = "Brought forward"
            dsNewRow("banking") = "-"
            dsNewRow("pr") = "-"
            dsNewRow("type") = "-"
            dsNewRow("termid") = "-"
            dsNewRow("user") = "user"
            ' A negative balance stays in credited with its sign rather than moving to debited,
            ' unlike the synthetic rows built in BSHEET.
            dsNewRow("credited") = broughtForward
            dsNewRow("debited") = 0
            tbdst.ACCT_TRANSACTIONS.Rows.Add(dsNewRow)


        End If

        myconnection = New MySqlConnection(ConnStr)
        cmd = New MySqlCommand
        cmd.Connection = myconnection
        ' Filled after the brought-forward row, so that row comes first in the table's row order.
        da = New MySqlDataAdapter("SELECT * FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME=@name and transaction_date>=@sdate and  transaction_date <= @edate ", myconnection)
        da.SelectCommand.Parameters.AddWithValue("@name", accountName)
        da.SelectCommand.Parameters.AddWithValue("@sdate", fromDate)
        da.SelectCommand.Parameters.AddWithValue("@edate", toDate)
        da.Fill(Me.tbdst.ACCT_TRANSACTIONS)
        myconnection.Close()
        cmd.Dispose()
        da.Dispose()
        myconnection.Dispose()

        Dim reportparms As New List(Of ReportParameter)()
        ' The title uses the date text as typed in both boxes.
        Dim rep As String = accountName & " account statement for the period " & Me.sdate.Text & " to " & Me.edate.Text
        reportparms.Add(New ReportParameter("repname", rep))
        accountViewer1.LocalReport.SetParameters(reportparms)

        accountViewer1.RefreshReport()
        ' Only tbViewer1 and Reportdaily are hidden here; every other viewer keeps its current
        ' visibility.
        accountViewer1.Visible = True
        tbViewer1.Visible = False
        Reportdaily.Visible = False
    End Sub
    ''' <summary>
    ''' Income statement. Period transactions of income accounts are tagged user 0 and those of
    ''' expense accounts user 1. Cost of Sales is the exception and is moved into group 0, and
    ''' Termid is blanked on every row.
    ''' </summary>
    Private Sub incomest()
        Dim da As MySqlDataAdapter
        Dim myconnection As MySqlConnection
        Dim command As MySqlCommand

        Dim fromDate, toDate As String

        Dim startDay As DateTime = DateTime.ParseExact(Me.sdate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        Dim endDay As DateTime
        fromDate = startDay.ToString("yyyy-MM-dd")
        endDay = DateTime.ParseExact(Me.edate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        toDate = endDay.ToString("yyyy-MM-dd")

        sletterhd()
        Me.tbdst.ACCT_TRANSACTIONS.Clear()

        myconnection = New MySqlConnection(ConnStr)
        command = New MySqlCommand
        command.Connection = myconnection
        da = New MySqlDataAdapter

        ' Only names are selected, so the other accts columns in the scratch table stay empty.
        sql = "SELECT name FROM accts WHERE  cat = 'Income'  "

        Me.ACCTDST.accts.Clear()
        da = New MySqlDataAdapter(sql, myconnection)
        da.Fill(Me.ACCTDST.accts)
        da.Dispose()
        myconnection.Close()


        Dim dr As DataRow
        Dim incomeAccount As String
        Dim dr2 As DataRow


        For Each dr In Me.ACCTDST.accts
            incomeAccount = dr("name").ToString
            Dim myconnection14 = New MySqlConnection(ConnStr)
            Dim cmd14 As New MySqlCommand
            cmd14.Connection = myconnection14
            myconnection14.Open()

            da = New MySqlDataAdapter("SELECT * FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME=@name and transaction_date>=@sdate and  transaction_date <= @edate ", myconnection14)
            da.SelectCommand.Parameters.AddWithValue("@name", incomeAccount)
            da.SelectCommand.Parameters.AddWithValue("@sdate", fromDate)
            da.SelectCommand.Parameters.AddWithValue("@edate", toDate)
            ' This append runs before any expense rows are loaded, which the unfiltered tagging
            ' loop below relies on: at this point every row in the table is an income row.
            da.Fill(Me.tbdst.ACCT_TRANSACTIONS)

            ' visialize in the template
            For Each dr2 In tbdst.ACCT_TRANSACTIONS
                ' No account filter is applied, so previously added income rows are simply
                ' retagged with the same values. Moving this loop after the expense fill would put
                ' expense rows into group 0 as well.
                dr2("Termid") = " "
                dr2("user") = "0"
            Next
            da.Dispose()
            myconnection14.Close()
            cmd14.Dispose()
            myconnection14.Dispose()

        Next
        command.Dispose()
        myconnection.Dispose()



        sql = "SELECT name FROM accts WHERE   cat = 'Expenses' "
        Me.ACCTDST.accts.Clear()

        da = New MySqlDataAdapter(sql, myconnection)

        da.Fill(Me.ACCTDST.accts)
        da.Dispose()
        myconnection.Close()
        myconnection.Dispose()

        Dim expenseAccount As String
        Dim expenseRow As DataRow
        Dim cmdex As MySqlCommand
        Dim myconnectionex As MySqlConnection


        For Each expenseRow In Me.ACCTDST.accts
            expenseAccount = expenseRow("name").ToString

            myconnectionex = New MySqlConnection(ConnStr)
            cmdex = New MySqlCommand
            cmdex.Connection = myconnectionex
            myconnectionex.Open()

            da = New MySqlDataAdapter("SELECT * FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME=@name and transaction_date>=@sdate and  transaction_date <= @edate ", myconnectionex)
            da.SelectCommand.Parameters.AddWithValue("@name", expenseAccount)
            da.SelectCommand.Parameters.AddWithValue("@sdate", fromDate)
            da.SelectCommand.Parameters.AddWithValue("@edate", toDate)
            ' The table now holds income and expense rows together, which is why the tagging below
            ' matches on account name.
            da.Fill(Me.tbdst.ACCT_TRANSACTIONS)
            da.Dispose()
            myconnectionex.Close()
            cmdex.Dispose()
            myconnectionex.Dispose()

            For Each dr2 In tbdst.ACCT_TRANSACTIONS
                ' Only the current expense account's rows are tagged 1, so income rows already in
                ' the table keep their 0.
                If dr2("ACCOUNT_NAME") = expenseAccount Then

                    dr2("Termid") = " "
                    dr2("user") = "1"
                End If
            Next
        Next
        command.Dispose()
        myconnection.Dispose()


        ' If Cost of Sales is listed as an expense account, its rows were tagged 1 above and are
        ' moved here to group 0. This pass must come after the expense loop, or that loop's tag
        ' would overwrite this one.
        For Each dr2 In tbdst.ACCT_TRANSACTIONS
            If dr2("ACCOUNT_NAME") = "Cost of Sales" Then

                dr2("Termid") = " "
                dr2("user") = "0"

            End If

        Next
        Dim reportparms As New List(Of ReportParameter)()
        ' The title starts with a space and uses the date text as typed.
        Dim repname As String = " Income statement for the period " + Me.sdate.Text + " to " + Me.edate.Text
        reportparms.Add(New ReportParameter("repname", repname))
        ReportViewer3.LocalReport.SetParameters(reportparms)

        ReportViewer3.RefreshReport()
        ReportViewer3.Visible = True
        tbViewer1.Visible = False
        Reportdaily.Visible = False
        ReportViewer1.Visible = False
        ReportViewer2.Visible = False
        pslistReportViewer.Visible = False
        smdailyrviewer.Visible = False
    End Sub
    ''' <summary>
    ''' Trial balance: every transaction in the period from all accounts, with Termid and user
    ''' blanked so that no grouping tags remain.
    ''' </summary>
    Private Sub tb()
        Dim da As MySqlDataAdapter
        Dim myconnection As MySqlConnection
        Dim command As MySqlCommand

        Dim fromDate, toDate As String
        Dim startDay As DateTime = DateTime.ParseExact(Me.sdate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        Dim endDay As DateTime
        fromDate = startDay.ToString("yyyy-MM-dd")
        endDay = DateTime.ParseExact(Me.edate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        toDate = endDay.ToString("yyyy-MM-dd")

        sletterhd()
        Me.tbdst.ACCT_TRANSACTIONS.Clear()
        myconnection = New MySqlConnection(ConnStr)
        command = New MySqlCommand
        command.Connection = myconnection
        myconnection.Open()


        ' The dates are joined into the SQL text rather than bound as parameters; they come from
        ' DateTime.ToString with a fixed format, so they hold only digits and hyphens.
        da = New MySqlDataAdapter("SELECT * FROM ACCT_TRANSACTIONS WHERE intert=0 and transaction_date>='" & fromDate & "'  and  transaction_date <= '" & toDate & "'", myconnection)
        da.Fill(Me.tbdst.ACCT_TRANSACTIONS)
        myconnection.Close()
        command.Dispose()
        da.Dispose()
        myconnection.Dispose()
        Dim row As DataRow

        For Each row In tbdst.ACCT_TRANSACTIONS
            ' Blanking these columns drops any tags left over from the other reports' loaded
            ' values.
            row("Termid") = " "
            row("user") = " "
        Next
        Dim reportparms As New List(Of ReportParameter)()
        Dim repname As String = " Trial balance for the period " + Me.sdate.Text + " to " + Me.edate.Text
        reportparms.Add(New ReportParameter("repname", repname))
        ' The title uses the date text as typed.
        tbViewer1.LocalReport.SetParameters(reportparms)

        tbViewer1.RefreshReport()
        accountViewer1.Visible = False
        tbViewer1.Visible = False
        ReportViewer1.Visible = False
        ReportViewer2.Visible = False
        smdailyrviewer.Visible = False
        pslistReportViewer.Visible = False
        Reportdaily.Visible = False
        ' tbViewer1 is set hidden a few lines above and shown here; the last assignment wins, so
        ' it ends visible and the other listed viewers end hidden.
        tbViewer1.Visible = True

    End Sub

End Class
