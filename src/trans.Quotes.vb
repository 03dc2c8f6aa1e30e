' Quotes currency purchases and sales for the trading form, and sets up the account fields for the
' chosen transaction type. When either foreign-amount box loses focus, the matching routine reads
' the currency's MCURRENCY row and picks the buy or sell rate column for the transaction type. It
' then applies an optional dealer rate that must lie within the currency's rate-lock band, and
' fills amount, commission, VAT, total and a total rounded to 0.05. A COMSTRUCT band that matches
' the amount replaces the percentage commission with a flat fee. Both routines share the class
' fields curcur and pformat, and their rate labels read mbstart.opcur, which transtype refreshes
' from the till account.
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports MySql.Data.Types
Partial Public Class trans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prices a purchase of the amount in pforeign at the pcurrency buy rate. It calls handcash
    ''' first and ends with the rounded payout in prnded and the rounding step in pfigure. For cash
    ''' deals close to the till balance, it also puts in signal how much foreign currency the cash
    ''' covers.
    ''' </summary>
    Private Sub pfcode()
        Dim storedRate, srate2, rate, discount, commRate, highestRate, lowestRate, dcamount, shownRate As Decimal
        Dim Lbrate As Decimal
        Dim mysqlconn As New MySqlConnection(mysqldb.ConnStr)
        Dim command As New MySqlCommand
        Dim bandCmd As MySqlCommand
        Dim bandConn As MySqlConnection
        Dim bandReader As MySqlDataReader
        Dim roundingDiff, roundedTotal, Bcomm As Decimal
        command.Connection = mysqlconn
        Dim currencyReader As MySqlDataReader
        Dim mysqlconnection As New MySqlConnection(mysqldb.ConnStr)
        Dim sqlcommand As New MySqlCommand
        Dim Brate1, Brate2, Brate3, Brate4, Dlockrnge As Decimal
        Dim Srate1, Srate4, Srate3 As Decimal
        Dim vat, vatPercent As Decimal

        sqlcommand.Connection = mysqlconnection
        handcash()
        ' curcur is a class field, not a local, so the chosen symbol stays set on the form after
        ' this quote.
        curcur = pcurrency.Text
        Dim consql As New MySqlConnection(mysqldb.ConnStr)
        Dim currencyCmd As New MySqlCommand
        currencyCmd.Connection = consql
        currencyCmd.CommandText = "SELECT * FROM MCURRENCY WHERE CURRENCY_SYMBOL = @cur "
        currencyCmd.Parameters.AddWithValue("@cur", curcur)
        If consql.State = ConnectionState.Closed Then
            consql.Open()
        End If

        ' Rates stay zero and the format false when no MCURRENCY row matches, and the last row
        ' wins when several do. A NULL column reads as an empty string, and its conversion to
        ' Decimal throws.
        pformat = False
        currencyReader = currencyCmd.ExecuteReader
        While currencyReader.Read


            pformat = currencyReader("format").ToString
            Brate1 = currencyReader("Brate1").ToString
            Brate2 = currencyReader("Brate2").ToString
            Brate3 = currencyReader("Brate3").ToString
            Brate4 = currencyReader("Brate4").ToString

            Srate1 = currencyReader("srate1").ToString
            srate2 = currencyReader("srate2").ToString
            Srate3 = currencyReader("srate3").ToString
            Srate4 = currencyReader("srate4").ToString
            vatPercent = currencyReader("VAT_PERCENT").ToString
            Dlockrnge = currencyReader("ratelock").ToString
            commRate = currencyReader("commission").ToString
            Bcomm = currencyReader("Bcommission").ToString

        End While
        consql.Close()
        currencyReader.Dispose()
        consql.Dispose()

        ' When format is true, the stored rate is quoted as foreign units per one local unit, so
        ' Lbrate (local per foreign unit) is its reciprocal; for example, a stored 0.8 gives 1.25.
        ' Cheque uses Brate2, DIRECT BANK DEPOSIT uses Brate4, BRANCH TRANSFER uses Brate3 and
        ' every other type uses Brate1. A zero stored rate makes the Decimal division throw.
        If pformat = True Then
            If transaction_type.Text = "Cheque" Then
                Lbrate = 1 / Brate2
                storedRate = Brate2
                shownRate = Math.Round(Brate2, 4)
            ElseIf transaction_type.Text = "DIRECT BANK DEPOSIT" Then
                Lbrate = 1 / Brate4
                storedRate = Brate4
                shownRate = Math.Round(Brate4, 4)
            ElseIf transaction_type.Text = "BRANCH TRANSFER" Then
                Lbrate = 1 / Brate3
                storedRate = Brate3
                shownRate = Math.Round(Brate3, 4)
            Else
                Lbrate = 1 / Brate1
                storedRate = Brate1
                shownRate = Math.Round(Brate1, 4)
            End If
            Lrate.Text = "1 " & mbstart.opcur & "@" & shownRate & " " & curcur
        Else
            If transaction_type.Text = "Cheque" Then
                Lbrate = Brate2
                shownRate = Math.Round(Lbrate, 4)
                storedRate = Brate2
            ElseIf transaction_type.Text = "DIRECT BANK DEPOSIT" Then
                Lbrate = Brate4
                shownRate = Math.Round(Lbrate, 4)
                storedRate = Brate4
            ElseIf transaction_type.Text = "BRANCH TRANSFER" Then
                Lbrate = Brate3
                shownRate = Math.Round(Lbrate, 4)
                storedRate = Brate3
            Else
                Lbrate = Brate1
                shownRate = Math.Round(Lbrate, 4)
                storedRate = Brate1
            End If

            Lrate.Text = "1 " & curcur & "@" & shownRate & mbstart.opcur
        End If

        rate = 0
        ' A typed dealer rate must stay within ratelock percent either side of the stored rate, in
        ' the table's own quoting form. For example, a stored 1.50 with ratelock 2 allows 1.47 to
        ' 1.53. Out of range, the box is reset to 0 and the table rate is used.
        If Val(pdisc_rate.Text) = 0 Then
            rate = Lbrate
        Else
            rate = Val(pdisc_rate.Text)
            Dlockrnge = Dlockrnge * 0.01
            highestRate = Val(storedRate) + (Val(storedRate) * Dlockrnge)
            lowestRate = Val(storedRate) - (Val(storedRate) * Dlockrnge)
            If rate > highestRate Or rate < lowestRate Then
                MsgBox("Check your discount margin " & lowestRate & " to " & highestRate)
                pdisc_rate.Text = 0
                rate = Lbrate
            End If
        End If
        ' An accepted dealer rate then replaces the table rate, inverted when format is true so it
        ' matches Lbrate's local-per-foreign form.
        If Val(pdisc_rate.Text) > 0 Then
            If pformat = True Then
                rate = 1 / Val(pdisc_rate.Text)
            Else
                rate = Val(pdisc_rate.Text)
            End If
        End If

        ' The percentage comes from Bcommission, overwriting the commission column read above;
        ' both percentages become fractions here.
        commRate = Bcomm * 0.01
        vat = vatPercent * 0.01
        ' With hcav set, pforeign times rate is what the customer takes home, and the amount is
        ' grossed up so that amount minus commission minus VAT on the commission gives it back.
        ' For example, 100 at 1.5 is 150; with 2% commission and 10% VAT the divisor is 0.978,
        ' giving about 153.37, commission 3.07 and VAT 0.31. Otherwise the converted value is the
        ' gross and the fees come out of it.
        If mbstart.hcav = True Then
            ptotalpaid.Text = Val(pforeign.Text) * rate
            pamount.Text = Val(ptotalpaid.Text) / (1 - commRate - (commRate * vat))
            pcommission.Text = Val(pamount.Text) * commRate
            pvat.Text = Val(pcommission.Text) * vat
        Else
            pamount.Text = Val(pforeign.Text) * rate
            pcommission.Text = Val(pamount.Text) * commRate
            pvat.Text = Val(pcommission.Text) * vat
            ptotalpaid.Text = Math.Round(Val(pamount.Text) - Val(pvat.Text) - Val(pcommission.Text), 2)

        End If
        bandConn = New MySqlConnection(mysqldb.ConnStr)
        bandCmd = New MySqlCommand
        bandCmd.Connection = bandConn
        ' A COMSTRUCT band whose cFROM to cTO range holds the amount overrides the percentage
        ' commission with its flat com value, and VAT is redone on it. With several matches the
        ' last row read wins; with none the percentage result stays. The band is looked up only
        ' when the Bcommission percentage is above zero.
        If commRate > 0 Then
            bandCmd = New MySqlCommand("SELECT * FROM COMSTRUCT WHERE cFROM <= @amt and cTO >= @amt ", bandConn)
            bandCmd.Parameters.AddWithValue("@amt", Val(pamount.Text))
            If bandConn.State = ConnectionState.Closed Then
                bandConn.Open()
            End If
            bandReader = bandCmd.ExecuteReader
            While bandReader.Read
                pcommission.Text = bandReader("com").ToString
                pvat.Text = Val(pcommission.Text) * vat
            End While
            bandConn.Close()
            bandReader.Dispose()
            bandConn.Dispose()
        End If
        ' Each field is rounded to cents and the payout is rebuilt from them, so in hcav mode a
        ' band fee moves the total paid away from pforeign times rate.
        pamount.Text = Math.Round(Val(pamount.Text), 2)
        pcommission.Text = Math.Round(Val(pcommission.Text), 2)
        pvat.Text = Math.Round(Val(pvat.Text), 2)
        ptotalpaid.Text = Math.Round(Val(pamount.Text) - Val(pvat.Text) - Val(pcommission.Text), 2)
        ' Rounds the payout to the nearest 0.05 and keeps the signed change in pfigure. For
        ' example, 123.47 gives 2469.4, rounded to 2469, so 123.45 and a difference of -0.02.
        ' Math.Round sends exact halves to the even neighbour.
        roundedTotal = Math.Round(20 * Val(ptotalpaid.Text), 0) / 20
        roundingDiff = Math.Round(20 * (roundedTotal - Val(ptotalpaid.Text)), 3) / 20
        pfigure.Text = roundingDiff
        ' When rounding went down by at least 0.0061, the payout steps up one 0.05 unit, so the
        ' customer gets the more. For example, 123.47 would round to 123.45 and becomes 123.50.
        If mbstart.srndstyl = "More to customer" Then
            If roundingDiff <= -0.0061 Or roundingDiff >= 0.1 Then
                roundedTotal = roundedTotal + 0.05
                pfigure.Text = roundingDiff + 0.05
            End If
        End If
        prnded.Text = Format((roundedTotal), "0.00")
        ' Only the type text "cash" is checked against cash on hand. The routine stops after
        ' prnded is already filled, so signal keeps its previous text.
        If transaction_type.Text = "cash" And (Val(ptotalpaid.Text) > Val(cash.Text)) Then
            MsgBox("cash at hand less")
            Exit Sub
        End If

        ' 0.5 / 5 is a margin of 0.1. When the cash field is below the rounded payout plus 0.1,
        ' signal shows the foreign amount the cash buys, which is cash divided by the
        ' local-per-foreign rate; for example, 300 at 1.5 gives 200.
        If Val(cash.Text) < Val(prnded.Text) + ((0.5 / 5)) And transaction_type.Text = "cash" Then
            signal.Text = "You can only buy " & curcur & (Val(cash.Text) / rate)
        Else
            signal.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Enter moves focus to the dealer rate box, which makes pforeign lose focus and so runs
    ''' pfcode.
    ''' </summary>
    Private Sub pforeign_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles pforeign.KeyPress
        If e.KeyChar = ChrW(13) Then
            pdisc_rate.Select()
        End If
    End Sub
    ''' <summary>
    ''' Every loss of focus recomputes the whole quote, database reads included.
    ''' </summary>
    Private Sub pforeign_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles pforeign.LostFocus
        pfcode()
    End Sub
    ''' <summary>
    ''' Prices a sale of the amount in sforeign at the scurrency sell rates, following pfcode's
    ''' steps with these differences: it calls fhandcash, takes the commission column as the
    ''' percentage, and adds the fees to the amount instead of taking them out. It fills lrates,
    ''' samount, scommission, svat, stotalreceived, sfigure and srnded.
    ''' </summary>
    Private Sub salescode()
        Dim marup, srate2, srate4, srate3, shownRate, commision As Decimal
        Dim Lbrate, rate As Decimal
        Dim mysqlconn As New MySqlConnection(mysqldb.ConnStr)
        Dim Dscommand As New MySqlCommand

        curcur = scurrency.Text
        Dscommand.Connection = mysqlconn
        Dim mysqlconnection As New MySqlConnection(mysqldb.ConnStr)
        Dim sqlcommand As New MySqlCommand
        fhandcash()
        sqlcommand.Connection = mysqlconnection
        sqlcommand = New MySqlCommand("SELECT * FROM MCURRENCY WHERE CURRENCY_SYMBOL = @cur ", mysqlconnection)
        sqlcommand.Parameters.AddWithValue("@cur", curcur)
        If mysqlconnection.State = ConnectionState.Closed Then
            mysqlconnection.Open()
        End If
        Dim currencyReader As MySqlDataReader
        currencyReader = sqlcommand.ExecuteReader
        Dim brate1, brate2, brate3, brate4, dlockrnge, Dmark, vat As Decimal
        Dim srate1 As Decimal

        ' The lookup behaves as in the purchase: with no matching row the rates stay zero and
        ' format false, the last matching row wins, and a NULL column fails conversion.
        pformat = False
        While currencyReader.Read

            pformat = currencyReader("format").ToString
            brate1 = currencyReader("Brate1").ToString
            brate2 = currencyReader("Brate2").ToString
            brate3 = currencyReader("Brate3").ToString
            brate4 = currencyReader("Brate4").ToString

            srate1 = currencyReader("srate1").ToString
            srate2 = currencyReader("srate2").ToString
            srate3 = currencyReader("srate3").ToString
            srate4 = currencyReader("srate4").ToString
            vat = currencyReader("VAT_PERCENT").ToString
            dlockrnge = currencyReader("ratelock").ToString
            commision = currencyReader("commission").ToString
        End While
        mysqlconnection.Close()
        currencyReader.Dispose()
        mysqlconnection.Dispose()

        ' Cheque takes srate2, DIRECT BANK DEPOSIT takes srate4, BRANCH TRANSFER takes srate3 and
        ' any other type takes srate1, inverted into Lbrate when format is true. rate keeps the
        ' stored value for the rate-lock band below.
        If pformat = True Then
            If transaction_type.Text = "Cheque" Then
                Lbrate = 1 / srate2
                rate = srate2
                shownRate = Math.Round(srate2, 4)
            ElseIf transaction_type.Text = "DIRECT BANK DEPOSIT" Then
                Lbrate = 1 / srate4
                rate = srate4
                shownRate = Math.Round(srate4, 4)
            ElseIf transaction_type.Text = "BRANCH TRANSFER" Then
                Lbrate = 1 / srate3
                rate = srate3
                shownRate = Math.Round(srate3, 4)
            Else
                Lbrate = 1 / srate1
                rate = srate1
                shownRate = Math.Round(srate1, 4)
            End If
            lrates.Text = "1 " & mbstart.opcur & "@" & shownRate & " " & curcur
        Else
            If transaction_type.Text = "Cheque" Then
                Lbrate = srate2
                shownRate = Math.Round(Lbrate, 4)
                rate = srate2
            ElseIf transaction_type.Text = "DIRECT BANK DEPOSIT" Then
                Lbrate = srate4
                shownRate = Math.Round(Lbrate, 4)
                rate = srate4
            ElseIf transaction_type.Text = "BRANCH TRANSFER" Then
                Lbrate = srate3
                shownRate = Math.Round(Lbrate, 4)
                rate = srate3
            Else
                Lbrate = srate1
                shownRate = Math.Round(Lbrate, 4)
                rate = srate1
            End If
            lrates.Text = "1 " & curcur & "@" & shownRate & mbstart.opcur
        End If

        Dim appliedRate, commRate, vatRate, dcamount, highestRate, lowestRate As Decimal
        appliedRate = 0
        ' This is the same dealer-rate check as the purchase, with the band built around the
        ' stored sell rate.
        If Val(sdisc_rate.Text) = 0 Then
            appliedRate = Lbrate
        Else
            appliedRate = Val(sdisc_rate.Text)
            dlockrnge = dlockrnge * 0.01
            highestRate = Val(rate) + (Val(rate) * dlockrnge)
            lowestRate = Val(rate) - (Val(rate) * dlockrnge)
            If appliedRate > highestRate Or appliedRate < lowestRate Then
                MsgBox("Check your discount margin " & lowestRate & " to " & highestRate)
                sdisc_rate.Text = 0
                appliedRate = Lbrate
            End If
        End If
        If Val(sdisc_rate.Text) > 0 Then
            If pformat = True Then
                appliedRate = 1 / Val(sdisc_rate.Text)
            Else
                appliedRate = Val(sdisc_rate.Text)
            End If
        End If

        commRate = commision * 0.01
        vatRate = vat * 0.01
        ' With hcav set, sforeign times the rate is the total the customer pays, and the net
        ' amount is that total divided by 1 plus commission plus VAT on the commission. For
        ' example, 150 with 2% and 10% gives 150 / 1.022, about 146.77, with commission 2.94 and
        ' VAT 0.29. Otherwise the fees are added on top, with the amount rounded to cents and the
        ' fees to four places.
        If mbstart.hcav = True Then
            stotalreceived.Text = Val(sforeign.Text) * appliedRate
            samount.Text = Val(stotalreceived.Text) / (1 + commRate + (commRate * vatRate))
            scommission.Text = Val(samount.Text) * commRate
            svat.Text = Val(scommission.Text) * vatRate
        Else
            samount.Text = Math.Round(Val(sforeign.Text) * appliedRate, 2)
            scommission.Text = Math.Round(Val(samount.Text) * commRate, 4)
            svat.Text = Math.Round(Val(scommission.Text) * vatRate, 4)
            stotalreceived.Text = Math.Round(Val(samount.Text) + Val(svat.Text) + Val(scommission.Text), 2)
        End If
        ' A matching COMSTRUCT band replaces the commission with its flat com value, and the total
        ' is rebuilt inside the loop, so the last matching row decides it.
        If commRate > 0 Then
            Dim bandReader As MySqlDataReader
            Dim bandConn As New MySqlConnection(mysqldb.ConnStr)
            Dim bandCmd As New MySqlCommand
            bandCmd.Connection = bandConn
            bandCmd = New MySqlCommand("SELECT * FROM COMSTRUCT WHERE cFROM <= @amt and cTO >= @amt ", bandConn)
            bandCmd.Parameters.AddWithValue("@amt", Val(samount.Text))
            If bandConn.State = ConnectionState.Closed Then
                bandConn.Open()
            End If
            bandReader = bandCmd.ExecuteReader
            While bandReader.Read
                scommission.Text = bandReader("com").ToString
                svat.Text = Val(scommission.Text) * vatRate
                stotalreceived.Text = Math.Round(Val(samount.Text) + Val(svat.Text) + Val(scommission.Text), 2)
            End While
            bandConn.Close()
            bandReader.Dispose()
            bandConn.Dispose()
        End If

        ' Rounding each field to cents before summing keeps stotalreceived equal to the sum of the
        ' figures shown.
        samount.Text = Math.Round(Val(samount.Text), 2)
        scommission.Text = Math.Round(Val(scommission.Text), 2)
        svat.Text = Math.Round(Val(svat.Text), 2)
        stotalreceived.Text = Math.Round(Val(samount.Text) + Val(svat.Text) + Val(scommission.Text), 2)

        Dim roundingDiff As Decimal
        Dim roundedTotal As Decimal
        ' The same five-cent rounding as purchases. Under "More to customer", a rounding up of
        ' 0.0061 or more steps the amount received down one 0.05 unit instead.
        roundedTotal = Math.Round(20 * Val(stotalreceived.Text), 0) / 20
        roundingDiff = Math.Round(20 * (roundedTotal - Val(stotalreceived.Text)), 3) / 20
        sfigure.Text = roundingDiff
        ' For example, a total of 80.03 rounds to 80.05, a difference of 0.02, so under that style
        ' 80.00 is shown and sfigure holds -0.03.
        If mbstart.srndstyl = "More to customer" Then
            If roundingDiff >= 0.0061 Or roundingDiff <= -0.1 Then
                roundedTotal = roundedTotal - 0.05
                sfigure.Text = roundingDiff - 0.05
            End If
        End If
        srnded.Text = Format((roundedTotal), "0.00")
        ' For cash sales the foreign amount typed is compared with the cash field. Every output
        ' field is already filled when the message shows, so Exit Sub skips nothing further.
        If transaction_type.Text = "cash" And (Val(sforeign.Text) > Val(cash.Text)) Then
            MsgBox("cash at hand less")
            Exit Sub
        End If

    End Sub
    ''' <summary>
    ''' Enter moves focus to the sale dealer rate box, which makes sforeign lose focus and runs
    ''' salescode.
    ''' </summary>
    Private Sub sforeign_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles sforeign.KeyPress
        If e.KeyChar = ChrW(13) Then
            sdisc_rate.Select()
        End If
    End Sub
    Private Sub sforeign_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles sforeign.LostFocus
        salescode()
    End Sub
    ''' <summary>
    ''' Reads the till currency and sets up the account fields for the transaction type.
    ''' mbstart.opcur takes acur from the account named Local currency @ till; with several such
    ''' rows it takes the last, and with none it stays as it was.
    ''' </summary>
    Private Sub transtype()
        Dim mysqlconn As New MySqlConnection(mysqldb.ConnStr)
        Dim command As New MySqlCommand
        Dim Dsreader As MySqlDataReader
        command.Connection = mysqlconn
        command.CommandText = "SELECT * FROM accts WHERE name='Local currency @ till'"
        If mysqlconn.State = ConnectionState.Closed Then
            mysqlconn.Open()
        End If
        Dsreader = command.ExecuteReader
        While Dsreader.Read
            mbstart.opcur = Dsreader("acur").ToString
        End While
        command.Dispose()
        mysqlconn.Close()
        Dsreader.Dispose()
        mysqlconn.Dispose()
        ' Cash deals hide the account pickers and show the customer's count in the restricted
        ' period with the remaining allowance, mbstart.custlims minus custqty. For example, a
        ' limit of 5 with 3 used shows 2 in both S2 and CUSTLIM.
        If transaction_type.Text = "cash" Then
            S1.Text = "Purchases within restricted Period :" & custqty
            S2.Text = txtcustame.Text & "  restricted limit is " & mbstart.custlims - custqty
            S1.Visible = True
            S2.Visible = True
            accts.Visible = False
            accts1.Visible = False
            CUSTLIM.Text = mbstart.custlims - custqty
            accts.Text = "Foreign currency"
            accts1.Text = "Local currency @ till"
        Else
            S1.Visible = True
            S2.Visible = True
            S1.Text = " Foreign currency account"
            S2.Text = "Local currency account"
            accts.Visible = True
            accts1.Visible = True
            Dim cb As MySqlCommandBuilder
            Dim cb2 As MySqlCommandBuilder
            Dim conSql As New MySqlConnection(mysqldb.ConnStr)
            Dim cmSql As New MySqlCommand
            cmSql.Connection = conSql
            If conSql.State = ConnectionState.Closed Then
                conSql.Open()
            End If
            ' Both tables are cleared before filling, so switching types repeatedly does not stack
            ' duplicate names.
            ACCTDST.accts1.Clear()
            ACCTDST.accts.Clear()

            ' accts1 gets asset accounts in the till currency, and accts gets every account in any
            ' other currency. Both queries bind opcur as just read, and the shared sql and da
            ' fields are reused for the second fill.
            sql = "SELECT name FROM ACCTS where acur = @cur and cat='Asset'"
            da = New MySqlDataAdapter(sql, conSql)
            da.SelectCommand.Parameters.AddWithValue("@cur", mbstart.opcur)
            cb = New MySqlCommandBuilder(da)
            da.Fill(ACCTDST.accts1)
            cb.Dispose()

            sql = "SELECT name FROM ACCTS where acur <> @cur"
            da = New MySqlDataAdapter(sql, conSql)
            da.SelectCommand.Parameters.AddWithValue("@cur", mbstart.opcur)
            cb2 = New MySqlCommandBuilder(da)
            da.Fill(ACCTDST.accts)
            cb2.Dispose()

            da.Dispose()
            conSql.Close()
            conSql.Dispose()

            ' Both branches preset the pickers to the same two default account names.
            accts.Text = "Foreign currency"
            accts1.Text = "Local currency @ till"
        End If
    End Sub

End Class
