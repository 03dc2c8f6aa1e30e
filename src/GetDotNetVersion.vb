''' <summary>
''' Reports, to the console, the version of the framework the program runs on.
''' </summary>
Public Class GetDotNetVersion
    Public Shared Sub Main()
        Console.WriteLine(".NET Framework " & Environment.Version.ToString())
    End Sub
End Class
