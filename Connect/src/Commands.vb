''' <summary>
''' Command names that start each line between ConnClient and ConnServer, ahead of the first
''' separator, and select how each line is handled.
''' </summary>
Public Class Commands
    Public Const DISCONNECT As String = "DISC"
    Public Const CONNECT As String = "CONNECT"
    Public Const CHAT As String = "CHAT"
    Public Const SYSMSG As String = "SYSMSG"
    Public Const ACTION As String = "ACTION"
    Public Const JOIN As String = "JOIN"
    Public Const REFUSE As String = "REFUSE"
End Class

Public Enum eType
    Chat
    Command
    SysMsg
End Enum
