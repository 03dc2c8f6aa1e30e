''' <summary>
''' User settings (USERPG), opened from Login's File menu by a signed-in user.
''' </summary>
Public Class users
    ''' <summary>Resets the database and creates the Administrator admin (pw1) as the first start does.</summary>
    Public Shared Sub fresh()
        ' The database is reset outside ui.run because each run restarts only the program's forms
        ' and module fields, not the stored data; the Administrator is then created in a fresh
        ' program start of its own.
        db.reset()
        ui.run(Sub() signin.administrator("admin", "pw1"))
    End Sub

    ''' <summary>Runs body as a fresh program with the Administrator admin signed in.</summary>
    Public Shared Sub asadmin(ByVal body As Action)
        ' Sign-in and body share one run, so body works on the forms of this signed-in program;
        ' ui.run disposes every open form afterwards, so form assertions must stay inside body.
        ui.run(Sub()
                   signin.user("admin", "pw1")
                   body()
               End Sub)
    End Sub

    ''' <summary>fresh, then the Administrator adds the Teller teller1 (pw2) through User settings.</summary>
    Public Shared Sub withteller()
        fresh()
        ' The Teller is added in a second program start, after the first start has saved the
        ' Administrator.
        asadmin(Sub() create("teller1", "pw2", "Teller"))
    End Sub

    ''' <summary>Adds a user through User settings as the signed-in user does.</summary>
    Public Shared Sub create(ByVal name As String, ByVal password As String, ByVal right As String, Optional ByVal confirm As String = Nothing)
        ' User settings opens from Login's menu, so a user must already be signed in within the
        ' same run.
        ui.forms.Login.UserSettingsToolStripMenuItem.PerformClick()
        With ui.forms.USERPG
            .user_right.Text = right
            ' The confirmation defaults to the password; passing a different confirm drives the
            ' mismatch message, as the first create in the test below does.
            .txtuserid.Text = "@" & name : .txtUsername.Text = name : .txtmpasskey.Text = password : .cfmpwd.Text = If(confirm, password)
            .OK.PerformClick()
        End With
        ' Pumping lets ui's timer answer the resulting message box, so ui.said.Last() holds that
        ' box's text.
        ui.pump()
    End Sub

    ''' <summary>Changes the signed-in user's password on User settings' Change password tab.</summary>
    Private Shared Sub changepassword(ByVal current As String, ByVal password As String)
        ui.forms.Login.UserSettingsToolStripMenuItem.PerformClick()
        With ui.forms.USERPG
            ' The Change password tab is selected before its boxes are filled and its button is
            ' pressed.
            .TabControl1.SelectedTab = .TabPage2
            .cpwd.Text = current : .npwd.Text = password : .cnpwd.Text = password
            .cpwdok.PerformClick()
        End With
        ui.pump()
    End Sub

    <Fact>
    Public Sub an_administrator_creates_a_user_but_not_under_a_taken_name()
        users.fresh()
        asadmin(Sub()
                   create("teller1", "pw2", "Teller", "other")
                   Assert.Equal("ReConfirm the password", ui.said.Last())
                   create("teller1", "pw2", "Teller")
                   Assert.Equal("succesfully added New user ", ui.said.Last())
                   create("teller1", "pw3", "Supervisor")
                   Assert.Equal("This user name is already saved", ui.said.Last())
               End Sub)
        ' Single() also proves that the rejected duplicate did not add a second teller1 row, and
        ' that the first, unconfirmed attempt saved nothing.
        Dim row = db.rows("SELECT * FROM userpwd WHERE user_name = 'teller1'").Rows.Cast(Of DataRow).Single()
        Assert.Equal("Teller", row("USER_RIGHT"))
        Assert.Equal("pw2", row("USER_PASSWORD"))
        ' After admin, teller1 is the second user, and this expects "user2" in its user column.
        Assert.Equal("user2", row("user"))
    End Sub

    <Fact>
    Public Sub the_password_changes_only_with_the_current_one()
        users.fresh()
        asadmin(Sub()
                   changepassword("wrong", "pw9")
                   Assert.Equal("Your current password is no valid", ui.said.Last())
                   ' No WHERE clause is needed: after fresh, admin is the only row.
                   Assert.Equal("pw1", db.value("SELECT user_password FROM userpwd"))
                   changepassword("pw1", "pw9")
                   Assert.Equal("Password changed ", ui.said.Last())
               End Sub)
        ' A new run checks that the changed password holds across a program restart.
        ui.run(Sub()
                   signin.user("admin", "pw9")
                   Assert.True(ui.forms.Login.MAINMENU.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub a_users_privileges_load_and_save()
        withteller()
        asadmin(Sub()
                   ui.forms.Login.UserSettingsToolStripMenuItem.PerformClick()
                   With ui.forms.USERPG
                       .TabControl1.SelectedTab = .TabPage1
                       ' Pumping after the name is set lets the program load that user's
                       ' privileges into the tab, as the following asserts expect.
                       .username.Text = "teller1"
                       ui.pump()
                       Assert.Equal("Teller", .USER_RIGHTTextBox.Text)
                       Assert.Equal("10000", .CUSTOMERLIMITTextBox.Text)
                       Assert.True(.SALECheckBox.Checked)
                       Assert.False(.backsys.Checked)
                       .SALECheckBox.Checked = False : .backsys.Checked = True
                       .rpaper.Text = "A4" : .CUSTOMERLIMITTextBox.Text = "500"
                       .userprok.PerformClick()
                   End With
                   ui.pump()
                   Assert.Equal("Update succesfull  ", ui.said.Last())
               End Sub)
        ' Adding 0 turns MySQL BIT columns into numbers that CInt can read.
        Dim row = db.rows("SELECT sale+0 AS sale, backsys+0 AS backsys, printerpaper, customerlimit, user_right FROM userpwd WHERE user_name = 'teller1'").Rows(0)
        Assert.Equal(0, CInt(row("sale")))
        Assert.Equal(1, CInt(row("backsys")))
        Assert.Equal("A4", row("printerpaper"))
        Assert.Equal(500, CInt(row("customerlimit")))
        Assert.Equal("Teller", row("user_right"))
    End Sub

    <Fact>
    Public Sub a_teller_cannot_create_users_nor_save_bands()
        withteller()
        ui.run(Sub()
                   signin.user("teller1", "pw2")
                   ' The Teller attempts to add an Administrator; the disabled OK button makes
                   ' PerformClick do nothing.
                   create("teller2", "pw3", "Administrator")
                   Assert.False(ui.forms.USERPG.OK.Enabled)
                   Assert.False(ui.forms.USERPG.userprok.Enabled)
                   ui.forms.Login.CommisionToolStripMenuItem.PerformClick()
                   Assert.False(ui.forms.cstruct.save.Enabled)
               End Sub)
        ' The count stays at 2, admin and teller1, so no user was added.
        Assert.Equal(2L, db.value("SELECT COUNT(*) FROM userpwd"))
    End Sub
End Class
