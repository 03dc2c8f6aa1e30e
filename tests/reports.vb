Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms

''' <summary>
''' Login's Reports menu, on a purchase of 100 USD at 10 (5 March 2024) and a sale of 40 USD at 12
''' costing 400 (6 March), written as trans's CPROCESS and SPRINTS write them, on terminal T1 by
''' admin; BWP is the home currency.
''' </summary>
Public Class reports
    ''' <summary>Inserts a row into table, the values given as column/value pairs.</summary>
    Private Shared Sub insert(ByVal table As String, ByVal ParamArray pairs() As Object)
        ' Even positions of pairs are column names and odd positions their values; with an odd
        ' count, the integer division drops the last name.
        Dim names = Enumerable.Range(0, pairs.Length \ 2).Select(Function(i) pairs(2 * i).ToString()).ToList()
        ' Each column name is also its parameter name, so the VALUES list is the same names
        ' prefixed with @.
        Using c As New MySqlConnection(db.connstr), cmd As New MySqlCommand("INSERT INTO " & table & " (" & String.Join(",", names) & ") VALUES (@" & String.Join(",@", names) & ")", c)
            For i = 0 To names.Count - 1
                cmd.Parameters.AddWithValue("@" & names(i), pairs(2 * i + 1))
            Next
            c.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>One ledger line as the posting code writes it (Type RECEIPT, terminal T1, admin).</summary>
    Private Shared Sub ledger(ByVal invoice As String, ByVal day As String, ByVal account As String, ByVal debited As Decimal, ByVal debiteds As Decimal, ByVal credited As Decimal, ByVal crediteds As Decimal, ByVal who As String, ByVal pr As String)
        ' BANKING is DEBIT only when debited is positive, so the credit lines, which pass 0 there,
        ' get CREDIT.
        insert("acct_transactions", "INVOICE_NO", invoice, "TRANSACTION_DATE", day, "DESCR", "USD", "DEBITED", debited, "DEBITEDS", debiteds,
               "CREDITED", credited, "CREDITEDS", crediteds, "ACCOUNT_NAME", account, "bBY", who, "BANKING", If(debited > 0, "DEBIT", "CREDIT"),
               "PR", pr, "Type", "RECEIPT", "Termid", "T1", "upload", False, "intert", False, "user", "admin", "tremaks", "", "pfund", "", "sofund", "")
    End Sub

    ''' <summary>Signs in on the posted database, sets the dates, and runs body on Login.</summary>
    Private Shared Sub report(ByVal sdate As Date, ByVal edate As Date, ByVal body As Action(Of fenviza.Login), Optional ByVal right As String = "Administrator")
        db.reset()
        ui.run(Sub() signin.administrator("admin", "pw1"))
        ' rows is used for an UPDATE: Fill runs the statement and returns an empty table, giving
        ' every user the right passed in, Administrator unless a test asks for Teller.
        db.rows("UPDATE userpwd SET USER_RIGHT = @0", right)
        ' BWP takes slot var1 and USD slot var2, the slots the daily reports show as var1/op1/cl1
        ' and var2/op2/cl2.
        insert("mcurrency", "CURRENCY_SYMBOL", "BWP", "VAR", "var1", "home", True)
        insert("mcurrency", "CURRENCY_SYMBOL", "USD", "VAR", "var2", "home", False)
        Const till = "Local currency @ till", fc = "Foreign currency"
        ' 100 USD bought at 10 makes QTY, PULA and TOTAL 1000. bal is left at the full 100 even
        ' though a sale follows.
        insert("purchase_transaction_currency", "STATUS", "ACTIVE", "INVOICE_NO", "P1", "TDATE", "2024-03-05", "CUSTOMER_TYPE", "Public", "TRANSACTION_TYPE", "cash",
               "tcurrency", "USD", "QTY", 1000, "FEE", 10, "AMOUNT", 100, "PULA", 1000, "TOTAL", 1000, "USER", "admin", "custname", "Ann", "bal", 100,
               "ACCTCODE", fc, "ACCTCODE1", till, "termid", "T1")
        ' 40 USD sold at 12 is 480, and cos is 40 times the purchase FEE of 10, giving 400.
        insert("sales_transaction_currency", "STATUS", "ACTIVE", "INVOICE_NO", "S1", "TDATE", "2024-03-06", "CUSTOMER_TYPE", "Public", "TRANSACTION_TYPE", "cash",
               "tcurrency", "USD", "QTY", 480, "FEE", 12, "AMOUNT", 40, "PULA", 480, "TOTAL", 480, "USER", "admin", "custname", "Bob", "cos", 400,
               "ACCTCODE", fc, "ACCTCODE1", till, "Termid", "T1")
        ' The eight lines below balance: debits of 1000 + 1000 + 480 + 400 and credits of 1000 +
        ' 1000 + 400 + 480 both total 2880. The till stands at -1000 after the purchase and at
        ' -520 after the sale.
        ledger("P1", "2024-03-05", fc, 1000, 100, 0, 0, "Ann", till)
        ledger("P1", "2024-03-05", "Purchases", 1000, 100, 0, 0, "Ann", till)
        ledger("P1", "2024-03-05", till, 0, 0, 1000, 100, "Ann", fc)
        ledger("P1", "2024-03-05", "Supplier", 0, 0, 1000, 100, "Ann", "Purchases")
        ledger("S1", "2024-03-06", fc, 0, 0, 400, 40, "Bob", till)
        ' Sales of 480 less Cost of Sales of 400 is the 80 net income the balance sheet test
        ' expects.
        ledger("S1", "2024-03-06", "Sales", 0, 0, 480, 40, "Bob", till)
        ledger("S1", "2024-03-06", till, 480, 40, 0, 0, "Bob", fc)
        ledger("S1", "2024-03-06", "Cost of Sales", 400, 40, 0, 0, "Bob", fc)
        ui.run(Sub()
                   signin.user("admin", "pw1")
                   Dim login = ui.forms.Login
                   ' Each test's range is set before its body clicks any report.
                   login.sdate.Value = sdate
                   login.edate.Value = edate
                   body(login)
               End Sub)
    End Sub

    ''' <summary>The value a report shows for a parameter.</summary>
    Private Shared Function param(ByVal viewer As ReportViewer, ByVal name As String) As String
        ' ReportText carries a "name: value" line per parameter. The value is what follows the
        ' name and ": ", and First throws if the parameter is missing.
        Return viewer.ReportText.Split({vbCrLf}, StringSplitOptions.None).First(Function(l) l.StartsWith(name & ": ")).Substring(name.Length + 2)
    End Function

    ''' <summary>A column of a filled table, as text.</summary>
    Private Shared Function col(ByVal table As DataTable, ByVal name As String) As String()
        ' Convert.ToString turns DBNull into an empty string, so missing values compare as "".
        Return table.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r(name))).ToArray()
    End Function

    <Fact>
    Public Sub stock_value_is_the_foreign_stock_and_its_cost_as_at_the_date()
        ' Both dates are the sale day, so stock is the 100 bought less the 40 sold.
        report(#3/6/2024#, #3/6/2024#, Sub(login)
                                           login.StockValueToolStripMenuItem.PerformClick()
                                           Dim usd = login.ACCTDST.stockvalue.Rows.Cast(Of DataRow).Single()
                                           Assert.Equal("USD", usd("CURRENCY_SYMBOL"))
                                           ' The 60 dollars left are valued at the purchase rate
                                           ' of 10, giving 600.
                                           Assert.Equal({60D, 600D, 10D}, {usd("QTY_IN_STOCK"), usd("value"), usd("rate")}.Select(Function(v) CDec(v)))
                                           Assert.True(login.stockvaluerv.Visible)
                                           Assert.Contains("USD" & vbTab & "60.00", login.stockvaluerv.ReportText)
                                       End Sub)
    End Sub

    <Fact>
    Public Sub a_filter_change_reruns_the_report_shown()
        report(#3/6/2024#, #3/6/2024#, Sub(login)
                                           login.StockValueToolStripMenuItem.PerformClick()
                                           ' Only the start date moves back to the purchase day,
                                           ' and no menu is clicked. stockvalue must still refill,
                                           ' now showing 100, the stock before the sale.
                                           login.sdate.Value = #3/5/2024#
                                           Assert.Equal(100D, CDec(login.ACCTDST.stockvalue.Rows(0)("QTY_IN_STOCK")))
                                           ' T1 is the only terminal in the posted data.
                                           Assert.Equal({"T1"}, login.ctermid.Items.Cast(Of String))
                                       End Sub)
    End Sub

    <Fact>
    Public Sub the_daily_summary_gives_the_tellers_balances_and_totals()
        report(#3/6/2024#, #3/6/2024#, Sub(login)
                                           login.SummerizedDailyToolStripMenuItem.PerformClick()
                                           ' Row 0 is USD: 100 brought forward, 40 sold and 60
                                           ' carried forward.
                                           Dim usd = login.Pcurrtrans.sdailybf.Rows(0)
                                           Assert.Equal({100D, 60D, 40D}, {usd("balbf"), usd("balcf"), usd("sales")}.Select(Function(v) CDec(v)))
                                           ' The home figures follow the till: -1000 from the
                                           ' purchase, plus the 480 sale, gives -520.
                                           Assert.Equal({"-1000.00", "-520.00", "480.00"}, {param(login.smdailyrviewer, "balbf"), param(login.smdailyrviewer, "balcf"), param(login.smdailyrviewer, "psale")})
                                           ' Only S1 falls on the sale day; P1 is a day earlier.
                                           Assert.Equal({"S1"}, col(login.Pcurrtrans._pcurrtrans, "invoiceno"))
                                           Assert.True(login.smdailyrviewer.Visible)
                                       End Sub)
    End Sub

    <Fact>
    Public Sub a_teller_sees_only_his_own_summary()
        report(#3/6/2024#, #3/6/2024#, Sub(login)
                                           login.SummerizedDailyToolStripMenuItem.PerformClick()
                                           ' With USER_RIGHT Teller, the teller box is fixed to
                                           ' the signed-in admin and disabled.
                                           Assert.Equal("admin", login.cteller.Text)
                                           Assert.False(login.cteller.Enabled)
                                       End Sub, "Teller")
    End Sub

    <Fact>
    Public Sub the_purchase_and_sales_list_lists_the_chosen_kind()
        report(#3/1/2024#, #3/31/2024#, Sub(login)
                                            login.PurchaseAndSalesTransactionListToolStripMenuItem.PerformClick()
                                            ' With the default kind, the list holds purchase P1
                                            ' with its 100 unsold and a home equivalent of 1000.
                                            Assert.Equal({"P1"}, col(login.Pcurrtrans.unsold, "INVOICENO"))
                                            Assert.Equal({"100.00", "1000.00"}, {login.Pcurrtrans.unsold.Rows(0)("bal").ToString, login.Pcurrtrans.unsold.Rows(0)("pequiv").ToString})
                                            ' Choosing Sales refills the same unsold table, now
                                            ' with S1's 40 dollars and 480.
                                            login.pslname.SelectedItem = "Sales"
                                            Assert.Equal({"S1", "40.00", "480.00"}, {login.Pcurrtrans.unsold.Rows(0)("INVOICENO"), login.Pcurrtrans.unsold.Rows(0)("bal").ToString, login.Pcurrtrans.unsold.Rows(0)("pequiv").ToString})
                                            Assert.True(login.pslistReportViewer.Visible)
                                        End Sub)
    End Sub

    <Fact>
    Public Sub the_teller_branch_and_interbranch_reports_give_opening_and_closing_balances()
        report(#3/6/2024#, #3/6/2024#, Sub(login)
                                           For Each item In {login.TellerReportToolStripMenuItem, login.DailyReportToolStripMenuItem, login.InterbranchTransactionReportToolStripMenuItem}
                                               ' The summary report is opened before each of the
                                               ' three, and each one must hide the summary viewer
                                               ' again.
                                               login.SummerizedDailyToolStripMenuItem.PerformClick()
                                               item.PerformClick()
                                               Assert.False(login.smdailyrviewer.Visible)
                                               ' BWP opens at -1000 and closes at -520, while USD
                                               ' goes from 100 to 60.
                                               Dim shown = {"var1", "op1", "cl1", "var2", "op2", "cl2"}.Select(Function(p) param(login.Reportdaily, p))
                                               Assert.Equal({"BWP", "-1000.00", "-520.00", "USD", "100.00", "60.00"}, shown)
                                               ' The purch table must include a "Less sales" line
                                               ' under Trans.
                                               Assert.Contains("Less sales", col(login.Pcurrtrans.purch, "Trans"))
                                           Next
                                       End Sub)
    End Sub

    <Fact>
    Public Sub unsold_stock_lists_the_purchases_still_held()
        report(#3/6/2024#, #3/6/2024#, Sub(login)
                                           login.UnsoldStockToolStripMenuItem.PerformClick()
                                           ' P1's bal is read as written, 100, with its home
                                           ' equivalent of 1000; in this list the numbers come
                                           ' back without decimals.
                                           Dim p1 = login.Pcurrtrans.unsold.Rows.Cast(Of DataRow).Single()
                                           Assert.Equal({"P1", "100", "1000"}, {p1("INVOICENO"), p1("bal").ToString, p1("pequiv").ToString})
                                           Assert.True(login.ReportViewer2.Visible)
                                       End Sub)
    End Sub

    <Fact>
    Public Sub returns_group_the_purchases_by_customer_type()
        report(#3/1/2024#, #3/31/2024#, Sub(login)
                                            login.ReturnsToolStripMenuItem.PerformClick()
                                            ' The filtered Single lets transp hold other rows but
                                            ' requires exactly one P1 row.
                                            Dim p1 = login.Pcurrtrans.transp.Rows.Cast(Of DataRow).Single(Function(r) r("INVOICENO").ToString = "P1")
                                            Assert.Equal({"1000", "100"}, {p1("ptotalc").ToString, p1("pamountc").ToString})
                                            ' The title's dates are written day/month/year.
                                            Assert.Equal("Purchases Returns for the period 01/03/2024 to 31/03/2024", param(login.ReportViewer1, "repname"))
                                        End Sub)
    End Sub

    <Fact>
    Public Sub the_trial_balance_lists_the_periods_lines_which_balance()
        report(#3/1/2024#, #3/31/2024#, Sub(login)
                                            login.TrialBalanceToolStripMenuItem.PerformClick()
                                            Dim lines = login.tbdst.ACCT_TRANSACTIONS.Rows.Cast(Of DataRow)
                                            ' All eight posted lines fall within March.
                                            Assert.Equal(8, lines.Count)
                                            Assert.Equal(2880D, lines.Sum(Function(r) CDec(r("DEBITED"))))
                                            Assert.Equal(2880D, lines.Sum(Function(r) CDec(r("CREDITED"))))
                                            Assert.True(login.tbViewer1.Visible)
                                        End Sub)
    End Sub

    <Fact>
    Public Sub the_income_statement_and_balance_sheet_give_the_periods_result()
        report(#3/1/2024#, #3/31/2024#, Sub(login)
                                            login.IncomeStatementToolStripMenuItem.PerformClick()
                                            ' Only Sales and Cost of Sales reach the income
                                            ' statement, in that order, each with USER "0".
                                            Assert.Equal({"Sales", "Cost of Sales"}, col(login.tbdst.ACCT_TRANSACTIONS, "ACCOUNT_NAME"))
                                            Assert.Equal({"0", "0"}, col(login.tbdst.ACCT_TRANSACTIONS, "USER"))
                                            login.BalanceSheetToolStripMenuItem.PerformClick()
                                            Dim lines = login.tbdst.ACCT_TRANSACTIONS.Rows.Cast(Of DataRow)
                                            ' Supplier is left off the balance sheet, yet its
                                            ' debits still equal its credits.
                                            Assert.DoesNotContain("Supplier", col(login.tbdst.ACCT_TRANSACTIONS, "ACCOUNT_NAME"))
                                            ' Net income is credited 480 - 400 = 80.
                                            Assert.Equal(80D, CDec(lines.Single(Function(r) r("ACCOUNT_NAME").ToString = "Net income")("CREDITED")))
                                            Assert.Equal(lines.Sum(Function(r) CDec(r("DEBITED"))), lines.Sum(Function(r) CDec(r("CREDITED"))))
                                            Assert.Equal("Balance sheet ending 31/03/2024", param(login.ReportViewer3, "repname"))
                                        End Sub)
    End Sub

    <Fact>
    Public Sub the_account_statement_brings_the_balance_forward()
        ' Starting on the sale day moves the purchase day's lines into the brought-forward row.
        report(#3/6/2024#, #3/31/2024#, Sub(login)
                                            login.AccountStatementToolStripMenuItem.PerformClick()
                                            Assert.Contains("Foreign currency", col(login.ACCTDST.accts, "name"))
                                            ' Setting the account refills the statement without
                                            ' another click.
                                            login.acct.SelectedValue = "Foreign currency"
                                            Dim lines = login.tbdst.ACCT_TRANSACTIONS.Rows.Cast(Of DataRow).ToList()
                                            Assert.Equal({"Brought forward", "Bob"}, lines.Select(Function(r) r("bBY").ToString))
                                            ' Foreign currency's 1000 debit from the purchase day
                                            ' is brought forward as -1000 in CREDITED, followed by
                                            ' Bob's 400 sale credit.
                                            Assert.Equal({-1000D, 400D}, lines.Select(Function(r) CDec(r("CREDITED"))))
                                            Assert.True(login.accountViewer1.Visible)
                                        End Sub)
    End Sub

    <Fact>
    Public Sub a_slot_without_a_currency_repeats_nothing_of_the_slot_before()
        report(#3/6/2024#, #3/6/2024#, Sub(login)
                                           ' USD moves from var2 to var3 after posting, leaving
                                           ' var2 with no currency.
                                           db.exec("UPDATE mcurrency SET VAR = 'var3' WHERE CURRENCY_SYMBOL = 'USD'")
                                           For Each item In {login.TellerReportToolStripMenuItem, login.DailyReportToolStripMenuItem, login.InterbranchTransactionReportToolStripMenuItem}
                                               item.PerformClick()
                                               ' For the sale day, purch holds only S1.
                                               Assert.Equal({"S1"}, col(login.Pcurrtrans.purch, "INVOICENO"))
                                               ' USD's figures now come out under var3/op3/cl3.
                                               Assert.Equal({"USD", "100.00", "60.00"}, {"var3", "op3", "cl3"}.Select(Function(p) param(login.Reportdaily, p)))
                                           Next
                                       End Sub)
    End Sub

    <Fact>
    Public Sub a_credit_balance_is_brought_forward_in_the_credited_column()
        report(#3/6/2024#, #3/31/2024#, Sub(login)
                                            login.AccountStatementToolStripMenuItem.PerformClick()
                                            login.acct.SelectedValue = "Local currency @ till"
                                            Dim bf = login.tbdst.ACCT_TRANSACTIONS.Rows(0)
                                            Assert.Equal("Brought forward", bf("bBY"))
                                            ' The till's 1000 credit balance is brought forward as
                                            ' CREDITED 1000 with DEBITED 0. Foreign currency's
                                            ' debit balance, by contrast, appears as a negative
                                            ' credit.
                                            Assert.Equal({0D, 1000D}, {CDec(bf("DEBITED")), CDec(bf("CREDITED"))})
                                        End Sub)
    End Sub

    <Fact>
    Public Sub the_income_statement_leaves_out_internal_transfers_as_the_balance_sheet_does()
        report(#3/1/2024#, #3/31/2024#, Sub(login)
                                            ' I1 moves 50 between Sales and Cost of Sales on a
                                            ' later March day and is flagged intert=1 just below.
                                            ledger("I1", "2024-03-07", "Sales", 0, 0, 50, 5, "Ann", "Cost of Sales")
                                            ledger("I1", "2024-03-07", "Cost of Sales", 50, 5, 0, 0, "Ann", "Sales")
                                            db.exec("UPDATE acct_transactions SET intert = 1 WHERE INVOICE_NO = 'I1'")
                                            login.IncomeStatementToolStripMenuItem.PerformClick()
                                            ' Only S1's two lines remain, because the flagged I1
                                            ' lines are left out.
                                            Assert.Equal({"S1", "S1"}, col(login.tbdst.ACCT_TRANSACTIONS, "INVOICE_NO"))
                                        End Sub)
    End Sub

    <Fact>
    Public Sub the_income_statement_and_interbranch_report_hold_no_connection_open_after_they_run()
        report(#3/1/2024#, #3/31/2024#, Sub(login)
                                            For Each item In {login.IncomeStatementToolStripMenuItem, login.InterbranchTransactionReportToolStripMenuItem}
                                                ' db.connections closes idle pooled connections
                                                ' first, so held counts only open sessions. The
                                                ' count after each report may not exceed it.
                                                Dim held = db.connections()
                                                item.PerformClick()
                                                Assert.InRange(db.connections(), 0, held)
                                            Next
                                        End Sub)
    End Sub

    <Fact>
    Public Sub the_file_menu_clears_the_report_area()
        report(#3/6/2024#, #3/6/2024#, Sub(login)
                                           ' After each of the three reports, Print must hide the
                                           ' three viewers, the kind chooser and the start date.
                                           For Each item In {login.IncomeStatementToolStripMenuItem, login.StockValueToolStripMenuItem, login.ReturnsToolStripMenuItem}
                                               item.PerformClick()
                                               login.PrintToolStripMenuItem.PerformClick()
                                               Assert.Equal({False, False, False, False, False}, {login.ReportViewer3.Visible, login.stockvaluerv.Visible, login.ReportViewer1.Visible, login.pslname.Visible, login.sdate.Visible})
                                           Next
                                       End Sub)
    End Sub
End Class
