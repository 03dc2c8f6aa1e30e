Namespace userTableAdapters
    ''' <summary>
    ''' Sits on USERPG beside the user DataSet; USERPG writes userpwd through its own commands.
    ''' </summary>
    Public Class TableAdapterManager
        Inherits System.ComponentModel.Component

        Public Enum UpdateOrderOption
            InsertUpdateDelete = 0
            UpdateInsertDelete = 1
        End Enum

        Public Property BackupDataSetBeforeUpdate As Boolean
        Public Property Connection As IDbConnection
        Public Property UpdateOrder As UpdateOrderOption
        Public Property USERPWDTableAdapter As USERPWDTableAdapter
    End Class
End Namespace
