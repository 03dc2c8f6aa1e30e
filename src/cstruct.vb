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
        ' Mono's grid, bound, shows none of the bands filled while bound and loses those typed into
        ' its new row: it is left unbound and holds the bands as its own rows, in cells that take
        ' decimals as the table does (set before unbinding, which makes its new row afresh).
        For Each c As DataGridViewColumn In CstructureDataGridView.Columns : c.CellTemplate.ValueType = GetType(Decimal) : Next
        CstructureDataGridView.DataSource = Nothing
        da.Fill(Pcurrtrans.cstructure)
        For Each r As DataRow In Pcurrtrans.cstructure.Rows : CstructureDataGridView.Rows.Add(r.ItemArray) : Next
        cbl.Dispose()
        cmd.Dispose()
        da.Dispose()
        cb.Close()
        ' Only the exact role Teller loses Save.
        If STADMIN = "Teller" Then
            save.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected bands on Delete before the grid does: Mono's grid removes them one by
    ''' one while removing the current row selects afresh, and fails past two rows.
    ''' </summary>
    Private Sub CstructureDataGridView_KeyDown(sender As Object, e As KeyEventArgs) Handles CstructureDataGridView.KeyDown
        If e.KeyCode <> Keys.Delete Then Exit Sub
        For Each r As DataGridViewRow In CstructureDataGridView.SelectedRows.Cast(Of DataGridViewRow).ToArray()
            If Not r.IsNewRow Then CstructureDataGridView.Rows.Remove(r)
        Next
        CstructureDataGridView.ClearSelection()
    End Sub

    Private Sub save_Click(sender As System.Object, e As System.EventArgs) Handles save.Click

        Dim cb As New MySqlConnection(ConnStr)

        '''DELETE ALL OLD RECORDS

        Dim cmd As New MySqlCommand
        cmd.Connection = cb
        cb.Open()
        ' The old bands go only when every new band is in: the delete and the inserts are one
        ' transaction, rolled back if an insert fails.
        Dim tr As MySqlTransaction = cb.BeginTransaction()
        cmd.Transaction = tr

        ' Any band not in the grid is dropped.
        cmd.CommandText = "delete  from comstruct"
        cmd.ExecuteNonQuery()


        ''' re-ENTER NEW RECORDS
        Dim bandRows() As DataGridViewRow
        Dim rowIndex As Integer

        ' The grid's rows but its new row; rows deleted in the grid are gone from it.
        bandRows = CstructureDataGridView.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).ToArray()
        rowIndex = bandRows.Count
        ' Rows go in last first; loading sorts by cfrom anyway.
        While rowIndex > 0
            rowIndex -= 1
            cmd.CommandText = " INSERT INTO comstruct (cfrom,cto, com) VALUES (@cfrom,@cto,@com)"
            cmd.Parameters.AddWithValue("@cfrom", bandRows(rowIndex).Cells(0).Value)
            cmd.Parameters.AddWithValue("@cto", bandRows(rowIndex).Cells(1).Value)
            cmd.Parameters.AddWithValue("@com", bandRows(rowIndex).Cells(2).Value)
            Try
                cmd.ExecuteNonQuery()
            Catch
                tr.Rollback()
                cb.Close()
                Throw
            End Try
            ' Lets the next row add the same parameter names.
            cmd.Parameters.Clear()

        End While
        tr.Commit()

        cb.Close()
        MsgBox("saved")
        Me.Close()
    End Sub
End Class
