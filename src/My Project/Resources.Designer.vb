Namespace My.Resources

    ''' <summary>
    ''' The menu images, read from Img2Ext.Resources.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Img2Ext.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _Exit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Exit"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Files_129() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Files_129"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Load() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Load"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
