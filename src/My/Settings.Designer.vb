Option Strict On
Option Explicit On

Namespace My

    ' The program's user settings, kept between starts; saved on exit when MyApplication asks.
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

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
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property LicenseReaded() As Boolean
            Get
                Return CType(Me("LicenseReaded"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("LicenseReaded") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property POP3Server() As String
            Get
                Return CType(Me("POP3Server"), String)
            End Get
            Set(ByVal value As String)
                Me("POP3Server") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Email() As String
            Get
                Return CType(Me("Email"), String)
            End Get
            Set(ByVal value As String)
                Me("Email") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Password() As String
            Get
                Return CType(Me("Password"), String)
            End Get
            Set(ByVal value As String)
                Me("Password") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SMTPServer() As String
            Get
                Return CType(Me("SMTPServer"), String)
            End Get
            Set(ByVal value As String)
                Me("SMTPServer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property SMTPPort() As String
            Get
                Return CType(Me("SMTPPort"), String)
            End Get
            Set(ByVal value As String)
                Me("SMTPPort") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property POP3Port() As String
            Get
                Return CType(Me("POP3Port"), String)
            End Get
            Set(ByVal value As String)
                Me("POP3Port") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property SSL() As Boolean
            Get
                Return CType(Me("SSL"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SSL") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Subject() As String
            Get
                Return CType(Me("Subject"), String)
            End Get
            Set(ByVal value As String)
                Me("Subject") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Letter() As String
            Get
                Return CType(Me("Letter"), String)
            End Get
            Set(ByVal value As String)
                Me("Letter") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property TimerMin() As Decimal
            Get
                Return CType(Me("TimerMin"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("TimerMin") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property RadioExcel() As Boolean
            Get
                Return CType(Me("RadioExcel"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("RadioExcel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property RadioHTML() As Boolean
            Get
                Return CType(Me("RadioHTML"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("RadioHTML") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.emailclient.My.MySettings
            Get
                Return Global.emailclient.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
