Namespace Registrations
''' <summary>
''' The names the warning window keeps its "don't show today" choice under: the same section,
''' key, day key and default that Service's GetDontShowWarningToday reads. Its text is the
''' translation of the two day tags, and "Show licences" starts the program named by the value
''' "Warning" of the suite's machine key.
''' </summary>
Friend Module WarningWindowsNames
    Friend ReadOnly Property Warning_Windows_Section As String = Global.App.Resources.StringTable.LoadString251()
    Friend ReadOnly Property Warning_Windows_Key As String = Global.App.Resources.StringTable.LoadString252()
    Friend ReadOnly Property Warning_Windows_Key_Track_Days As String = Global.App.Resources.StringTable.LoadString253()
    Friend ReadOnly Property Warning_Windows_Key_Track_Days_Default As String = Global.App.Resources.StringTable.LoadString254()
    Friend Const Warning_Windows_Register_key_RHD As String = "SOFTWARE\Raldelix"
    Friend Const prefix_Warning_Windows_TB As String = ""
    Friend Const nb_days_left_for_suite As String = "nb_days_left_for_suite"
    Friend Const A_day_left_for_suite As String = "A_day_left_for_suite"
End Module
End Namespace
