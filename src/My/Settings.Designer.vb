Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' The user settings of Settings.settings, read and written by name through My.Settings("...").
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        ' Saves the settings when the application shuts down, if SaveMySettingsOnExit is set.
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property savefolder() As String
            Get
                Return CType(Me("savefolder"), String)
            End Get
            Set(ByVal value As String)
                Me("savefolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("keep same")> _
        Public Property convertto() As String
            Get
                Return CType(Me("convertto"), String)
            End Get
            Set(ByVal value As String)
                Me("convertto") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("keep same")> _
        Public Property format() As String
            Get
                Return CType(Me("format"), String)
            End Get
            Set(ByVal value As String)
                Me("format") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property autothread() As Boolean
            Get
                Return CType(Me("autothread"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("autothread") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property threads() As Integer
            Get
                Return CType(Me("threads"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("threads") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.YTdownloader.My.MySettings
            Get
                Return Global.YTdownloader.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
