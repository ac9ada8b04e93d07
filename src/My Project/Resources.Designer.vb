Namespace My.Resources

    '厳密に型指定されたリソース クラス (My Project\Resources.resx)
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("EvteNor.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property kartebackup1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("kartebackup1"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
