Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Directory
Imports System.IO.Path
Imports System.Data.Sql
Imports System.Security.Cryptography
Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.SQLite
''' <summary>
''' Startup form that prepares a local SQLite file and a MySQL schema, then sends the user on to
''' login or to first-user setup. On load it creates the local tables, fills the server list, seeds
''' the tbj row through tbjperiod, puts saved server settings in the boxes and runs Timer1_Tick once
''' to compare today with the stored period. Button1 connects with ConnStr, creates or widens MySQL
''' tables by probing information_schema, and opens Login when userpwd has any row, or USERPG as
''' Administrator otherwise. Browse, servername and Button3 read and write mySLOCATE rows keyed by
''' server name.
''' </summary>
Public Class BSTART
    Dim msg As String = ""
    Dim ds As New DataSet
    ''' <summary>
    ''' Created, used and disposed inside BSTART_Load to fill LOCDATASET.SLOCATE.
    ''' </summary>
    Dim da As SQLiteDataAdapter
    Dim sql As String
    Dim cmd As New MySql.Data.MySqlClient.MySqlCommand
    Dim dsNewRow As DataRow
    Dim dr As MySql.Data.MySqlClient.MySqlDataReader
    ''' <summary>
    ''' Set by Timer1_Tick when tbj has a row; assigning 1 to a Boolean gives True, and nothing in
    ''' this class sets it back to False.
    ''' </summary>
    Dim userfound As Boolean
    Dim STCOL As Boolean = False
    Public Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            '--------------making sure you have a database------------'
            Dim mydb As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
            Dim cmd = New MySql.Data.MySqlClient.MySqlCommand
            cmd.Connection = mydb
            ' If the server cannot be reached, Open throws and the Catch below shows the message
            ' and closes the form, so no later step runs.
            mydb.Open()
            ' IF NOT EXISTS lets this statement run on every click without error once the table is
            ' there.
            cmd.CommandText = "CREATE TABLE If Not exists ACCT_TRANSACTIONS_REVERSED(INVOICE_NO VARCHAR(50) NOT NULL ,TRANSACTION_DATE VARCHAR(30) NOT NULL,DESCR VARCHAR(50) NOT NULL ,DEBITED DECIMAL(18, 2),DEBITEDS DECIMAL(18, 2),CREDITED DECIMAL(18, 2),CREDITEDS DECIMAL(18, 2),ACCOUNT_NAME VARCHAR(50) NOT NULL,bBY VARCHAR(50) NOT NULL,BANKING VARCHAR(50) NOT NULL,PR VARCHAR(50) NOT NULL,Type VARCHAR(50) NOT NULL,Termid VARCHAR(50) NOT NULL,upload bit,INTERT BIT,USER VARCHAR(50) NOT NULL,tremaks text)"
            cmd.ExecuteNonQuery()
            '---------ensuring fields exists
            Dim fld As Boolean = False
            ' Read returns True only when information_schema has a row for that column, so fld
            ' tells whether cemail is already present.
            cmd.CommandText = "SELECT * FROM information_schema.columns WHERE  table_schema = DATABASE() AND table_name = 'customer_detail'AND column_name = 'cemail'"
            Dim Reader As MySql.Data.MySqlClient.MySqlDataReader
            Reader = cmd.ExecuteReader
            fld = Reader.Read
            Reader.Close()
            ' The four ALTERs have no check of their own and all depend on cemail being absent; a
            ' duplicate-column error from any of them goes to the Catch and ends startup.
            If fld = False Then
                cmd.CommandText = "ALTER TABLE customer_detail ADD alstatus VARCHAR(255) NOT NULL"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE customer_detail ADD cemail VARCHAR(255) NOT NULL"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "ALTER TABLE ACCT_TRANSACTIONS ADD tremaks text"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE ACCT_TRANSACTIONS_REVERSED ADD tremaks text"
                cmd.ExecuteNonQuery()
            End If
            ' occupation marks the next group; it is added last, after every other ALTER in the
            ' group has succeeded.
            cmd.CommandText = "SELECT * FROM information_schema.columns WHERE  table_schema = DATABASE() AND table_name = 'customer_detail'AND column_name = 'occupation'"
            Dim r0 As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader
            Dim ex0 As Boolean = r0.Read
            r0.Close()
            If ex0 = False Then

                cmd.CommandText = "ALTER TABLE SALES_TRANSACTION_currency ADD sofund text"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE SALES_TRANSACTION_currency ADD pfund text"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "ALTER TABLE PURCHASE_TRANSACTION_currency ADD sofund text"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE PURCHASE_TRANSACTION_currency ADD pfund text"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "ALTER TABLE ACCT_TRANSACTIONS ADD sofund text"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE ACCT_TRANSACTIONS ADD pfund text"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE ACCT_TRANSACTIONS_REVERSED ADD pfund text"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE ACCT_TRANSACTIONS_REVERSED ADD sofund text"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE userpwd ADD sofund BIT"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE userpwd ADD pfund BIT"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE customer_detail ADD occupation VARCHAR(255) NOT NULL"
                cmd.ExecuteNonQuery()
            End If
            cmd.CommandText = "SELECT * FROM information_schema.columns WHERE  table_schema = DATABASE() AND table_name = 'userpwd'AND column_name = 'hcav'"
            Dim r As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader
            Dim ex As Boolean = r.Read
            r.Close()
            ' hcav is probed and added on its own, independent of the groups above.
            If ex = False Then
                cmd.CommandText = "ALTER TABLE userpwd ADD hcav BIT"
                cmd.ExecuteNonQuery()
            End If
            cmd.CommandText = "SELECT * FROM information_schema.columns WHERE  table_schema = DATABASE() AND table_name = 'userpwd'AND column_name = 'rndstyle'"
            Dim r2 As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader
            Dim ex2 As Boolean = r2.Read
            r2.Close()
            ' rndstyle must exist before the UPDATE further down sets it for users.
            If ex2 = False Then
                cmd.CommandText = "ALTER TABLE userpwd ADD rndstyle VARCHAR(50) NOT NULL"
                cmd.ExecuteNonQuery()
            End If
            Dim gotuser As Boolean = False
            '------------check to see if there is a default user-----
            cmd.CommandText = "SELECT * FROM userpwd"
            Dim dr As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader
            While dr.Read
                gotuser = 1
            End While
            dr.Close()
            ' The probe connection is closed here, before either branch below opens its own
            ' connection.
            mydb.Close()
            mydb.Dispose()
            If gotuser = True Then
                '-----him had  a user already
                Dim mydb4 As New MySql.Data.MySqlClient.MySqlConnection(ConnStr)
                Dim cmd4 = New MySql.Data.MySqlClient.MySqlCommand
                cmd4.Connection = mydb4
                ' cmd4 is replaced with a new command bound to mydb4, so the object and Connection
                ' set two lines up are not used; the UPDATE resets rndstyle to Normal on every
                ' user row.
                cmd4 = New MySql.Data.MySqlClient.MySqlCommand("UPDATE userpwd SET rndstyle ='Normal'", mydb4)
                If mydb4.State = ConnectionState.Closed Then
                    mydb4.Open()
                End If
                cmd4.ExecuteNonQuery()
                mydb4.Close()
                cmd4.Dispose()
                mydb4.Dispose()
                ' The form is hidden rather than closed, so it stays alive while Login is shown.
                Me.Hide()
                My.Forms.Login.Show()
                Exit Sub
            End If
            '----------ends--
            txtconn.Text = ConnStr
            ' Reached only when userpwd is empty: USERPG is shown with its rights box fixed to
            ' Administrator and disabled, so the first user entered there cannot pick another
            ' right.
            My.Forms.USERPG.Hide()
            My.Forms.USERPG.Show()
            My.Forms.USERPG.user_right.Text = "Administrator"
            My.Forms.USERPG.user_right.Enabled = False
        Catch
            ' Every failure in the Try block, including a rejected ALTER, shows this same message.
            MsgBox("Server settings are wrong or server might be offline. Restart the system and makesure you are connecting the right server")
            Me.Close()
        End Try
    End Sub
    '------------function for checking for errors-trials----
    Public Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Reads the tbj row, rebuilds a start date and an end date from its numbers, and shows
        ' bforexactive modally when today is outside that range; any exception ends the tick
        ' silently in the empty Catch. BSTART_Load also calls it directly with Nothing arguments.
        Try
            Dim mycmd3c = New SQLite.SQLiteCommand

            Dim myconn3c = New SQLite.SQLiteConnection(lConnStr)
            mycmd3c.Connection = myconn3c

            mycmd3c.CommandText = "SELECT * FROM tbj"
            myconn3c.Open()

            Dim tbj1, tbj2, tbj3, tbj4, tbj5, tbj6 As Decimal
            Dim tbj21, tbj22, tbj23, tbj24, tbj25, tbj26, tbjprd As Decimal

            Dim dr3c As SQLiteDataReader = mycmd3c.ExecuteReader
            ' With several rows the last row read wins; with none, every value stays 0.
            While dr3c.Read
                userfound = 1
                ' Val reads the leading numeric part of the text, so text that does not start with
                ' a number gives 0.
                tbj1 = Val((dr3c.Item("tbj1")).ToString)
                tbj2 = Val((dr3c.Item("tbj2")).ToString)
                tbj3 = Val((dr3c.Item("tbj3")).ToString)
                tbj4 = Val((dr3c.Item("tbj4")).ToString)
                tbj5 = Val((dr3c.Item("tbj5")).ToString)
                tbj6 = Val((dr3c.Item("tbj6")).ToString)
                tbj21 = Val((dr3c.Item("tbj21")).ToString)
                tbj22 = Val((dr3c.Item("tbj22")).ToString)
                tbj23 = Val((dr3c.Item("tbj23")).ToString)
                tbj24 = Val((dr3c.Item("tbj24")).ToString)
                tbj25 = Val((dr3c.Item("tbj25")).ToString)
                tbj26 = Val((dr3c.Item("tbj26")).ToString)
                tbjprd = Val((dr3c.Item("tbjprd")).ToString)

            End While
            dr3c.Close()
            dr3c.Dispose()
            myconn3c.Close()
            myconn3c.Dispose()
            mycmd3c.Dispose()
            ' A zero in any of the first six values means the row cannot yield a date, and a
            ' delete statement is then sent to tbj.
            If tbj1 = 0 Or tbj2 = 0 Or tbj3 = 0 Or tbj4 = 0 Or tbj5 = 0 Or tbj6 = 0 Then
                Dim mycmd3nx = New SQLite.SQLiteCommand
                Dim myconn3nx = New SQLite.SQLiteConnection(lConnStr)
                mycmd3nx.Connection = myconn3nx
                mycmd3nx.CommandText = "delete * FROM tbj"
                myconn3nx.Open()
                mycmd3nx.ExecuteNonQuery()
                myconn3nx.Close()
                myconn3nx.Dispose()
            End If

            Dim ex, ey, ez As System.DateTime
            Dim a, b, c, d, d2, ea, eb, ec As Decimal

            ea = tbj2
            eb = tbj4
            ' When tbj2 is 0, this Decimal division throws and the Catch ends the tick before any
            ' date check. With tbjperiod's values (tbj1 = second × month, tbj2 = second), c is the
            ' month, for example 100 / 20 = 5.
            c = tbj1 / tbj2
            d2 = c * ea
            a = tbj3 / d2
            ec = tbj6 / tbj2
            ' d and ec come back the same way from tbj5 and tbj6 divided by tbj2, giving year and
            ' day, so DateSerial(d, c, ec) rebuilds the stored start date.
            d = tbj5 / tbj2
            ex = DateSerial(d, c, ec)
            ey = DateSerial(d, c, ec)
            ' The end date is the start plus tbjprd months; tbjperiod stores 3.
            ey = DateAdd("m", tbjprd, ey)

            ' Same derivation on the second group, which tbjperiod fills from the date one month
            ' after the start; the check below compares only ex and ey.
            ea = tbj22
            eb = tbj24
            c = tbj21 / tbj22
            d2 = c * ea
            a = tbj23 / d2
            ec = tbj26 / tbj22
            d = tbj25 / tbj22
            ez = DateSerial(d, c, ec)

            ' Building today from its parts drops the time of day, so the comparison is by date
            ' only.
            Dim sdate As Decimal = Month(Now)
            Dim syear As Decimal = Year(Now)
            Dim sday As Decimal = DatePart(DateInterval.Day, Now)
            Dim sysdate As Date = DateSerial(syear, sdate, sday)

            ' The timer is switched off before the check, so the check does not repeat on later
            ' ticks.
            Timer1.Enabled = False
            ' Format returns text that is converted back to Date implicitly, using the current
            ' culture's short date pattern.
            sysdate = Format(sysdate, "short date")
            ey = Format(ey, "short date")
            ex = Format(ex, "short date")
            ez = Format(ez, "short date")
            ' Both a date after the end and one before the start count as outside; lexp is set to
            ' 1 before bforexactive opens modally.
            If sysdate > ey Or sysdate < ex Then
                My.Forms.bforexactive.Hide()
                lexp = 1
                My.Forms.bforexactive.ShowDialog()
                Exit Sub
            End If
        Catch
        End Try
    End Sub
    Private Sub MakeSureHaveDB()
    End Sub

    Private Sub BSTART_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GetDotNetVersion.Main()
        ' The file is created only when absent, so an existing local database is kept.
        If Not (System.IO.File.Exists(lpath)) Then
            SQLiteConnection.CreateFile(lpath)
        End If
        '-------------making sure you have a database------------'
        Dim mydb As New SQLite.SQLiteConnection(lConnStr)
        Dim cmd As SQLite.SQLiteCommand
        cmd = New SQLite.SQLiteCommand
        cmd.Connection = mydb
        mydb.Open()
        '-------------slocate table
        cmd.CommandText = "CREATE TABLE If Not exists SLOCATE(SBASE VARCHAR(50) NOT NULL)"
        cmd.ExecuteNonQuery()
        ' mySLOCATE holds, per server name, the address, user id, password and an image column.
        cmd.CommandText = "CREATE TABLE If Not exists mySLOCATE(Sname VARCHAR(50) NOT NULL,Sip VARCHAR(50) NOT NULL,Suserid VARCHAR(50) NOT NULL,Spwd VARCHAR(50) NOT NULL,cletterhd image)"
        cmd.ExecuteNonQuery()
        '--------current table orig
        cmd.CommandText = "CREATE TABLE If Not exists tbj(tbjprd VARCHAR(50) NOT NULL ,tbj1 VARCHAR(50) NOT NULL,tbj2 VARCHAR(50) NOT NULL, tbj3 VARCHAR(50) NOT NULL,tbj4 VARCHAR(50) NOT NULL,tbj5 VARCHAR(50) NOT NULL,tbj6 VARCHAR(50) NOT NULL, tbj21 VARCHAR(50) NOT NULL,tbj22 VARCHAR(50) NOT NULL,tbj23 VARCHAR(50) NOT NULL,tbj24 VARCHAR(50) NOT NULL,tbj25 VARCHAR(50) NOT NULL,tbj26 VARCHAR(50) NOT NULL)"
        cmd.ExecuteNonQuery()
        mydb.Close()
        mydb.Dispose()
        cmd.Dispose()
        '---------------------'
        If My.Application.Info.Title <> "" Then
            ' Falls back to the assembly name when no title is set.
            ApplicationTitle.Text = My.Application.Info.Title
        Else
            ApplicationTitle.Text = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        ' The label's current text serves as the format pattern, filled with the major and minor
        ' version numbers.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor)
        Copyright.Text = My.Application.Info.Copyright
        Dim Connected As String = " "
        Dim ConnStr As String
        Dim strpath As String = AppDomain.CurrentDomain.BaseDirectory()
        Dim bn As String
        If (Information.IsDBNull(strpath)) Then
            strpath = AppDomain.CurrentDomain.GetData("DataDirectory")
        End If
        ' Fills LOCDATASET.SLOCATE with the sname values stored in mySLOCATE.
        Dim cn3 As New SQLiteConnection(lConnStr)
        Dim sql3 As String = "SELECT sname FROM myslocate"
        da = New SQLiteDataAdapter(sql3, cn3)
        Dim cb3 = New SQLite.SQLiteCommandBuilder(da)
        cn3.Open()
        da.Fill(LOCDATASET.SLOCATE)
        cb3.Dispose()

        da.Dispose()
        cn3.Close()
        cn3.Dispose()

        ' tbjperiod runs before Timer1_Tick so that a fresh install already has a tbj row to
        ' check.
        tbjperiod()

        'my connection dos
        'this connection is sqlite
        Dim mydb2 As New SQLiteConnection(lConnStr)
        Dim cmd2 As New SQLiteCommand
        cmd2.Connection = mydb2
        mydb2.Open()
        cmd2.CommandText = "SELECT * FROM mySLOCATE"
        Dim ex3 As String = ""
        Dim dr4 As SQLiteDataReader = cmd2.ExecuteReader
        While dr4.Read
            ' With several saved servers, the boxes end up holding the last row read.
            servername.Text = ((dr4.Item("sname")).ToString)
            Tipaddress.Text = ((dr4.Item("sip")).ToString)
            Tuserid.Text = ((dr4.Item("suserid")).ToString)
            Tpwd.Text = ((dr4.Item("spwd")).ToString)
        End While
        dr4.Close()
        dr4.Dispose()
        mydb2.Close()
        mydb2.Dispose()

        ' Runs the period check once at load, without waiting for Timer1.
        Timer1_Tick(Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Starts the trial period in tbj from today when tbj holds no row.
    ''' </summary>
    Public Sub tbjperiod()
        Dim nowmyear, nowmonth, nowday, nowhour, nowmin, nowsec As Decimal
        ' Every stored value below is a date or time part multiplied by this second. If the second
        ' is 0, all products and tharray2 are 0, and Timer1_Tick later finds zeros in tbj.
        nowsec = Val(DateAndTime.Second(Now))
        nowmin = DateAndTime.Minute(Now)
        nowhour = DateAndTime.Hour(Now)
        nowmonth = DateAndTime.Month(Now)
        nowmyear = DateAndTime.Year(Now)
        nowday = DateAndTime.DatePart(DateInterval.Day, Now)
        ' Example: at second 20 in month 5, tharray1 = 100 and tharray2 = 20, and Timer1_Tick
        ' divides them to get 5 back.
        Dim tharray1 = nowsec * nowmonth
        Dim tharray2 = nowsec
        Dim tharray3 = nowsec * nowhour * nowmonth
        Dim tharray4 = nowmin
        Dim tharray5 = nowsec * nowmyear
        Dim tharray6 = nowday * nowsec

        Dim testdate As Date = DateSerial(nowmyear, nowmonth, nowday)
        ' Moves one month ahead; for a day past the end of the next month, DateAdd uses that
        ' month's last day.
        testdate = DateAdd("m", 1, testdate)

        nowday = DateAndTime.DatePart(DateInterval.Day, testdate)
        nowmonth = DateAndTime.Month(testdate)
        nowmyear = DateAndTime.Year(testdate)
        Dim tharray7 = nowsec * nowmonth
        Dim tharray8 = nowsec
        Dim tharray9 = nowsec * nowhour * nowmonth
        Dim tharray10 = nowmin
        Dim tharray11 = nowsec * nowmyear
        Dim tharray12 = nowday * nowsec
        Dim userfound As Boolean = False
        Dim ex2 As String = ""
        '  my connection dos
        'this connection is sqlite
        Dim mycmd3b = New SQLite.SQLiteCommand
        Dim myconn3b = New SQLite.SQLiteConnection(lConnStr)
        mycmd3b.Connection = myconn3b
        myconn3b.Open()
        mycmd3b.CommandText = "SELECT * FROM tbj"

        Dim dr3 As SQLiteDataReader = mycmd3b.ExecuteReader
        While dr3.Read
            ' Only whether any row produces a non-empty string matters; the joined text is not
            ' parsed.
            ex2 = ((dr3.Item("tbj1")).ToString & "-" & (dr3.Item("tbj2")).ToString & "/" & (dr3.Item("tbj3")).ToString & "/" & (dr3.Item("tbj4")).ToString & "-" & (dr3.Item("tbj5")).ToString & "-" & (dr3.Item("tbj6")).ToString)

        End While
        dr3.Close()
        dr3.Dispose()
        myconn3b.Close()
        myconn3b.Dispose()
        ' Seeds a row only when tbj is empty, so the start values are fixed at the first run and
        ' kept afterwards.
        If ex2 = "" Then
            Dim mydb67 As New SQLite.SQLiteConnection(lConnStr)
            Dim cmd67 = New SQLite.SQLiteCommand
            cmd67.Connection = mydb67
            ' tbjprd is written as "3", the number of months Timer1_Tick adds; the other values
            ' are concatenated into the SQL text as decimals.
            Dim comd67 As String = "INSERT INTO tbj(tbjprd,tbj1,tbj2,tbj3,tbj4,tbj5,tbj6,tbj21,tbj22,tbj23,tbj24,tbj25,tbj26)VALUES('" & "3" & "','" & tharray1 & "','" & tharray2 & "','" & tharray3 & "','" & tharray4 & "','" & tharray5 & "','" & tharray6 & "','" & tharray7 & "','" & tharray8 & "','" & tharray9 & "','" & tharray10 & "','" & tharray11 & "','" & tharray12 & "')"
            cmd67.CommandText = comd67
            mydb67.Open()
            cmd67.ExecuteNonQuery()
            mydb67.Close()
            mydb67.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Fills the address, user and password boxes from the row matching the chosen name, then shows
    ''' or hides the settings controls.
    ''' </summary>
    Private Sub Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Browse.Click
        Dim mydb2 As New SQLiteConnection(lConnStr)
        Dim cmd2 As New SQLiteCommand
        cmd2.Connection = mydb2
        mydb2.Open()
        cmd2.CommandText = "SELECT * FROM mySLOCATE where sname=@sname "
        cmd2.Parameters.AddWithValue("@sname", servername.Text)
        Dim ex3 As String = ""
        Dim dr4 As SQLiteDataReader = cmd2.ExecuteReader
        While dr4.Read
            Tipaddress.Text = ((dr4.Item("sip")).ToString)
            Tuserid.Text = ((dr4.Item("suserid")).ToString)
            Tpwd.Text = ((dr4.Item("spwd")).ToString)
        End While
        dr4.Close()
        dr4.Dispose()
        mydb2.Close()
        mydb2.Dispose()

        ' The button caption doubles as the state; any caption other than these two leaves
        ' visibility unchanged.
        If Browse.Text = "Show Server settings" Then
            Tipaddress.Visible = True
            Tuserid.Visible = True
            Tpwd.Visible = True
            Label1.Visible = True
            Label2.Visible = True
            Label3.Visible = True
            Button3.Visible = True
            Browse.Text = "Hide Server settings"
        ElseIf Browse.Text = "Hide Server settings" Then
            Tipaddress.Visible = False
            Tuserid.Visible = False
            Tpwd.Visible = False
            Label1.Visible = False
            Label2.Visible = False
            Label3.Visible = False
            Button3.Visible = False
            Browse.Text = "Show Server settings"
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Disposing the form closes it without opening another form.
        Me.Dispose()
    End Sub

    Private Sub OvalShape2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OvalShape2.Click


    End Sub

    ''' <summary>
    ''' Same lookup as Browse without the visibility toggle; when no row matches, the boxes keep
    ''' their previous values.
    ''' </summary>
    Private Sub servername_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles servername.SelectedIndexChanged
        Dim mydb2 As New SQLiteConnection(lConnStr)
        Dim cmd2 As New SQLiteCommand
        cmd2.Connection = mydb2
        mydb2.Open()
        cmd2.CommandText = "SELECT * FROM mySLOCATE where sname=@sname "
        cmd2.Parameters.AddWithValue("@sname", servername.Text)
        Dim ex3 As String = ""
        Dim dr4 As SQLiteDataReader = cmd2.ExecuteReader
        While dr4.Read
            Tipaddress.Text = ((dr4.Item("sip")).ToString)
            Tuserid.Text = ((dr4.Item("suserid")).ToString)
            Tpwd.Text = ((dr4.Item("spwd")).ToString)
        End While
        dr4.Close()
        dr4.Dispose()
        mydb2.Close()
        mydb2.Dispose()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim image As Byte() = Nothing
        Dim strm As New MemoryStream
        Dim imagestrd As Boolean = False
        Dim imgname As String = String.Empty
        'Insert that image to database table
        If Not IsNothing(dbuser.Image) Then
            dbuser.Image.Save(strm, dbuser.Image.RawFormat)
            image = strm.ToArray()
            imagestrd = True
        Else
            image = Nothing
            imagestrd = False
        End If
        '--------checking to see if there is config------

        Dim found As Boolean = False
        ' Checking for an existing row by name decides between insert and update, so this method
        ' adds a row only when none has that name.
        Dim mydb2 As New SQLiteConnection(lConnStr)
        Dim cmd2 As New SQLiteCommand
        cmd2.Connection = mydb2
        mydb2.Open()
        cmd2.CommandText = "SELECT * FROM mySLOCATE where sname=@sname "
        cmd2.Parameters.AddWithValue("@sname", servername.Text)
        Dim ex3 As String = ""
        Dim dr4 As SQLiteDataReader = cmd2.ExecuteReader
        While dr4.Read
            found = 1
        End While
        dr4.Close()
        dr4.Dispose()
        mydb2.Close()
        mydb2.Dispose()

        Dim mydb As New SQLiteConnection(lConnStr)
        Dim cmd = New SQLiteCommand
        cmd.Connection = mydb
        mydb.Open()

        If found = False Then
            Dim comd As String = "INSERT INTO mySLOCATE([cletterhd],sname,sip,suserid,spwd)VALUES(@cletterhd,@sname,@sip,@suserid,@spwd)"
            cmd.CommandText = comd
            ' The image is stored only on insert; the update branch leaves cletterhd unchanged.
            cmd.Parameters.AddWithValue("@cletterhd", image)
            cmd.Parameters.AddWithValue("@sname", servername.Text)
            cmd.Parameters.AddWithValue("@sip", Tipaddress.Text)
            cmd.Parameters.AddWithValue("@suserid", Tuserid.Text)
            cmd.Parameters.AddWithValue("@spwd", Tpwd.Text)
            cmd.ExecuteNonQuery()
        ElseIf found = True Then
            ' sname in SET and in WHERE share one parameter, so the name of the row never changes
            ' here.
            Dim comd As String = "update mySLOCATE SET sname=@sname,sip=@sip,suserid=@suserid,spwd=@spwd where sname=@sname"
            cmd.CommandText = comd
            cmd.Parameters.AddWithValue("@sname", servername.Text)
            cmd.Parameters.AddWithValue("@sip", Tipaddress.Text)
            cmd.Parameters.AddWithValue("@suserid", Tuserid.Text)
            cmd.Parameters.AddWithValue("@spwd", Tpwd.Text)
            cmd.ExecuteNonQuery()
        End If
        mydb.Close()
        mydb.Dispose()
        ' Shown after either branch; a failing statement above throws before reaching it.
        MsgBox("saved")
    End Sub
End Class
