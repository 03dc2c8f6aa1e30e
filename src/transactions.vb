' Saves the currency set up on the form into the MCURRENCY table and keeps the currency tags in
' the accts table in step. save_Click first reads any existing row for the symbol. When the chosen
' rate format differs from the stored one, it inverts that row's eight stored sell and buy rates.
' It then either inserts a new row with a free VAR label or updates the existing row. On update,
' the currency status decides whether the row becomes home, with every rate forced to 1, and the
' transaction type decides which of four rate slots takes the entered rates. Most database steps
' open and close their own connection from mysqldb.ConnStr, and the form is reset for the next
' foreign currency at the end.
Partial Public Class trans
    Inherits System.Windows.Forms.Form

    Private Sub save_Click(sender As Object, e As EventArgs) Handles save.Click
        Dim con As New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr),
        conx, conc As MySql.Data.MySqlClient.MySqlConnection,
        storedBuy3, storedSell1, storedSell3, storedBuy1, storedBuy4, storedSell2, storedBuy2, storedSell4 As Object, enteredSell, enteredLock As Decimal, cmd1 As New MySql.Data.MySqlClient.MySqlCommand, cmdx As MySql.Data.MySqlClient.MySqlCommand, formatText As String, chosenFormat, storedFormat As Boolean, datareader As MySql.Data.MySqlClient.MySqlDataReader, currencyFound As Boolean
        cmd1.Connection = con
        Dim varNumber, enteredBuy As Decimal
        ' The text is converted to Decimal implicitly, so text that is empty or not numeric is
        ' turned back here, before any database work.
        If Not IsNumeric(tsrate.Text) Or Not IsNumeric(tbrate.Text) Or Not IsNumeric(Me.ratelock.Text) Then MsgBox("Enter the rates and the rate lock as numbers") : Exit Sub
        ' The implicit conversions of the three rate boxes cannot fail here because IsNumeric has
        ' already passed. The conversion follows the current culture's number format.
        enteredSell = tsrate.Text
        enteredBuy = tbrate.Text
        enteredLock = Me.ratelock.Text
        ' The format text is compared exactly below. Any wording other than "Forex stock to Local
        ' currency", including an empty box, counts as the other format.
        formatText = trformats.Text
        currencyFound = False
        ' The message box is modal, so the save waits here until the user dismisses it.
        MsgBox(formatText, MsgBoxStyle.Information, "Bforex Accounting edition")

        conx = New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr)
        cmdx = New MySql.Data.MySqlClient.MySqlCommand
        cmdx.Connection = conx
        cmdx = New MySql.Data.MySqlClient.MySqlCommand("SELECT * FROM MCURRENCY WHERE CURRENCY_SYMBOL=@cur", conx)
        ' The symbol is sent as a parameter and matched exactly as typed in tecur. The same text
        ' is the key for every later insert and update.
        cmdx.Parameters.AddWithValue("@cur", tecur.Text)
        If conx.State = ConnectionState.Closed Then
            conx.Open()
        End If
        ' The zero defaults are what the stored rates hold when no row exists. They are only
        ' written back on the update path, which runs only after a row has been read.
        storedSell3 = 0
        storedBuy3 = 0
        storedSell1 = 0
        storedBuy1 = 0
        storedSell2 = 0
        storedBuy2 = 0
        storedSell4 = 0
        storedBuy4 = 0
        datareader = cmdx.ExecuteReader
        ' Only the first row for the symbol is read. currencyFound records whether the currency already
        ' exists and picks insert or update below.
        While datareader.Read
            ' The rates are kept as text in Object variables. Later arithmetic and parameters
            ' convert them through late binding, so their numeric meaning depends on the text the
            ' database returns.
            storedSell3 = datareader.Item("SRATE3").ToString
            storedBuy3 = datareader.Item("BRATE3").ToString
            storedSell1 = datareader.Item("SRATE1").ToString
            storedBuy1 = datareader.Item("BRATE1").ToString
            storedSell2 = datareader.Item("SRATE2").ToString
            storedBuy2 = datareader.Item("BRATE2").ToString
            storedSell4 = datareader.Item("SRATE4").ToString
            storedBuy4 = datareader.Item("BRATE4").ToString
            ' If no row was found, storedFormat stays False.
            storedFormat = datareader.Item("FORMAT")
            currencyFound = True
            Exit While
        End While
        conx.Close()
        datareader.Dispose()
        conx.Dispose()
        cmdx.Dispose()

        ' chosenFormat is the value written to the FORMAT column on both insert and update. It is
        ' compared with storedFormat to decide whether the stored rates must be inverted.
        If formatText = "Forex stock to Local currency" Then
            chosenFormat = False
        Else
            chosenFormat = True
        End If

        'reverse displayed rates before comparision
        If storedFormat = chosenFormat Then

        Else
            ' Each stored rate is replaced by its reciprocal so that the slots this save does not
            ' overwrite match the newly chosen format. For example, a stored SRATE2 of 0.25
            ' becomes 4 and is written back as 4 with the new FORMAT. On the insert path these
            ' values are computed from the zero defaults but never used.
            storedSell1 = 1 / storedSell1
            storedBuy1 = 1 / storedBuy1
            storedSell2 = 1 / storedSell2
            storedBuy2 = 1 / storedBuy2
            storedSell3 = 1 / storedSell3
            storedBuy3 = 1 / storedBuy3
            storedSell4 = 1 / storedSell4
            storedBuy4 = 1 / storedBuy4
        End If

        '''''''''' end of reverse to  camparision pricinciple
        conc = New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr)
        Dim delc As New MySql.Data.MySqlClient.MySqlCommand
        delc.Connection = conc
        ' Rows with an empty symbol are deleted on every save, before the VAR labels in use are
        ' read below.
        delc = New MySql.Data.MySqlClient.MySqlCommand("delete  FROM MCURRENCY WHERE CURRENCY_SYMBOL=''", conc)
        If conc.State = ConnectionState.Closed Then
            conc.Open()
        End If
        delc.ExecuteNonQuery()
        conc.Close()
        conc.Dispose()
        delc.Dispose()
        ' The insert path runs only when no row with this symbol was found. The update path below
        ' runs only when one was found, so exactly one of the two runs per save.
        If currencyFound = False Then
            varNumber = 0
            Dim connx = New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr)
            Dim cmdv As New MySql.Data.MySqlClient.MySqlCommand, datareaderx As MySql.Data.MySqlClient.MySqlDataReader, vars As New List(Of String)
            cmdv.Connection = connx
            If connx.State = ConnectionState.Closed Then
                connx.Open()
            End If
            ' Every row's VAR is collected, so labels held by any currency are avoided, not just
            ' those near the new symbol.
            cmdv.CommandText = "SELECT *  FROM MCURRENCY"
            datareaderx = cmdv.ExecuteReader
            While datareaderx.Read
                ' Labels are lowercased before they are stored, so a stored "VAR2" still blocks
                ' "var2".
                vars.Add(LCase(datareaderx("VAR").ToString))
            End While
            connx.Close()
            datareaderx.Dispose()
            connx.Dispose()
            cmdv.Dispose()
            ' The new row's VAR is the lowest label no currency holds. For example, with var1,
            ' var2 and var4 held the new one gets "var3".
            varNumber = varNumber + 1
            ' The search starts at 1 and stops at the first gap. With no labels held the result is
            ' "var1", and with var1 to var3 held it is "var4".
            Do While vars.Contains("var" & varNumber) : varNumber = varNumber + 1 : Loop
            Dim newVar As String = "var" & varNumber, isHome As Boolean = False

            ' Only the exact text "Local currency" marks a newly inserted row as home. As on the
            ' update path, HOME is cleared on the other rows and the accounts tagged 'Home' or in
            ' mbstart.opcur move to it.
            If tctype.Text = "Local currency" Then isHome = True Else isHome = False

            ' A new row gets the entered sell rate in all four sell slots and the entered buy rate
            ' in all four buy slots, whatever the transaction type. The description is the symbol
            ' itself, and currency_code and Qty_in_stock start at '0000' and '0'.
            sql = "INSERT INTO  MCURRENCY (currency_code,Qty_in_stock,VAR,CURRENCY_SYMBOL,DESCRIPTION,commission,Bcommission,VAT_PERCENT,SRATE1,SRATE2,SRATE3,SRATE4,BRATE1,BRATE2,BRATE3,BRATE4,format,home,ratelock)VALUES('0000','0',@var,@cur,@description,@commission,@bcommission,@vat,@srate,@srate,@srate,@srate,@brate,@brate,@brate,@brate,@format,@home,@ratelock)"
            Dim conz = New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr)
            Dim cmdz As New MySql.Data.MySqlClient.MySqlCommand
            cmdz.Connection = conz
            cmdz.CommandText = sql
            ' The rate lock on insert uses the validated Decimal, while the update statements
            ' below send the ratelock text as typed.
            cmdz.Parameters.AddWithValue("@var", newVar)
            cmdz.Parameters.AddWithValue("@cur", tecur.Text)
            cmdz.Parameters.AddWithValue("@description", tecur.Text)
            cmdz.Parameters.AddWithValue("@commission", tscom.Text)
            cmdz.Parameters.AddWithValue("@bcommission", tbcom.Text)
            cmdz.Parameters.AddWithValue("@vat", tvat.Text)
            cmdz.Parameters.AddWithValue("@srate", enteredSell)
            cmdz.Parameters.AddWithValue("@brate", enteredBuy)
            cmdz.Parameters.AddWithValue("@format", chosenFormat)
            cmdz.Parameters.AddWithValue("@home", isHome)
            cmdz.Parameters.AddWithValue("@ratelock", enteredLock)
            If conz.State = ConnectionState.Closed Then
                conz.Open()
            End If
            cmdz.ExecuteNonQuery()
            ' These steps run on the still-open insert connection, and the insert must come first.
            ' The HOME reset excludes this symbol, so the new row's HOME of 1 survives and every
            ' other row ends with HOME 0.
            If isHome Then
                cmdz = New MySql.Data.MySqlClient.MySqlCommand("UPDATE MCURRENCY SET HOME =0 WHERE CURRENCY_SYMBOL<>@cur", conz)
                cmdz.Parameters.AddWithValue("@cur", tecur.Text)
                cmdz.ExecuteNonQuery()
                cmdz = New MySql.Data.MySqlClient.MySqlCommand("UPDATE accts SET acur =@cur where acur='Home'", conz)
                cmdz.Parameters.AddWithValue("@cur", tecur.Text)
                cmdz.ExecuteNonQuery()
                cmdz = New MySql.Data.MySqlClient.MySqlCommand("UPDATE accts SET acur =@cur where acur=@opcur", conz)
                cmdz.Parameters.AddWithValue("@cur", tecur.Text)
                ' Accounts whose currency equals mbstart.opcur are also moved to the new symbol.
                ' Both account updates are plain equality matches, so accounts already tagged with
                ' another symbol are untouched.
                cmdz.Parameters.AddWithValue("@opcur", mbstart.opcur)
                cmdz.ExecuteNonQuery()
            End If
            conz.Close()
            conz.Dispose()

        End If

        If currencyFound = True Then
            ' Making an existing currency local ignores the entered rates, commissions, VAT, lock
            ' and format. The four steps below only move the home flag, retag accounts and reset
            ' the rates.
            If tctype.Text = "Local currency" Then
                Dim connz = New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr)
                Dim cmdz As New MySql.Data.MySqlClient.MySqlCommand
                cmdz.Connection = connz
                ' HOME is cleared on every row, this one included. The final step below sets it
                ' back to 1 for this symbol, so after the four steps only this symbol's row or
                ' rows are marked home.
                cmdz = New MySql.Data.MySqlClient.MySqlCommand("UPDATE MCURRENCY SET HOME =0", connz)
                If connz.State = ConnectionState.Closed Then
                    connz.Open()
                End If
                cmdz.ExecuteNonQuery()
                connz.Close()
                connz.Dispose()


                Dim connx = New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr)
                Dim cmdh As New MySql.Data.MySqlClient.MySqlCommand
                cmdh.Connection = connx
                ' Accounts still tagged 'Home' take the symbol as their currency, mirroring the
                ' insert path.
                cmdh = New MySql.Data.MySqlClient.MySqlCommand("UPDATE accts SET acur =@cur where acur='Home'", connx)
                cmdh.Parameters.AddWithValue("@cur", tecur.Text)
                If connx.State = ConnectionState.Closed Then
                    connx.Open()
                End If
                cmdh.ExecuteNonQuery()
                connx.Close()
                connx.Dispose()


                Dim connz1 = New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr)
                Dim cmdz1 As New MySql.Data.MySqlClient.MySqlCommand
                cmdz1.Connection = connz1
                ' Accounts tagged with mbstart.opcur move to this symbol too, as on the insert
                ' path.
                cmdz1 = New MySql.Data.MySqlClient.MySqlCommand("UPDATE accts SET acur =@cur where acur=@opcur", connz1)
                cmdz1.Parameters.AddWithValue("@cur", tecur.Text)
                cmdz1.Parameters.AddWithValue("@opcur", mbstart.opcur)
                If connz1.State = ConnectionState.Closed Then
                    connz1.Open()
                End If
                cmdz1.ExecuteNonQuery()
                connz1.Close()
                connz1.Dispose()
                Dim connz2 = New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr)
                Dim cmdz2 As New MySql.Data.MySqlClient.MySqlCommand
                cmdz2.Connection = connz2
                ' All eight rates of the home row are set to 1 regardless of what was typed. This
                ' step must follow the HOME reset above, or the reset would clear this row's flag
                ' again.
                cmdz2 = New MySql.Data.MySqlClient.MySqlCommand("UPDATE MCURRENCY SET SRATE1 =1, SRATE2 =1, SRATE3 =1, SRATE4 =1, BRATE1 =1, BRATE2 =1, BRATE3 =1, HOME =1, BRATE4 =1  WHERE CURRENCY_SYMBOL=@cur ", connz2)
                cmdz2.Parameters.AddWithValue("@cur", tecur.Text)
                If connz2.State = ConnectionState.Closed Then
                    connz2.Open()
                End If
                cmdz2.ExecuteNonQuery()
                connz2.Close()
                connz2.Dispose()

            Else
                ' If either entered rate is exactly 1, the whole non-local update is skipped: no
                ' account retagging and no rate, commission, VAT, lock or format change. For
                ' example, a sell rate of 1 with a buy rate of 0.95 writes nothing. The success
                ' message still appears.
                If enteredSell = 1 Or enteredBuy = 1 Then
                Else
                    Dim connx = New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr)
                    Dim cmdo As New MySql.Data.MySqlClient.MySqlCommand
                    cmdo.Connection = connx
                    ' Accounts tagged 'Home' are retagged with mbstart.opcur before the rate
                    ' update. This happens even when the transaction type matches none of the four
                    ' branches below.
                    cmdo = New MySql.Data.MySqlClient.MySqlCommand("UPDATE accts SET acur =@opcur where acur='Home'", connx)
                    cmdo.Parameters.AddWithValue("@opcur", mbstart.opcur)
                    If connx.State = ConnectionState.Closed Then
                        connx.Open()
                    End If
                    cmdo.ExecuteNonQuery()
                    connx.Close()
                    connx.Dispose()

                    ' Cash writes the entered rates into slot 1 and writes the stored, possibly
                    ' inverted, values back into slots 2 to 4. If the format changed from a stored
                    ' SRATE3 of 0.5, slot 3 is saved as 2. HOME is forced to 0, so a currency
                    ' saved this way stops being home.
                    If tetype.Text = "Cash" Then
                        Dim connr = New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr)
                        Dim cmdr As New MySql.Data.MySqlClient.MySqlCommand
                        cmdr.Connection = connr
                        cmdr = New MySql.Data.MySqlClient.MySqlCommand("UPDATE MCURRENCY SET SRATE1 =@srate1," & " BRATE1 =@brate1," & " BRATE2 =@brate2," & " SRATE2 =@srate2," & " BRATE3 =@brate3," & " SRATE3 =@srate3," & " BRATE4 =@brate4," & " SRATE4 =@srate4," & " COMMISSION =@commission," & " BCOMMISSION =@bcommission," & " vat_percent =@vat," & " ratelock =@ratelock," & " Format =@format," & " HOME =0" & " WHERE CURRENCY_SYMBOL=@cur", connr)
                        cmdr.Parameters.AddWithValue("@srate1", enteredSell)
                        cmdr.Parameters.AddWithValue("@brate1", enteredBuy)
                        cmdr.Parameters.AddWithValue("@brate2", storedBuy2)
                        cmdr.Parameters.AddWithValue("@srate2", storedSell2)
                        cmdr.Parameters.AddWithValue("@brate3", storedBuy3)
                        cmdr.Parameters.AddWithValue("@srate3", storedSell3)
                        cmdr.Parameters.AddWithValue("@brate4", storedBuy4)
                        cmdr.Parameters.AddWithValue("@srate4", storedSell4)
                        cmdr.Parameters.AddWithValue("@commission", tscom.Text)
                        cmdr.Parameters.AddWithValue("@bcommission", tbcom.Text)
                        cmdr.Parameters.AddWithValue("@vat", tvat.Text)
                        cmdr.Parameters.AddWithValue("@ratelock", Me.ratelock.Text)
                        cmdr.Parameters.AddWithValue("@format", chosenFormat)
                        cmdr.Parameters.AddWithValue("@cur", tecur.Text)
                        If connr.State = ConnectionState.Closed Then
                            connr.Open()
                        End If
                        cmdr.ExecuteNonQuery()
                        connr.Close()
                        connr.Dispose()

                    End If

                    ' Cheque uses slot 2 for the entered rates and writes the other slots back
                    ' from the stored values. The other columns are handled the same way as in the
                    ' Cash branch.
                    If tetype.Text = "Cheque" Then
                        Dim connr = New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr)
                        Dim cmdr As New MySql.Data.MySqlClient.MySqlCommand
                        cmdr.Connection = connr
                        cmdr = New MySql.Data.MySqlClient.MySqlCommand("UPDATE MCURRENCY SET SRATE2 =@srate2," & " COMMISSION =@commission," & " BRATE2 =@brate2," & " BRATE1 =@brate1," & " SRATE1 =@srate1," & " BRATE3 =@brate3," & " SRATE3 =@srate3," & " BRATE4 =@brate4," & " SRATE4 =@srate4," & " BCOMMISSION =@bcommission," & " vat_percent =@vat," & " ratelock =@ratelock," & " Format =@format," & " HOME =0" & " WHERE CURRENCY_SYMBOL=@cur", connr)
                        cmdr.Parameters.AddWithValue("@srate2", enteredSell)
                        cmdr.Parameters.AddWithValue("@commission", tscom.Text)
                        cmdr.Parameters.AddWithValue("@brate2", enteredBuy)
                        cmdr.Parameters.AddWithValue("@brate1", storedBuy1)
                        cmdr.Parameters.AddWithValue("@srate1", storedSell1)
                        cmdr.Parameters.AddWithValue("@brate3", storedBuy3)
                        cmdr.Parameters.AddWithValue("@srate3", storedSell3)
                        cmdr.Parameters.AddWithValue("@brate4", storedBuy4)
                        cmdr.Parameters.AddWithValue("@srate4", storedSell4)
                        cmdr.Parameters.AddWithValue("@bcommission", tbcom.Text)
                        cmdr.Parameters.AddWithValue("@vat", tvat.Text)
                        cmdr.Parameters.AddWithValue("@ratelock", Me.ratelock.Text)
                        cmdr.Parameters.AddWithValue("@format", chosenFormat)
                        cmdr.Parameters.AddWithValue("@cur", tecur.Text)
                        If connr.State = ConnectionState.Closed Then
                            connr.Open()
                        End If
                        cmdr.ExecuteNonQuery()
                        connr.Close()
                        connr.Dispose()
                    End If

                    ' Branch Transfer puts the entered rates in slot 3 and keeps slots 1, 2 and 4
                    ' from the stored values, again with HOME set to 0.
                    If tetype.Text = "Branch Transfer" Then
                        Dim connr = New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr)
                        Dim cmdr As New MySql.Data.MySqlClient.MySqlCommand
                        cmdr.Connection = connr
                        cmdr = New MySql.Data.MySqlClient.MySqlCommand("UPDATE MCURRENCY SET SRATE3 =@srate3," & " COMMISSION =@commission," & " BRATE3 =@brate3," & " BRATE2 =@brate2," & " SRATE2 =@srate2," & " BRATE1 =@brate1," & " SRATE1 =@srate1," & " BRATE4 =@brate4," & " SRATE4 =@srate4," & " BCOMMISSION =@bcommission," & " vat_percent =@vat," & " ratelock =@ratelock," & " Format =@format," & " HOME =0" & " WHERE CURRENCY_SYMBOL=@cur", connr)
                        cmdr.Parameters.AddWithValue("@srate3", enteredSell)
                        cmdr.Parameters.AddWithValue("@commission", tscom.Text)
                        cmdr.Parameters.AddWithValue("@brate3", enteredBuy)
                        cmdr.Parameters.AddWithValue("@brate2", storedBuy2)
                        cmdr.Parameters.AddWithValue("@srate2", storedSell2)
                        cmdr.Parameters.AddWithValue("@brate1", storedBuy1)
                        cmdr.Parameters.AddWithValue("@srate1", storedSell1)
                        cmdr.Parameters.AddWithValue("@brate4", storedBuy4)
                        cmdr.Parameters.AddWithValue("@srate4", storedSell4)
                        cmdr.Parameters.AddWithValue("@bcommission", tbcom.Text)
                        cmdr.Parameters.AddWithValue("@vat", tvat.Text)
                        cmdr.Parameters.AddWithValue("@ratelock", Me.ratelock.Text)
                        cmdr.Parameters.AddWithValue("@format", chosenFormat)
                        cmdr.Parameters.AddWithValue("@cur", tecur.Text)
                        If connr.State = ConnectionState.Closed Then
                            connr.Open()
                        End If
                        cmdr.ExecuteNonQuery()
                        connr.Close()
                        connr.Dispose()
                    End If

                    ' Direct Bank Transfer puts the entered rates in slot 4. The four type texts
                    ' are compared exactly and are mutually exclusive, so at most one branch runs.
                    ' Any other text leaves the currency row unchanged.
                    If tetype.Text = "Direct Bank Transfer" Then
                        Dim connr = New MySql.Data.MySqlClient.MySqlConnection(mysqldb.ConnStr)
                        Dim cmdr As New MySql.Data.MySqlClient.MySqlCommand
                        cmdr.Connection = connr
                        cmdr = New MySql.Data.MySqlClient.MySqlCommand("UPDATE MCURRENCY SET SRATE4 =@srate4," & " COMMISSION =@commission," & " BRATE4 =@brate4," & " BRATE2 =@brate2," & " SRATE2 =@srate2," & " BRATE3 =@brate3," & " SRATE3 =@srate3," & " BRATE1 =@brate1," & " SRATE1 =@srate1," & " BCOMMISSION =@bcommission," & " vat_percent =@vat," & " ratelock =@ratelock," & " Format =@format," & " HOME =0" & " WHERE CURRENCY_SYMBOL=@cur", connr)
                        cmdr.Parameters.AddWithValue("@srate4", enteredSell)
                        cmdr.Parameters.AddWithValue("@commission", tscom.Text)
                        cmdr.Parameters.AddWithValue("@brate4", enteredBuy)
                        cmdr.Parameters.AddWithValue("@brate2", storedBuy2)
                        cmdr.Parameters.AddWithValue("@srate2", storedSell2)
                        cmdr.Parameters.AddWithValue("@brate3", storedBuy3)
                        cmdr.Parameters.AddWithValue("@srate3", storedSell3)
                        cmdr.Parameters.AddWithValue("@brate1", storedBuy1)
                        cmdr.Parameters.AddWithValue("@srate1", storedSell1)
                        cmdr.Parameters.AddWithValue("@bcommission", tbcom.Text)
                        cmdr.Parameters.AddWithValue("@vat", tvat.Text)
                        cmdr.Parameters.AddWithValue("@ratelock", Me.ratelock.Text)
                        cmdr.Parameters.AddWithValue("@format", chosenFormat)
                        cmdr.Parameters.AddWithValue("@cur", tecur.Text)
                        If connr.State = ConnectionState.Closed Then
                            connr.Open()
                        End If
                        cmdr.ExecuteNonQuery()
                        connr.Close()
                        connr.Dispose()
                    End If

                End If
            End If
        End If

        ' fcur is called only after every database write above has finished and its connection has
        ' closed.
        fcur()
        ' The help panel is refilled with the steps for adding a foreign currency, so the form
        ' reads as ready for a new entry.
        Lnotice.Text = " HOW TO ADD FOREIGN CURRENCY  " & vbNewLine & vbNewLine &
        "1. Enter foreign currency initials eg. Usd" _
                    & vbNewLine & "on the currency field " & vbNewLine & vbNewLine &
       "2. Make sure currency status field is 'Forex stock'" & vbNewLine & vbNewLine &
        "3.Enter the buy and sell rate based on the rate format you choose " & vbNewLine & vbNewLine &
        "4. If you charge commision enter the percentage amount " & vbNewLine & "and the vat percentage'" & vbNewLine &
        " 5.Enter the rates inflation percentage to lock" & vbNewLine & " over discounting or wrong rates being entered"
        ' The status box goes back to "Forex stock", so a following save takes the non-local
        ' branch unless the user changes it again.
        tctype.Text = "Forex stock"


        ' The currency field's lost-focus handler is run directly, with no sender and no event
        ' arguments, after the saved data is in place.
        tecur_LostFocus(Nothing, Nothing)
        ' The success message is shown on every path that reaches here, including the non-local
        ' case skipped because a rate was 1.
        MsgBox("succesfull", MsgBoxStyle.Information, "Bforex Accounting edition")
    End Sub

End Class
