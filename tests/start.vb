Imports System.Data.SQLite
Imports fenviza

Public Class start
    ''' <summary>
    ''' Queries go to the local SQLite file through lConnStr, the same file that BSTART creates at
    ''' lpath, so the test can inspect it directly.
    ''' </summary>
    Private Function query(ByVal sql As String) As DataTable
        Dim t As New DataTable
        Using da As New SQLiteDataAdapter(sql, lConnStr)
            da.Fill(t)
        End Using
        Return t
    End Function

    <Fact>
    Public Sub a_fresh_start_makes_the_local_file_and_lists_saved_servers()
        ui.run(Sub()
                   ' Deleting the local file forces BSTART to build it again from nothing when it
                   ' is shown.
                   If IO.File.Exists(lpath) Then IO.File.Delete(lpath)
                   ui.forms.BSTART.Show()
                   Dim tables = query("SELECT name FROM sqlite_master WHERE type='table'").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToList()
                   Assert.Contains("SLOCATE", tables) : Assert.Contains("mySLOCATE", tables) : Assert.Contains("tbj", tables)
                   ' A new file must hold exactly one tbj row, with tbjprd stored as "3".
                   Assert.Equal(1, query("SELECT * FROM tbj").Rows.Count)
                   Assert.Equal("3", query("SELECT tbjprd FROM tbj").Rows(0)(0))
                   With ui.forms.BSTART
                       .Browse.PerformClick()
                       ' Browse is clicked before the server fields are typed and saved with
                       ' Button3. The test follows this order.
                       .servername.Text = "fenviza" : .Tipaddress.Text = "127.0.0.1" : .Tuserid.Text = "fenviza" : .Tpwd.Text = "fenviza"
                       .Button3.PerformClick()
                   End With
                   ui.pump()
                   Assert.Contains("saved", ui.said)
               End Sub)
        ' A second run shows BSTART again on the same file. tbj must still have exactly one row,
        ' so it is not added a second time, and the saved server must be listed and filled in.
        ui.run(Sub()
                   ui.forms.BSTART.Show()
                   Assert.Equal(1, query("SELECT * FROM tbj").Rows.Count)
                   Assert.Equal({"fenviza"}, ui.forms.BSTART.LOCDATASET.SLOCATE.Rows.Cast(Of DataRow).Select(Function(r) r("sname").ToString()))
                   Assert.Equal("fenviza", ui.forms.BSTART.servername.Text)
                   Assert.Equal("127.0.0.1", ui.forms.BSTART.Tipaddress.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub saving_a_stored_server_again_leaves_the_other_servers_as_they_are()
        ui.run(Sub()
                   If IO.File.Exists(lpath) Then IO.File.Delete(lpath)
                   With ui.forms.BSTART
                       .Show()
                       .Browse.PerformClick()
                       ' Three saves are made, and "one" is saved twice with a different IP
                       ' address. Each entry is split on "|" into a name and an IP.
                       For Each server In {"one|10.0.0.1", "two|10.0.0.2", "one|10.0.0.3"}
                           .servername.Text = server.Split("|"c)(0) : .Tipaddress.Text = server.Split("|"c)(1) : .Tuserid.Text = "u" : .Tpwd.Text = "p"
                           .Button3.PerformClick()
                       Next
                   End With
               End Sub)
        Assert.Equal({"one 10.0.0.3", "two 10.0.0.2"}, query("SELECT sname, sip FROM mySLOCATE ORDER BY sname").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1)))
    End Sub
End Class
