Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The starter's images, read from Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("MITATIX.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property mitatix_skl() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mitatix_skl"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
