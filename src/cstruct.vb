Imports MySql.Data.MySqlClient
''' <summary>
''' Views the commission bands in comstruct and replaces the whole table on save.
''' </summary>
Public Class cstruct
    Dim da As MySqlDataAdapter
    Dim sql As String
    Private Sub cstruct_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        '  CALL THE  CONNECTION STRING
        Dim cb As New MySqlConnection(ConnStr)
        Dim cmd = New MySqlCommand()
        cmd.Connection = cb
        ' Cleared first so reopening the form does not append a second copy of every band.
        Pcurrtrans.cstructure.Clear()
        sql = "SELECT * FROM comstruct ORDER BY cfrom ASC"
        da = New MySqlDataAdapter(sql, cb)
        Dim cbl As New MySqlCommandBuilder(da)
        ' Unbound while it fills: Mono's grid otherwise adds a blank row of its own and shows none
        ' of the bands.
        CstructureDataGridView.DataSource = Nothing
        da.Fill(Pcurrtrans.cstructure)
        CstructureDataGridView.DataSource = CstructureBindingSource
        cbl.Dispose()
        cmd.Dispose()
        da.Dispose()
        cb.Close()
        ' Only the exact role Teller loses Save.
        If STADMIN = "Teller" Then
            save.Enabled = False
        End If
    End Sub

    Private Sub save_Click(sender As System.Object, e As System.EventArgs) Handles save.Click

        Dim cb As New MySqlConnection(ConnStr)

        '''DELETE ALL OLD RECORDS

        Dim cmd As New MySqlCommand
        cmd.Connection = cb
        cb.Open()

        ' Any band not in the grid is dropped.
        cmd.CommandText = "delete  from comstruct"
        cmd.ExecuteNonQuery()


        ''' re-ENTER NEW RECORDS
        Dim rw() As DataRow
        Dim sq As Integer

        ' Select() skips rows deleted in the grid.
        rw = Pcurrtrans.cstructure.Select()
        sq = rw.Count
        ' Rows go in last first; loading sorts by cfrom anyway.
        While sq > 0
            sq -= 1
            cmd.CommandText = " INSERT INTO comstruct (cfrom,cto, com) VALUES (@cfrom,@cto,@com)"
            cmd.Parameters.AddWithValue("@cfrom", rw(sq).Item("cfrom"))
            cmd.Parameters.AddWithValue("@cto", rw(sq).Item("cto"))
            cmd.Parameters.AddWithValue("@com", rw(sq).Item("Com"))
            cmd.ExecuteNonQuery()
            ' Lets the next row add the same parameter names.
            cmd.Parameters.Clear()

        End While

        cb.Close()
        MsgBox("saved")
        Me.Close()
    End Sub
End Class
