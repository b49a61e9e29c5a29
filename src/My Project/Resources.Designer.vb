Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  The resources of My Project\Resources.resx, by name.
    '''</summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ShortcutMan.G.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property folder() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Interop_IWshRuntimeLibrary() As Byte()
            Get
                Return CType(ResourceManager.GetObject("Interop_IWshRuntimeLibrary"), Byte())
            End Get
        End Property

        Friend ReadOnly Property lang_en() As String
            Get
                Return ResourceManager.GetString("lang_en")
            End Get
        End Property

        Friend ReadOnly Property lang_pt() As String
            Get
                Return ResourceManager.GetString("lang_pt")
            End Get
        End Property
    End Module
End Namespace
