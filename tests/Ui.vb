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
    ''' <summary>The texts of the dialogs that were opened off the window's thread.</summary>
    Public ReadOnly OffThread As New List(Of String)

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

    Private _done As Boolean

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _timer.Tick
        If _done Then
            _timer.Stop()
            Return
        End If
        If _handlers.Count = 0 Then Return
        For Each f As Form In Application.OpenForms
            If Not _seen.Contains(f) AndAlso f.Visible AndAlso f.Modal Then
                _seen.Add(f)
                Dim shown = f
                AddHandler f.VisibleChanged, Sub() If Not shown.Visible Then _seen.Remove(shown)
                Texts.Add(TextOf(f))
                Dim handler = _handlers.Dequeue()
                ' A dialog that a network thread opened is answered on that thread.
                If f.InvokeRequired Then
                    OffThread.Add(TextOf(f))
                    f.BeginInvoke(New Action(Sub() handler(shown)))
                Else
                    handler(f)
                End If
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

    ''' <summary>Answers a file dialog by typing the path and pressing its Open or Save button.</summary>
    Public Shared Function ChooseFile(ByVal dialog As FileDialog, ByVal path As String) As Action(Of Form)
        Return Sub(f)
                   CType(Field(dialog, "fileNameComboBox", GetType(FileDialog)), ComboBox).Text = path
                   CType(Field(dialog, "openSaveButton", GetType(FileDialog)), Button).PerformClick()
               End Sub
    End Function

    ''' <summary>Presses the button with this text on a message box.</summary>
    Public Shared Function Press(ByVal text As String) As Action(Of Form)
        Return Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text = text).PerformClick()
    End Function

    ''' <summary>Reads a private field, or the field behind a WithEvents variable.</summary>
    Public Shared Function Field(ByVal target As Object, ByVal name As String, Optional ByVal type As Type = Nothing) As Object
        Dim t = If(type, target.GetType())
        Return If(t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance),
                  t.GetField("_" & name, BindingFlags.NonPublic Or BindingFlags.Instance)).GetValue(target)
    End Function

    ''' <summary>Lets window messages and timers run until the condition holds, for at most ten seconds.</summary>
    Public Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim until = DateTime.Now.AddSeconds(10)
        Do Until condition() OrElse DateTime.Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ''' <summary>Runs an action that pops up a context menu, and closes the menu once it shows.</summary>
    Public Shared Sub WithMenu(ByVal menu As ContextMenu, ByVal action As Action)
        Dim hide = GetType(ContextMenu).GetMethod("Hide", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim t As New Threading.Timer(Sub(state) hide.Invoke(menu, Nothing), Nothing, 300, 300)
        action()
        t.Dispose()
    End Sub

    ''' <summary>The timer stops itself on its next tick: Mono fails when a timer is stopped from outside
    ''' while its tick is due.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _done = True
    End Sub
End Class
