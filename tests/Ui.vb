Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' The program's forms live on one STA thread with a message loop, as in the program; every test
''' runs its body there through Ui.Run. Message boxes shown meanwhile are answered by Ui.Answer.
''' </summary>
Public Module Ui

    Private host As Control
    Private ReadOnly lockObject As New Object
    Private answers As New Queue(Of DialogResult)
    Private lastAnswer As DialogResult = DialogResult.OK
    ''' <summary>The texts of the message boxes answered since the last Ui.Run began.</summary>
    Public Messages As New List(Of String)

    Private Sub start()
        Dim ready As New ManualResetEvent(False)
        Dim thread As New Thread(Sub()
                                     setCulture()
                                     host = New Control()
                                     host.CreateControl()
                                     Dim handle As IntPtr = host.Handle
                                     Dim timer As New Windows.Forms.Timer With {.Interval = 50}
                                     AddHandler timer.Tick, AddressOf answerMessageBoxes
                                     timer.Start()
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
                        Messages.Clear()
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
                Messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)))
                Dim answer As DialogResult = If(answers.Count > 0, answers.Dequeue(), lastAnswer)
                Dim buttons() As Button = box.GetType().GetField("buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)
                Dim results = buttons.Where(Function(b) b IsNot Nothing).Select(Function(b) b.DialogResult).ToList()
                box.DialogResult = If(results.Contains(answer), answer, results.First())
            End If
        Next
    End Sub

    ''' <summary>Lets the forms' thread handle its pending messages (shown forms, timers).</summary>
    Public Sub Pump(Optional ByVal milliseconds As Integer = 100)
        Dim until As Date = Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Now < until
    End Sub

End Module
