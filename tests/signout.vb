''' <summary>
''' Signing out of the main window, and the signed-in user's photo above it.
''' </summary>
Public Class signout
    ''' <summary>Clicks the photo above Sign out as the user does.</summary>
    Private Shared Sub clickphoto()
        With ui.forms.Login
            ' The click point is the centre of signoutpic in container coordinates, found with
            ' integer halves. For example, a location of (10, 20) and a size of 41×30 give (30,
            ' 35).
            Dim p = .signoutpic.Location + New Size(.signoutpic.Size.Width \ 2, .signoutpic.Size.Height \ 2)
            ' signoutpic is hit-tested by ShapeContainer1 rather than being a control that can be
            ' clicked directly. The protected Control.OnMouseClick of the container is therefore
            ' called through reflection with a left click at that point, so the container routes
            ' it to the shape.
            GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(.ShapeContainer1, {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
        End With
    End Sub

    ''' <summary>Answers the next file dialog with path, or cancels it when path is Nothing.</summary>
    Private Shared Sub choose(ByVal path As String)
        ' Only a handler is stored here; it runs when the next dialog opens. choose must therefore
        ' be called before the click that opens the dialog.
        ui.ondialog = Sub(f)
                          ' The exact-type test skips controls derived from ComboBox, and DropDown
                          ' style picks the editable box, so the path lands in the file-name
                          ' field.
                          If path IsNot Nothing Then f.Controls.OfType(Of ComboBox).First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                          ' With no path, the dialog is closed with "Cancel"; with a path, it is
                          ' closed with "Open".
                          f.Controls.OfType(Of Button).First(Function(b) b.Text = If(path Is Nothing, "Cancel", "Open")).PerformClick()
                      End Sub
    End Sub

    <Fact>
    Public Sub a_user_signs_out_and_another_signs_in()
        ' users.withteller sets up a second user. teller1 and the password pw2 used below are that
        ' user's sign-in.
        users.withteller()
        users.asadmin(Sub()
                   Assert.True(ui.forms.trans.Visible)
                   ' teller1 is queued before signing out, because signing out leads straight back
                   ' to the user name step, which takes this answer.
                   ui.answers.Enqueue("teller1")
                   With ui.forms.Login
                       .signout.PerformClick()
                       ui.pump()
                       ' trans must be closed, not just hidden, so the form is looked for by name
                       ' among all open forms.
                       Assert.False(Application.OpenForms.Cast(Of Form).Any(Function(f) f.Name = "trans"))
                       Assert.False(.MAINMENU.Visible)
                       Assert.False(.signout.Visible)
                       Assert.True(.PasswordTextBox.Visible)
                       Assert.Contains("teller1", .UsernameLabel.Text)
                       .PasswordTextBox.Text = "pw2"
                       .OK.PerformClick()
                       ui.pump()
                       Assert.True(.MAINMENU.Visible)
                       Assert.Equal("Teller", STADMIN)
                       ' The teller list must show both users in this order, as rows bound from
                       ' user_name.
                       Assert.Equal({"admin", "teller1"}, .cteller.Items.Cast(Of DataRowView).Select(Function(r) r("user_name").ToString()))
                       Assert.True(ui.forms.trans.Visible)
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub signing_out_after_a_report_leaves_no_report_over_the_sign_in()
        users.fresh()
        users.asadmin(Sub()
                   ui.answers.Enqueue("admin")
                   With ui.forms.Login
                       ' The stock value report is opened first so that signing out has a visible
                       ' ReportViewer on Login to clear away.
                       .StockValueToolStripMenuItem.PerformClick()
                       Assert.True(.stockvaluerv.Visible)
                       .signout.PerformClick()
                       ui.pump()
                       Assert.DoesNotContain(.Controls.OfType(Of Microsoft.Reporting.WinForms.ReportViewer)(), Function(v As Control) v.Visible)
                       ' ui.under at OK's place must give OK itself. Nothing, such as a report
                       ' viewer, may be left on top of the sign-in button.
                       Assert.Same(.OK, ui.under(.OK))
                   End With
               End Sub)
    End Sub

    <Fact>
    Public Sub a_changed_photo_is_saved_shown_and_kept()
        users.fresh()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "fenviza-photo.bmp")
        ' A 7×5 bitmap is used because its size cannot be confused with the default photo, so the
        ' later size checks show which image is displayed.
        Using b As New Bitmap(7, 5)
            b.Save(path, Imaging.ImageFormat.Bmp)
        End Using
        users.asadmin(Sub()
                   With ui.forms.Login
                       clickphoto()
                       Assert.True(.change.Visible) : Assert.False(.signout.Visible)
                       ' The dialog is cancelled first. The displayed picture must then keep a
                       ' size other than 7×5.
                       choose(Nothing)
                       .change.PerformClick()
                       Assert.NotEqual(New Size(7, 5), .uPictureBox.BackgroundImage.Size)
                       choose(path)
                       .change.PerformClick()
                       Assert.Equal(New Size(7, 5), .uPictureBox.BackgroundImage.Size)
                       Assert.Equal(New Size(7, 5), .signoutpic.BackgroundImage.Size)
                       ' A second click on the photo switches the buttons back, from change to
                       ' Sign out.
                       clickphoto()
                       Assert.True(.signout.Visible) : Assert.False(.change.Visible)
                   End With
               End Sub)
        ' Outside the UI run, the stored picture must equal the file's bytes exactly, not a
        ' re-encoded copy.
        Assert.Equal(IO.File.ReadAllBytes(path), db.value("SELECT upicture FROM userpwd WHERE user_name = @0", "admin"))
        ' A fresh sign-in must show the saved 7×5 photo, which proves it is read back from the
        ' database.
        users.asadmin(Sub()
                   Assert.Equal(New Size(7, 5), ui.forms.Login.signoutpic.BackgroundImage.Size)
               End Sub)
    End Sub
End Class
