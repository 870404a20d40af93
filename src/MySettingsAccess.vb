' Gives code outside the My namespace a call that returns the default MySettings instance.
Option Strict On
Option Explicit On


<Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Module MySettingsAccess

    Friend Function GetSettings() As Global.JigWork.My.MySettings
        Return Global.JigWork.My.MySettings.Default
    End Function
End Module
