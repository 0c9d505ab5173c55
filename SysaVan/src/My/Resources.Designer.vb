Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The program's own resources of My\Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("SysaVan.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' The background of the About dialog's company button; the art is a blank placeholder.
        ''' </summary>
        Friend ReadOnly Property verlauf() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("verlauf"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
