Imports fenviza.mysqldb
Imports MySql.Data.MySqlClient
''' <summary>
''' Lets a user add a login row to the USERPWD table, change their own password, and edit another
''' user's rights and printer settings. Adding checks the text fields, rejects a user name that
''' already exists, and counts the existing rows to build a "user" plus number value. It then
''' inserts the row with fixed default rights and the system date taken from BSTART. On the rights
''' tab, choosing a name in username loads that user's row into check boxes and text boxes, and
''' userprok writes them back, matched on user name. Load fills User.USERPWD and turns off the add
''' and rights buttons for a "Teller". Each handler opens its own connection for its own queries.
''' </summary>
Public Class USERPG
    ''' <summary>
    ''' Reader used only by username_SelectedValueChanged, which opens it and disposes it in the
    ''' same call.
    ''' </summary>
    Dim dr As MySqlDataReader
    Dim conn As New MySqlConnection(ConnStr)
    Dim SC As New MySqlCommand
    Dim CMD As New MySqlCommand
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        Dim photoBytes As Byte() = Nothing
        Dim photoStream As New System.IO.MemoryStream()
        Dim hasPhoto As Boolean = False
        Dim connection1 As MySqlConnection
        Dim command1 As MySqlCommand
        Dim reader1 As MySqlDataReader
        Dim reader As MySqlDataReader
        Dim userCount As Decimal
        Dim cr As Boolean
        Dim customerlimit As String = String.Empty
        ' BSTART.csysdate must hold text in exact dd/MM/yyyy form, or ParseExact throws a
        ' FormatException. For example, "05/03/2021" becomes the string "2021-03-05", which is
        ' written to the sysdate column.
        Dim EntryDate1 As Date
        'get current date
        EntryDate1 = DateTime.ParseExact(BSTART.csysdate.Text, "dd/MM/yyyy", System.Globalization.CultureInfo.InvariantCulture)
        'string for date
        Dim EntryDate As String = EntryDate1.ToString("yyyy-MM-dd")

        ' The image is saved in its own RawFormat, so a loaded jpg stays jpg bytes. With no image,
        ' photoBytes stays Nothing and is still passed as the @img parameter.
        If IsNothing(PictureBox.Image) = False Then
            PictureBox.Image.Save(photoStream, PictureBox.Image.RawFormat)
            photoBytes = photoStream.ToArray
            hasPhoto = True
        Else
            photoBytes = Nothing
            hasPhoto = False
        End If
        ' This check runs before the empty-field checks, so two empty password boxes pass here and
        ' are rejected later by the mpasskey check.
        If txtmpasskey.Text = cfmpwd.Text Then
        Else
            MsgBox("ReConfirm the password", MsgBoxStyle.Critical, "Valderen Accounting edition-check the fields:")
            Exit Sub
        End If
        If txtuserid.Text = "" Then
            MsgBox("User id field can not be empty 'Tip: @2020001'", MsgBoxStyle.Critical, "Valderen Accounting edition-check the fields:")
            Exit Sub
        End If

        If txtUsername.Text = "" Then
            MsgBox("User name field can not be empty 'Tip: Sam Carter'", MsgBoxStyle.Critical, "Valderen Accounting edition-check the fields:")
            Exit Sub


        End If
        If txtmpasskey.Text = "" Then
            MsgBox("User mpasskey field can not be empty 'Tip: b12345'", MsgBoxStyle.Critical, "Valderen Accounting edition-check the fields:")
            Exit Sub

        End If
        userCount = 0
        cr = False
        connection1 = New MySqlConnection(ConnStr)
        command1 = New MySqlCommand
        command1.Connection = connection1
        connection1.Open()
        ' Any matching row ends the handler before the insert. The reader and connection are
        ' closed inside the loop because Exit Sub skips the closes further down.
        command1.CommandText = "SELECT *  FROM userpwd where user_name=@uname "
        command1.Parameters.AddWithValue("@uname", txtUsername.Text)
        reader = command1.ExecuteReader
        Do While reader.Read
            MsgBox("This user name is already saved")
            reader.Close()
            connection1.Close()
            Exit Sub


        Loop
        reader.Close()
        ' The same command object is reused for the count and the insert, so @uname is cleared
        ' here so it does not travel into those later queries.
        command1.Parameters.Clear()
        command1.CommandText = "SELECT *  FROM userpwd"
        reader1 = command1.ExecuteReader
        ' Every row in userpwd is read only to count them; no column values are used.
        Do While reader1.Read

            userCount = userCount + 1

        Loop
        connection1.Close()
        reader1.Dispose()
        Dim lim_use As Boolean = False
        ' The generated id is the row count plus one. With 3 existing rows, userCount becomes 4
        ' and the user column gets "user4". USER_ID itself comes from txtuserid, not from this
        ' value.
        userCount = userCount + 1
        Dim userid As String = "user" & userCount
        ' A new user always starts with sale, purch, banking, exchangerate, newacct and
        ' newcurrency set to 1, and revt and backsys set to 0. The printer name and rndstyle
        ' "Normal" are fixed here; only user_right, customerlimit and printerpaper come from the
        ' form.
        command1.CommandText = "INSERT INTO USERPWD (USER_ID,USER_PASSWORD,USER_NAME,USER_RIGHT,customerlimit,user,upicture,sale,revt,purch,banking,exchangerate,newacct,newcurrency,backsys,sysdate,printer,printerpaper,rndstyle)VALUES (@USER_ID,@USER_PASSWORD,@USER_NAME,@USER_RIGHT,@customerlimit,@user,@img,@sale,@revt,@purch,@banking,@exch,@newacct,@newcurrency,@backsys,@sysdate,@printer,@rpaper,@rndstyle)"
        command1.Parameters.AddWithValue("@USER_ID", txtuserid.Text)
        command1.Parameters.AddWithValue("@user_password", txtmpasskey.Text)
        command1.Parameters.AddWithValue("@USER_NAME", txtUsername.Text)
        command1.Parameters.AddWithValue("@USER_right", user_right.Text)
        command1.Parameters.AddWithValue("@customerlimit", txtlim.Text)
        command1.Parameters.AddWithValue("@user", userid)
        command1.Parameters.AddWithValue("@img", photoBytes)
        command1.Parameters.AddWithValue("@sale", 1)
        command1.Parameters.AddWithValue("@revt", 0)
        command1.Parameters.AddWithValue("@purch", 1)
        command1.Parameters.AddWithValue("@banking", 1)
        command1.Parameters.AddWithValue("@exch", 1)
        command1.Parameters.AddWithValue("@newacct", 1)
        command1.Parameters.AddWithValue("@newcurrency", 1)
        command1.Parameters.AddWithValue("@backsys", 0)
        command1.Parameters.AddWithValue("@sysdate", EntryDate)
        command1.Parameters.AddWithValue("@printer", "Microsoft Office Document Image Writer")
        command1.Parameters.AddWithValue("@rpaper", rpaper.Text)
        command1.Parameters.AddWithValue("@rndstyle", "Normal")


        ' The connection was closed after the count, so it is reopened here for the insert.
        connection1.Open()
        command1.ExecuteNonQuery()
        connection1.Close()
        connection1.Dispose()

        MsgBox("succesfully added New user ", MsgBoxStyle.Information, "Valderen Accounting edition")
        ' BSTART's timer handler is called directly, once, only when lgin is False; the form
        ' closes either way.
        If lgin Then
        Else
            BSTART.Timer1_Tick(Nothing, Nothing)
        End If

        Me.Close()

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fd As New OpenFileDialog
        ' The dialog shows only bmp, gif and jpg files. Image.FromFile keeps the chosen file open
        ' for as long as the image is held by the PictureBox.
        fd.Filter = "Picture Files (*)|*.bmp;*.gif;*.jpg"
        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then

            PictureBox.Image = Image.FromFile(fd.FileName)

        End If

    End Sub

    ''' <summary>
    ''' The current password is checked against the text in Login.savedpassword, not against the
    ''' database. The update is matched on the name in Login.UsernameTextBox, so only the logged-in
    ''' user's row changes. The form is disposed on every path, including a failed check, so a retry
    ''' means opening it again.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cpwdok.Click
        Dim connection1 As MySqlConnection = New MySqlConnection(ConnStr)
        Dim command1 As New MySqlCommand
        If cpwd.Text = Login.savedpassword.Text Then
            If npwd.Text = cnpwd.Text Then

                command1.Connection = connection1
                command1 = New MySqlCommand("UPDATE USERPWD SET USER_PASSWORD =@pwd where user_name=@uname ", connection1)
                command1.Parameters.AddWithValue("@pwd", npwd.Text)
                command1.Parameters.AddWithValue("@uname", Login.UsernameTextBox.Text)

                connection1.Open()
                command1.ExecuteNonQuery()
                connection1.Close()
                connection1.Dispose()
                MsgBox("Password changed ", MsgBoxStyle.Information, "Valderen Accounting edition")
            Else
                MsgBox("Re-confirm your new password")
            End If
        Else
            MsgBox("Your current password is no valid")
        End If

        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Every USERPWD row is loaded into User.USERPWD when the form opens. A "Teller" loses the add
    ''' and rights-save buttons, but cpwdok stays enabled, so a teller can still change their own
    ''' password.
    ''' </summary>
    Private Sub USERPG_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim connection1 As MySqlConnection = New MySqlConnection(ConnStr)
        Dim command1 As New MySqlCommand
        command1.Connection = connection1
        Dim mdataAdapter As MySqlDataAdapter
        Dim msqlstate As String = ""
        connection1.Open()
        mdataAdapter = New MySqlDataAdapter("SELECT * FROM USERPWD", connection1)
        mdataAdapter.Fill(User.USERPWD)
        connection1.Close()
        connection1.Dispose()

        If STADMIN = "Teller" Then
            OK.Enabled = False
            userprok.Enabled = False

        End If


    End Sub

    ''' <summary>
    ''' CheckState is passed as its enum value, so Unchecked gives 0 and Checked gives 1. The row is
    ''' matched on username.Text; if no row matches, nothing is written, yet mhead still runs and
    ''' the success message still shows before the form is disposed.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles userprok.Click
        Dim connection1 As MySqlConnection = New MySqlConnection(ConnStr)
        Dim command1 As New MySqlCommand
        command1.Connection = connection1
        command1.CommandText = "UPDATE USERPWD SET USER_right =@USER_right,customerlimit=@customerlimit,purch=@purch,banking=@banking,exchangerate=@exch,newacct=@newacct,revt= @revt,backsys= @backsys,printer= @printer,printerpaper= @rpaper,sale=@sale,NEWCURRENCY=@NEWCURRENCY,rndstyle=@rndstyles,pfund=@pfund,sofund=@sofund,hcav=@hcav where user_name=@uname"
        command1.Parameters.AddWithValue("@USER_right", USER_RIGHTTextBox.Text)
        command1.Parameters.AddWithValue("@customerlimit", CUSTOMERLIMITTextBox.Text)
        command1.Parameters.AddWithValue("@purch", PURCHCheckBox.CheckState)
        command1.Parameters.AddWithValue("@banking", BANKINGCheckBox.CheckState)
        command1.Parameters.AddWithValue("@exch", EXCHANGERATECheckBox.CheckState)
        command1.Parameters.AddWithValue("@newacct", NEWACCTCheckBox.CheckState)
        command1.Parameters.AddWithValue("@revt", revt.CheckState)
        command1.Parameters.AddWithValue("@backsys", backsys.CheckState)
        command1.Parameters.AddWithValue("@printer", Printer.Text)
        command1.Parameters.AddWithValue("@rpaper", rpaper.Text)
        command1.Parameters.AddWithValue("@sale", SALECheckBox.CheckState)
        command1.Parameters.AddWithValue("@NEWCURRENCY", NEWCURRENCYCheckBox.CheckState)
        command1.Parameters.AddWithValue("@rndstyles", rndstyles.Text)
        command1.Parameters.AddWithValue("@pfund", pfund.CheckState)
        command1.Parameters.AddWithValue("@sofund", sofund.CheckState)
        command1.Parameters.AddWithValue("@hcav", hcav.CheckState)
        command1.Parameters.AddWithValue("@uname", username.Text)
        connection1.Open()
        command1.ExecuteNonQuery()
        connection1.Close()
        connection1.Dispose()

        mhead()

        MsgBox("Update succesfull  ", MsgBoxStyle.Information, "Valderen Accounting edition")
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' Button4 and Button2 both close the form by disposing it, with nothing saved.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Dispose()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Enter moves focus down the add-user fields in this order: user_right, txtUsername,
    ''' txtuserid, txtmpasskey, cfmpwd, txtlim, then OK.
    ''' </summary>
    Private Sub txtUsername_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUsername.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtuserid.Select()
        End If

    End Sub

    Private Sub txtuserid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtuserid.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            txtmpasskey.Select()

        End If

    End Sub

    Private Sub cfmpwd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cfmpwd.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtlim.Select()
        End If

    End Sub

    Private Sub txtlim_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtlim.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            OK.Select()

        End If

    End Sub

    Private Sub user_right_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles user_right.KeyPress

        If e.KeyChar = ChrW(Keys.Enter) Then

            txtUsername.Select()
        End If

    End Sub

    ''' <summary>
    ''' On the password tab, Enter moves focus from cpwd to npwd to cnpwd, and then to the cpwdok
    ''' button.
    ''' </summary>
    Private Sub cpwd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cpwd.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            npwd.Select()
        End If

    End Sub

    Private Sub npwd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles npwd.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then

            cnpwd.Select()

        End If

    End Sub

    Private Sub cnpwd_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cnpwd.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            cpwdok.Select()
        End If

    End Sub

    Private Sub txtmpasskey_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmpasskey.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            cfmpwd.Select()
        End If

    End Sub

    ''' <summary>
    ''' sofund, pfund and revt are cleared first because they are set below only when their columns
    ''' are not NULL. Without the reset, the previous user's values would stay in those boxes.
    ''' </summary>
    Private Sub username_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles username.SelectedValueChanged
        Dim connection1 As MySqlConnection = New MySqlConnection(ConnStr)
        Dim command1 As New MySqlCommand

        sofund.Checked = False
        pfund.Checked = False
        revt.Checked = False
        command1.Connection = connection1

        Dim msqlstate As String = ""
        connection1.Open()

        command1.CommandText = "SELECT *  FROM userpwd where user_name=@uname "
        command1.Parameters.AddWithValue("@uname", username.Text)
        dr = command1.ExecuteReader
        ' If several rows share the name, the last row read sets the controls. If none match, the
        ' controls keep their earlier values, apart from the three reset above.
        Do While dr.Read
            USER_RIGHTTextBox.Text = dr("user_right").ToString
            CUSTOMERLIMITTextBox.Text = dr("customerlimit").ToString
            ' purch, banking, exchangerate, newacct, sale, backsys and NEWCURRENCY are converted
            ' with no DBNull test, so these columns must not be NULL, or CBool throws.
            PURCHCheckBox.Checked = CBool(dr("purch"))
            BANKINGCheckBox.Checked = CBool(dr("banking"))
            EXCHANGERATECheckBox.Checked = CBool(dr("exchangerate"))
            NEWACCTCheckBox.Checked = CBool(dr("newacct"))
            Printer.Text = dr("printer").ToString
            rpaper.Text = dr("printerpaper").ToString
            SALECheckBox.Checked = CBool(dr("sale"))
            rndstyles.Text = CStr(dr("rndstyle"))

            backsys.Checked = CBool(dr("backsys"))
            If IsDBNull(dr("hcav")) Then
            Else
                hcav.Checked = CBool(dr("hcav"))
            End If


            If IsDBNull(dr("revt")) Then

            Else
                revt.Checked = CBool(dr("revt"))
            End If


            NEWCURRENCYCheckBox.Checked = CBool(dr("NEWCURRENCY"))
            ' pfund is read only when sofund is not NULL; its own NULL state is not tested here.
            If IsDBNull(dr("sofund")) Then
            Else

                sofund.Checked = CBool(dr("sofund"))

                pfund.Checked = CBool(dr("pfund"))

            End If


        Loop
        connection1.Close()
        dr.Dispose()
        connection1.Dispose()



    End Sub


    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub username_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles username.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Clicking TabPage1, or giving it focus, reloads the current username selection. The Nothing
    ''' arguments are never read by the handler.
    ''' </summary>
    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.Click
        username_SelectedValueChanged(Nothing, Nothing)
    End Sub

    Private Sub TabPage1_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage1.GotFocus
        username_SelectedValueChanged(Nothing, Nothing)
    End Sub
End Class
