Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The project's resources (Resources.resx): the PayPal panel's page, the converter catalog and
    ''' the bundled converter.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("YTdownloader.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property ffmpeg() As Byte()
            Get
                Return CType(ResourceManager.GetObject("ffmpeg"), Byte())
            End Get
        End Property

        Friend ReadOnly Property paypal() As String
            Get
                Return ResourceManager.GetString("paypal")
            End Get
        End Property

        Friend ReadOnly Property YTDownoaderFFMPEG() As String
            Get
                Return ResourceManager.GetString("YTDownoaderFFMPEG")
            End Get
        End Property
    End Module
End Namespace
