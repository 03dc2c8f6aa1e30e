''' <summary>
''' User settings (USERPG), opened from Login's File menu by a signed-in user.
''' </summary>
Public Class users
    ''' <summary>Adds a user through User settings as the signed-in user does.</summary>
    Public Shared Sub create(ByVal name As String, ByVal password As String, ByVal right As String)
        ui.forms.Login.UserSettingsToolStripMenuItem.PerformClick()
        With ui.forms.USERPG
            .user_right.Text = right
            .txtuserid.Text = "@" & name : .txtUsername.Text = name : .txtmpasskey.Text = password : .cfmpwd.Text = password
            .OK.PerformClick()
        End With
        ui.pump()
    End Sub
End Class
