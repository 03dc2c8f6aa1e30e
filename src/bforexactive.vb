Imports System.Data.SQLite
Imports System.IO
''' <summary>
''' The letter head of the current server, and the renewal of the system period (tbj). Shown
''' by BSTART's trial check with lexp set when the period has run out.
''' </summary>
Public Class bforexactive

    ''' <summary>
    ''' Load shows the expiry message only when lexp is True, and shows the stored letter head only
    ''' when savedletterhd returns a byte array. Any other result leaves the picture empty.
    ''' </summary>
    Private Sub bforexactive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If lexp = True Then
            Lexpired.Text = "The system period has expired. Enter the renewal key."
        Else
            Lexpired.Text = ""
        End If
        Dim img As Object = savedletterhd()
        ' The MemoryStream is not disposed, because an Image made by FromStream needs its stream
        ' to stay open while the image is in use.
        If TypeOf img Is Byte() Then letterhead.Image = Image.FromStream(New MemoryStream(CType(img, Byte())))
    End Sub

    Private Sub choose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles choose.Click
        Dim fd As New OpenFileDialog
        fd.Filter = "Picture Files (*)|*.bmp;*.gif;*.jpg;*.png"
        If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Image.FromFile keeps the chosen file locked until the image is disposed.
            letterhead.Image = Image.FromFile(fd.FileName)
        End If
    End Sub

    Private Sub savehd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles savehd.Click
        If IsNothing(letterhead.Image) Then
            MsgBox("Choose the letter head first") : Exit Sub
        End If
        Dim strm As New MemoryStream
        ' The image is saved in its own RawFormat, so the stored bytes keep the format the picture
        ' was loaded in.
        letterhead.Image.Save(strm, letterhead.Image.RawFormat)
        Dim mydb As New SQLiteConnection(lConnStr)
        ' Only rows whose sname equals xjfsp11036 are updated. When none match, nothing is written
        ' and "saved" still shows.
        Dim cmd As New SQLiteCommand("UPDATE mySLOCATE SET cletterhd=@cletterhd WHERE sname=@sname", mydb)
        cmd.Parameters.AddWithValue("@cletterhd", strm.ToArray())
        cmd.Parameters.AddWithValue("@sname", xjfsp11036)
        mydb.Open()
        cmd.ExecuteNonQuery()
        mydb.Close()
        mydb.Dispose()
        MsgBox("saved")
    End Sub

    Private Sub renew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles renew.Click
        If renewkey.Text <> unyen00 Then
            MsgBox("The renewal key is not valid") : Exit Sub
        End If
        Dim mydb As New SQLiteConnection(lConnStr)
        ' The renewal empties every tbj row before BSTART.tbjperiod runs.
        Dim cmd As New SQLiteCommand("DELETE FROM tbj", mydb)
        mydb.Open()
        cmd.ExecuteNonQuery()
        mydb.Close()
        mydb.Dispose()
        BSTART.tbjperiod()
        ' Clearing lexp here means FormClosed will not shut BSTART when this dialog closes.
        lexp = False
        Lexpired.Text = ""
        MsgBox("System renewed")
    End Sub

    Private Sub bforexactive_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'an expired period keeps the program shut: the main form closes once this dialog is gone
        If lexp = True Then
            ' BSTART.Close runs from a Tick 100 ms later, after FormClosed has returned. The timer
            ' disposes itself on that first tick, so Close is called only once.
            Dim shut As New Timer With {.Interval = 100}
            AddHandler shut.Tick, Sub()
                                      shut.Dispose()
                                      BSTART.Close()
                                  End Sub
            shut.Start()
        End If
    End Sub
End Class
