Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test code on one UI thread, as the program's own message loop would, and answers the
''' dialogs that the program opens: message boxes (their text is kept in Messages), input boxes
''' (with the next of InputAnswers, or their default) and any other modal form (OnDialog).
''' </summary>
Public Module UI
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private UIThread As Thread
    Private ReadOnly Answered As New HashSet(Of Form)

    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Errors As New List(Of Exception)
    Public ReadOnly InputAnswers As New Queue(Of String)
    Public MsgBoxAnswer As DialogResult = DialogResult.OK
    Public OnDialog As Action(Of Form)

    Public Sub Run(ByVal a As Action)
        If UIThread Is Nothing Then
            UIThread = New Thread(AddressOf Serve) With {.IsBackground = True}
            UIThread.SetApartmentState(ApartmentState.STA)
            UIThread.Start()
        End If
        Dim Failure As Exception = Nothing
        Using Done As New ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             a()
                         Catch ex As Exception
                             Failure = ex
                         End Try
                         Done.Set()
                     End Sub)
            If Not Done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("UI work did not finish")
        End Using
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    Public Function Run(Of T)(ByVal f As Func(Of T)) As T
        Dim Result As T
        Run(Sub() Result = f())
        Return Result
    End Function

    ''' <summary>
    ''' Lets the program's timers and messages run for a while (call on the UI thread).
    ''' </summary>
    Public Sub Pump(ByVal Milliseconds As Integer)
        Dim Until As Date = Now.AddMilliseconds(Milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < Until
    End Sub

    ''' <summary>
    ''' Pumps until the condition holds or the time runs out; returns the condition.
    ''' </summary>
    Public Function PumpUntil(ByVal Condition As Func(Of Boolean), Optional ByVal Milliseconds As Integer = 5000) As Boolean
        Dim Until As Date = Now.AddMilliseconds(Milliseconds)
        While Not Condition()
            If Now > Until Then Return False
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return True
    End Function

    ''' <summary>
    ''' Clears what earlier tests left: kept messages, queued answers and the dialog handler.
    ''' </summary>
    Public Sub Reset()
        Messages.Clear()
        Errors.Clear()
        InputAnswers.Clear()
        MsgBoxAnswer = DialogResult.OK
        OnDialog = Nothing
    End Sub

    ''' <summary>
    ''' Presses a key on a control, as the keyboard would: its KeyDown, then its KeyUp.
    ''' </summary>
    Public Sub Key(ByVal c As Control, ByVal k As Keys)
        Dim e As New KeyEventArgs(k)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New KeyEventArgs(k)})
    End Sub

    ''' <summary>
    ''' Disposes the dialogs answered and the windows still open (call on the UI thread).
    ''' </summary>
    Public Sub DisposeAll()
        For Each f As Form In Answered.Concat(Application.OpenForms.Cast(Of Form)).ToList()
            f.Dispose()
        Next
    End Sub

    Private Sub Serve()
        AddHandler Application.ThreadException, Sub(s, e) Errors.Add(e.Exception)
        Dim Watcher As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler Watcher.Tick, AddressOf AnswerDialogs
        Watcher.Start()
        While True
            Dim a As Action = Nothing
            If Work.TryTake(a, 10) Then a()
            Try
                Application.DoEvents()
            Catch ex As Exception
                Errors.Add(ex)
            End Try
        End While
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse Not f.Modal OrElse Answered.Contains(f) Then Continue For
            Answered.Add(f)
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.DialogResult = MsgBoxAnswer
            ElseIf f.GetType() Is GetType(Form) Then
                Dim Box As TextBox = f.Controls.OfType(Of TextBox).FirstOrDefault()
                If Box IsNot Nothing AndAlso InputAnswers.Count > 0 Then Box.Text = InputAnswers.Dequeue()
                f.DialogResult = DialogResult.OK
            ElseIf OnDialog IsNot Nothing Then
                ' Run after this tick, so that a dialog the handler opens is answered too.
                Dim Handler As Action(Of Form) = OnDialog
                f.BeginInvoke(New Action(Sub() Handler(f)))
            End If
        Next
    End Sub
End Module
