Namespace letterhdTableAdapters
    ''' <summary>
    ''' Sits on Login and trans; Login.sletterhd and trans.sletterhd fill letterhd.INVOICECOUNT.
    ''' </summary>
    Public Class INVOICECOUNTTableAdapter
        Inherits System.ComponentModel.Component

        Public Property ClearBeforeFill As Boolean = True
    End Class
End Namespace
