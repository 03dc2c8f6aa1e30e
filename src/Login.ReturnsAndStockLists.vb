' Builds the data behind three report views of foreign-currency transactions for the terminal in
' ctermid. Each procedure reads MySQL tables through ConnStr, fills a table of the shared
' Pcurrtrans dataset and then refreshes a ReportViewer. mreturns fills transp with purchase or
' sales returns, as chosen in pslname, between the dd/MM/yyyy dates in sdate and edate, grouped
' into parts A to C by customer type. unsoldstock and pslist both fill unsold: the first with
' purchases that still hold a balance, the second with a dated list of purchases or sales. Each
' clears its target table before appending rows, uses the form fields dr or dsNewRow as its
' working reader and row, and opens and closes its own connection.
Imports System.Globalization
Imports MySql.Data.MySqlClient
Imports System.Net.Mail
Imports System.Security.Cryptography
Partial Public Class Login
    Inherits System.Windows.Forms.Form

    Private Sub mreturns()
        ' ParseExact accepts only the exact dd/MM/yyyy form and throws FormatException on anything
        ' else, so a bad date stops the report before any table is touched. Rewriting both dates
        ' as yyyy-MM-dd lets the queries below compare Tdate against inclusive bounds.
        Dim startDay As Date = DateTime.ParseExact(sdate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture)
        Dim endDay As Date = DateTime.ParseExact(edate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture)
        Dim dfrom As String = startDay.ToString("yyyy-MM-dd")
        Dim dto As String = endDay.ToString("yyyy-MM-dd")
        sletterhd()
        Dim parameters As List(Of Microsoft.Reporting.WinForms.ReportParameter)
        parameters = New List(Of Microsoft.Reporting.WinForms.ReportParameter)()
        ' transp only ever gets rows appended below, so clearing it first keeps a second run from
        ' adding its rows on top of the previous report.
        Pcurrtrans.transp.Clear()
        Dim repname As String = "Purchases or sales?" & vbCrLf & vbCrLf & " which report would you want to view?" & vbCrLf & vbCrLf & " select it above"

        ' Seeds three zero-valued rows, one each for Public, Bank and Bureau, for every currency
        ' whose home flag is 0. This makes each foreign currency appear in parts A, B and C even
        ' when no transaction falls in the period.
        Dim currencyConn As MySqlConnection = New MySqlConnection(ConnStr)
        Dim currencyCmd As MySqlCommand = New MySqlCommand
        currencyCmd.Connection = currencyConn
        currencyCmd.CommandText = "SELECT * FROM MCURRENCY WHERE home =0"
        currencyConn.Open()
        Dim currencyReader As MySqlDataReader = currencyCmd.ExecuteReader
        While currencyReader.Read
            dsNewRow = Pcurrtrans.transp.NewRow()
            dsNewRow("Trans") = "PART A:(VALID FOR TRANSACTION WITH THE PUBLIC OTHER THAN THE BANK AND OTHER BUREAU DE CHANGE )"
            ' Seed rows carry the end date as yyyy-MM-dd, while the transaction rows below carry
            ' TDATE in whatever text form the reader's ToString gives.
            dsNewRow("TDATE") = dto
            dsNewRow("Pcurrency") = currencyReader("currency_symbol").ToString
            dsNewRow("ptotalc") = 0
            dsNewRow("pamountc") = 0
            dsNewRow("ptotal") = 0
            dsNewRow("pamount") = 0
            dsNewRow("customer_type") = "Public"
            Pcurrtrans.transp.Rows.Add(dsNewRow)

            dsNewRow = Pcurrtrans.transp.NewRow()
            dsNewRow("Trans") = "PART B:(VALID FOR TRANSACTION WITH  BANKS )"
            dsNewRow("TDATE") = dto
            dsNewRow("Pcurrency") = currencyReader("currency_symbol").ToString
            dsNewRow("ptotalc") = 0
            dsNewRow("pamountc") = 0
            dsNewRow("ptotal") = 0
            dsNewRow("pamount") = 0
            dsNewRow("customer_type") = "Bank"
            Pcurrtrans.transp.Rows.Add(dsNewRow)

            dsNewRow = Pcurrtrans.transp.NewRow()
            dsNewRow("Trans") = "PART C:(VALID FOR TRANSACTION WITH  OTHER BUREAU DE CHANGE )"
            dsNewRow("TDATE") = dto
            dsNewRow("Pcurrency") = currencyReader("currency_symbol").ToString
            dsNewRow("ptotalc") = 0
            dsNewRow("pamountc") = 0
            dsNewRow("ptotal") = 0
            dsNewRow("pamount") = 0
            dsNewRow("customer_type") = "Bureau"
            Pcurrtrans.transp.Rows.Add(dsNewRow)
        End While
        currencyConn.Close()
        currencyCmd.Dispose()
        currencyReader.Dispose()
        currencyConn.Dispose()

        Dim purchaseConn As MySqlConnection
        Dim purchaseCmd As MySqlCommand
        Dim salesConn As MySqlConnection
        Dim salesCmd As MySqlCommand
        Dim transtype As String
        ' pslname must read exactly "Purchases" or "Sales". Any other text skips both queries,
        ' which leaves only the zero seed rows, with the selection prompt above as the report
        ' title.
        If pslname.Text = "Purchases" Then
            repname = "Purchases Returns for the period " & sdate.Text & " to " & edate.Text
            purchaseConn = New MySqlConnection(ConnStr)
            purchaseCmd = New MySqlCommand
            purchaseCmd.Connection = purchaseConn
            ' Bounds are inclusive at both ends, rows with customer_type inhouse are left out, and
            ' only rows for the terminal in ctermid are read.
            purchaseCmd.CommandText = "SELECT * FROM PURCHASE_TRANSACTION_CURRENCY WHERE STATUS ='ACTIVE' and customer_type" _
           & " <>'inhouse' and termid=@termid and Tdate >=@dfrom and Tdate <=@dto"
            purchaseCmd.Parameters.AddWithValue("@termid", ctermid.Text)
            purchaseCmd.Parameters.AddWithValue("@dfrom", dfrom)
            purchaseCmd.Parameters.AddWithValue("@dto", dto)
            purchaseConn.Open()
            dr = purchaseCmd.ExecuteReader
            While dr.Read
                transtype = dr("transaction_type").ToString
                dsNewRow = Pcurrtrans.transp.NewRow()
                dsNewRow("TDATE") = dr("TDATE").ToString
                dsNewRow("Pcurrency") = dr("tcurrency").ToString
                ' A customer_type other than the three listed leaves Trans unset on that row, so
                ' it falls outside parts A to C.
                If dr("customer_type").ToString = "Public" Then
                    dsNewRow("Trans") = "PART A:(VALID FOR TRANSACTION WITH THE PUBLIC OTHER THAN THE BANK AND OTHER BUREAU DE CHANGE )"
                ElseIf dr("customer_type").ToString = "Bank" Then
                    dsNewRow("Trans") = "PART B:(VALID FOR TRANSACTION WITH  BANKS )"
                ElseIf dr("customer_type").ToString = "Bureau" Then
                    dsNewRow("Trans") = "PART C:(VALID FOR TRANSACTION WITH  OTHER BUREAU DE CHANGE )"
                End If

                dsNewRow("customer_type") = dr("customer_type").ToString
                dsNewRow("INVOICENO") = dr("INVOICE_NO").ToString
                dsNewRow("custname") = dr("custname").ToString
                ' Cash transactions fill only the columns ending in c, and all other types fill
                ' only the plain pair. For example, a cash row with TOTAL 500 and amount 100 sets
                ' ptotalc to 500 and pamountc to 100, and leaves ptotal and pamount unwritten.
                If transtype = "cash" Then
                    ' CDbl reads the text using the current culture. A null column becomes an
                    ' empty string, which CDbl cannot convert, so the loop throws and the report
                    ' is not shown.
                    dsNewRow("ptotalc") = CDbl(dr("TOTAL").ToString) + 0
                    dsNewRow("pamountc") = CDbl(dr("amount").ToString) + 0


                Else
                    dsNewRow("ptotal") = CDbl(dr("TOTAL").ToString) + 0
                    dsNewRow("pamount") = CDbl(dr("amount").ToString) + 0
                End If

                Pcurrtrans.transp.Rows.Add(dsNewRow)
            End While
            purchaseConn.Close()
            purchaseCmd.Dispose()
            dr.Dispose()
            purchaseConn.Dispose()
            For Each dsNewRow As DataRow In Pcurrtrans.transp

            Next
        End If
        If pslname.Text = "Sales" Then
            repname = "Sales Returns for the period " & sdate.Text & " to " & edate.Text
            salesConn = New MySqlConnection(ConnStr)
            salesCmd = New MySqlCommand
            salesCmd.Connection = salesConn
            salesCmd.CommandText = "SELECT * FROM SALES_TRANSACTION_CURRENCY WHERE STATUS ='ACTIVE' and customer_type" _
           & " <>'inhouse' and termid=@termid and Tdate >=@dfrom and Tdate <=@dto"
            salesCmd.Parameters.AddWithValue("@termid", ctermid.Text)
            salesCmd.Parameters.AddWithValue("@dfrom", dfrom)
            salesCmd.Parameters.AddWithValue("@dto", dto)
            salesConn.Open()
            ' The sales branch reads through the local dr2, while the purchase branch uses the
            ' shared dr field.
            Dim dr2 As MySqlDataReader = salesCmd.ExecuteReader
            While dr2.Read
                transtype = dr2("transaction_type").ToString
                dsNewRow = Pcurrtrans.transp.NewRow()
                dsNewRow("TDATE") = dr2("TDATE").ToString
                dsNewRow("Pcurrency") = dr2("tcurrency").ToString
                If dr2("customer_type").ToString = "Public" Then
                    dsNewRow("Trans") = "PART A:(VALID FOR TRANSACTION WITH THE PUBLIC OTHER THAN THE BANK AND OTHER BUREAU DE CHANGE )"
                ElseIf dr2("customer_type").ToString = "Bank" Then
                    dsNewRow("Trans") = "PART B:(VALID FOR TRANSACTION WITH  BANKS )"
                ElseIf dr2("customer_type").ToString = "Bureau" Then
                    dsNewRow("Trans") = "PART C:(VALID FOR TRANSACTION WITH  OTHER BUREAU DE CHANGE )"
                End If

                dsNewRow("customer_type") = dr2("customer_type").ToString
                dsNewRow("INVOICENO") = dr2("INVOICE_NO").ToString
                dsNewRow("custname") = dr2("custname").ToString
                If transtype = "cash" Then
                    dsNewRow("ptotalc") = CDbl(dr2("TOTAL").ToString) + 0
                    dsNewRow("pamountc") = CDbl(dr2("amount").ToString) + 0


                Else
                    dsNewRow("ptotal") = CDbl(dr2("TOTAL").ToString) + 0
                    dsNewRow("pamount") = CDbl(dr2("amount").ToString) + 0
                End If

                Pcurrtrans.transp.Rows.Add(dsNewRow)
            End While
            salesConn.Close()
            salesCmd.Dispose()
            dr2.Dispose()
            salesConn.Dispose()

        End If
        ' The PART D label repeats the pslname text as it stands, such as "Purchases" or "Sales".
        Dim partDLabel As String = "PART D:(A,B,C) Foreign Exchange " & pslname.Text & " ( Local currency equivalent)"
        parameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("repname", repname))
        ' The second SetParameters call passes both repname and fxs to the report.
        ReportViewer1.LocalReport.SetParameters(parameters)
        parameters.Add(New Microsoft.Reporting.WinForms.ReportParameter("fxs", partDLabel))
        ReportViewer1.LocalReport.SetParameters(parameters)
        ' Only ReportViewer1 is left visible, so the returns report replaces whichever view was
        ' showing.
        accountViewer1.Visible = False
        tbViewer1.Visible = False
        ReportViewer1.Visible = True
        ReportViewer2.Visible = False
        smdailyrviewer.Visible = False
        pslistReportViewer.Visible = False
        Reportdaily.Visible = False
        tbViewer1.Visible = False
        Me.ReportViewer1.RefreshReport()
    End Sub
    Private Sub unsoldstock()
        ' Lists every active purchase of the terminal that still holds a balance, with no date
        ' range, into Pcurrtrans.unsold, and shows it on ReportViewer2.
        Dim unsoldConn As MySqlConnection = New MySqlConnection(ConnStr)
        Dim unsoldCmd As MySqlCommand = New MySqlCommand
        unsoldCmd.Connection = unsoldConn
        Pcurrtrans.unsold.Clear()
        ' Rows count as unsold only when bal is above 0.1. A leftover balance of 0.05 is dropped,
        ' and one of 0.2 is listed.
        unsoldCmd.CommandText = "SELECT * FROM PURCHASE_TRANSACTION_CURRENCY WHERE STATUS ='ACTIVE' and bal" _
            & " >0.1 and termid=@termid"
        unsoldCmd.Parameters.AddWithValue("@termid", ctermid.Text)
        unsoldConn.Open()
        dr = unsoldCmd.ExecuteReader
        While dr.Read
            Dim pdate As Date = Date.Parse(dr("TDATE").ToString)

            Dim transtype As String = dr("transaction_type").ToString

            dsNewRow = Pcurrtrans.unsold.NewRow
            dsNewRow("TDATE") = dr("TDATE").ToString
            dsNewRow("Pcurrency") = dr("tcurrency").ToString

            dsNewRow("Trans") = "Unsold stock"

            dsNewRow("customer_type") = dr("customer_type").ToString
            dsNewRow("INVOICENO") = dr("INVOICE_NO").ToString
            dsNewRow("custname") = dr("custname").ToString
            dsNewRow("bal") = CDbl(dr("bal").ToString) + 0
            dsNewRow("prate") = CDbl(dr("fee").ToString) + 0
            ' pequiv is the remaining balance valued at the purchase rate held in fee. For
            ' example, bal 200 at fee 1.5 gives 300, with prate holding 1.5.
            dsNewRow("pequiv") = CDbl(dr("fee").ToString) * CDbl(dr("bal").ToString)


            Pcurrtrans.unsold.Rows.Add(dsNewRow)
        End While
        unsoldConn.Close()
        unsoldCmd.Dispose()
        dr.Dispose()
        unsoldConn.Dispose()

        ' Only ReportViewer2 is left visible, so the unsold-stock view replaces the returns view.
        accountViewer1.Visible = False
        tbViewer1.Visible = False
        ReportViewer1.Visible = False
        ReportViewer2.Visible = True
        smdailyrviewer.Visible = False
        pslistReportViewer.Visible = False
        Reportdaily.Visible = False
        tbViewer1.Visible = False
        Me.ReportViewer2.RefreshReport()
    End Sub

    ''' <summary>
    ''' Lists the purchases or the sales (pslname) of the terminal between sdate and edate into
    ''' Pcurrtrans.unsold, with their local value, then shows pslistReportViewer.
    ''' </summary>
    Private Sub pslist()
        sletterhd()
        ' pslist fills the same unsold table as unsoldstock, so clearing it here drops any
        ' unsold-stock rows before the list is built.
        Pcurrtrans.unsold.Clear()
        Dim dfrom As String = Date.ParseExact(sdate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture).ToString("yyyy-MM-dd")
        Dim dto As String = Date.ParseExact(edate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture).ToString("yyyy-MM-dd")
        Dim listConn As MySqlConnection = New MySqlConnection(ConnStr)
        Dim listCmd As MySqlCommand = New MySqlCommand
        listCmd.Connection = listConn
        ' Only the exact text "Sales" picks the sales table; any other pslname text, including
        ' "Purchases", reads the purchase table. Unlike mreturns, this query keeps inhouse
        ' customers.
        listCmd.CommandText = "SELECT * FROM " & If(pslname.Text = "Sales", "SALES", "PURCHASE") & "_TRANSACTION_CURRENCY WHERE STATUS ='ACTIVE'" _
            & " and termid=@termid and Tdate >=@dfrom and Tdate <=@dto"
        listCmd.Parameters.AddWithValue("@termid", ctermid.Text)
        listCmd.Parameters.AddWithValue("@dfrom", dfrom)
        listCmd.Parameters.AddWithValue("@dto", dto)
        listConn.Open()
        dr = listCmd.ExecuteReader
        While dr.Read
            dsNewRow = Pcurrtrans.unsold.NewRow
            dsNewRow("TDATE") = dr("TDATE").ToString
            dsNewRow("Pcurrency") = dr("tcurrency").ToString
            dsNewRow("Trans") = pslname.Text
            dsNewRow("customer_type") = dr("customer_type").ToString
            dsNewRow("INVOICENO") = dr("INVOICE_NO").ToString
            dsNewRow("custname") = dr("custname").ToString
            ' The foreign amount, its rate and the local amount (QTY holds the local amount).
            dsNewRow("bal") = dr("amount")
            ' These values are assigned straight from the reader, without the CDbl conversion used
            ' in the other two procedures.
            dsNewRow("prate") = dr("fee")
            dsNewRow("pequiv") = dr("qty")
            Pcurrtrans.unsold.Rows.Add(dsNewRow)
        End While
        listConn.Close()
        listCmd.Dispose()
        dr.Dispose()
        listConn.Dispose()

        ' Only this viewer's visibility is set here; the other viewers keep whatever state they
        ' had before.
        pslistReportViewer.Visible = True
        pslistReportViewer.RefreshReport()
    End Sub

End Class
