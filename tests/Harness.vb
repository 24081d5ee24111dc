Imports System.Reflection
Imports System.Runtime.InteropServices
Imports timer_act

' The tests share the user's settings and one thread's forms, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Starts Form1 as the program does and raises the events that a user or the clock would.
Friend Module Harness
    Friend Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    ' The program's own start: My.MyApplication.OnCreateMainForm picks the main form, which then
    ' loads. Unless told to keep them, the settings start from their defaults, all False (Mono's
    ' Reset reads back what an earlier run saved).
    Function StartForm(Optional keepSettings As Boolean = False) As Form1
        If Not keepSettings Then
            For Each setting As Configuration.SettingsProperty In timer_act.My.Settings.Properties
                timer_act.My.Settings(setting.Name) = False
            Next
        End If
        Dim app As New timer_act.My.MyApplication()
        Dim base As Type = GetType(ApplicationServices.WindowsFormsApplicationBase)
        base.GetMethod("OnCreateMainForm", Hidden).Invoke(app, Nothing)
        Dim form As Form1 = base.GetProperty("MainForm", Hidden).GetValue(app)
        form.Show()
        Return form
    End Function

    ' Calls a control's protected On... method, which raises the event its handlers listen to.
    Sub Raise(target As Object, method As String, e As EventArgs)
        target.GetType().GetMethod(method, Hidden, Nothing, New Type() {e.GetType()}, Nothing).Invoke(target, New Object() {e})
    End Sub

    Sub Tick(form As Form1, count As Integer)
        For i As Integer = 1 To count
            Raise(form.Timer1, "OnTick", EventArgs.Empty)
        Next
    End Sub

    <DllImport("libc")>
    Private Function dup(fd As Integer) As Integer
    End Function
    <DllImport("libc")>
    Private Function dup2(fd As Integer, fd2 As Integer) As Integer
    End Function

    ' What native code printed to the standard output while the action ran.
    Function NativeOutput(action As Action) As String
        Dim path As String = IO.Path.GetTempFileName()
        Dim saved As Integer = dup(1)
        Using file As New IO.FileStream(path, IO.FileMode.Create)
            dup2(file.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            Try
                action()
            Finally
                dup2(saved, 1)
            End Try
        End Using
        Return IO.File.ReadAllText(path)
    End Function
End Module

' Answers each modal box that opens while it lives, with the given results in turn (OK after
' them), and keeps the boxes and what each message box said.
Friend Class Answers
    Implements IDisposable

    Private ReadOnly replies As Queue(Of DialogResult)
    Private WithEvents Poll As New Timer With {.Interval = 20, .Enabled = True}
    Public ReadOnly Boxes As New List(Of Form)
    Public ReadOnly Said As New List(Of String)

    Sub New(ParamArray results As DialogResult())
        replies = New Queue(Of DialogResult)(results)
    End Sub

    ' Mono's forms say here that they are on their way out: each showing starts with it False.
    Private Shared ReadOnly Closing As FieldInfo = GetType(Form).GetField("closing", Hidden)

    Private Sub Poll_Tick(sender As Object, e As EventArgs) Handles Poll.Tick
        For Each box As Form In Application.OpenForms
            If box.Modal AndAlso box.Visible AndAlso Not Closing.GetValue(box) Then
                Boxes.Add(box)
                ' Mono's message box keeps its text in this field.
                Dim text As FieldInfo = box.GetType().GetField("msgbox_text", Hidden)
                If text Is Nothing Then
                    ' Any other dialog is closed with its OK button.
                    box.AcceptButton.PerformClick()
                Else
                    Said.Add(text.GetValue(box))
                    box.DialogResult = If(replies.Count > 0, replies.Dequeue(), DialogResult.OK)
                End If
                Return
            End If
        Next
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        Poll.Dispose()
    End Sub
End Class
