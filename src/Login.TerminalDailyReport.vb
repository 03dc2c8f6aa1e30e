' Builds one terminal's transaction report over a date range in the Reportdaily viewer. It first
' reads the home currency's column key into DVAR. It then walks currency slots 9 down to 1, and
' for each slot that has an mcurrency row it sets that slot's symbol, opening balance and closing
' balance as report parameters, and appends the slot's transaction rows to the shared
' Pcurrtrans.purch table. The home slot takes its balances from the 'Local currency @ till'
' account and also gets chqdp and chqw rows; other slots take theirs from the 'Foreign currency'
' account filtered by the slot's symbol. Every query runs on its own short-lived connection, and
' the viewer is refreshed only after all slots are done.
Imports MySql.Data.MySqlClient
Imports Microsoft.Reporting.WinForms


Partial Public Class Login
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The report parameters and the purch rows are filled in this order: title, then per slot the
    ''' symbol, opening balance, closing balance and rows. Nothing is shown until the final refresh
    ''' at the end, so partial results never reach the screen.
    ''' </summary>
    Private Sub termiddailcode()

        Dim slotFound As Boolean = False
        Dim isHome As Boolean = False
        ' Slot counter that drives the main loop from 9 down to 1, so the slots are processed in
        ' the order 9, 8, … 1. Concatenated with text it gives names such as "var9", "op9" and
        ' "cl9".
        Dim cc As Decimal = 9
        Dim cred As Decimal
        ' Overwritten in every slot whose mcurrency row is read, and it is used only in that case,
        ' so this starting text never reaches a query or parameter.
        Dim currencySymbol As String = "non"
        Dim ddebit As Decimal
        ' Both date boxes must hold exactly dd/MM/yyyy, or ParseExact throws before any query
        ' runs. For example, "05/03/2024" becomes 5 March, and is then re-rendered as "2024-03-05"
        ' for the SQL comparisons below.
        Dim startdate As Date = Date.ParseExact(sdate.Text, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        Dim fstartdate As String = startdate.ToString("yyyy-MM-dd")
        Dim enddate As Date = Date.ParseExact(edate.Text, "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
        Dim fenddate As String = enddate.ToString("yyyy-MM-dd")
        sletterhd()
        Dim slotBalance As Decimal = Nothing
        Dim phrase As String
        ' The rows of the shared table are emptied first, so a second run for another terminal or
        ' range does not keep the previous run's rows.
        Pcurrtrans.purch.Clear()

        Dim closingName As String
        Dim openingName As String
        Dim varName As String

        ' Each list only grows, and the whole list is passed to SetParameters after every add.
        ' Each call therefore re-sends every parameter of that kind gathered so far, and the last
        ' call holds every slot that was found.
        Dim ccurrency As New List(Of ReportParameter)()
        Dim coldet As New List(Of ReportParameter)()
        Dim cnewdet As New List(Of ReportParameter)()
        Dim vartitle As New List(Of ReportParameter)()

        ' Report title parameter, built from the terminal box and the two date boxes exactly as
        ' typed.
        phrase = ctermid.Text + "'s  transaction report from  " + sdate.Text + " to " + edate.Text
        vartitle.Add(New ReportParameter("repname", phrase))
        Reportdaily.LocalReport.SetParameters(vartitle)

        Dim sqlComm As New MySqlCommand
        Dim myConnecta As New MySqlConnection(ConnStr)
        sqlComm.Connection = myConnecta
        ' If several rows are flagged home, the loop below leaves DVAR holding the last one read.
        ' If none is flagged, DVAR is not assigned here.
        sqlComm.CommandText = "SELECT * FROM mcurrency WHERE home =1 "
        If myConnecta.State = ConnectionState.Closed Then
            myConnecta.Open()
        End If
        Dim homeReader As MySqlDataReader = sqlComm.ExecuteReader
        ' DVAR is later used as a column name in purch for the home amount, so it must match one
        ' of that table's columns.
        Do While homeReader.Read
            DVAR = (homeReader.Item("VAR")).ToString
        Loop
        myConnecta.Close()
        sqlComm.Dispose()
        homeReader.Dispose()
        myConnecta.Dispose()

        ' One pass per slot. cc is only decremented at the bottom, whether or not the slot had a
        ' currency row.
        While cc >= 1
            varName = "var" & cc
            openingName = "op" & cc
            closingName = "cl" & cc

            phrase = "purch" & cc
            slotFound = False
            Dim sqlCom As New MySqlCommand
            Dim myConnecte As New MySqlConnection(ConnStr)
            sqlCom.Connection = myConnecte
            ' The parameter is added before CommandText is set. The command keeps its parameters
            ' whatever text is assigned, which the reused commands below rely on.
            sqlCom.Parameters.AddWithValue("@var", varName)
            sqlCom.CommandText = "SELECT * FROM mcurrency WHERE var =@var "
            If myConnecte.State = ConnectionState.Closed Then
                myConnecte.Open()
            End If
            Dim currencyReader As MySqlDataReader = sqlCom.ExecuteReader
            ' If more than one row matches this var, the last one read supplies the symbol and the
            ' home flag. slotFound records that at least one row existed.
            Do While currencyReader.Read
                currencySymbol = (currencyReader.Item("currency_symbol")).ToString
                ' The home column's text is converted to Boolean by Visual Basic's implicit
                ' conversion, so numeric text such as "1" gives True and "0" gives False.
                isHome = (currencyReader.Item("home")).ToString
                slotFound = True
            Loop
            myConnecte.Close()
            sqlCom.Dispose()
            currencyReader.Dispose()
            myConnecte.Dispose()


            ' Nothing is done for a slot whose currency row was not read.
            If slotFound = False Then
            Else

                ' The parameter name is the slot key itself, e.g. "var3", so the report must
                ' declare parameters with those names. Slots without an mcurrency row are never
                ' set here.
                ccurrency.Add(New ReportParameter("" + varName + "", currencySymbol))
                Reportdaily.LocalReport.SetParameters(ccurrency)

                ' Only the home slot gets till-based balances and the chqdp/chqw rows. Every other
                ' found slot takes the foreign-currency branch.
                If isHome = True Then

                    Dim sqlComma As New MySqlCommand
                    Dim myConnecteb As New MySqlConnection(ConnStr)
                    sqlComma.Connection = myConnecteb
                    sqlComma.Parameters.AddWithValue("@termid", ctermid.Text)
                    sqlComma.Parameters.AddWithValue("@sdate", fstartdate)
                    sqlComma.Parameters.AddWithValue("@edate", fenddate)
                    If myConnecteb.State = ConnectionState.Closed Then
                        myConnecteb.Open()
                    End If
                    ' The four scalar queries below reuse this one command and its three
                    ' parameters, changing only CommandText. Opening sums use transaction_date <
                    ' @sdate, and closing sums use <= @edate.
                    sqlComma.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Local currency @ till' and termid=@termid " + " and transaction_date < @sdate"
                    ' SUM over no matching rows returns NULL, which arrives as DBNull and is
                    ' treated as 0. Otherwise the query is executed a second time to read the
                    ' value.
                    If sqlComma.ExecuteScalar Is System.DBNull.Value Then
                        cred = 0
                    Else
                        cred = sqlComma.ExecuteScalar
                    End If

                    sqlComma.CommandText = "SELECT SUM(DEBITED) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Local currency @ till' and termid=@termid" + " and transaction_date < @sdate"
                    If sqlComma.ExecuteScalar Is System.DBNull.Value Then
                        ddebit = 0
                    Else
                        ddebit = sqlComma.ExecuteScalar
                    End If

                    ' Balance is debits minus credits. For example, debits 1500.00 and credits
                    ' 320.455 give 1179.545. Math.Round with its default to-even rule makes this
                    ' 1179.54, and Format writes "1179.54".
                    slotBalance = ddebit - cred
                    slotBalance = Math.Round(slotBalance, 2)
                    Dim openingText As String = Format(slotBalance, "0.00")
                    ' Opening balance parameter for this slot, e.g. "op9". The coldet list grows
                    ' across slots the same way as ccurrency.
                    coldet.Add(New ReportParameter("" + openingName + "", openingText))
                    Reportdaily.LocalReport.SetParameters(coldet)

                    ' Closing sums cover everything up to and including the end date, so closing
                    ' minus opening equals the net movement within the range.
                    sqlComma.CommandText = "SELECT SUM(CREDITED) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Local currency @ till' and termid=@termid " + "  and  transaction_date <= @edate"
                    If sqlComma.ExecuteScalar Is System.DBNull.Value Then
                        cred = 0
                    Else
                        cred = sqlComma.ExecuteScalar
                    End If

                    sqlComma.CommandText = "SELECT SUM(DEBITED) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Local currency @ till' " + " and termid=@termid " + " and  transaction_date <= @edate"
                    If sqlComma.ExecuteScalar Is System.DBNull.Value Then
                        ddebit = 0
                    Else
                        ddebit = sqlComma.ExecuteScalar
                    End If

                    slotBalance = ddebit - cred
                    slotBalance = Math.Round(slotBalance, 2)
                    Dim closingText As String = Format(slotBalance, "0.00")
                    ' Closing balance parameter for this slot, e.g. "cl9", collected in cnewdet.
                    cnewdet.Add(New ReportParameter("" + closingName + "", closingText))
                    Reportdaily.LocalReport.SetParameters(cnewdet)


                    myConnecteb.Close()
                    sqlComma.Dispose()
                    myConnecteb.Dispose()

                    Dim myConnected As New MySqlConnection(ConnStr)
                    Dim sqlComd As New MySqlCommand
                    sqlComd.Connection = myConnected
                    sqlComd.Parameters.AddWithValue("@termid", ctermid.Text)
                    sqlComd.Parameters.AddWithValue("@sdate", fstartdate)
                    sqlComd.Parameters.AddWithValue("@edate", fenddate)
                    ' Unlike the balance queries, the chqdp and chqw selections filter only by
                    ' type, terminal and date range, not by intert or account name.
                    sqlComd.CommandText = ("SELECT * FROM ACCT_TRANSACTIONS WHERE " + " type='chqdp' " + " and termid=@termid " + " and  transaction_date >= @sdate and  transaction_date <= @edate ")
                    myConnected.Open()
                    Dim chqdpReader As MySqlDataReader = sqlComd.ExecuteReader
                    Do While chqdpReader.Read
                        dsNewRow = Pcurrtrans.purch.NewRow()
                        dsNewRow("TDATE") = (chqdpReader.Item("transaction_date")).ToString
                        dsNewRow("Trans") = "Add Non cash issued"
                        dsNewRow("INVOICENO") = (chqdpReader.Item("INVOICE_NO")).ToString
                        dsNewRow("custname") = (chqdpReader.Item("pr")).ToString
                        ' The home-amount column is zeroed first. When DVAR names the same column
                        ' as varName, which is the case when this home slot's var is the home
                        ' row's VAR, the next line overwrites the zero.
                        dsNewRow("" + DVAR + "") = 0
                        ' Val reads the leading number of the text and gives 0 for empty or
                        ' non-numeric text. For example, a NULL credited becomes "" and then 0,
                        ' and "250.75" gives 250.75.
                        dsNewRow("" + varName + "") = Val((chqdpReader.Item("credited")).ToString)
                        Pcurrtrans.purch.Rows.Add(dsNewRow)
                    Loop
                    myConnected.Close()
                    chqdpReader.Dispose()
                    sqlComd.Dispose()
                    myConnected.Dispose()

                    Dim myConnectex As New MySqlConnection(ConnStr)
                    Dim sqlComdx As New MySqlCommand
                    sqlComdx.Connection = myConnectex
                    sqlComdx.Parameters.AddWithValue("@termid", ctermid.Text)
                    sqlComdx.Parameters.AddWithValue("@sdate", fstartdate)
                    sqlComdx.Parameters.AddWithValue("@edate", fenddate)
                    ' Same shape as the chqdp block, but the amount comes from the debited column
                    ' and the row is labelled as a deduction.
                    sqlComdx.CommandText = ("SELECT * FROM ACCT_TRANSACTIONS WHERE " + " type='chqw' " + " and termid=@termid " + " " + " and  transaction_date >= @sdate and  transaction_date <= @edate ")
                    myConnectex.Open()
                    Dim chqwReader As MySqlDataReader = sqlComdx.ExecuteReader
                    Do While chqwReader.Read
                        dsNewRow = Pcurrtrans.purch.NewRow()
                        dsNewRow("TDATE") = (chqwReader.Item("transaction_date")).ToString
                        dsNewRow("Trans") = "Less Non cash received"
                        dsNewRow("INVOICENO") = (chqwReader.Item("INVOICE_NO")).ToString
                        dsNewRow("custname") = (chqwReader.Item("pr")).ToString
                        dsNewRow("" + DVAR + "") = 0
                        dsNewRow("" + varName + "") = Val((chqwReader.Item("debited")).ToString)
                        Pcurrtrans.purch.Rows.Add(dsNewRow)
                    Loop
                    myConnectex.Close()
                    chqwReader.Dispose()
                    sqlComdx.Dispose()
                    myConnectex.Dispose()

                Else

                    ' The foreign-currency branch sums the CREDITEDS and DEBITEDS columns rather
                    ' than CREDITED and DEBITED. It is restricted to rows whose descr equals this
                    ' slot's currency symbol.
                    Dim myConnectefc As New MySqlConnection(ConnStr)
                    Dim sqlComfc As New MySqlCommand
                    sqlComfc.Connection = myConnectefc
                    sqlComfc.Parameters.AddWithValue("@termid", ctermid.Text)
                    sqlComfc.Parameters.AddWithValue("@descr", currencySymbol)
                    sqlComfc.Parameters.AddWithValue("@sdate", fstartdate)
                    sqlComfc.Parameters.AddWithValue("@edate", fenddate)
                    If myConnectefc.State = ConnectionState.Closed Then
                        myConnectefc.Open()
                    End If
                    ' As in the home branch, a NULL sum counts as 0 and the value is read by a
                    ' second execution of the same query.
                    sqlComfc.CommandText = "SELECT SUM(CREDITEDS) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr=@descr and transaction_date < @sdate"
                    If sqlComfc.ExecuteScalar Is System.DBNull.Value Then
                        cred = 0
                    Else
                        cred = sqlComfc.ExecuteScalar
                    End If

                    sqlComfc.CommandText = "SELECT SUM(DEBITEDS) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr=@descr and transaction_date < @sdate"
                    If sqlComfc.ExecuteScalar Is System.DBNull.Value Then
                        ddebit = 0
                    Else
                        ddebit = sqlComfc.ExecuteScalar
                    End If

                    ' Same derivation as the home branch. For example, DEBITEDS 800 and CREDITEDS
                    ' 800.005 give -0.005, which rounds to-even to 0.00 and is formatted as
                    ' "0.00".
                    slotBalance = ddebit - cred
                    slotBalance = Math.Round(slotBalance, 2)
                    Dim openingText As String = Format(slotBalance, "0.00")
                    coldet.Add(New ReportParameter("" + openingName + "", openingText))
                    Reportdaily.LocalReport.SetParameters(coldet)

                    sqlComfc.CommandText = "SELECT SUM(CREDITEDS) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr=@descr " + " and  transaction_date <= @edate"
                    If sqlComfc.ExecuteScalar Is System.DBNull.Value Then
                        cred = 0
                    Else
                        cred = sqlComfc.ExecuteScalar
                    End If

                    sqlComfc.CommandText = "SELECT SUM(DEBITEDS) FROM ACCT_TRANSACTIONS WHERE intert=0 and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr=@descr " + " and  transaction_date <= @edate"
                    If sqlComfc.ExecuteScalar Is System.DBNull.Value Then
                        ddebit = 0
                    Else
                        ddebit = sqlComfc.ExecuteScalar
                    End If

                    slotBalance = ddebit - cred
                    slotBalance = Math.Round(slotBalance, 2)
                    Dim closingText As String = Format(slotBalance, "0.00")
                    cnewdet.Add(New ReportParameter("" + closingName + "", closingText))
                    Reportdaily.LocalReport.SetParameters(cnewdet)


                    myConnectefc.Close()
                    sqlComfc.Dispose()
                    myConnectefc.Dispose()

                End If

                ' The six row queries that follow run for every found slot, home or foreign. Each
                ' one adds rows labelled "Add" or "Less" with the amount in this slot's column.
                Dim myConnectec As New MySqlConnection(ConnStr)
                Dim sqlComc As New MySqlCommand
                sqlComc.Connection = myConnectec
                sqlComc.Parameters.AddWithValue("@termid", ctermid.Text)
                sqlComc.Parameters.AddWithValue("@descr", currencySymbol)
                sqlComc.Parameters.AddWithValue("@sdate", fstartdate)
                sqlComc.Parameters.AddWithValue("@edate", fenddate)
                ' AND binds tighter than OR in SQL, so each OR branch repeats the terminal, descr
                ' and date filters in full. This keeps Withdraw and Transfer in rows both limited
                ' to this terminal, symbol and range.
                sqlComc.CommandText = ("SELECT * FROM ACCT_TRANSACTIONS WHERE " + " type='Withdraw' and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr =@descr and  transaction_date >= @sdate and  transaction_date <= @edate or type='Transfer in' and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr =@descr and  transaction_date >= @sdate and  transaction_date <= @edate")
                If myConnectec.State = ConnectionState.Closed Then
                    myConnectec.Open()
                End If
                Dim foreignWithdrawReader As MySqlDataReader = sqlComc.ExecuteReader
                Do While foreignWithdrawReader.Read
                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = (foreignWithdrawReader.Item("transaction_date")).ToString
                    ' The label is the literal "Add " followed by the stored type, e.g. "Add
                    ' Withdraw" or "Add Transfer in".
                    dsNewRow("Trans") = "Add " + ((foreignWithdrawReader.Item("type")).ToString)
                    dsNewRow("INVOICENO") = (foreignWithdrawReader.Item("INVOICE_NO")).ToString
                    dsNewRow("" + DVAR + "") = 0
                    ' custname is not assigned for these account rows, unlike the purchase and
                    ' sale rows. The amount is taken from Debiteds.
                    dsNewRow("" + varName + "") = Val((foreignWithdrawReader.Item("Debiteds")).ToString)
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                Loop
                myConnectec.Close()
                sqlComc.Dispose()
                foreignWithdrawReader.Dispose()
                myConnectec.Dispose()


                Dim myConnectesa As New MySqlConnection(ConnStr)
                Dim sqlComsa As New MySqlCommand
                sqlComsa.Connection = myConnectesa
                sqlComsa.Parameters.AddWithValue("@termid", ctermid.Text)
                sqlComsa.Parameters.AddWithValue("@descr", currencySymbol)
                sqlComsa.Parameters.AddWithValue("@sdate", fstartdate)
                sqlComsa.Parameters.AddWithValue("@edate", fenddate)
                ' Same selection as the foreign block, but on the 'Local currency @ till' account,
                ' still filtered by descr equal to this slot's symbol.
                sqlComsa.CommandText = ("SELECT * FROM ACCT_TRANSACTIONS WHERE " + " type='Withdraw' and ACCOUNT_NAME='Local currency @ till' and termid=@termid AND descr =@descr and  transaction_date >= @sdate and  transaction_date <= @edate or type='Transfer in' and ACCOUNT_NAME='Local currency @ till' and termid=@termid AND descr =@descr and  transaction_date >= @sdate and  transaction_date <= @edate")
                If myConnectesa.State = ConnectionState.Closed Then
                    myConnectesa.Open()
                End If
                Dim localWithdrawReader As MySqlDataReader = sqlComsa.ExecuteReader
                Do While localWithdrawReader.Read
                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = (localWithdrawReader.Item("transaction_date")).ToString
                    dsNewRow("Trans") = "Add " + ((localWithdrawReader.Item("type")).ToString)
                    dsNewRow("INVOICENO") = (localWithdrawReader.Item("INVOICE_NO")).ToString
                    dsNewRow("" + DVAR + "") = 0
                    dsNewRow("" + varName + "") = Val((localWithdrawReader.Item("Debiteds")).ToString)
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                Loop
                myConnectesa.Close()
                sqlComsa.Dispose()
                localWithdrawReader.Dispose()
                myConnectesa.Dispose()

                Dim myConnectes As New MySqlConnection(ConnStr)
                Dim sqlComs As New MySqlCommand
                sqlComs.Connection = myConnectes
                sqlComs.Parameters.AddWithValue("@termid", ctermid.Text)
                sqlComs.Parameters.AddWithValue("@descr", currencySymbol)
                sqlComs.Parameters.AddWithValue("@sdate", fstartdate)
                sqlComs.Parameters.AddWithValue("@edate", fenddate)
                ' Deposits and Transfer out on the foreign account reduce the slot, so they are
                ' labelled "Less" and take their amount from crediteds.
                sqlComs.CommandText = ("SELECT * FROM ACCT_TRANSACTIONS WHERE " + " type='Deposit' and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr =@descr and  transaction_date >= @sdate and  transaction_date <= @edate or type='Transfer out' and ACCOUNT_NAME='Foreign currency' and termid=@termid AND descr =@descr and  transaction_date >= @sdate and  transaction_date <= @edate")
                If myConnectes.State = ConnectionState.Closed Then
                    myConnectes.Open()
                End If
                Dim foreignDepositReader As MySqlDataReader = sqlComs.ExecuteReader
                Do While foreignDepositReader.Read
                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = (foreignDepositReader.Item("transaction_date")).ToString
                    dsNewRow("Trans") = "Less " + ((foreignDepositReader.Item("type")).ToString)
                    dsNewRow("INVOICENO") = (foreignDepositReader.Item("INVOICE_NO")).ToString
                    dsNewRow("" + DVAR + "") = 0
                    ' The amount is parsed with Val, so an empty or non-numeric crediteds value
                    ' becomes 0.
                    dsNewRow("" + varName + "") = Val((foreignDepositReader.Item("crediteds")).ToString)
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                Loop
                myConnectes.Close()
                sqlComs.Dispose()
                foreignDepositReader.Dispose()
                myConnectes.Dispose()

                Dim myConnectesz As New MySqlConnection(ConnStr)
                Dim sqlComz As New MySqlCommand
                sqlComz.Connection = myConnectesz
                sqlComz.Parameters.AddWithValue("@termid", ctermid.Text)
                sqlComz.Parameters.AddWithValue("@descr", currencySymbol)
                sqlComz.Parameters.AddWithValue("@sdate", fstartdate)
                sqlComz.Parameters.AddWithValue("@edate", fenddate)
                ' Three OR branches, Deposit, Transfer out and Pay out, each carrying the full set
                ' of terminal, descr and date filters.
                sqlComz.CommandText = ("SELECT * FROM ACCT_TRANSACTIONS WHERE " + " type='Deposit' and ACCOUNT_NAME='Local currency @ till' and termid=@termid AND descr =@descr and  transaction_date >= @sdate and  transaction_date <= @edate or type='Transfer out' and ACCOUNT_NAME='Local currency @ till' and termid=@termid AND descr =@descr and  transaction_date >= @sdate and  transaction_date <= @edate or type='Pay out' and ACCOUNT_NAME='Local currency @ till' and termid=@termid AND descr =@descr and  transaction_date >= @sdate and  transaction_date <= @edate")
                myConnectesz.Open()
                Dim localDepositReader As MySqlDataReader = sqlComz.ExecuteReader
                Do While localDepositReader.Read
                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = (localDepositReader.Item("transaction_date")).ToString
                    dsNewRow("Trans") = "Less " + ((localDepositReader.Item("type")).ToString)
                    dsNewRow("INVOICENO") = (localDepositReader.Item("INVOICE_NO")).ToString
                    dsNewRow("" + DVAR + "") = 0
                    dsNewRow("" + varName + "") = Val((localDepositReader.Item("crediteds")).ToString)
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                Loop
                myConnectesz.Close()
                sqlComz.Dispose()
                localDepositReader.Dispose()
                myConnectesz.Dispose()

                Dim myConnectea As New MySqlConnection(ConnStr)
                Dim sqlComp As New MySqlCommand
                sqlComp.Connection = myConnectea
                sqlComp.Parameters.AddWithValue("@termid", ctermid.Text)
                sqlComp.Parameters.AddWithValue("@descr", currencySymbol)
                sqlComp.Parameters.AddWithValue("@sdate", fstartdate)
                sqlComp.Parameters.AddWithValue("@edate", fenddate)
                ' Only ACTIVE purchases are read, and transfer-type purchases are excluded.
                ' Reversed purchases are read separately below, with no transaction-type filter.
                sqlComp.CommandText = "SELECT * FROM PURCHASE_TRANSACTION_CURRENCY WHERE " + " STATUS ='ACTIVE' and TRANSACTION_TYPE <>'transfer' and termid=@termid AND Tcurrency =@descr and Tdate >=@sdate and Tdate <=@edate"
                If myConnectea.State = ConnectionState.Closed Then
                    myConnectea.Open()
                End If
                Dim purchaseReader As MySqlDataReader = sqlComp.ExecuteReader
                Do While purchaseReader.Read
                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = (purchaseReader.Item("TDATE")).ToString
                    dsNewRow("Trans") = "Add Purchases"
                    dsNewRow("INVOICENO") = (purchaseReader.Item("INVOICE_NO")).ToString
                    dsNewRow("custname") = (purchaseReader.Item("custname")).ToString
                    ' Purchase and sale rows put TOTAL in the home column and amount in the slot
                    ' column. The text is converted by the DataRow to each column's type.
                    dsNewRow("" + DVAR + "") = (purchaseReader.Item("TOTAL")).ToString
                    ' For the home slot, DVAR and varName can name the same column, in which case
                    ' amount replaces TOTAL in that column.
                    dsNewRow("" + varName + "") = (purchaseReader.Item("amount")).ToString
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                Loop
                myConnectea.Close()
                sqlComp.Dispose()
                purchaseReader.Dispose()
                myConnectea.Dispose()


                Dim myConnectrp As New MySqlConnection(ConnStr)
                Dim sqlComb As New MySqlCommand
                sqlComb.Connection = myConnectrp
                sqlComb.Parameters.AddWithValue("@termid", ctermid.Text)
                sqlComb.Parameters.AddWithValue("@descr", currencySymbol)
                sqlComb.Parameters.AddWithValue("@sdate", fstartdate)
                sqlComb.Parameters.AddWithValue("@edate", fenddate)
                ' Reversed purchases are listed as their own rows with their original TOTAL and
                ' amount. Nothing here changes their sign.
                sqlComb.CommandText = "SELECT * FROM PURCHASE_TRANSACTION_CURRENCY WHERE " + " STATUS ='Reversed' and termid=@termid AND Tcurrency =@descr and Tdate >=@sdate and Tdate <=@edate"
                If myConnectrp.State = ConnectionState.Closed Then
                    myConnectrp.Open()
                End If
                Dim reversedPurchaseReader As MySqlDataReader = sqlComb.ExecuteReader
                Do While reversedPurchaseReader.Read
                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = (reversedPurchaseReader.Item("TDATE")).ToString
                    dsNewRow("Trans") = "Reversed Purchases"
                    dsNewRow("INVOICENO") = (reversedPurchaseReader.Item("INVOICE_NO")).ToString
                    dsNewRow("custname") = (reversedPurchaseReader.Item("custname")).ToString
                    dsNewRow("" + DVAR + "") = (reversedPurchaseReader.Item("TOTAL")).ToString
                    dsNewRow("" + varName + "") = (reversedPurchaseReader.Item("amount")).ToString
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                Loop
                myConnectrp.Close()
                sqlComb.Dispose()
                reversedPurchaseReader.Dispose()
                myConnectrp.Dispose()


                Dim myConnecteba As New MySqlConnection(ConnStr)
                Dim sqlComa As New MySqlCommand
                sqlComa.Connection = myConnecteba
                sqlComa.Parameters.AddWithValue("@termid", ctermid.Text)
                sqlComa.Parameters.AddWithValue("@descr", currencySymbol)
                sqlComa.Parameters.AddWithValue("@sdate", fstartdate)
                sqlComa.Parameters.AddWithValue("@edate", fenddate)
                ' Only ACTIVE sales are labelled "Less sales". Reversed sales follow in a separate
                ' query.
                sqlComa.CommandText = "SELECT * FROM sales_TRANSACTION_CURRENCY WHERE " + " STATUS = 'ACTIVE' and termid=@termid AND Tcurrency =@descr and Tdate >=@sdate AND Tdate <= @edate"
                If myConnecteba.State = ConnectionState.Closed Then
                    myConnecteba.Open()
                End If
                Dim salesReader As MySqlDataReader = sqlComa.ExecuteReader
                Do While salesReader.Read
                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = (salesReader.Item("TDATE")).ToString
                    dsNewRow("Trans") = "Less sales"
                    dsNewRow("INVOICENO") = (salesReader.Item("INVOICE_NO")).ToString
                    dsNewRow("custname") = (salesReader.Item("custname")).ToString
                    dsNewRow("" + DVAR + "") = (salesReader.Item("TOTAL")).ToString
                    dsNewRow("" + varName + "") = (salesReader.Item("amount")).ToString
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                Loop
                myConnecteba.Close()
                sqlComa.Dispose()
                salesReader.Dispose()
                myConnecteba.Dispose()

                Dim myConnectebz As New MySqlConnection(ConnStr)
                Dim sqlCombz As New MySqlCommand
                sqlCombz.Connection = myConnectebz
                sqlCombz.Parameters.AddWithValue("@termid", ctermid.Text)
                sqlCombz.Parameters.AddWithValue("@descr", currencySymbol)
                sqlCombz.Parameters.AddWithValue("@sdate", fstartdate)
                sqlCombz.Parameters.AddWithValue("@edate", fenddate)
                ' Same filters as the active sales query except for the status. The rows are
                ' labelled "Reversed sales".
                sqlCombz.CommandText = "SELECT * FROM sales_TRANSACTION_CURRENCY WHERE " + " STATUS = 'Reversed' and termid=@termid AND Tcurrency =@descr and Tdate >=@sdate AND Tdate <= @edate"
                If myConnectebz.State = ConnectionState.Closed Then
                    myConnectebz.Open()
                End If
                Dim reversedSalesReader As MySqlDataReader = sqlCombz.ExecuteReader
                Do While reversedSalesReader.Read
                    dsNewRow = Pcurrtrans.purch.NewRow()
                    dsNewRow("TDATE") = (reversedSalesReader.Item("TDATE")).ToString
                    dsNewRow("Trans") = "Reversed sales"
                    dsNewRow("INVOICENO") = (reversedSalesReader.Item("INVOICE_NO")).ToString
                    dsNewRow("custname") = (reversedSalesReader.Item("custname")).ToString
                    dsNewRow("" + DVAR + "") = (reversedSalesReader.Item("TOTAL")).ToString
                    dsNewRow("" + varName + "") = (reversedSalesReader.Item("amount")).ToString
                    Pcurrtrans.purch.Rows.Add(dsNewRow)
                Loop
                myConnectebz.Close()
                sqlCombz.Dispose()
                reversedSalesReader.Dispose()
                myConnectebz.Dispose()

            End If


            ' Decrementing last makes slot 1 the final pass, and the loop ends when cc reaches 0.
            cc -= 1
        End While
        ' The viewer is made visible and refreshed only once, after every slot has set its
        ' parameters and appended its rows.
        Reportdaily.Visible = True
        Reportdaily.RefreshReport()

    End Sub
End Class
