''' <summary>
''' The tables behind the currency reports and lists (Login), the currencies, customers and
''' commission bands (trans, cstruct, cstructure).
''' </summary>
Public Class pcurrtrans
    Inherits DataSet

    Public ReadOnly purch As New typedtable("purch", "TDATE", GetType(String), "Trans", GetType(String), "INVOICENO", GetType(String), "custname", GetType(String),
        "var1", GetType(Decimal), "var2", GetType(Decimal), "var3", GetType(Decimal), "var4", GetType(Decimal), "var5", GetType(Decimal),
        "var6", GetType(Decimal), "var7", GetType(Decimal), "var8", GetType(Decimal), "var9", GetType(Decimal))
    Public ReadOnly sdailybf As New typedtable("sdailybf", "currency_symbol", GetType(String), "balbf", GetType(Decimal), "balcf", GetType(Decimal),
        "transferin", GetType(Decimal), "withdraw", GetType(Decimal), "transferout", GetType(Decimal), "deposit", GetType(Decimal),
        "purch", GetType(Decimal), "sales", GetType(Decimal))
    Public ReadOnly transp As New typedtable("transp", "Trans", GetType(String), "TDATE", GetType(String), "Pcurrency", GetType(String),
        "ptotalc", GetType(Decimal), "pamountc", GetType(Decimal), "ptotal", GetType(Decimal), "pamount", GetType(Decimal),
        "customer_type", GetType(String), "INVOICENO", GetType(String), "custname", GetType(String))
    Public ReadOnly unsold As New typedtable("unsold", "TDATE", GetType(String), "Pcurrency", GetType(String), "Trans", GetType(String),
        "customer_type", GetType(String), "INVOICENO", GetType(String), "custname", GetType(String), "bal", GetType(Decimal),
        "prate", GetType(Decimal), "pequiv", GetType(Decimal))
    Public ReadOnly _pcurrtrans As New typedtable("pcurrtrans", "pcurrency", GetType(String), "Trans", GetType(String), "pamount", GetType(Decimal),
        "prate", GetType(Decimal), "pamountequiv", GetType(Decimal), "ptotal", GetType(Decimal), "pcom", GetType(Decimal),
        "pvat", GetType(Decimal), "invoiceno", GetType(String))
    Public ReadOnly MCURRENCY As New typedtable("MCURRENCY", "CURRENCY_SYMBOL", GetType(String))
    Public ReadOnly customer_detail As New typedtable("customer_detail", "FILE_NO", GetType(String), "CUSTOMER_NAME", GetType(String))
    Public ReadOnly cstructure As New typedtable("cstructure", "cfrom", GetType(Decimal), "cto", GetType(Decimal), "com", GetType(Decimal))

    Public Sub New()
        DataSetName = "pcurrtrans"
        Tables.AddRange(New DataTable() {purch, sdailybf, transp, unsold, _pcurrtrans, MCURRENCY, customer_detail, cstructure})
    End Sub
End Class
