''' <summary>
''' The way from BSTART to the signed-in main window: the first administrator on an empty
''' database, then the user name and password steps.
''' </summary>
Public Class signin
    ''' <summary>Creates the Administrator through USERPG as the first start asks for it.</summary>
    Public Shared Sub administrator(ByVal name As String, ByVal password As String)
        ' The administrator is created through USERPG with ui.connect, so the test only passes
        ' when connecting on this database leads to USERPG with the Administrator right already
        ' filled in.
        ui.connect()
        With ui.forms.USERPG
            Assert.True(.Visible)
            Assert.Equal("Administrator", .user_right.Text)
            ' The user id is the name with a leading "@", the form the other tests also use when
            ' they insert user rows. The password goes into both the key box and the confirmation
            ' box, so the two always match.
            .txtuserid.Text = "@" & name : .txtUsername.Text = name : .txtmpasskey.Text = password : .cfmpwd.Text = password
            .OK.PerformClick()
        End With
        ui.pump()
    End Sub

    ''' <summary>Connects and signs in through Login's user name and password steps.</summary>
    Public Shared Sub user(ByVal name As String, ByVal password As String)
        ' The name is queued before ui.connect so that it is already waiting when the user name
        ' step asks for it. Only the password is then typed on Login.
        ui.answers.Enqueue(name)
        ui.connect()
        With ui.forms.Login
            .PasswordTextBox.Text = password
            .OK.PerformClick()
        End With
        ui.pump()
    End Sub

    <Fact>
    Public Sub the_first_start_on_an_empty_database_creates_the_administrator()
        ' Starting from a reset database, userpwd is empty, and that is the case in which the
        ' first start asks for an administrator.
        db.reset()
        ui.run(Sub()
                   administrator("admin", "pw1")
                   Assert.Contains("succesfully added New user ", ui.said)
               End Sub)
        ' Single() throws if userpwd holds more or fewer than one row. The first start must
        ' therefore add exactly one user.
        Dim row = db.rows("SELECT * FROM userpwd").Rows.Cast(Of DataRow).Single()
        Assert.Equal("admin", row("USER_NAME"))
        Assert.Equal("Administrator", row("USER_RIGHT"))
        Assert.Equal("pw1", row("USER_PASSWORD"))
        ' No photo was chosen, so the stored bytes are expected to decode to the built-in no_photo
        ' image. The comparison is by size because the bytes are a re-encoding and will not be
        ' equal to the resource object.
        Using photo As Image = Image.FromStream(New IO.MemoryStream(CType(row("upicture"), Byte())))
            Assert.Equal(fenviza.My.Resources.no_photo.Size, photo.Size)
        End Using
    End Sub
End Class

Public Class login
    <Fact>
    Public Sub a_user_signs_in_with_name_and_password()
        db.reset()
        ui.run(Sub() signin.administrator("admin", "pw1"))
        ui.run(Sub()
                   ' Two names are queued: an unknown one first, then admin. Sign-in later
                   ' succeeds with pw1, which is admin's password, so the second answer is the
                   ' name that the password step is checked against.
                   ui.answers.Enqueue("nobody")
                   ui.answers.Enqueue("admin")
                   ui.connect()
                   With ui.forms.Login
                       Assert.True(.Visible)
                       Assert.True(.PasswordTextBox.Visible)
                       .PasswordTextBox.Text = "wrong"
                       .OK.PerformClick()
                       ui.pump()
                       Assert.Contains("sorry Wrong Password try again", ui.said)
                       ' After a wrong password the main menu must stay hidden, and the same Login
                       ' form takes a second try.
                       Assert.False(.MAINMENU.Visible)
                       .PasswordTextBox.Text = "pw1"
                       .OK.PerformClick()
                       ui.pump()
                       Assert.True(.MAINMENU.Visible)
                       Assert.NotNull(.signoutpic.BackgroundImage)
                       Assert.True(ui.forms.trans.Visible)
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub a_wrong_server_password_is_told()
        ui.run(Sub()
                   ' The server password given to ui.connect does not match, so the only expected
                   ' outcome is the message telling the user to check the server settings.
                   ui.connect("not the password")
                   Assert.Contains("Server settings are wrong or server might be offline. Restart the system and makesure you are connecting the right server", ui.said)
               End Sub)
    End Sub
End Class
