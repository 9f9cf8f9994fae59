Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
#If _MyType = "WindowsForms" Then
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property showCorpActions_flag() As Boolean
            Get
                Return CType(Me("showCorpActions_flag"), Boolean)
            End Get
            Set(value As Boolean)
                Me("showCorpActions_flag") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property chartType() As Integer
            Get
                Return CType(Me("chartType"), Integer)
            End Get
            Set(value As Integer)
                Me("chartType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property SD_Form_maximized() As Boolean
            Get
                Return CType(Me("SD_Form_maximized"), Boolean)
            End Get
            Set(value As Boolean)
                Me("SD_Form_maximized") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property formResized() As Boolean
            Get
                Return CType(Me("formResized"), Boolean)
            End Get
            Set(value As Boolean)
                Me("formResized") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("800")> _
        Public Property SD_Form_width() As Integer
            Get
                Return CType(Me("SD_Form_width"), Integer)
            End Get
            Set(value As Integer)
                Me("SD_Form_width") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("552")> _
        Public Property SD_Form_height() As Integer
            Get
                Return CType(Me("SD_Form_height"), Integer)
            End Get
            Set(value As Integer)
                Me("SD_Form_height") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property SD_Form_top() As Integer
            Get
                Return CType(Me("SD_Form_top"), Integer)
            End Get
            Set(value As Integer)
                Me("SD_Form_top") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property SD_Form_left() As Integer
            Get
                Return CType(Me("SD_Form_left"), Integer)
            End Get
            Set(value As Integer)
                Me("SD_Form_left") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("200")> _
        Public Property treeviewWidth() As Integer
            Get
                Return CType(Me("treeviewWidth"), Integer)
            End Get
            Set(value As Integer)
                Me("treeviewWidth") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.galnoTec.My.MySettings
            Get
                Return Global.galnoTec.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
