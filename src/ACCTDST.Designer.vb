''' <summary>
''' Accounts (accts), their sub-categories (actype) and the stock value report's rows.
''' </summary>
Public Class ACCTDST
    Inherits DataSet

    Public ReadOnly accts As New typedtable("accts", "name", GetType(String))
    Public ReadOnly accts1 As New typedtable("accts1", "name", GetType(String))
    Public ReadOnly subcat As New typedtable("subcat", "accounttype", GetType(String))
    Public ReadOnly stockvalue As New typedtable("stockvalue", "CURRENCY_SYMBOL", GetType(String), "QTY_IN_STOCK", GetType(Decimal),
        "rate", GetType(Decimal), "value", GetType(Decimal))

    Public Sub New()
        DataSetName = "ACCTDST"
        Tables.AddRange(New DataTable() {accts, accts1, subcat, stockvalue})
    End Sub
End Class
