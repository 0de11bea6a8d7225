Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Stark typisierter Zugriff auf Resources.resx (Manifest-Name HCC.Resources.resources).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("HCC.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' Firmenlogo (150 x 116 Pixel, 96 dpi) auf dem Startbild.
        ''' </summary>
        Friend ReadOnly Property Dalnono_MELTETIX_Logo_96dpi_150x116() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Dalnono_MELTETIX_Logo_96dpi_150x116"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
