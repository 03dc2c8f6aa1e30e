' Drives the report menu of the Login form and loads the signed-in user's settings. Each report
' menu item calls showreport, which lays out the filter controls that report needs, records a
' short code in rtype, hides all viewers and calls rerun. rerun dispatches on rtype to the report
' routine, and runs it again whenever a date, teller, terminal, account or name filter changes.
' The reporting flag, shared by showreport, rerun and the account-statement handler, stops list
' refills made during a run from starting another run. The mbstart module holds globals that mhead
' fills from the userpwd and MCURRENCY tables, and fletterhd copies a letter head from a local
' SQLite store into a report's table.
Imports MySql.Data.MySqlClient
Imports fenviza.mysqldb
Imports Microsoft.Reporting.WinForms
Imports System.Data.SqlClient
Imports System.Globalization
Partial Public Class Login
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides every report filter and viewer, then hides and reshows trans so it comes to the front
    ''' and is restored from minimized.
    ''' </summary>
    Private Sub TransactionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransactionsToolStripMenuItem.Click
        Lreport.Visible = False
        sdate.Visible = False
        Lto.Visible = False
        edate.Visible = False
        cteller.Visible = False
        ctermid.Visible = False
        Lteller.Visible = False
        Ltermid.Visible = False
        Reportdaily.Visible = False
        tbViewer1.Visible = False
        ReportViewer2.Visible = False
        ReportViewer1.Visible = False
        accountViewer1.Visible = False
        tbViewer1.Visible = False
        ReportViewer1.Visible = False
        ReportViewer2.Visible = False
        smdailyrviewer.Visible = False
        pslistReportViewer.Visible = False
        trans.Hide()
        trans.Show()
        trans.WindowState = FormWindowState.Normal
    End Sub
    ''' <summary>
    ''' Bound to the Print menu item; it hides every filter and viewer, leaving the form with no
    ''' report shown.
    ''' </summary>
    Private Sub ExpenseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintToolStripMenuItem.Click
        Lreport.Visible = False
        sdate.Visible = False
        Lto.Visible = False
        edate.Visible = False
        cteller.Visible = False
        ctermid.Visible = False
        Lteller.Visible = False
        Ltermid.Visible = False
        Reportdaily.Visible = False
        tbViewer1.Visible = False
        ReportViewer2.Visible = False
        ReportViewer1.Visible = False
        accountViewer1.Visible = False
        tbViewer1.Visible = False
        ReportViewer1.Visible = False
        ReportViewer2.Visible = False
        smdailyrviewer.Visible = False
        pslistReportViewer.Visible = False
        ReportViewer3.Visible = False : stockvaluerv.Visible = False : acct.Visible = False : pslname.Visible = False
        ' No report is shown now, so a refill of a filter's list runs none again.
        rtype.Text = ""

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' ParseExact throws FormatException unless the text matches dd/MM/yyyy exactly; the value
        ' is then rewritten in yyyy-MM-dd order.
        Dim fromDate As Date = Date.ParseExact(sdate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture)
        Dim strsdate As String = fromDate.ToString("yyyy-MM-dd")
        Dim toDate As Date = Date.ParseExact(edate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture)
        Dim stredate As String = toDate.ToString("yyyy-MM-dd")

        Dim dbConn As New MySqlConnection(ConnStr)
        Dim cmd As New MySqlCommand
        Dim flsal, flcom, sales As Decimal
        flsal = 3900
        flcom = 0.72D
        ' 3900 times 0.72 gives sales of 2808.
        sales = flsal * flcom
        Dim connmt As New MySqlConnection(ConnStr)
        Dim cmdmt As New MySqlCommand
        Dim dcmt As New MySqlConnection(ConnStr)
        Dim amd As New MySqlCommand

        cmd.Connection = dbConn
        ' Opening throws MySqlException if the server in ConnStr cannot be reached; no command is
        ' executed on this connection.
        dbConn.Open()
        dbConn.Close()
        dbConn.Dispose()

    End Sub

    Private Sub StockValueToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StockValueToolStripMenuItem.Click
        Lreport.Visible = True
        pslname.Visible = False
        sdate.Visible = True
        Lto.Visible = False
        edate.Visible = False
        cteller.Visible = False
        ctermid.Visible = False
        Lteller.Visible = False
        Ltermid.Visible = False
        acct.Visible = False
        Reportdaily.Visible = False
        ' Throws FormatException if sdate does not hold dd/MM/yyyy text, before rtype is set or
        ' stockvalue runs.
        Dim fromDate As Date = Date.ParseExact(sdate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture)
        Dim strsdate As String = fromDate.ToString("yyyy-MM-dd")
        Lteller.Text = "Teller Name"
        ' Sets the code that rerun dispatches on, so later filter changes run stockvalue again.
        rtype.Text = "stv"
        cteller.Text = UsernameTextBox.Text
        ctermid.Text = Termid.Text
        Lreport.Text = "Stock value as at"
        ' Runs before the viewer is shown, and RefreshReport then renders whatever stockvalue
        ' loaded.
        stockvalue()
        accountViewer1.Visible = False
        tbViewer1.Visible = False
        pslistReportViewer.Visible = False
        ReportViewer1.Visible = False
        ReportViewer2.Visible = False
        ReportViewer3.Visible = False
        smdailyrviewer.Visible = False
        ReportViewer1.Visible = False
        stockvaluerv.Visible = True
        stockvaluerv.RefreshReport()

        ' Only a user whose userst text is exactly Teller is locked to their own teller name.
        If userst.Text = "Teller" Then
            cteller.Enabled = False
        Else : cteller.Enabled = True

        End If

    End Sub


    ''' <summary>
    ''' Set while a report runs, so that its own refill of a filter's list (BSHEET and incomest
    ''' refill acct's) does not run it again.
    ''' </summary>
    Dim reporting As Boolean

    ''' <summary>
    ''' Shows a report's filters (the dates, teller, terminal, and extra: acct or pslname), names it
    ''' in Lreport and rtype, presets the terminal and teller to the signed-in user's (a Teller
    ''' cannot pick another), hides every viewer, then runs the report, which shows its own.
    ''' </summary>
    Private Sub showreport(ByVal caption As String, ByVal type As String, ByVal dates As Boolean, ByVal teller As Boolean, ByVal terminal As Boolean, Optional ByVal extra As Control = Nothing)
        ' Raised while the filters are rearranged and preset, so any change events raised by
        ' presetting cteller and ctermid return early in rerun.
        reporting = True
        Lreport.Visible = True
        Lreport.Text = caption
        sdate.Visible = dates
        Lto.Visible = dates
        edate.Visible = dates
        Lteller.Visible = teller
        cteller.Visible = teller
        Ltermid.Visible = terminal
        ctermid.Visible = terminal
        ' Is compares references, so only the control passed as extra is shown; Nothing hides both
        ' acct and pslname.
        acct.Visible = extra Is acct
        pslname.Visible = extra Is pslname
        ' Every viewer is hidden here; the report routine that rerun calls shows the one it fills.
        For Each viewer As ReportViewer In {Reportdaily, tbViewer1, accountViewer1, ReportViewer1, ReportViewer2, ReportViewer3, smdailyrviewer, pslistReportViewer, stockvaluerv}
            viewer.Visible = False
        Next
        rtype.Text = type
        cteller.Text = UsernameTextBox.Text
        ctermid.Text = Termid.Text
        ' Teller users get a disabled teller list, which keeps the report on their own name; the
        ' comparison is case-sensitive.
        cteller.Enabled = userst.Text <> "Teller"
        ' Cleared before rerun because rerun exits at once while the flag is set; this also
        ' releases the flag that the account-statement handler set.
        reporting = False
        rerun()
    End Sub

    ''' <summary>
    ''' Runs the report that rtype names again when a filter changes.
    ''' </summary>
    Private Sub rerun() Handles sdate.ValueChanged, edate.ValueChanged, cteller.SelectedIndexChanged, ctermid.SelectedIndexChanged, acct.SelectedIndexChanged, pslname.SelectedIndexChanged
        ' Reentry guard: a filter change raised by the running report itself, or by showreport's
        ' presets, stops here.
        If reporting Then Exit Sub
        reporting = True
        Try
            ' An empty or unknown code, such as the one the Print handler leaves, matches no case,
            ' and nothing runs.
            Select Case rtype.Text
                Case "btr" : termiddailcode()
                Case "stv" : stockvalue()
                Case "smd" : smdaily()
                Case "psl" : pslist()
                Case "ttr" : tellerdailcode()
                Case "itr" : dailcode()
                Case "uns" : unsoldstock()
                Case "ret" : mreturns()
                Case "inc" : incomest()
                Case "acs" : acctstate()
                Case "tb" : tb()
                Case "bs" : BSHEET()
            End Select
        Finally
            ' Finally clears the flag even if the report throws, so later filter changes still
            ' rerun it.
            reporting = False
        End Try
    End Sub

    Private Sub SummerizedDailyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SummerizedDailyToolStripMenuItem.Click
        showreport("Daily summary from", "smd", True, True, True)
    End Sub

    Private Sub PurchaseAndSalesTransactionListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PurchaseAndSalesTransactionListToolStripMenuItem.Click
        showreport("Transaction list from", "psl", True, False, True, pslname)
    End Sub

    Private Sub TellerReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TellerReportToolStripMenuItem.Click
        showreport("Teller transaction report from", "ttr", True, True, True)
    End Sub

    Private Sub InterbranchTransactionReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InterbranchTransactionReportToolStripMenuItem.Click
        showreport("Interbranch transaction report from", "itr", True, False, False)
    End Sub

    Private Sub UnsoldStockToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UnsoldStockToolStripMenuItem.Click
        showreport("Unsold stock", "uns", False, False, True)
    End Sub

    Private Sub ReturnsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ReturnsToolStripMenuItem.Click
        showreport("Returns from", "ret", True, False, True, pslname)
    End Sub

    Private Sub IncomeStatementToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles IncomeStatementToolStripMenuItem.Click
        showreport("Income statement from", "inc", True, False, False)
    End Sub

    ''' <summary>
    ''' Lists the accounts in acct (ACCTDST.accts), then shows the statement of the first.
    ''' </summary>
    Private Sub AccountStatementToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AccountStatementToolStripMenuItem.Click
        ' Set before filling ACCTDST.accts, so any acct selection change the fill raises returns
        ' early in rerun; showreport clears the flag before its own rerun.
        reporting = True
        ' Cleared first so that opening the statement again does not append a second copy of the
        ' account list.
        ACCTDST.accts.Clear()
        Dim da As New MySqlDataAdapter("SELECT name FROM accts", ConnStr)
        da.Fill(ACCTDST.accts)
        da.Dispose()
        showreport("Account statement from", "acs", True, False, False, acct)
    End Sub

    Private Sub TrialBalanceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TrialBalanceToolStripMenuItem.Click
        showreport("Trial balance from", "tb", True, False, False)
    End Sub

    Private Sub BalanceSheetToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BalanceSheetToolStripMenuItem.Click
        showreport("Balance sheet, income from", "bs", True, False, False)
    End Sub

    Private Sub CommisionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CommisionToolStripMenuItem.Click
        ' Calling Hide and then Show brings cstruct to the front.
        cstruct.Hide()
        cstruct.Show()
    End Sub
End Class


''' <summary>
''' Globals loaded by mhead describe the signed-in user and the home currency; the letterhead
''' helpers feed report tables.
''' </summary>
Public Module mbstart

    Public STADMIN, opcur, stuser, stusernames, STPWD As String
    ''' <summary>
    ''' Nothing for a Decimal is 0, which stays the value until mhead reads a user row.
    ''' </summary>
    Public custlims As Decimal = Nothing
    Public revtr, rpurch, rsale, rbanking, rexch, lgin, pfund, sofund, stbacksys As Boolean
    Public srndstyl As String
    Public hcav As Boolean
    Public lexp As Boolean = False
    Public stsysdate As Date
    Public printpaper As String

    ''' <summary>
    ''' Loads the user row matching the typed username into the globals, then the home currency
    ''' symbol into opcur. With no matching row the globals, including lgin, keep their earlier
    ''' values; with several rows, the last row read wins.
    ''' </summary>
    Public Sub mhead()
        Dim userConn As New MySqlConnection(ConnStr)
        Dim command As MySqlCommand, reader As MySqlDataReader

        command = New MySqlCommand
        command.Connection = userConn
        command.CommandText = "SELECT * FROM userpwd WHERE user_name =@uname "
        command.Parameters.AddWithValue("@uname", Login.UsernameTextBox.Text)
        If userConn.State = ConnectionState.Closed Then
            userConn.Open()
        End If


        reader = command.ExecuteReader
        While reader.Read
            lgin = True
            revtr = CBool(reader("revt"))
            ' A NULL hcav leaves the previous hcav value in place.
            If IsDBNull(reader("hcav")) Then
            Else
                hcav = CBool(reader("hcav"))
            End If


            ' The value goes through ToString, so the column's text must convert with CDec in the
            ' current culture.
            custlims = CDec(reader("CUSTOMERLIMIT").ToString)
            stuser = reader("USER").ToString
            STADMIN = reader("user_right").ToString
            STPWD = reader("USER_PASSWORD").ToString
            stbacksys = CBool(reader("backsys"))
            ' CDate reads the text in the current culture's date order.
            stsysdate = CDate(reader("sysdate").ToString)
            srndstyl = reader("rndstyle").ToString
            printpaper = reader("printerpaper").ToString
            rpurch = CBool(reader("purch"))
            rsale = CBool(reader("sale"))
            rbanking = CBool(reader("banking"))
            rexch = CBool(reader("exchangerate"))
            stusernames = reader("user_name").ToString
            ' Both fund flags are read only when sofund is not NULL; otherwise both keep their
            ' earlier values.
            If IsDBNull(reader("sofund")) Then
            Else
                pfund = CBool(reader("pfund"))
                sofund = CBool(reader("sofund"))
            End If


        End While
        userConn.Close()
        reader.Dispose()
        userConn.Dispose()
        Dim currencyConn As New MySqlConnection(ConnStr)
        Dim currencyCmd As MySqlCommand, currencyReader As MySqlDataReader

        currencyCmd = New MySqlCommand
        currencyCmd.Connection = currencyConn
        ' If several currencies are marked home, the last row read sets opcur; with none, opcur is
        ' unchanged.
        currencyCmd.CommandText = "SELECT * FROM MCURRENCY WHERE home =1"
        If currencyConn.State = ConnectionState.Closed Then
            currencyConn.Open()
        End If


        currencyReader = currencyCmd.ExecuteReader
        While currencyReader.Read
            opcur = currencyReader("CURRENCY_SYMBOL").ToString

        End While
        currencyConn.Close()
        currencyReader.Dispose()
        currencyConn.Dispose()
    End Sub

    ''' <summary>
    ''' Fills a report's letterhead table with the invoicecount row and the letter head saved for
    ''' the current server (mySLOCATE.cletterhd).
    ''' </summary>
    Public Sub fletterhd(ByVal INVOICECOUNT As DataTable)
        ' Cleared first, so the table ends up holding exactly the invoicecount rows.
        INVOICECOUNT.Clear()
        Dim da As New MySqlDataAdapter("SELECT * FROM invoicecount", ConnStr)
        da.Fill(INVOICECOUNT)
        da.Dispose()
        ' The letter head is looked up once per fill and then copied onto every row; the table
        ' needs a cletterhd column.
        Dim img As Object = savedletterhd()
        For Each row As DataRow In INVOICECOUNT.Rows
            ' ExecuteScalar gives Nothing when no mySLOCATE row matches, and If turns that into
            ' DBNull for the column.
            row("cletterhd") = If(img, DBNull.Value)
        Next
    End Sub

    ''' <summary>The letter head saved for the current server (mySLOCATE.cletterhd), or Nothing.</summary>
    Public Function savedletterhd() As Object
        ' The letter head is read from the local SQLite store that lConnStr names, keyed by
        ' xjfsp11036, which ConnStr also uses as its database name.
        Dim mydb As New SQLite.SQLiteConnection(lConnStr)
        Dim cmd As New SQLite.SQLiteCommand("SELECT cletterhd FROM mySLOCATE WHERE sname=@sname", mydb)
        cmd.Parameters.AddWithValue("@sname", xjfsp11036)
        mydb.Open()
        ' Returns the first column of the first matching row, or Nothing when no row matches.
        savedletterhd = cmd.ExecuteScalar()
        mydb.Close()
        mydb.Dispose()
    End Function
End Module
