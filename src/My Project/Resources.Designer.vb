Namespace My.Resources
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("ValraDex.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' 空の作業用データベース（AccessOP.mdb の雛形）
        ''' </summary>
        Friend ReadOnly Property MdbOP() As Byte()
            Get
                Return CType(ResourceManager.GetObject("MdbOP"), Byte())
            End Get
        End Property
    End Module
End Namespace
