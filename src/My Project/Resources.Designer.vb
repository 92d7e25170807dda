Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up the resources of My Project\Resources.resx.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("WindowsApplication1.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property asplogo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("asplogo"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
