' Builds a teller's summarized cash report for one terminal and date range, and shows it in
' smdailyrviewer. smdaily passes the 'all' teller case to alldaily. Otherwise it turns the
' dd/MM/yyyy start and end text into yyyy-MM-dd strings and places them in every date filter. It
' first fills Pcurrtrans.sdailybf with one row per non-home currency, holding balances and period
' totals drawn from ACCT_TRANSACTIONS and the purchase and sales tables, then fills
' Pcurrtrans._pcurrtrans with the individual purchase and sale lines. Last it sums the local till
' account into report parameters, held in one list that is sent to the viewer again after each
' addition, and refreshes the viewer.
Imports System.Data
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms
Imports System.Drawing.Printing
Partial Public Class Login
    Inherits System.Windows.Forms.Form

#Region "mreports "
    Private Sub smdaily()
        ' Only the exact text "all" in cteller goes to alldaily, and nothing below runs then. Any
        ' other text, including an empty one, is used as the teller name in every query.
        If cteller.Text = "all" Then
            alldaily()
            Exit Sub
        End If


            ' The list keeps growing through the method. Each SetParameters call passes the whole
            ' list so far, so later calls repeat earlier values, and the final call carries every
            ' parameter.
            Dim parameters As New List(Of ReportParameter)
            Dim rt As String = ""
        ' Clearing first keeps a second run from adding its currency rows to those of an earlier
        ' report.
        Pcurrtrans.sdailybf.Clear()
        Dim dta1, dta2 As Date
        ' ParseExact with the invariant culture accepts only a two-digit day, a two-digit month
        ' and a four-digit year separated by slashes. Any other text throws a FormatException,
        ' which nothing in this method catches.
        dta1 = Date.ParseExact(sdate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        ' date2 is the start in yyyy-MM-dd form, so day 05 of month 03 gives yyyy-03-05.
        ' Strictly-before filters use it for brought-forward balances, and greater-or-equal
        ' filters use it for period totals.
        Dim date2 As String = dta1.ToString("yyyy-MM-dd")
        dta2 = Date.ParseExact(edate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)

        ' date3 is the end of the range. Both the carried-forward balances and the period totals
        ' include it.
        Dim date3 As String = dta2.ToString("yyyy-MM-dd")
        '=========retrieving the daily balbf/balcf  per currency in the system =============
        Dim connrr As New MySqlConnection(mysqldb.ConnStr)
        Dim cmdrr As New MySqlCommand
        Dim balbfrr As Decimal
        Dim balcfrr As Decimal
        cmdrr.Connection = connrr
        If connrr.State = ConnectionState.Closed Then
            connrr.Open()
        End If


        ' home = 0 keeps only foreign currencies. The local currency is reported separately
        ' through the report parameters further down.
        Dim sqlrr As String = "SELECT currency_symbol FROM mcurrency where home =0"

        Dim adapterRR As New MySqlDataAdapter(sqlrr, connrr)

        ' The adapter fills only currency_symbol. The balbf, balcf, withdraw and other columns
        ' written in the loop must already exist in the sdailybf table's schema, or the
        ' assignments by name will throw.
        adapterRR.Fill(Pcurrtrans.sdailybf)
        connrr.Close()
        adapterRR.Dispose()
        cmdrr.Dispose()
        connrr.Dispose()
        ' currencyRow is a Decimal counter, so each use converts it with Convert.ToInt32 to index
        ' the rows.
        Dim currencyRow As Decimal = Pcurrtrans.sdailybf.Rows.Count
        ' The rows are walked from last to first using currencyRow as the index. An empty currency list
        ' skips the loop, and the report then shows no currency rows.
        While currencyRow > 0
            ' Decrementing before use makes the index run from Count-1 down to 0.
            currencyRow = currencyRow - 1

            ' rt carries the currency symbol into @descr, so every ACCT_TRANSACTIONS total in this
            ' pass covers this currency only. The purchase and sales tables match it on Tcurrency
            ' instead.
            rt = Pcurrtrans.sdailybf.Rows(Convert.ToInt32(currencyRow))("currency_symbol")
            'retrieve remaining columns

            Dim connc As New MySqlConnection(mysqldb.ConnStr)
            Dim cmdc As New MySqlCommand
            cmdc.Connection = connc
            ' Terminal, teller and currency are bound as parameters, but the dates are joined into
            ' the SQL text as quoted literals, so the yyyy-MM-dd format above is what the database
            ' compares.
            cmdc.Parameters.AddWithValue("@termid", ctermid.Text)
            cmdc.Parameters.AddWithValue("@teller", cteller.Text)
            cmdc.Parameters.AddWithValue("@descr", rt)
            If connc.State = ConnectionState.Closed Then
                connc.Open()
            End If
            Dim creditSum As Decimal
            Dim debitSum As Decimal
            cmdc.CommandText = "SELECT SUM(CREDITEDS) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@teller AND descr=@descr and transaction_date < '" & date2 & "'"


            ' SUM gives NULL when no rows match, which arrives as DBNull and becomes 0. Each
            ' scalar query runs once for this test and once more to read the value, which then
            ' converts implicitly to Decimal.
            If Convert.IsDBNull(cmdc.ExecuteScalar()) Then
                creditSum = 0
            Else
                creditSum = cmdc.ExecuteScalar()
            End If
            cmdc.CommandText = "SELECT SUM(DEBITEDS) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@teller AND descr=@descr and transaction_date < '" & date2 & "'"


            If Convert.IsDBNull(cmdc.ExecuteScalar()) Then
                debitSum = 0
            Else
                debitSum = cmdc.ExecuteScalar()
            End If
            ' The brought-forward balance is debits minus credits before the start day, leaving
            ' out rows whose bBY is 'interwait'. For example, 1500.00 debited and 400.00 credited
            ' earlier give a balbf of 1100.00.
            balbfrr = debitSum - creditSum
            balbfrr = Math.Round(balbfrr, 2)

            Pcurrtrans.sdailybf.Rows(Convert.ToInt32(currencyRow))("balbf") = balbfrr
            ' These are the same account and filters, but they run up to and including the end
            ' day, so balcf takes in the period's movements. For example, 1100.00 plus 300.00
            ' debited and 50.00 credited in range gives 1350.00.
            cmdc.CommandText = "SELECT SUM(CREDITEDS) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@teller AND descr=@descr  and  transaction_date <= '" & date3 & "'"


            If Convert.IsDBNull(cmdc.ExecuteScalar()) Then
                creditSum = 0
            Else
                creditSum = cmdc.ExecuteScalar()
            End If
            cmdc.CommandText = "SELECT SUM(DEBITEDS) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@teller AND descr=@descr  and  transaction_date <= '" & date3 & "'"


            If Convert.IsDBNull(cmdc.ExecuteScalar()) Then
                debitSum = 0
            Else
                debitSum = cmdc.ExecuteScalar()
            End If
            cmdc.Dispose()
            connc.Dispose()
            balcfrr = debitSum - creditSum
            balcfrr = Math.Round(balcfrr, 2)
            Pcurrtrans.sdailybf.Rows(Convert.ToInt32(currencyRow))("balcf") = balcfrr

            Dim conncr As New MySqlConnection(mysqldb.ConnStr)
            Dim cmdcr As New MySqlCommand
            cmdcr.Connection = conncr
            cmdcr.Parameters.AddWithValue("@termid", ctermid.Text)
            cmdcr.Parameters.AddWithValue("@teller", cteller.Text)
            cmdcr.Parameters.AddWithValue("@descr", rt)
            conncr.Open()


            ' Period totals take both dates inclusively and, unlike the balances, do not leave out
            ' 'interwait' rows. Withdrawals are read from the debit side.
            cmdcr.CommandText = "SELECT SUM(DEBITEDs) FROM ACCT_TRANSACTIONS WHERE  type='Withdraw' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@teller AND descr =@descr and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"

            If Convert.IsDBNull(cmdcr.ExecuteScalar()) Then
                balcfrr = 0
            Else
                balcfrr = cmdcr.ExecuteScalar()
            End If
            balcfrr = Math.Round(balcfrr, 2)

            Pcurrtrans.sdailybf.Rows(Convert.ToInt32(currencyRow))("withdraw") = balcfrr
            ' The transferin column is the sum of 'Transfer in' and 'Interteller in'. This first
            ' value is held in transferInSum because balcfrr is reused for the interteller query.
            cmdcr.CommandText = "SELECT SUM(DEBITEDs) FROM ACCT_TRANSACTIONS WHERE  type='Transfer in' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@teller AND descr =@descr and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"

            Dim transferInSum As Decimal
            If Convert.IsDBNull(cmdcr.ExecuteScalar()) Then
                transferInSum = 0
            Else
                transferInSum = cmdcr.ExecuteScalar()
            End If
            transferInSum = Math.Round(transferInSum, 2)
            cmdcr.CommandText = "SELECT SUM(DEBITEDs) FROM ACCT_TRANSACTIONS WHERE  type='Interteller in'  and  ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@teller and descr =@descr and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"


            ' Interteller-in debits are added to the 'Transfer in' total held in transferInSum. A
            ' currency with 200.00 transferred in and 50.00 interteller in shows a transferin of
            ' 250.00.
            If Convert.IsDBNull(cmdcr.ExecuteScalar()) Then
                balcfrr = 0
            Else
                balcfrr = cmdcr.ExecuteScalar()
            End If
            balcfrr = Math.Round(balcfrr, 2)


            Pcurrtrans.sdailybf.Rows(Convert.ToInt32(currencyRow))("transferin") = balcfrr + transferInSum
            cmdcr.Dispose()
            conncr.Dispose()
            Dim connd As New MySqlConnection(mysqldb.ConnStr)
            Dim cmdd As New MySqlCommand
            cmdd.Connection = connd
            cmdd.Parameters.AddWithValue("@termid", ctermid.Text)
            cmdd.Parameters.AddWithValue("@teller", cteller.Text)
            cmdd.Parameters.AddWithValue("@descr", rt)
            ' The transferout cell first receives the interteller-out credits. 'Transfer out'
            ' credits are added to the same cell further down.
            cmdd.CommandText = "SELECT SUM(CREDITEDs) FROM ACCT_TRANSACTIONS WHERE  type='Interteller out'  and  ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@teller and descr =@descr and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"
            connd.Open()
            If Convert.IsDBNull(cmdd.ExecuteScalar()) Then
                balcfrr = 0
            Else
                balcfrr = cmdd.ExecuteScalar()
            End If
            balcfrr = Math.Round(balcfrr, 2)
            Pcurrtrans.sdailybf.Rows(Convert.ToInt32(currencyRow))("transferout") = balcfrr
            ' Deposits come from the credit side, in the same way that withdrawals come from the
            ' debit side.
            cmdd.CommandText = "SELECT SUM(CREDITEDs) FROM ACCT_TRANSACTIONS WHERE  type='deposit' and ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@teller AND descr =@descr and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"

            If Convert.IsDBNull(cmdd.ExecuteScalar()) Then
                balcfrr = 0
            Else
                balcfrr = cmdd.ExecuteScalar()
            End If
            cmdd.Dispose()
            connd.Dispose()
            balcfrr = Math.Round(balcfrr, 2)
            Pcurrtrans.sdailybf.Rows(Convert.ToInt32(currencyRow))("deposit") = balcfrr
            Dim connt As New MySqlConnection(mysqldb.ConnStr)
            Dim cmdt As New MySqlCommand
            cmdt.Connection = connt
            cmdt.Parameters.AddWithValue("@termid", ctermid.Text)
            cmdt.Parameters.AddWithValue("@teller", cteller.Text)
            cmdt.Parameters.AddWithValue("@descr", rt)
            cmdt.CommandText = "SELECT SUM(crediteds) FROM ACCT_TRANSACTIONS WHERE type='Transfer out'  and  ACCOUNT_NAME='Foreign currency' and termid=@termid and user=@teller and descr =@descr and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"
            connt.Open()
            If Convert.IsDBNull(cmdt.ExecuteScalar()) Then
                balcfrr = 0
            Else
                balcfrr = cmdt.ExecuteScalar()
            End If
            balcfrr = Math.Round(balcfrr, 2)

            ' This += must run after the interteller-out value has been stored in the cell, so
            ' that the cell holds the sum of both transfer types.
            Pcurrtrans.sdailybf.Rows(Convert.ToInt32(currencyRow))("transferout") += balcfrr
            ' Purchases sum the amount column for this currency. They count only ACTIVE rows and
            ' leave out TRANSACTION_TYPE 'transfer'. The sales query below counts ACTIVE rows
            ' without that exclusion.
            cmdt.CommandText = "SELECT SUM(amount) FROM PURCHASE_TRANSACTION_CURRENCY WHERE  STATUS ='ACTIVE' and TRANSACTION_TYPE <>'transfer' and termid=@termid and user=@teller AND Tcurrency =@descr and Tdate >='" & date2 & "' and Tdate <='" & date3 & "'"

            If Convert.IsDBNull(cmdt.ExecuteScalar()) Then
                balcfrr = 0
            Else
                balcfrr = cmdt.ExecuteScalar()
            End If
            balcfrr = Math.Round(balcfrr, 2)
            Pcurrtrans.sdailybf.Rows(Convert.ToInt32(currencyRow))("purch") = balcfrr
            cmdt.CommandText = "SELECT SUM(amount) FROM sales_TRANSACTION_CURRENCY WHERE  STATUS = 'ACTIVE' and termid=@termid and user=@teller AND Tcurrency =@descr and Tdate >='" & date2 & "' AND Tdate <= '" & date3 & "'"

            If Convert.IsDBNull(cmdt.ExecuteScalar()) Then
                balcfrr = 0
            Else
                balcfrr = cmdt.ExecuteScalar()
            End If
            balcfrr = Math.Round(balcfrr, 2)
            Pcurrtrans.sdailybf.Rows(Convert.ToInt32(currencyRow))("sales") = balcfrr

            connt.Close()
            cmdt.Dispose()
            connt.Dispose()
        End While


        'credit report data table

        Pcurrtrans._pcurrtrans.Clear()
        ' The detail table lists each ACTIVE purchase, then each ACTIVE sale, for this teller and
        ' terminal in all currencies, leaving out CUSTOMER_TYPE 'inhouse'.
        Dim conn1 As New MySqlConnection(mysqldb.ConnStr)
        Dim cmd1 As New MySqlCommand
        cmd1.Connection = conn1
        cmd1.Parameters.AddWithValue("@termid", ctermid.Text)
        cmd1.Parameters.AddWithValue("@teller", cteller.Text)

        cmd1.CommandText = "SELECT * FROM Purchase_TRANSACTION_CURRENCY WHERE  STATUS = 'ACTIVE' and CUSTOMER_TYPE <> 'inhouse' and termid=@termid and user=@teller and Tdate >='" & date2 & "' AND Tdate <= '" & date3 & "'"

        Dim dr1 As MySqlDataReader

        conn1.Open()

        dr1 = cmd1.ExecuteReader()
        While dr1.Read
            ' dsNewRow is a field shared with the rest of the form and is reused for every detail
            ' row. Each value is stored as text through ToString, so a NULL column becomes an
            ' empty string.
            dsNewRow = Pcurrtrans._pcurrtrans.NewRow()
            dsNewRow("invoiceno") = dr1("invoice_no").ToString
            dsNewRow("pcurrency") = dr1("tcurrency").ToString
            ' Trans records which table the row came from, because purchases and sales share the
            ' same p-prefixed columns, with fee going to prate and qty to pamountequiv.
            dsNewRow("Trans") = "Purchase transactions"
            dsNewRow("pamount") = dr1("amount").ToString
            dsNewRow("prate") = dr1("fee").ToString
            dsNewRow("pamountequiv") = dr1("qty").ToString
            dsNewRow("ptotal") = dr1("total").ToString
            dsNewRow("pcom") = dr1("commission").ToString
            dsNewRow("pvat") = dr1("VAT_AMOUNT").ToString
            Pcurrtrans._pcurrtrans.Rows.Add(dsNewRow)

        End While

        conn1.Close()
        cmd1.Dispose()
        dr1.Dispose()
        conn1.Dispose()

        Dim conn2 As New MySqlConnection(mysqldb.ConnStr)
        Dim cmd2 As New MySqlCommand
        cmd2.Connection = conn2
        cmd2.Parameters.AddWithValue("@termid", ctermid.Text)
        cmd2.Parameters.AddWithValue("@teller", cteller.Text)

        cmd2.CommandText = "SELECT * FROM sales_TRANSACTION_CURRENCY WHERE  STATUS = 'ACTIVE' and termid=@termid and CUSTOMER_TYPE <> 'inhouse' and user=@teller and Tdate >='" & date2 & "' AND Tdate <= '" & date3 & "'"
        Dim dr2 As MySqlDataReader

        conn2.Open()

        dr2 = cmd2.ExecuteReader()
        While dr2.Read
            dsNewRow = Pcurrtrans._pcurrtrans.NewRow()
            dsNewRow("invoiceno") = dr2("invoice_no").ToString
            dsNewRow("pcurrency") = dr2("tcurrency").ToString
            dsNewRow("Trans") = "Sale transactions"
            dsNewRow("pamount") = dr2("amount").ToString
            dsNewRow("prate") = dr2("fee").ToString
            dsNewRow("pamountequiv") = dr2("qty").ToString
            dsNewRow("ptotal") = dr2("total").ToString
            dsNewRow("pcom") = dr2("commission").ToString
            dsNewRow("pvat") = dr2("VAT_AMOUNT").ToString
            Pcurrtrans._pcurrtrans.Rows.Add(dsNewRow)

        End While
        conn2.Close()
        cmd2.Dispose()
        dr2.Dispose()
        conn2.Dispose()

        'compile the report

        rt = mbstart.opcur


        '==================calculate balbf
        Dim conns As New MySqlConnection(mysqldb.ConnStr)
        ' rt now holds mbstart.opcur. It appears in the popcur heading and is bound to @descr in
        ' the local-till queries that filter on descr.
        Dim cmds As New MySqlCommand
        cmds.Connection = conns
        cmds.Parameters.AddWithValue("@termid", ctermid.Text)
        cmds.Parameters.AddWithValue("@teller", cteller.Text)

        Dim balbf As Decimal

        Dim balcf As Decimal
        conns.Open()
        ' The opening till balance is debits minus credits on 'Local currency @ till' before the
        ' start day. This query has no descr filter, so rows with any descr on that account count.
        cmds.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@teller and transaction_date < '" & date2 & "'"
        If Convert.IsDBNull(cmds.ExecuteScalar()) Then
            balbf = 0.0
        Else
            balbf = cmds.ExecuteScalar()
        End If
        '=========================================================
        cmds.CommandText = "SELECT SUM(DEBITED) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@teller and transaction_date < '" & date2 & "'"

        If Convert.IsDBNull(cmds.ExecuteScalar()) Then
            balcf = 0.0
        Else
            balcf = cmds.ExecuteScalar()
        End If
        ' balcf briefly holds the debit sum here; it is given its real value from closeDebit and
        ' closeCredit before it is reported. For example, debits of 9000.00 and credits of 2500.00
        ' give a balbf of 6500.00.
        balbf = balcf - balbf
        balbf = Math.Round(balbf, 2)
        ' Format$ with "0.00" always prints two decimals, so 6500 becomes "6500.00", and a
        ' negative balance keeps its minus sign.
        Dim vbf As String = Format$(balbf, "0.00")
        conns.Close()
        cmds.Dispose()
        conns.Dispose()

        ' preps shows the dates as typed in sdate and edate, not in their parsed form.
        Dim preps As String = cteller.Text & "'s summerized report from  " & sdate.Text & " to " & edate.Text
        Dim popcur As String = "(" & rt & ")"
        parameters.Add(New ReportParameter("popcur", popcur))
        Me.smdailyrviewer.LocalReport.SetParameters(parameters)
        parameters.Add(New ReportParameter("balbf", vbf))
        Me.smdailyrviewer.LocalReport.SetParameters(parameters)
        parameters.Add(New ReportParameter("preps", preps))
        Me.smdailyrviewer.LocalReport.SetParameters(parameters)
        ' Now is written in the current culture's default date and time format.
        Dim frep As String = " Generated by bforex system on " & Now & " by " & cteller.Text
        parameters.Add(New ReportParameter("frep", frep))
        Me.smdailyrviewer.LocalReport.SetParameters(parameters)
        '==============================calculate balcf=====================================================================================================

        Dim conns1 As New MySqlConnection(mysqldb.ConnStr)
        Dim cmds2 As New MySqlCommand

        Dim closeCredit As Decimal
        Dim closeDebit As Decimal
        cmds2.Connection = conns1
        cmds2.Parameters.AddWithValue("@termid", ctermid.Text)
        cmds2.Parameters.AddWithValue("@teller", cteller.Text)
        cmds2.Parameters.AddWithValue("@descr", rt)
        conns1.Open()

        ' The closing balance follows the same rule as the opening one, but runs through the end
        ' day inclusive.
        cmds2.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@teller  and  transaction_date <= '" & date3 & "'"
        If Convert.IsDBNull(cmds2.ExecuteScalar()) Then
            closeCredit = 0.0
        Else
            closeCredit = cmds2.ExecuteScalar()
        End If


        '=========================================================
        cmds2.CommandText = "SELECT SUM(DEBITED) FROM ACCT_TRANSACTIONS WHERE bBY<> 'interwait' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@teller  and  transaction_date <= '" & date3 & "'"

        If Convert.IsDBNull(cmds2.ExecuteScalar()) Then
            closeDebit = 0.0
        Else
            closeDebit = cmds2.ExecuteScalar()
        End If

        balcf = closeDebit - closeCredit
        balcf = Math.Round(balcf, 2)
        Dim vcf As String = Format$(balcf, "0.00")
        parameters.Add(New ReportParameter("balcf", vcf))
        Me.smdailyrviewer.LocalReport.SetParameters(parameters)
        Dim ptransin, ptransout, ptransin2 As Decimal

        ' Local transfers in are the sum of 'Transfer in' and 'Interteller in' debits for descr =
        ' rt within the period.
        cmds2.CommandText = "SELECT SUM(DEBITEDs) FROM ACCT_TRANSACTIONS WHERE  type='Transfer in'  and  ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@teller and descr =@descr and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"

        If Convert.IsDBNull(cmds2.ExecuteScalar()) Then
            ptransin = 0.0
        Else
            ptransin = cmds2.ExecuteScalar()
        End If
        cmds2.CommandText = "SELECT SUM(DEBITEDs) FROM ACCT_TRANSACTIONS WHERE  type='Interteller in'  and  ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@teller and descr =@descr and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"


        If Convert.IsDBNull(cmds2.ExecuteScalar()) Then
            ptransin2 = 0.0
        Else
            ptransin2 = cmds2.ExecuteScalar()
        End If
        ptransin = ptransin + ptransin2
        cmds2.Dispose()
        conns1.Dispose()
        ptransin = Math.Round(ptransin, 2)
        Dim vptransin As String = Format$(ptransin, "0.00")
        parameters.Add(New ReportParameter("ptransin", vptransin))
        Me.smdailyrviewer.LocalReport.SetParameters(parameters)
        '====================rereteiving cheque desposit==========

        Dim connq3 As New MySqlConnection(mysqldb.ConnStr)

        Dim cmdq3 As New MySqlCommand
        cmdq3.Connection = connq3
        cmdq3.Parameters.AddWithValue("@termid", ctermid.Text)
        cmdq3.Parameters.AddWithValue("@teller", cteller.Text)
        ' Cheque deposits are 'chqdp' credits on any account name and with any descr, limited only
        ' by terminal, teller and range.
        cmdq3.CommandText = "SELECT SUM(Credited) FROM ACCT_TRANSACTIONS WHERE  type='chqdp'  and termid=@termid and user=@teller  and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"
        connq3.Open()
        Dim chequeDepositSum As Decimal
        If Convert.IsDBNull(cmdq3.ExecuteScalar()) Then
            chequeDepositSum = 0.0
        Else
            chequeDepositSum = cmdq3.ExecuteScalar()
        End If
        chequeDepositSum = Math.Round(chequeDepositSum, 2)
        Dim chqdepo As String = Format$(chequeDepositSum, "0.00")
        parameters.Add(New ReportParameter("chqdeposit", chqdepo))
        connq3.Dispose()
        cmdq3.Dispose()

        Me.smdailyrviewer.LocalReport.SetParameters(parameters)

        Dim connq As New MySqlConnection(mysqldb.ConnStr)
        Dim cmdq As New MySqlCommand
        cmdq.Connection = connq
        cmdq.Parameters.AddWithValue("@termid", ctermid.Text)
        cmdq.Parameters.AddWithValue("@teller", cteller.Text)
        cmdq.Parameters.AddWithValue("@descr", rt)
        Dim pwith, pdeposit, ptransout3, ppurch, psale As Decimal


        cmdq.CommandText = "SELECT SUM(DEBITEDs) FROM ACCT_TRANSACTIONS WHERE  type='Withdraw' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@teller AND descr =@descr and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"

        connq.Open()
        If Convert.IsDBNull(cmdq.ExecuteScalar()) Then
            pwith = 0.0
        Else
            pwith = cmdq.ExecuteScalar()
        End If
        pwith = Math.Round(pwith, 2)
        Dim vpwith As String = Format$(pwith, "0.00")
        parameters.Add(New ReportParameter("pwith", vpwith))
        Me.smdailyrviewer.LocalReport.SetParameters(parameters)
        cmdq.CommandText = "SELECT SUM(CREDITEDs) FROM ACCT_TRANSACTIONS WHERE  type='deposit' and ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@teller AND descr =@descr and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"

        If Convert.IsDBNull(cmdq.ExecuteScalar()) Then
            pdeposit = 0.0
        Else
            pdeposit = cmdq.ExecuteScalar()
        End If
        pdeposit = Math.Round(pdeposit, 2)
        Dim vpdeposit As String = Format$(pdeposit, "0.00")
        parameters.Add(New ReportParameter("pdeposit", vpdeposit))
        Me.smdailyrviewer.LocalReport.SetParameters(parameters)

        ' Cheque withdrawals work the same way on the debit side, with type 'chqw', again across
        ' all accounts.
        cmdq.CommandText = "SELECT SUM(debited) FROM ACCT_TRANSACTIONS WHERE  type='chqw'  and termid=@termid and user=@teller  and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"
        Dim chequeWithdrawSum As Decimal
        If Convert.IsDBNull(cmdq.ExecuteScalar()) Then
            chequeWithdrawSum = 0.0
        Else
            chequeWithdrawSum = cmdq.ExecuteScalar()
        End If
        chequeWithdrawSum = Math.Round(chequeWithdrawSum, 2)
        Dim chqwith As String = Format$(chequeWithdrawSum, "0.00")
        parameters.Add(New ReportParameter("chqwith", chqwith))
        Me.smdailyrviewer.LocalReport.SetParameters(parameters)
        cmdq.CommandText = "SELECT SUM(crediteds) FROM ACCT_TRANSACTIONS WHERE type='Transfer out'  and  ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@teller and descr =@descr and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"

        If Convert.IsDBNull(cmdq.ExecuteScalar()) Then
            ptransout3 = 0.0
        Else
            ptransout3 = cmdq.ExecuteScalar()
        End If
        cmdq.CommandText = "SELECT SUM(crediteds) FROM ACCT_TRANSACTIONS WHERE type='Interteller out'  and  ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@teller and descr =@descr and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"
        If Convert.IsDBNull(cmdq.ExecuteScalar()) Then
            ptransout = 0.0
        Else
            ptransout = cmdq.ExecuteScalar()
        End If
        ' The reported ptransout is 'Transfer out' plus 'Interteller out' credits. Once its
        ' parameter is added, both variables are reused for pay-outs, which does not change the
        ' text already formatted.
        ptransout3 = ptransout3 + ptransout
        ptransout3 = Math.Round(ptransout3, 2)
        Dim vptransout As String = Format$(ptransout3, "0.00")
        parameters.Add(New ReportParameter("ptransout", vptransout))
        Me.smdailyrviewer.LocalReport.SetParameters(parameters)
        cmdq.CommandText = "SELECT SUM(crediteds) FROM ACCT_TRANSACTIONS WHERE type='Pay out'  and  ACCOUNT_NAME='Local currency @ till' and termid=@termid and user=@teller and descr =@descr and  transaction_date >= '" & date2 & "' and  transaction_date <= '" & date3 & "'"


        If Convert.IsDBNull(cmdq.ExecuteScalar()) Then
            ptransout = 0.0
        Else
            ptransout = cmdq.ExecuteScalar()
        End If
        ' ptransout3 is overwritten here rather than added to, so payout holds only the 'Pay out'
        ' credits.
        ptransout3 = ptransout
        ptransout3 = Math.Round(ptransout3, 2)
        Dim payout As String = Format$(ptransout3, "0.00")
        parameters.Add(New ReportParameter("payout", payout))
        Me.smdailyrviewer.LocalReport.SetParameters(parameters)

        ' The local purchase and sales totals sum the total column over every currency, with no
        ' Tcurrency filter, for ACTIVE rows in range. Purchases again leave out TRANSACTION_TYPE
        ' 'transfer'.
        cmdq.CommandText = "SELECT SUM(total) FROM PURCHASE_TRANSACTION_CURRENCY WHERE  STATUS ='ACTIVE' and TRANSACTION_TYPE <>'transfer' and termid=@termid and user=@teller and Tdate >='" & date2 & "' and Tdate <='" & date3 & "'"

        If Convert.IsDBNull(cmdq.ExecuteScalar()) Then
            ppurch = 0.0
        Else
            ppurch = cmdq.ExecuteScalar()
        End If
        ppurch = Math.Round(ppurch, 2)
        Dim vppurch As String = Format$(ppurch, "0.00")
        parameters.Add(New ReportParameter("ppurch", vppurch))
        Me.smdailyrviewer.LocalReport.SetParameters(parameters)


        cmdq.CommandText = "SELECT SUM(total) FROM sales_TRANSACTION_CURRENCY WHERE  STATUS = 'ACTIVE' and termid=@termid and user=@teller and Tdate >='" & date2 & "' AND Tdate <= '" & date3 & "'"

        If Convert.IsDBNull(cmdq.ExecuteScalar()) Then
            psale = 0.0
        Else
            psale = cmdq.ExecuteScalar()
        End If
        cmdq.Dispose()
        connq.Dispose()


        psale = Math.Round(psale, 2)
        Dim vpsale As String = Format$(psale, "0.00")
        parameters.Add(New ReportParameter("psale", vpsale))
        Me.smdailyrviewer.LocalReport.SetParameters(parameters)

        ' sletterhd runs after every parameter has been set and before the viewer is shown and
        ' refreshed.
        sletterhd()
        ' Hiding the other viewers leaves only smdailyrviewer visible, so the summary takes the
        ' place of whatever report was on screen.
        accountViewer1.Visible = False
        tbViewer1.Visible = False
        ReportViewer1.Visible = False
        ReportViewer2.Visible = False
        smdailyrviewer.Visible = True
        pslistReportViewer.Visible = False

        Reportdaily.Visible = False

        tbViewer1.Visible = False

        ' RefreshReport renders the local report using the full parameter list set above.
        smdailyrviewer.RefreshReport()

    End Sub
#End Region

End Class
