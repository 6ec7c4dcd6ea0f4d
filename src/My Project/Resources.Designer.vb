Namespace My.Resources

    '''<summary>
    '''  The program's images, read from Resources.resx.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("EbookTool.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property agt_softwareD_256() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("agt_softwareD_256"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apply_256() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("apply_256"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property s2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("s2"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stop_256() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("stop_256"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
