''' <summary>
''' Builds a file path under application data and a connection string that points to it.
''' </summary>
Module fm

    Public lpath As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\slocs.cb"
    Public lConnStr As String = "DataSource=" & lpath & ";Version=3;New=False;Compress=True;"

End Module
