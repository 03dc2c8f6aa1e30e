''' <summary>
''' The ledger lines (acct_transactions) behind the account statement, trial balance and balance
''' sheet.
''' </summary>
Public Class tbdst
    Inherits DataSet

    Public ReadOnly ACCT_TRANSACTIONS As New ACCT_TRANSACTIONSDataTable()

    Public Sub New()
        DataSetName = "tbdst"
        Tables.Add(ACCT_TRANSACTIONS)
    End Sub

    Public Class ACCT_TRANSACTIONSDataTable
        Inherits typedtable

        Public Sub New()
            MyBase.New("ACCT_TRANSACTIONS", "INVOICE_NO", GetType(String), "TRANSACTION_DATE", GetType(Date), "DESCR", GetType(String),
                "DEBITED", GetType(Decimal), "DEBITEDS", GetType(Decimal), "CREDITED", GetType(Decimal), "CREDITEDS", GetType(Decimal),
                "ACCOUNT_NAME", GetType(String), "bBY", GetType(String), "BANKING", GetType(String), "PR", GetType(String),
                "Type", GetType(String), "Termid", GetType(String), "USER", GetType(String))
        End Sub
    End Class
End Class
