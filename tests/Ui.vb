Imports System.Reflection
Imports System.Windows.Forms
Imports LanriTo

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helper: answers the modal dialogs that the code under test opens, in the order they come,
''' from a timer that ticks inside their message loops, and records each dialog's text.
''' </summary>
Public Class Ui
    Implements IDisposable

    Private ReadOnly _handlers As New Queue(Of Action(Of Form))
    Private ReadOnly _seen As New HashSet(Of Form)
    Private WithEvents _timer As New Timer With {.Interval = 30}
    Public ReadOnly Texts As New List(Of String)

    Public Sub New(ByVal ParamArray handlers() As Action(Of Form))
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        For Each f As Form In Application.OpenForms
            _seen.Add(f)
        Next
        For Each h In handlers
            _handlers.Enqueue(h)
        Next
        _timer.Start()
    End Sub

    ''' <summary>The text of a message box, or the caption of any other form.</summary>
    Public Shared Function TextOf(ByVal f As Form) As String
        Dim fld = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        If fld Is Nothing Then Return f.Text
        Return CStr(fld.GetValue(f))
    End Function

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        If _handlers.Count = 0 Then Return
        For Each f As Form In Application.OpenForms
            If Not _seen.Contains(f) AndAlso f.Visible AndAlso f.Modal Then
                _seen.Add(f)
                Texts.Add(TextOf(f))
                _handlers.Dequeue()(f)
                Return
            End If
        Next
    End Sub

    ''' <summary>Closes the dialog it is given.</summary>
    Public Shared ReadOnly Close As Action(Of Form) = Sub(f) f.Close()

    ''' <summary>Runs a control's protected On... method, as a mouse or key would.</summary>
    Public Shared Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Public,
                                   Nothing, New Type() {e.GetType()}, Nothing).Invoke(target, New Object() {e})
    End Sub

    ''' <summary>Lets queued window messages and timers run for a while.</summary>
    Public Shared Sub Pump(Optional ByVal ms As Integer = 200)
        Dim until = DateTime.Now.AddMilliseconds(ms)
        Do While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _timer.Stop()
        _timer.Dispose()
    End Sub
End Class
