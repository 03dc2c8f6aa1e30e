Namespace My.Resources

    'The program's images, read from My/Resources.resx.
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("fenviza.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Font() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Font"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property letterhead() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("letterhead"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property no_photo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("no_photo"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
