Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up the images in Resources.resx.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Virtual_Installer.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property bg() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bg"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property check() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("check"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property M() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("M"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property V() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("V"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
