Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The program's images, read from Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("mitatix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property helpk() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("helpk"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property br_down() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("br_down"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _1351163753_br_up() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_1351163753_br_up"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
