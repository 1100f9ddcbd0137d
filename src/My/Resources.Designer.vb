Namespace My.Resources

    'The project's resources, read from testAscom.Resources.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("testAscom.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property logo_xparent_small() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("logo_xparent_small"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
