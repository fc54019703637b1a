''' <summary>
''' 首页提醒
''' </summary>
Public Module Reminder
End Module
