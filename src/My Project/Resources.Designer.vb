Namespace My.Resources

    ''' <summary>
    ''' My Project\Resources.resx の画像を読み込む
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("ixlaVel.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property DxpTaskSync_101() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DxpTaskSync_101"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property imageres_2551() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("imageres_2551"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
