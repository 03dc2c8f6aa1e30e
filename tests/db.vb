Imports MySql.Data.MySqlClient

''' <summary>
''' The program's database as the tests see it: scripts/services.sh makes it (FENVIZA_DB names
''' the database and its account; fenviza), and reset brings it back to src/schema.sql alone.
''' </summary>
Public Module db
    Public ReadOnly name As String = If(Environment.GetEnvironmentVariable("FENVIZA_DB"), "fenviza")
    Public ReadOnly connstr As String = "Server=127.0.0.1;userid=" & name & ";password=" & name & ";database=" & name

    Public Sub reset()
        Using c As New MySqlConnection(connstr)
            c.Open()
            For Each t As DataRow In rows("SHOW TABLES").Rows
                Call New MySqlCommand("DROP TABLE " & t(0).ToString(), c).ExecuteNonQuery()
            Next
            Call New MySqlScript(c, IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql"))).Execute()
        End Using
    End Sub

    ''' <summary>The rows a query gives; args are its parameters @0, @1, ...</summary>
    Public Function rows(ByVal sql As String, ByVal ParamArray args() As Object) As DataTable
        Dim t As New DataTable
        Using da As New MySqlDataAdapter(sql, connstr)
            For i = 0 To args.Length - 1
                da.SelectCommand.Parameters.AddWithValue("@" & i, args(i))
            Next
            da.Fill(t)
        End Using
        Return t
    End Function

    ''' <summary>Runs a statement; args are its parameters @0, @1, ...</summary>
    Public Sub exec(ByVal sql As String, ByVal ParamArray args() As Object)
        Using c As New MySqlConnection(connstr), cmd As New MySqlCommand(sql, c)
            For i = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("@" & i, args(i))
            Next
            c.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>The connections to the server that the program's account holds open, its idle pooled ones closed first.</summary>
    Public Function connections() As Integer
        MySqlConnection.ClearAllPools()
        Threading.Thread.Sleep(200)
        Return CInt(value("SELECT COUNT(*) FROM information_schema.PROCESSLIST WHERE USER = @0", name))
    End Function

    Public Function value(ByVal sql As String, ByVal ParamArray args() As Object) As Object
        Dim t = rows(sql, args)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0))
    End Function
End Module
