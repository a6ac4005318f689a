Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The project's images, read from My Project/Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("solveza.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property fr61() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("fr61"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property line() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("line"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property mknlogo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("mknlogo"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
