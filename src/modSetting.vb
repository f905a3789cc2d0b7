''' <summary>
''' Keeps two Boolean settings under the application title's Settings section. They are written as
''' text by CStr and read back with CBool, and an entry that was never written reads as False.
''' </summary>
Module modSetting

    '读取用户设置，从未保存过时为False
    Public Function GetMySetting(ByVal sName As String) As Boolean
        GetMySetting = CBool(GetSetting(My.Application.Info.Title, "Settings", sName, "False"))
    End Function

    '保存用户设置
    Public Sub SaveMySetting(ByVal bClockSound As Boolean, ByVal bEnableHotkeys As Boolean)
        SaveSetting(My.Application.Info.Title, "Settings", "ClockSound", CStr(bClockSound))
        SaveSetting(My.Application.Info.Title, "Settings", "EnableHotkeys", CStr(bEnableHotkeys))
    End Sub

    '只有附加了调试器时才是调试模式
    Public Function IsDebugMode() As Boolean
        IsDebugMode = Debugger.IsAttached
    End Function
End Module
