' Shares global readers, iSeconds starting at 60, and ConnStr, which is built once from mysqlm's
' fields with a 120-second connect timeout.
Imports MySql.Data.MySqlClient
Module mysqldb
    Public dbcon, sdbcon As Boolean, drm, drm1, drm2 As MySqlDataReader
    Public iSeconds As Integer = 60
    Public iMinutes As Integer, ConnStr As String = "Server =" & xjfsp11035 & "; userid =" & xjfsp11034 & "; password = " & xjfsp1103 & ";database=" & xjfsp11036 & ";Connect Timeout=120"

End Module
