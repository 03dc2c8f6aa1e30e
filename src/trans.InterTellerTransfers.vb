' Handles inter-teller cash transfers and currency rate lookups on the trans form. A sending
' teller posts a credit row to ACCT_TRANSACTIONS with bBY set to 'interwait' and PR set to the
' receiving user. On the receiver's form, Timer1 runs Timers, which finds such waiting rows and
' calls intersync to load one into the interteller tab. ireceive_Click then posts the matching
' debit row and rewrites the original row's bBY so it is no longer waiting. The methods share the
' form's transfer fields (txtinvoiceno, ttransferto, tcurrency, tamount, invoicedate) and the
' acnames field, and iincount is run before and after each send.
Imports System.Globalization

Partial Public Class trans
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the rate, commission, VAT and ratelock boxes from the MCURRENCY row whose symbol is in
    ''' tecur. tetype picks the rate column pair: Cash reads SRATE1/BRATE1, Cheque reads
    ''' SRATE2/BRATE2, Non Cash reads SRATE3/BRATE3 and Direct Bank Transfer reads SRATE4/BRATE4.
    ''' COMMISSION, bCOMMISSION, VAT_PERCENT and ratelock are read the same way for every type.
    ''' </summary>
    Private Sub tecur_LostFocus(sender As System.Object, e As System.EventArgs) Handles tecur.LostFocus
        Dim consc As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
        Dim command As New MySql.Data.MySqlClient.MySqlCommand
        command.Connection = consc
        Dim reader As MySql.Data.MySqlClient.MySqlDataReader
        ' Set only when a currency row is actually read, and checked at the end to fall back to
        ' neutral defaults.
        Dim exists As Boolean
        exists = False
        ' Declared without a type, so these are Object and hold the string form of each column.
        Dim sellRate, buyRate, com, bcom, vat, rateLockPct
        sellRate = 0
        buyRate = 0
        com = 0
        bcom = 0
        vat = 0
        rateLockPct = 0
        ' Defaults to False, so when no row is read, or tetype matches none of the four types, the
        ' "Forex stock to Local currency" branch runs.
        Dim format As Boolean

        ' Cash and Cheque each open their own connection, while the two remaining types share
        ' conn2 below.
        If tetype.Text = "Cash" Then
            Dim conn1 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
            Dim command1 As New MySql.Data.MySqlClient.MySqlCommand
            command1.Connection = conn1
            Dim currencyReader As MySql.Data.MySqlClient.MySqlDataReader
            command1 = New MySql.Data.MySqlClient.MySqlCommand("SELECT * FROM MCURRENCY WHERE CURRENCY_SYMBOL=@symbol", conn1)
            command1.Parameters.AddWithValue("@symbol", tecur.Text)
            If conn1.State = ConnectionState.Closed Then
                conn1.Open()
            End If
            currencyReader = command1.ExecuteReader
            ' If several rows share the symbol, each pass overwrites the values and the last row
            ' read wins.
            While currencyReader.Read
                sellRate = currencyReader.Item("SRATE1").ToString
                buyRate = currencyReader.Item("BRATE1").ToString
                com = currencyReader.Item("COMMISSION").ToString
                bcom = currencyReader.Item("bCOMMISSION").ToString
                vat = currencyReader.Item("VAT_PERCENT").ToString
                rateLockPct = currencyReader.Item("ratelock").ToString
                ' Assigned straight from the column and converted to Boolean by Visual Basic's
                ' implicit conversion.
                format = currencyReader.Item("FORMAT")
                exists = True
            End While
            conn1.Close()
            currencyReader.Dispose()
            conn1.Dispose()
        End If


        If tetype.Text = "Cheque" Then
            Dim conn1 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
            Dim command1 As New MySql.Data.MySqlClient.MySqlCommand
            command1.Connection = conn1
            Dim currencyReader As MySql.Data.MySqlClient.MySqlDataReader
            command1 = New MySql.Data.MySqlClient.MySqlCommand("SELECT * FROM MCURRENCY WHERE CURRENCY_SYMBOL=@symbol", conn1)
            command1.Parameters.AddWithValue("@symbol", tecur.Text)
            If conn1.State = ConnectionState.Closed Then
                conn1.Open()
            End If
            currencyReader = command1.ExecuteReader
            While currencyReader.Read
                sellRate = currencyReader.Item("SRATE2").ToString
                buyRate = currencyReader.Item("BRATE2").ToString
                com = currencyReader.Item("COMMISSION").ToString
                bcom = currencyReader.Item("bCOMMISSION").ToString
                vat = currencyReader.Item("VAT_PERCENT").ToString
                rateLockPct = currencyReader.Item("ratelock").ToString
                format = currencyReader.Item("FORMAT")
                exists = True

            End While
            conn1.Close()
            currencyReader.Dispose()
            conn1.Dispose()
        End If

        ' Opened before the type is tested, so a round trip is made even for Cash or Cheque. The
        ' Non Cash and Direct Bank Transfer branches reuse it.
        Dim conn2 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
        Dim command2 As New MySql.Data.MySqlClient.MySqlCommand
        command2.Connection = conn2
        If conn2.State = ConnectionState.Closed Then
            conn2.Open()
        End If

        If tetype.Text = "Non Cash" Then

            command2 = New MySql.Data.MySqlClient.MySqlCommand("SELECT * FROM MCURRENCY WHERE CURRENCY_SYMBOL=@symbol", conn2)
            command2.Parameters.AddWithValue("@symbol", tecur.Text)
            Dim currencyReader As MySql.Data.MySqlClient.MySqlDataReader
            currencyReader = command2.ExecuteReader
            While currencyReader.Read
                sellRate = currencyReader.Item("SRATE3").ToString
                buyRate = currencyReader.Item("BRATE3").ToString
                com = currencyReader.Item("COMMISSION").ToString
                bcom = currencyReader.Item("bCOMMISSION").ToString
                vat = currencyReader.Item("VAT_PERCENT").ToString
                rateLockPct = currencyReader.Item("ratelock").ToString
                format = currencyReader.Item("FORMAT")
                exists = True
            End While
            ' The reader is closed before conn2 is closed, because a connection with an open
            ' reader cannot run another command.
            currencyReader.Close()
        End If

        If tetype.Text = "Direct Bank Transfer" Then
            command2 = New MySql.Data.MySqlClient.MySqlCommand("SELECT * FROM MCURRENCY WHERE CURRENCY_SYMBOL=@symbol", conn2)
            command2.Parameters.AddWithValue("@symbol", tecur.Text)
            Dim currencyReader As MySql.Data.MySqlClient.MySqlDataReader
            currencyReader = command2.ExecuteReader
            While currencyReader.Read
                sellRate = currencyReader.Item("SRATE4").ToString
                buyRate = currencyReader.Item("BRATE4").ToString
                com = currencyReader.Item("COMMISSION").ToString
                bcom = currencyReader.Item("bCOMMISSION").ToString
                vat = currencyReader.Item("VAT_PERCENT").ToString
                rateLockPct = currencyReader.Item("ratelock").ToString
                format = currencyReader.Item("FORMAT")
                exists = True
            End While
            currencyReader.Close()
        End If
        conn2.Close()
        conn2.Dispose()
        ' Setting trformats.Text raises trformat_TextChanged whenever the text actually changes.
        ' That handler inverts the rates already in tsrate and tbrate. The new sell and buy rates
        ' are written afterwards, so they overwrite the inverted values.
        If format = True Then
            trformats.Text = "Local currrency to Forex stock"
            tsrate.Text = sellRate
            tbrate.Text = buyRate
            tscom.Text = com
            tbcom.Text = bcom
            tvat.Text = vat
            ratelock.Text = rateLockPct
        Else
            trformats.Text = "Forex stock to Local currency"
            tsrate.Text = sellRate
            tbrate.Text = buyRate
            tscom.Text = com
            tbcom.Text = bcom
            tvat.Text = vat
            ratelock.Text = rateLockPct
        End If
        ' Runs last so it overrides the zeros written above when no currency row was found. Rates
        ' become 1 and all charges become 0.
        If exists = False Then
            tsrate.Text = 1
            tbrate.Text = 1
            tscom.Text = 0
            tbcom.Text = 0
            tvat.Text = 0
            ratelock.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Reuses the lost-focus lookup so picking a currency from the list refreshes the rates at
    ''' once. The handler ignores its arguments, so Nothing is passed.
    ''' </summary>
    Private Sub tecur_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tecur.SelectedIndexChanged
        tecur_LostFocus(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Replaces each rate with its reciprocal. For example, a sell rate of 0.5 becomes 2, and 4
    ''' becomes 0.25. Val reads only the leading number, so empty or non-numeric text gives 0, and 1
    ''' / 0 produces an infinite Double instead of an error.
    ''' </summary>
    Private Sub trformat_TextChanged(sender As System.Object, e As System.EventArgs) Handles trformats.TextChanged
        tsrate.Text = 1 / Val(tsrate.Text)
        tbrate.Text = 1 / Val(tbrate.Text)
    End Sub

    ''' <summary>
    ''' Enter moves focus along a fixed chain: cid, csname, cfname, cexpiry, caddress,
    ''' ccustomertype, ctel, ccell, cnatinality, and then CSAVE.
    ''' </summary>
    Private Sub cid_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cid.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            csname.Select()
        End If

    End Sub

    Private Sub csname_KeyPress(sender As Object, e As KeyPressEventArgs) Handles csname.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            cfname.Select()
        End If
    End Sub

    Private Sub cfname_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cfname.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            cexpiry.Select()
        End If
    End Sub

    Private Sub cexpiry_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cexpiry.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            caddress.Select()
        End If
    End Sub

    Private Sub caddress_KeyPress(sender As Object, e As KeyPressEventArgs) Handles caddress.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ccustomertype.Select()
        End If
    End Sub

    ''' <summary>
    ''' Shared by ccustomertype and alstatus, so Enter in either box goes to ctel.
    ''' </summary>
    Private Sub ccustomertype_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ccustomertype.KeyPress, alstatus.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ctel.Select()
        End If
    End Sub

    Private Sub ctel_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ctel.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ccell.Select()
        End If
    End Sub

    Private Sub ccell_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ccell.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            cnatinality.Select()
        End If
    End Sub

    ''' <summary>
    ''' Shared by cnatinality and cemail, so Enter in either box jumps straight to CSAVE.
    ''' </summary>
    Private Sub cnatinality_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cnatinality.KeyPress, cemail.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            CSAVE.Select()
        End If
    End Sub

    ''' <summary>
    ''' Leaving the purchase discount field re-runs pfcode.
    ''' </summary>
    Private Sub pdisc_rate_LostFocus(sender As System.Object, e As System.EventArgs) Handles pdisc_rate.LostFocus
        pfcode()
    End Sub

    ''' <summary>
    ''' Leaving the sales discount field re-runs salescode.
    ''' </summary>
    Private Sub sdisc_rate_LostFocus(sender As System.Object, e As System.EventArgs) Handles sdisc_rate.LostFocus
        salescode()
    End Sub

    ''' <summary>
    ''' Shows the step-by-step help for adding a foreign currency. It also presets tctype to "Forex
    ''' stock", as step 2 of the help asks.
    ''' </summary>
    Private Sub Label35_Click(sender As System.Object, e As System.EventArgs) Handles Label35.Click
        Lnotice.Text = " HOW TO ADD FOREIGN CURRENCY  " & vbNewLine & vbNewLine & _
        "1. Enter foreign currency initials eg. Usd" & vbNewLine & _
        "on the currency field " & vbNewLine & vbNewLine & _
        "2. Make sure currency status field is 'Forex stock'" & vbNewLine & vbNewLine & _
        "3.Enter the buy and sell rate based on the rate format you choose " & vbNewLine & vbNewLine & _
        "4. If you charge commision enter the percentage amount " & vbNewLine & _
        "and the vat percentage'" & vbNewLine & _
        " 5.Enter the rates inflation percentage to lock" & vbNewLine & _
        " over discounting or wrong rates being entered"

        Lnotice.Visible = True
        tctype.Text = "Forex stock"
    End Sub

    ''' <summary>
    ''' Checks whether accts already has an account named acnames. The loop exits on the first row
    ''' because only existence matters. When no row exists and the name is not "takeover",
    ''' cstructure is shown with ACNAME prefilled so the account can be set up. GC.Collect then
    ''' forces a full collection after every check.
    ''' </summary>
    Private Sub cact()

        Dim conn As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
        Dim com As New MySql.Data.MySqlClient.MySqlCommand
        com.Connection = conn
        Dim exists As Boolean = False
        Dim reader As MySql.Data.MySqlClient.MySqlDataReader
        com.CommandText = "SELECT * FROM accts where name=@name"
        com.Parameters.AddWithValue("@name", acnames)
        If conn.State = ConnectionState.Closed Then
            conn.Open()
        End If
        reader = com.ExecuteReader
        ' Reading a single row is enough to prove the name exists.
        While (reader.Read = True)
            exists = True
            Exit While
        End While
        conn.Close()
        com.Dispose()
        reader.Dispose()
        conn.Dispose()
        ' The name "takeover" never opens cstructure, even when it has no accts row.
        If exists = False Then
            If acnames <> "takeover" Then
                cstructure.Hide()
                cstructure.Show()
                cstructure.ACNAME.Text = acnames

            End If
        End If
        GC.Collect()
    End Sub

    Private Sub bto_LostFocus(sender As System.Object, e As System.EventArgs) Handles bto.LostFocus
        ' A string compares greater than "" whenever it is non-empty, so an empty box skips the
        ' check. The name reaches cact only through the shared acnames field.
        If bto.Text > "" Then
            acnames = bto.Text
            cact()
        End If
    End Sub

    Private Sub bfrom_LostFocus(sender As System.Object, e As System.EventArgs) Handles bfrom.LostFocus
        ' Same account check as bto, applied to the source account.
        If bfrom.Text > "" Then
            acnames = bfrom.Text
            cact()
        End If
    End Sub

    ''' <summary>
    ''' Sends a transfer by posting a credit row that waits for the recipient. iincount runs before
    ''' anything else. The date is parsed before the guards below, so text that is not exactly
    ''' dd/MM/yyyy throws a FormatException even when the send would otherwise be abandoned.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles isend.Click
        iincount()

        Dim pickedDate As Date = Date.ParseExact(invoicedate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture)
        ' Re-emits the date as yyyy-MM-dd, the form MySQL expects in a date column.
        Dim sqlDate As String = pickedDate.ToString("yyyy-MM-dd")

        Dim conn3 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
        Dim com1 As New MySql.Data.MySqlClient.MySqlCommand
        Dim reader1 As MySql.Data.MySqlClient.MySqlDataReader

        ' With no recipient there is nothing to post. An empty invoice number ends the send
        ' silently.
        If ttransferto.Text = "" Then
            MsgBox("Transfering to?")
            Exit Sub
        End If
        If txtinvoiceno.Text = "" Then
            Exit Sub
        End If


        com1.Connection = conn3
        ' Reads the currency's home flag to pick the till account. If the symbol has no row, Home
        ' stays False and the row goes to "Foreign currency".
        com1 = New MySql.Data.MySqlClient.MySqlCommand("SELECT * FROM MCURRENCY WHERE CURRENCY_SYMBOL=@symbol", conn3)
        com1.Parameters.AddWithValue("@symbol", tcurrency.Text)
        If conn3.State = ConnectionState.Closed Then
            conn3.Open()
        End If
        reader1 = com1.ExecuteReader
        Dim Home As Boolean
        While reader1.Read
            ' The column's string form is converted to Boolean on assignment.
            Home = reader1.Item("home").ToString
        End While
        conn3.Close()
        reader1.Dispose()
        conn3.Dispose()
        Dim tillAccount As String
        If Home = True Then
            tillAccount = "Local currency @ till"
        Else
            tillAccount = "Foreign currency"
        End If

        Dim conn1 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
        Dim com As New MySql.Data.MySqlClient.MySqlCommand
        com.Connection = conn1
        ' CREDITED and CREDITEDs both get the amount. bBY = 'interwait' marks the row as pending,
        ' PR holds the recipient, and user holds the sender's login. intersync and Timers find the
        ' row by matching PR against the receiving teller's luser.
        com = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,CREDITED,CREDITEDs,ACCOUNT_NAME,bBY,BANKING,PR,Type,termid,upload,intert,user,tremaks)VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@CREDITED,@CREDITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@termid,@upload,@intert,@user,@tremaks)", conn1)
        com.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
        com.Parameters.AddWithValue("@TRANSACTION_DATE", sqlDate)
        com.Parameters.AddWithValue("@DESCR", tcurrency.Text)
        com.Parameters.AddWithValue("@CREDITED", tamount.Text)
        com.Parameters.AddWithValue("@CREDITEDs", tamount.Text)
        com.Parameters.AddWithValue("@ACCOUNT_NAME", tillAccount)
        com.Parameters.AddWithValue("@BY", "interwait")
        com.Parameters.AddWithValue("@BANKING", "CREDIT")
        com.Parameters.AddWithValue("@PR", ttransferto.Text)
        com.Parameters.AddWithValue("@Type", "Interteller out")
        com.Parameters.AddWithValue("@Termid", Login.Termid.Text)
        com.Parameters.AddWithValue("@upload", False)
        com.Parameters.AddWithValue("@intert", True)
        com.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
        com.Parameters.AddWithValue("@tremaks", "None")
        If conn1.State = ConnectionState.Closed Then
            conn1.Open()
        End If
        com.ExecuteNonQuery()
        com.Dispose()
        conn1.Close()
        conn1.Dispose()
        ' Resets the tab to send mode once the row is written.
        ttransferto.Text = ""
        tcurrency.Text = ""
        tamount.Text = ""
        ltrans.Text = "Transfer to"
        txtinvoiceno.Text = ""
        invoicedate.Value = Now

        Dim conn As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
        Dim com2 As New MySql.Data.MySqlClient.MySqlCommand
        com2.Connection = conn
        ' This UPDATE has no WHERE clause, so it writes the value from invoicecount.Text into
        ' INTERINVOICE on every row of invoicecount.
        com2 = New MySql.Data.MySqlClient.MySqlCommand("UPDATE invoicecount SET INTERINVOICE =@interinvoice", conn)
        com2.Parameters.AddWithValue("@interinvoice", invoicecount.Text)
        If conn.State = ConnectionState.Closed Then
            conn.Open()
        End If
        com2.ExecuteNonQuery()
        com2.Dispose()
        conn.Close()
        conn.Dispose()

        ' Runs again after the stored counter changes.
        iincount()



    End Sub
    ''' <summary>
    ''' Puts the tab in send mode and then loads any transfer waiting for this user (bBY =
    ''' 'interwait' and PR = luser). Each row read overwrites the fields, so with several waiting
    ''' rows the last one read stays on screen. Finding a row switches the tab to receive mode: the
    ''' fields are locked, isend is disabled and ireceive is enabled.
    ''' </summary>
    Private Sub intersync()
        Dim conn10 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
        Dim command10 As New MySql.Data.MySqlClient.MySqlCommand
        Dim reader1 As MySql.Data.MySqlClient.MySqlDataReader
        Dim exists As Boolean = False

        ' These are the defaults for when nothing is waiting, set before the query so they apply
        ' if no row is found.
        isend.Enabled = True
        ireceive.Enabled = False
        Dim username As String = luser.Text
        command10.Connection = conn10
        command10.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  bby='interwait' and pr=@pr"
        command10.Parameters.AddWithValue("@pr", username)
        If conn10.State = ConnectionState.Open Then
            conn10.Close()
        End If
        conn10.Open()
        reader1 = command10.ExecuteReader
        While reader1.Read
            purchsales.SelectTab(interteller)
            txtinvoiceno.Text = reader1.Item("INVOICE_NO").ToString
            ' The out row's user column holds the sender, so in receive mode this box shows who
            ' the money came from, and the label reads "Transfer from".
            ttransferto.Text = reader1.Item("user").ToString
            ' Assigned directly from the column, so the stored value must be a date.
            invoicedate.Value = reader1.Item("TRANSACTION_DATE")
            tamount.Text = reader1.Item("CREDITED").ToString
            tcurrency.Text = reader1.Item("descr").ToString
            ltrans.Text = "Transfer from"
            inertnot.Visible = False
            tcurrency.Enabled = False
            ttransferto.Enabled = False
            tamount.Enabled = False
            isend.Enabled = False
            ireceive.Enabled = True
            exists = True
        End While
        reader1.Close()
        reader1.Dispose()
        command10.Dispose()
        conn10.Close()
        conn10.Dispose()
    End Sub
    Private Sub internot_Click(sender As System.Object, e As System.EventArgs) Handles internot.Click
        intersync()
    End Sub

    ''' <summary>
    ''' Accepts the loaded transfer. First a debit row is posted to the receiving till account. Then
    ''' the sender's waiting row is rewritten so neither form offers it again. Because the insert
    ''' comes first, a failure there skips the update and leaves the out row waiting.
    ''' </summary>
    Private Sub ireceive_Click(sender As System.Object, e As System.EventArgs) Handles ireceive.Click

        Try
            ' Disabled first so a second click cannot post the same receipt again. An exception is
            ' shown, and the button stays disabled until intersync runs again.
            ireceive.Enabled = False

            ' invoicedate was filled by intersync from the out row, so the receipt carries the
            ' sender's transaction date.
            Dim pickedDate As Date = Date.ParseExact(invoicedate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture)
            Dim sqlDate As String = pickedDate.ToString("yyyy-MM-dd")

            Dim conn1 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)

            Dim conn2 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
            Dim com2 As New MySql.Data.MySqlClient.MySqlCommand
            Dim com1 As New MySql.Data.MySqlClient.MySqlCommand
            Dim reader1 As MySql.Data.MySqlClient.MySqlDataReader


            com1.Connection = conn2
            com1 = New MySql.Data.MySqlClient.MySqlCommand("SELECT * FROM MCURRENCY WHERE CURRENCY_SYMBOL=@symbol", conn2)
            com1.Parameters.AddWithValue("@symbol", tcurrency.Text)
            If conn2.State = ConnectionState.Open Then
                conn2.Close()
            End If
            conn2.Open()
            reader1 = com1.ExecuteReader
            Dim Home As Boolean
            While reader1.Read
                ' Uses the same home-flag rule as the send, so both rows land on the same kind of
                ' till account.
                Home = reader1.Item("home").ToString
            End While
            reader1.Close()
            reader1.Dispose()
            com1.Dispose()
            conn2.Close()
            conn2.Dispose()
            Dim tillAccount As String
            If Home = True Then
                tillAccount = "Local currency @ till"
            Else
                tillAccount = "Foreign currency"
            End If
            Dim com As New MySql.Data.MySqlClient.MySqlCommand
            ' The VALUES placeholders match the column list by position. @CREDITED and @CREDITEDs
            ' therefore fill DEBITED and DEBITEDs, despite their names. bBY holds the sender and
            ' PR holds the receiver. This row never carries 'interwait', so polling does not pick
            ' it up as pending.
            com = New MySql.Data.MySqlClient.MySqlCommand("INSERT INTO ACCT_TRANSACTIONS (INVOICE_NO,TRANSACTION_DATE,DESCR,DEBITED,DEBITEDs,ACCOUNT_NAME,bBY,BANKING,PR,Type,termid,upload,intert,user,tremaks)VALUES (@INVOICE_NO, @TRANSACTION_DATE,@DESCR,@CREDITED,@CREDITEDs,@ACCOUNT_NAME,@BY,@BANKING,@PR,@Type,@termid,@upload,@intert,@user,@tremaks)", conn1)
            com.Parameters.AddWithValue("@INVOICE_NO", txtinvoiceno.Text)
            com.Parameters.AddWithValue("@TRANSACTION_DATE", sqlDate)
            com.Parameters.AddWithValue("@DESCR", tcurrency.Text)
            com.Parameters.AddWithValue("@CREDITED", tamount.Text)
            com.Parameters.AddWithValue("@CREDITEDs", tamount.Text)
            com.Parameters.AddWithValue("@ACCOUNT_NAME", tillAccount)
            com.Parameters.AddWithValue("@BY", ttransferto.Text)
            com.Parameters.AddWithValue("@BANKING", "DEBIT")
            com.Parameters.AddWithValue("@PR", luser.Text)
            com.Parameters.AddWithValue("@Type", "Interteller in")
            com.Parameters.AddWithValue("@Termid", Login.Termid.Text)
            com.Parameters.AddWithValue("@upload", False)
            com.Parameters.AddWithValue("@intert", True)
            com.Parameters.AddWithValue("@USER", Login.UsernameTextBox.Text)
            com.Parameters.AddWithValue("@tremaks", "Interteller in")
            com.Connection = conn1
            If conn1.State = ConnectionState.Open Then
                conn1.Close()
            End If
            conn1.Open()
            com.ExecuteNonQuery()
            com.Dispose()
            conn1.Close()
            conn1.Dispose()

            Dim conn As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
            Dim command As New MySql.Data.MySqlClient.MySqlCommand
            command.Connection = conn
            ' Replaces 'interwait' with the sender's name on the out row so it stops showing as
            ' pending. The bby='interwait' filter leaves the newly inserted in row untouched.
            command = New MySql.Data.MySqlClient.MySqlCommand("UPDATE ACCT_TRANSACTIONS SET bby =@bby WHERE INVOICE_NO=@invoice AND bby='interwait'", conn)
            command.Parameters.AddWithValue("@bby", ttransferto.Text)
            command.Parameters.AddWithValue("@invoice", txtinvoiceno.Text)
            If conn.State = ConnectionState.Closed Then
                conn.Open()
            End If
            command.ExecuteNonQuery()
            conn.Close()
            command.Dispose()
            conn.Dispose()
            ' Restores the send-mode layout and unlocks the fields that intersync locked.
            ttransferto.Text = ""
            tcurrency.Text = ""
            tamount.Text = ""
            ltrans.Text = "Transfer to"
            txtinvoiceno.Text = ""
            invoicedate.Value = Now
            isend.Enabled = True
            isend.Text = "send"
            tcurrency.Enabled = True
            ttransferto.Enabled = True
            tamount.Enabled = True
            inertnot.Visible = False
            inertnot.Text = ""
            iincount()

            ' Clears EXECU and hides Button9. intersync then runs again so any further waiting
            ' transfer is loaded before the confirmation appears.
            EXECU = False
            Button9.Visible = False
            intersync()


            MsgBox("RECEIVED")

        Catch ex As Exception
            ' Any failure in the date parse or a query ends here with its message shown.
            MsgBox(ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' Leaving the sales currency runs transtypesale and then salescode, in that order.
    ''' </summary>
    Private Sub scurrency_LostFocus(sender As System.Object, e As System.EventArgs) Handles scurrency.LostFocus
        transtypesale()
        salescode()
    End Sub

    ''' <summary>
    ''' Swaps which ID box is visible. cid2 is shown while idedit is checked, and cid is shown
    ''' otherwise.
    ''' </summary>
    Private Sub idedit_CheckedChanged_1(sender As System.Object, e As System.EventArgs) Handles idedit.CheckedChanged
        If idedit.Checked = True Then
            cid.Visible = False
            cid2.Visible = True
        Else
            cid2.Visible = False
            cid.Visible = True
        End If
    End Sub

    Private Sub invoicedate_ValueChanged(sender As System.Object, e As System.EventArgs) Handles invoicedate.ValueChanged
        If invoicedate.Value < Now Then

        End If
    End Sub
    ''' <summary>
    ''' Polling pass, run on every Timer1 tick. It removes interteller rows with empty invoice
    ''' numbers. It then re-opens at most one finished out row whose receipt row is missing. Next it
    ''' raises the "Interteller waiting" notice if anything is pending, and finally calls intersync.
    ''' Every exception is swallowed, so a failed poll leaves no message.
    ''' </summary>
    Private Sub Timers()

        ' 60000 ms, so the next tick comes one minute later. The interval is reset on each pass.
        Timer1.Interval = 60000
        Button9.Visible = False
        Dim exists As Boolean = False
        Dim username As String = luser.Text
        Try

            Dim conn12 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
            Dim command12 As New MySql.Data.MySqlClient.MySqlCommand
            command12.Connection = conn12
            ' AND binds tighter than OR, so this deletes rows with an empty INVOICE_NO whose type
            ' is either 'Interteller out' or 'Interteller in'.
            command12 = New MySql.Data.MySqlClient.MySqlCommand("delete  from ACCT_TRANSACTIONS  WHERE INVOICE_NO='' and type='Interteller out' OR INVOICE_NO='' and type='Interteller in'", conn12)
            If conn12.State = ConnectionState.Closed Then
                conn12.Open()
            End If
            command12.ExecuteNonQuery()
            command12.Dispose()
            conn12.Close()
            conn12.Dispose()

            Dim conn As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
            Dim conn1 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
            Dim conn2 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)

            Dim command1 As New MySql.Data.MySqlClient.MySqlCommand

            Dim command3 As New MySql.Data.MySqlClient.MySqlCommand
            Dim command2 As New MySql.Data.MySqlClient.MySqlCommand
            Dim reader2 As MySql.Data.MySqlClient.MySqlDataReader
            command2.Connection = conn2
            ' Finds out rows addressed to this user that are no longer marked 'interwait', for
            ' example ones already received.
            command2.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE bby<>'interwait' and type='Interteller out' and pr=@pr"
            command2.Parameters.AddWithValue("@pr", username)
            If conn2.State = ConnectionState.Closed Then
                conn2.Open()
            End If
            reader2 = command2.ExecuteReader
            While reader2.Read
                Dim outInvoice As String = reader2.Item("INVOICE_NO").ToString
                ' Counts the rows sharing the invoice number. A received transfer has both an out
                ' row and an in row, so its count is 2. A count of 1 means only the out row
                ' exists.
                command3 = New MySql.Data.MySqlClient.MySqlCommand("SELECT count(pr) FROM ACCT_TRANSACTIONS WHERE  INVOICE_NO=@invoice ", conn1)
                command3.Parameters.AddWithValue("@invoice", outInvoice)
                If conn1.State = ConnectionState.Closed Then
                    conn1.Open()
                End If
                Dim reader As MySql.Data.MySqlClient.MySqlDataReader
                reader = command3.ExecuteReader

                While reader.Read
                    Dim rowCount As Integer = reader(0)
                    ' An out row without its in row is set back to 'interwait' so the recipient is
                    ' offered it again.
                    If rowCount = 1 Then
                        command1.Connection = conn
                        command1 = New MySql.Data.MySqlClient.MySqlCommand("UPDATE ACCT_TRANSACTIONS SET bby = 'interwait' WHERE INVOICE_NO=@invoice", conn)
                        command1.Parameters.AddWithValue("@invoice", outInvoice)
                        If conn.State = ConnectionState.Closed Then
                            conn.Open()
                        End If
                        command1.ExecuteNonQuery()
                        command1.Dispose()
                        conn.Close()
                        conn.Dispose()
                        Exit While
                    End If
                End While
                reader.Dispose()
                command3.Dispose()
                conn1.Close()
                conn1.Dispose()


                ' Ends the outer loop after its first row, so each pass checks at most one out
                ' row.
                Exit While
            End While
            command2.Dispose()
            conn2.Close()
            reader2.Dispose()
            conn2.Dispose()

            Dim conn4 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
            Dim command4 As New MySql.Data.MySqlClient.MySqlCommand
            Dim reader4 As MySql.Data.MySqlClient.MySqlDataReader
            command4.Connection = conn4
            ' Any row still waiting for this user turns on the notice and Button9. Exit While
            ' stops after the first match.
            command4.CommandText = "SELECT * FROM ACCT_TRANSACTIONS WHERE  bby='interwait' and pr=@pr"
            command4.Parameters.AddWithValue("@pr", username)
            If conn4.State = ConnectionState.Closed Then
                conn4.Open()
            End If
            reader4 = command4.ExecuteReader
            While reader4.Read
                purchsales.SelectTab(interteller)
                inertnot.Visible = True
                inertnot.Text = "Interteller waiting"
                Button9.Text = "Interteller waiting"
                Button9.Visible = True
                Exit While
            End While
            command4.Dispose()

            conn4.Close()
            reader4.Dispose()
            conn4.Dispose()

            intersync()



        Catch


        End Try

    End Sub
    ''' <summary>
    ''' Double-clicking the notice hides it and loads the waiting transfer.
    ''' </summary>
    Private Sub inertnot_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles inertnot.MouseDoubleClick

        inertnot.Visible = False
        intersync()
    End Sub

    Private Sub txtcustame_SelectedValueChanged(sender As Object, e As EventArgs) Handles txtcustame.SelectedValueChanged


    End Sub
    ''' <summary>
    ''' Copies the CUSTOMER_DETAIL row matching the name in txtcustame into the customer fields.
    ''' contacts joins the work telephone and the cell number with "/". If several rows share the
    ''' name, the last one read wins. SAVED is checked only when a row is found.
    ''' </summary>
    Private Sub fcontact()
        Dim conn1 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
        Dim command As New MySql.Data.MySqlClient.MySqlCommand
        Dim reader As MySql.Data.MySqlClient.MySqlDataReader
        command = New MySql.Data.MySqlClient.MySqlCommand("SELECT * FROM CUSTOMER_DETAIL WHERE CUSTOMER_NAME =@name ", conn1)
        command.Parameters.AddWithValue("@name", txtcustame.Text)

        If conn1.State = ConnectionState.Closed Then
            conn1.Open()

        End If
        reader = command.ExecuteReader
        While reader.Read
            txtcustid.Text = reader.Item("file_no").ToString
            CUSTOMER_TYPE.Text = reader.Item("CUSTOMER_TYPE").ToString
            contacts.Text = reader.Item("telephone_work").ToString + "/" + reader.Item("Cell").ToString
            cid.Text = reader.Item("fILE_NO").ToString
            csname.Text = reader.Item("SURNAME").ToString
            cfname.Text = reader.Item("FIRSTNAMES").ToString
            ccustomertype.Text = reader.Item("CUSTOMER_TYPE").ToString
            caddress.Text = reader.Item("POSTAL_ADDRESS").ToString
            ccell.Text = reader.Item("CELL").ToString
            ctel.Text = reader.Item("TELEPHONE_WORK").ToString
            cnatinality.Text = reader.Item("NATIONALITY").ToString
            SAVED.Checked = True

        End While
        command.Dispose()
        conn1.Close()
        reader.Dispose()
        conn1.Dispose()
    End Sub
    ''' <summary>
    ''' Loads the waiting transfer when the notice button is clicked.
    ''' </summary>
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        intersync()
    End Sub

    ''' <summary>
    ''' Has no Handles clause. When invoked, it runs one polling pass exactly as a timer tick does.
    ''' </summary>
    Private Sub Button6_Click_1(sender As System.Object, e As System.EventArgs)
        Timers()
    End Sub

    ''' <summary>
    ''' Deletes every ACCT_TRANSACTIONS row with the current invoice number, out and in rows alike.
    ''' An empty number deletes all rows whose INVOICE_NO is empty. The fields are then cleared and
    ''' intersync reloads whatever is still waiting.
    ''' </summary>
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click

        Dim conn1 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
        Dim command As New MySql.Data.MySqlClient.MySqlCommand
        command.Connection = conn1
        command = New MySql.Data.MySqlClient.MySqlCommand("delete  from ACCT_TRANSACTIONS  WHERE INVOICE_NO=@invoice", conn1)
        command.Parameters.AddWithValue("@invoice", txtinvoiceno.Text)
        If conn1.State = ConnectionState.Closed Then
            conn1.Open()
        End If
        command.ExecuteNonQuery()

        command.Dispose()
        conn1.Close()
        conn1.Dispose()
        ttransferto.Text = ""
        tcurrency.Text = ""
        tamount.Text = ""
        intersync()
    End Sub

    ''' <summary>
    ''' Each tick runs one full polling pass.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timers()
    End Sub

    ''' <summary>
    ''' Leaving the transaction type field runs transtype.
    ''' </summary>
    Private Sub transaction_type_LostFocus(sender As System.Object, e As System.EventArgs) Handles transaction_type.LostFocus
        transtype()
    End Sub
End Class
