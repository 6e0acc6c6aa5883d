''' <summary>
''' Events and broadcast call shared by ConnClient and ConnServer, the two chat ends.
''' </summary>
Public Interface IConnect
    Event GotMessage(ByVal Message As String)
    Event GotAction(ByVal Action As String)
    Event GotSysMessage(ByVal Message As String)
    Sub BroadCast(ByVal Command As String, ByVal Message As String)
End Interface
