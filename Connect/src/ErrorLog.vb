Imports System.IO
Imports System.Text

Public Class ErrorLog
    Sub Log(ByVal Origin As String, ByVal Ex As Exception)
        ' Connection threads log one at a time, since each opens the file for itself.
        SyncLock GetType(ErrorLog)
            Dim fs As FileStream = New FileStream("MelvoLinErrors.log", FileMode.Append)
            Try
                fs.Position = fs.Length
                '-- Write Origin
                Dim encodedText As Byte() = Encoding.Unicode.GetBytes(Origin & vbCrLf & Date.Now.ToString)
                fs.Write(encodedText, 0, encodedText.Length)

                '-- Write StackTrace
                ' Only the word "at" before each frame is dropped.
                Dim trace As String = If(Ex.StackTrace, "").Replace(" at ", " ")
                trace = trace & vbCrLf & "====================================================================="
                encodedText = Encoding.Unicode.GetBytes(trace)
                fs.Write(encodedText, 0, encodedText.Length)
            Catch
            Finally
                fs.Close()
            End Try
        End SyncLock
    End Sub
End Class
