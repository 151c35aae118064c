Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' The program's forms live on one STA thread with a message loop, as in the program; every test
''' runs its body there through Ui.Run. Message boxes shown meanwhile are answered by Ui.Answer.
''' </summary>
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui

    Private host As Control
    Private answerTimer As Windows.Forms.Timer
    Private ReadOnly lockObject As New Object
    Private answers As New Queue(Of DialogResult)
    Private lastAnswer As DialogResult = DialogResult.OK
    ''' <summary>The texts of the message boxes answered since the last Ui.Run began.</summary>
    Public Messages As New List(Of String)
    ''' <summary>Those of them that were error or warning boxes (errorTrap, uMsgE).</summary>
    Public Errors As New List(Of String)

    Private Sub start()
        Dim ready As New ManualResetEvent(False)
        Dim thread As New Thread(Sub()
                                     host = New Control()
                                     host.CreateControl()
                                     Dim handle As IntPtr = host.Handle
                                     setCulture()
                                     answerTimer = New Windows.Forms.Timer With {.Interval = 50}
                                     AddHandler answerTimer.Tick, AddressOf answerMessageBoxes
                                     answerTimer.Start()
                                     ready.Set()
                                     Application.Run()
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.IsBackground = True
        thread.Start()
        ready.WaitOne()
    End Sub

    ''' <summary>Runs body on the forms' thread; message boxes get the answers given, in turn, the last one repeating.</summary>
    Public Sub Run(ByVal body As Action, ByVal ParamArray answerList() As DialogResult)
        SyncLock lockObject
            If host Is Nothing Then start()
        End SyncLock
        Dim failure As ExceptionDispatchInfo = Nothing
        host.Invoke(Sub()
                        ' Invoke brings the calling thread's culture along; the program works in its own.
                        setCulture()
                        Messages.Clear()
                        Errors.Clear()
                        answers = New Queue(Of DialogResult)(answerList)
                        lastAnswer = If(answerList.Length > 0, answerList.Last, DialogResult.OK)
                        Try
                            body()
                        Catch ex As Exception
                            failure = ExceptionDispatchInfo.Capture(ex)
                        End Try
                    End Sub)
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    Private Sub answerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
            If box.GetType().Name = "MessageBoxForm" AndAlso box.Visible AndAlso box.DialogResult = DialogResult.None Then
                Messages.Add(CStr(field(box, "msgbox_text")))
                If {"Error", "Warning"}.Contains(field(box, "alert_type").ToString()) Then Errors.Add(Messages.Last)
                Dim answer As DialogResult = If(answers.Count > 0, answers.Dequeue(), lastAnswer)
                Dim offered() As DialogResult
                Select Case CType(field(box, "msgbox_buttons"), MessageBoxButtons)
                    Case MessageBoxButtons.OKCancel : offered = {DialogResult.OK, DialogResult.Cancel}
                    Case MessageBoxButtons.YesNo : offered = {DialogResult.Yes, DialogResult.No}
                    Case MessageBoxButtons.YesNoCancel : offered = {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                    Case MessageBoxButtons.RetryCancel : offered = {DialogResult.Retry, DialogResult.Cancel}
                    Case MessageBoxButtons.AbortRetryIgnore : offered = {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                    Case Else : offered = {DialogResult.OK}
                End Select
                box.DialogResult = If(offered.Contains(answer), answer, offered(0))
            End If
        Next
    End Sub

    Private Function field(ByVal box As Form, ByVal name As String) As Object
        Return box.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)
    End Function

    ''' <summary>Lets the forms' thread handle its pending messages (shown forms, timers).</summary>
    Public Sub Pump(Optional ByVal milliseconds As Integer = 100)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < until
    End Sub

End Module
