Imports MySql.Data.MySqlClient

Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports System.Globalization


Partial Public Class Login
    Inherits System.Windows.Forms.Form

    Public Shared Property LargeObjectHeapCompactionMode As System.Runtime.GCLargeObjectHeapCompactionMode

    Private Sub csysdate()
        'get system date from server data base
        Dim sysdate1 As DateTime

        ' The server date must be typed as dd/MM/yyyy or ParseExact throws; it is compared below
        ' with the date last saved for the signed-in user, and that saved date is then moved
        ' forward.
        sysdate1 = DateTime.ParseExact(BSTART.csysdate.Text, "dd/MM/yyyy", CultureInfo.InvariantCulture)
        Dim numberOfDays As Integer
        Dim dispsysdate As String = sysdate1.ToString("yyyy-MM-dd")

        Dim mysysd As New MySqlConnection(ConnStr)
        Dim cmdread As New MySqlCommand
        cmdread.Connection = mysysd
        cmdread.CommandText = "SELECT * FROM userpwd WHERE user_name = @user_name"
        ' A Nothing user name is sent as an empty string, so no row matches, and stsysdate is then
        ' not assigned by this method.
        cmdread.Parameters.AddWithValue("@user_name", If(stusername, ""))

        mysysd.Open()
        Dim report As MySqlDataReader = cmdread.ExecuteReader()
        While report.Read
            ' CDate parses with the current culture, and Exit While keeps only the first matching
            ' row.
            stsysdate = CDate(report("sysdate").ToString)
            Exit While
        End While
        cmdread.Dispose()
        mysysd.Close()
        report.Dispose()
        mysysd.Dispose()

        ' Both dates come from date-only text, so Days counts whole calendar days. For example, a
        ' saved 01/03/2024 and a server date of 04/03/2024 give 3.
        numberOfDays = sysdate1.Subtract(stsysdate).Days

        ' The update happens only when the server date is later than the saved one; an equal or
        ' earlier date leaves USERPWD unchanged.
        If sysdate1 > stsysdate Then

            ' With the example above, 3 is at least 2, so the warning shows before the date is
            ' saved.
            If numberOfDays >= 2 Then
                MsgBox("Alert!!! You have been away for" & numberOfDays & " days or  make sure your system date is correct")
            End If

            'update the new current date to data base
            Dim Upcon As New MySqlConnection(ConnStr)
            Dim Upcmd As New MySqlCommand
            Upcmd.Connection = Upcon
            ' This replaces the command built above. The UPDATE has no WHERE clause, so it writes
            ' the yyyy-MM-dd date to every USERPWD row, not only this user's row.
            Upcmd = New MySqlCommand("UPDATE USERPWD SET sysdate = @sysdate", Upcon)
            Upcmd.Parameters.AddWithValue("@sysdate", dispsysdate)

            Upcon.Open()
            Upcmd.ExecuteNonQuery()
            Upcon.Close()
            Upcon.Dispose()
        End If

        Dim recon1 As New MySqlConnection(ConnStr)
        Dim recmd1 As New MySqlCommand
        recmd1.Connection = recon1

        ' Runs on every sign-in, whether or not the date changed, rewriting the account name 'Vat
        ' payable' to 'VAT Payable' across all ledger rows.
        recmd1 = New MySqlCommand("UPDATE ACCT_TRANSACTIONS SET ACCOUNT_NAME ='VAT Payable' where ACCOUNT_NAME ='Vat payable' ", recon1)
        recon1.Open()
        recmd1.ExecuteNonQuery()
        recon1.Close()
        recon1.Dispose()
    End Sub

    ''' <summary>
    ''' Compares against the password that Login_Load copied into savedpassword for the recognised
    ''' user, so Login_Load must have found a user first.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click

        If PasswordTextBox.Text <> savedpassword.Text Then
            MsgBox("sorry Wrong Password try again")

        Else


            ' On success the form switches to its signed-in look: the password controls are hidden
            ' and the sign-out controls are shown.
            MAINMENU.Show()
            PasswordTextBox.Visible = False
            UsernameLabel.Visible = False
            uPictureBox.Visible = False
            signoutpic.Visible = True
            signout.Visible = True


            OK.Visible = False
            mhead()

            trans.Hide()
            trans.Show()

            Me.BackColor = System.Drawing.SystemColors.Control

            ' csysdate runs last, after the main menu and trans are already on screen, so its date
            ' warning appears over them.
            csysdate()


        End If

    End Sub



    Private Sub Login_Deactivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Deactivate

    End Sub

    Private Sub Login_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Closing this form also closes BSTART.
        BSTART.Close()

    End Sub


    ''This shows the user name to the user
    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Foto As Byte()  ' holds the image for the user photo
        Dim mycon As New MySqlConnection(ConnStr)


        Dim cmd As New MySqlCommand
        cmd.Connection = mycon


        UsernameLabel.Visible = False
        PasswordTextBox.Visible = False
        OK.Visible = False
        Me.BackColor = Color.DarkGreen

        Dim mstartdate As String = ""


        PasswordTextBox.Visible = False
        mycon.Open()


        ' Loads every user row into User.USERPWD before the single-user lookup below.
        Dim userAdapter = New MySqlDataAdapter("SELECT * FROM USERPWD", mycon)
        userAdapter.Fill(User.USERPWD)
        userAdapter.Dispose()
        mycon.Close()
        mycon.Dispose()

        cmd.Dispose()
        MAINMENU.Hide()

        UsernameTextBox.Visible = False

        Dim photoStream As New System.IO.MemoryStream()
        Dim available As Boolean = False


        ' A Nothing or empty name does not sort after a space, so this branch is skipped and the
        ' form closes instead.
        If stusername > " " Then
            Dim cmdread As New MySqlCommand
            Dim userConn As New MySqlConnection(ConnStr)

            cmdread.Connection = userConn
            cmdread.CommandText = "SELECT * FROM userpwd WHERE user_name = @user_name"
            cmdread.Parameters.AddWithValue("@user_name", stusername)

            userConn.Open()
            Dim userReader As MySqlDataReader = cmdread.ExecuteReader()
            ' Only the first matching row is used; the password, printer and rights it supplies
            ' feed OK_Click and the rest of the form.
            While userReader.Read

                'get the global variable values here
                stuser = userReader("user_name").ToString
                savedpassword.Text = userReader("user_password").ToString
                Lprinter.Text = userReader("printer").ToString
                userst.Text = userReader("USER_RIGHT").ToString
                available = True
                UsernameLabel.Visible = True
                UsernameLabel.Font = New Font("Microsoft Sans Serif", 13.5!, FontStyle.Regular, GraphicsUnit.Point, 0)
                UsernameLabel.ForeColor = Color.BlanchedAlmond

                UsernameLabel.Text = "Welcome Back " & vbCrLf & stuser & vbCrLf & "Confirm your Password"
                UsernameTextBox.Text = stuser
                ' upicture must hold bytes; a NULL column cannot be cast to Byte().
                Foto = CType(userReader("upicture"), Byte())

                For Each B As Byte In Foto
                    photoStream.WriteByte(B)
                Next


                ' Image.FromStream reads from the current position, so the shared stream is
                ' rewound before each of the two images is built.
                photoStream.Position = 0
                uPictureBox.BackgroundImage = Image.FromStream(photoStream)


                photoStream.Position = 0
                signoutpic.BackgroundImage = Image.FromStream(photoStream)

                BSTART.MinimizeBox = True
                BSTART.Visible = False

                Exit While


            End While
            cmdread.Dispose()
            userConn.Close()
            userReader.Dispose()
            userConn.Dispose()

            If available = False Then

                stusername = InputBox("Sorry!.." & vbCrLf & "Unrecognised user," & vbCrLf & "Please try again or ask the administrator to add you in " & vbCrLf & vbCrLf & " User Name", "Valderen Accounting  Edition")
                ' Retries the whole load with the newly typed name. Cancelling the InputBox gives
                ' an empty name, which reaches the Me.Close branch.
                Call Login_Load(Nothing, Nothing)
                Exit Sub

            End If

        Else

            Me.Close()
            Exit Sub

        End If

        Dim termConn As New MySqlConnection(ConnStr)
        Dim termCmd As New MySqlCommand

        termCmd.Connection = termConn

        termCmd.CommandText = "SELECT * FROM invoicecount"


        If termConn.State = ConnectionState.Closed Then
            termConn.Open()
        End If

        Dim dr As MySqlDataReader = termCmd.ExecuteReader
        While dr.Read
            ' Only the first invoicecount row supplies this terminal's id.
            Termid.Text = dr("termid").ToString


            Exit While
        End While

        termCmd.Dispose()
        termConn.Close()

        dr.Dispose()
        termConn.Dispose()
        ' ctermid lists this terminal and every terminal in the ledger.
        Dim termids As New DataTable
        ' UNION drops duplicates, so each terminal id appears once in ctermid even when it is in
        ' both tables.
        Dim tda As New MySqlDataAdapter("SELECT termid FROM invoicecount UNION SELECT termid FROM acct_transactions", ConnStr)
        tda.Fill(termids)
        tda.Dispose()
        ctermid.Items.Clear()
        ctermid.Items.AddRange(termids.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray)

        BSTART.MinimizeBox = True
        BSTART.Visible = False
        Me.BackColor = Color.DarkGreen
        ' The password entry and OK appear only after a user was found and the terminal list was
        ' filled.
        PasswordTextBox.Visible = True
        PasswordTextBox.Visible = True
        OK.Visible = True

    End Sub


    Private Sub DailyReportToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DailyReportToolStripMenuItem.Click

        stockvaluerv.Visible = False

        ' Users with the Teller right get no report, but stockvaluerv has already been hidden.
        If userst.Text = "Teller" Then

            Exit Sub

        End If
        showreport("Branch transaction report from", "btr", True, False, True)

    End Sub

    Private Sub AddNewAccountToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddNewAccountToolStripMenuItem.Click


        ' Hide followed by Show reuses the same form instance each time; the other menu handlers
        ' below follow the same pattern.
        cstructure.Hide()
        cstructure.Show()


    End Sub


    Private Sub DATABASEToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)




    End Sub


    Private Sub ActivationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActivationToolStripMenuItem.Click

        bforexactive.Hide()
        bforexactive.Show()

    End Sub

    Private Sub UserSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserSettingsToolStripMenuItem.Click
        USERPG.Hide()
        USERPG.Show()

    End Sub

End Class
