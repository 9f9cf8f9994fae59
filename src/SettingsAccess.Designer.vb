<Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Module SettingsAccess

    Friend Function AppSettings() As Global.galnoTec.My.MySettings
        Return Global.galnoTec.My.MySettings.Default
    End Function
End Module
