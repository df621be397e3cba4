Namespace My.Resources

    ''' <summary>
    ''' The project's resources: blank placeholders for the icons and pictures that the forms use.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("画像を部分的に切り抜くソフト.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _2013_11_09_南知多_285_convert() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("_2013_11_09_南知多_285_convert"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property 無題() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("無題"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property 下地データ_透過_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("下地データ_透過_"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 読み込めなかったファイル標識() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("読み込めなかったファイル標識"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
