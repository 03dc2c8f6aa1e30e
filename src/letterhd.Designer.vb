''' <summary>
''' The letterhead source of every report: the invoicecount row and the saved letterhead image.
''' </summary>
Public Class letterhd
    Inherits DataSet

    Public ReadOnly INVOICECOUNT As New typedtable("INVOICECOUNT", "termid", GetType(String), "cletterhd", GetType(Byte()))

    Public Sub New()
        DataSetName = "letterhd"
        Tables.Add(INVOICECOUNT)
    End Sub
End Class
