''' <summary>
''' The servers saved on this machine (SQLite mySLOCATE), listed in BSTART's servername.
''' </summary>
Public Class LOCDATASET
    Inherits DataSet

    Public ReadOnly SLOCATE As New typedtable("SLOCATE", "sname", GetType(String))

    Public Sub New()
        DataSetName = "LOCDATASET"
        Tables.Add(SLOCATE)
    End Sub
End Class
