''' <summary>
''' A table of the program's typed DataSets: its rows can be walked with For Each and read by
''' column name. The columns are given as pairs of name and type.
''' </summary>
Public Class typedtable
    Inherits TypedTableBase(Of DataRow)

    Public Sub New()
    End Sub

    Public Sub New(ByVal name As String, ByVal ParamArray columns() As Object)
        TableName = name
        For i As Integer = 0 To columns.Length - 2 Step 2
            Me.Columns.Add(CStr(columns(i)), CType(columns(i + 1), Type))
        Next
    End Sub
End Class
