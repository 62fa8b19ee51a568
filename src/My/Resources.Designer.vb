Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  画像リソースを取得するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ObleZa.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property play_g() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("play_g"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stop_g() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("stop_g"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
