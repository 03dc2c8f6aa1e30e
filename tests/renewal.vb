Imports System.Data.SQLite
Imports fenviza

''' <summary>
''' The system period (tbj), its renewal, and the letter head: bforexactive.
''' </summary>
Public Class renewal
    ''' <summary>Writes the tbj row as BSTART_Load writes it, for an install on the given day.</summary>
    Private Shared Sub installed(ByVal day As Date)
        ' Every field but the minutes is scaled by 7. For month 1, day 15 at 10:20, the install
        ' half gives tbj1 7, tbj3 70, tbj4 20, tbj6 105, and tbj5 is 7 times the year.
        Dim s As Decimal = 7
        ' The tbj2x fields repeat the scheme for one month after the day, keeping the day's own
        ' hour and minute; tbj22 and tbj2 are the bare 7.
        Dim later = day.AddMonths(1)
        Dim values = {"3", s * day.Month, s, s * day.Hour * day.Month, day.Minute, s * day.Year, day.Day * s,
                      s * later.Month, s, s * day.Hour * later.Month, day.Minute, s * later.Year, later.Day * s}
        Using c As New SQLiteConnection(lConnStr)
            c.Open()
            ' Clearing the table first leaves exactly one tbj row.
            Call New SQLiteCommand("DELETE FROM tbj", c).ExecuteNonQuery()
            ' All values are joined into quoted SQL literals, so the numbers are written as text
            ' just like tbjprd's '3'.
            Dim cmd As New SQLiteCommand("INSERT INTO tbj(tbjprd,tbj1,tbj2,tbj3,tbj4,tbj5,tbj6,tbj21,tbj22,tbj23,tbj24,tbj25,tbj26)VALUES('" & String.Join("','", values) & "')", c)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Fields are joined by commas and rows by semicolons, so two snapshots of the whole table
    ''' compare as single strings.
    ''' </summary>
    Private Shared Function tbj() As String
        Using c As New SQLiteConnection(lConnStr)
            c.Open()
            Using r = New SQLiteCommand("SELECT * FROM tbj", c).ExecuteReader()
                Dim rows As New List(Of String)
                While r.Read
                    rows.Add(String.Join(",", Enumerable.Range(0, r.FieldCount).Select(Function(i) r(i).ToString())))
                End While
                Return String.Join(";", rows)
            End Using
        End Using
    End Function

    <Fact>
    Public Sub an_expired_period_shows_the_renewal_and_closing_it_ends_the_program()
        ui.run(Sub() ui.forms.BSTART.Show())
        ' Going back four months puts both the install day and its month-later fields in the past.
        installed(Today.AddMonths(-4).AddHours(10).AddMinutes(20))
        Dim shown As Boolean
        Try
            ui.run(Sub()
                       ui.ondialog = Sub(f)
                                         If TypeOf f Is bforexactive Then shown = True : f.Close()
                                     End Sub
                       Dim ended As Boolean = True
                       ' If BSTART's loop is still running after 20 seconds, the timer clears
                       ' ended and exits the loop itself, so the test fails instead of hanging.
                       Dim guard As New Windows.Forms.Timer With {.Interval = 20000}
                       AddHandler guard.Tick, Sub()
                                                  ended = False
                                                  Application.ExitThread()
                                              End Sub
                       guard.Start()
                       Application.Run(ui.forms.BSTART)
                       guard.Stop()
                       ' shown proves the renewal form came up, and ended proves the loop finished
                       ' without the timer.
                       Assert.True(shown)
                       Assert.True(ended)
                   End Sub)
        Finally
            ' Rewriting the row for today in Finally lets later tests start inside a period even
            ' when this one fails.
            installed(Today.AddHours(10).AddMinutes(20))
        End Try
    End Sub

    <Fact>
    Public Sub a_wrong_renewal_key_is_refused_and_the_period_stays()
        ui.run(Sub() ui.forms.BSTART.Show())
        installed(Today.AddMonths(-4).AddHours(10).AddMinutes(20))
        ' The snapshot taken before the wrong key is compared with the table afterwards.
        Dim before = tbj()
        ui.run(Sub()
                   ui.ondialog = Sub(f)
                                     If TypeOf f Is bforexactive Then
                                         With CType(f, bforexactive)
                                             ' The handler types a wrong key, presses renew and
                                             ' closes the renewal form itself.
                                             .renewkey.Text = "not the key"
                                             .renew.PerformClick()
                                         End With
                                         ui.pump()
                                         f.Close()
                                     End If
                                 End Sub
                   ui.forms.BSTART.Show()
                   ui.pump()
                   Assert.Contains("The renewal key is not valid", ui.said)
               End Sub)
        Assert.Equal(before, tbj())
        ' The row is reset for an install today.
        installed(Today.AddHours(10).AddMinutes(20))
    End Sub

    <Fact>
    Public Sub a_saved_letter_head_heads_the_reports()
        db.reset()
        IO.File.Delete(lpath)
        ui.run(Sub() signin.administrator("admin", "pw1"))
        Dim file = IO.Path.GetTempFileName()
        ' A 30 by 10 PNG with one red pixel at (3,3) is easy to recognise once read back.
        Using b As New Bitmap(30, 10)
            b.SetPixel(3, 3, Color.Red)
            b.Save(file, Imaging.ImageFormat.Png)
        End Using
        ui.run(Sub()
                   signin.user("admin", "pw1")
                   With ui.forms.Login
                       .ActivationToolStripMenuItem.PerformClick()
                       ui.forms.bforexactive.letterhead.Image = Image.FromFile(file)
                       ui.forms.bforexactive.savehd.PerformClick()
                       ui.pump()
                       ' The form is closed and opened again before the pixel check, so the red
                       ' pixel must survive the reopening.
                       ui.forms.bforexactive.Close()
                       .ActivationToolStripMenuItem.PerformClick()
                       Assert.Equal(Color.Red.ToArgb(), CType(ui.forms.bforexactive.letterhead.Image, Bitmap).GetPixel(3, 3).ToArgb())
                       .DailyReportToolStripMenuItem.PerformClick()
                       ' Exactly one INVOICECOUNT row is loaded, for terminal T1, and its
                       ' cletterhd must hold the PNG file's bytes unchanged.
                       Dim row = .Letterhd.INVOICECOUNT.Rows.Cast(Of DataRow).Single()
                       Assert.Equal("T1", row("termid"))
                       Assert.Equal(IO.File.ReadAllBytes(file), CType(row("cletterhd"), Byte()))
                   End With
               End Sub)
    End Sub
End Class
