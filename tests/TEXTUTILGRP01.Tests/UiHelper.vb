Imports System.Reflection

''' <summary>
''' Answers the message boxes and dialogs that the program opens while a test runs: a WinForms
''' timer looks at the open forms, writes down each message box's text and clicks the answer that
''' the test queued (the first button when none is queued). OnDialog is called for any other form
''' that opens modally until it returns True; a dialog still open after 30 seconds is closed and
''' fails the test.
''' </summary>
Friend Class DialogAnswerer
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Public OnDialog As Func(Of Form, Boolean)
    Private ReadOnly answers As New Queue(Of String)
    Private ReadOnly handled As New HashSet(Of Form)
    Private ReadOnly busy As New HashSet(Of Form)
    Private ReadOnly deadline As DateTime = DateTime.Now.AddSeconds(30)
    Private failure As Exception
    Private WithEvents tmr As New Timer With {.Interval = 100}

    Public Sub New(ParamArray answerTexts() As String)
        For Each a In answerTexts
            answers.Enqueue(a)
        Next
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse handled.Contains(f) OrElse busy.Contains(f) Then Continue For
            busy.Add(f)
            Try
                If DateTime.Now > deadline Then Throw New TimeoutException(f.Text)
                If f.GetType().Name = "MessageBoxForm" Then
                    handled.Add(f)
                    Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                    Dim want As String = If(answers.Count > 0, answers.Dequeue(), "")
                    Dim buttons = f.Controls.OfType(Of Button)().ToList()
                    Dim target = buttons.FirstOrDefault(Function(b) b.Text = want)
                    If target Is Nothing Then target = buttons.First()
                    target.PerformClick()
                ElseIf f.Modal AndAlso OnDialog IsNot Nothing Then
                    If OnDialog(f) Then handled.Add(f)
                End If
            Catch ex As Exception
                If failure Is Nothing Then failure = ex
                handled.Add(f)
                f.Close()
            End Try
            busy.Remove(f)
        Next
    End Sub

    ''' <summary>Throws what went wrong inside a dialog.</summary>
    Public Sub Check()
        If failure IsNot Nothing Then Throw New Exception("in a dialog", failure)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        tmr.Dispose()
        Check()
    End Sub
End Class

Friend Module UiHelper

    ''' <summary>Calls a private member of the program's code, as its own handler does.</summary>
    Public Function CallPrivate(target As Object, name As String, ParamArray args() As Object) As Object
        Dim t As Type = If(TypeOf target Is Type, DirectCast(target, Type), target.GetType())
        Dim m = t.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.Static)
        Try
            Return m.Invoke(If(TypeOf target Is Type, Nothing, target), args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Public Function GetPrivate(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    ''' <summary>Lets the message loop run until the condition holds or the time is up.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 10)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do Until condition() OrElse DateTime.Now > limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>A new empty folder under the temporary directory.</summary>
    Public Function NewTempDir() As String
        Dim d = Path.Combine(Path.GetTempPath(), "tutest_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' Writes a day file at the program's path for base, date and channel; the lines are taken as
    ''' they are.
    ''' </summary>
    Public Function WriteDayFile(baseDir As String, y As Integer, m As Integer, d As Integer, ch As Integer, ParamArray lines() As String) As String
        Dim p = DoMakeFullPath(baseDir, y, m, d, ch)
        Directory.CreateDirectory(Path.GetDirectoryName(p))
        File.WriteAllLines(p, lines)
        Return p
    End Function
End Module
