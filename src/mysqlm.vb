''' <summary>
''' Copies BSTART's connection text boxes once, when the module is first used, so later edits to
''' them don't change ConnStr.
''' </summary>
Module mysqlm
    Public xjfsp11034 As String = BSTART.Tuserid.Text
    Public xjfsp1103 As String = BSTART.Tpwd.Text
    Public xjfsp11035 As String = BSTART.Tipaddress.Text
    Public xjfsp11036 As String = BSTART.servername.Text
    Public yunammits As String = ""
    Public unyen00 As String = "<LICENSE_KEY>"
End Module
