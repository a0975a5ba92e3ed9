Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs the tests on one UI thread, as the program runs, and answers its modal windows.
''' </summary>
Module Ui
    Private ReadOnly Jobs As New BlockingCollection(Of Action)
    Private ReadOnly Worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim Worker As New Thread(Sub()
                                     For Each Job As Action In Jobs.GetConsumingEnumerable()
                                         Job()
                                     Next
                                 End Sub)
        Worker.SetApartmentState(ApartmentState.STA)
        Worker.IsBackground = True
        Worker.Start()
        Return Worker
    End Function

    ''' <summary>
    ''' Runs a test's body on the UI thread and throws again what it threw.
    ''' </summary>
    Sub Run(ByVal Body As Action)
        Dim Failure As Exception = Nothing
        Using Done As New ManualResetEventSlim()
            Jobs.Add(Sub()
                         Try
                             Body()
                         Catch ex As Exception
                             Failure = ex
                         End Try
                         Done.Set()
                     End Sub)
            If Not Done.Wait(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("The UI thread is stuck")
        End Using
        If Failure IsNot Nothing Then ExceptionDispatchInfo.Capture(Failure).Throw()
    End Sub

    ''' <summary>
    ''' Runs Body while a timer answers each modal window while it shows: a file dialog takes the next
    ''' of Files (Cancel once none is left), a message box the next of Answers (OK once none is left).
    ''' The answer is given again at each tick until the window closes, since one given while it
    ''' still opens is lost. Returns the message boxes' titles.
    ''' </summary>
    Function Answering(ByVal Body As Action, Optional ByVal Files() As String = Nothing, Optional ByVal Answers() As DialogResult = Nothing) As List(Of String)
        Dim Titles As New List(Of String)
        Dim Given As New Dictionary(Of Form, Action)
        Dim FileQueue As New Queue(Of String)(If(Files, {}))
        Dim AnswerQueue As New Queue(Of DialogResult)(If(Answers, {}))
        Dim Tick As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler Tick.Tick, Sub()
                                  For Each Closed As Form In Given.Keys.Where(Function(f) Not f.Visible).ToList()
                                      Given.Remove(Closed)
                                  Next
                                  For Each Modal As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal And f.Visible).ToList()
                                      If Not Given.ContainsKey(Modal) Then Given(Modal) = Answer(Modal, Titles, FileQueue, AnswerQueue)
                                      Given(Modal)()
                                  Next
                              End Sub
        Tick.Start()
        Try
            Body()
        Finally
            Tick.Dispose()
        End Try
        Return Titles
    End Function

    Private Function Answer(ByVal Modal As Form, ByVal Titles As List(Of String), ByVal FileQueue As Queue(Of String), ByVal AnswerQueue As Queue(Of DialogResult)) As Action
        If Modal.GetType().Name = "MessageBoxForm" Then
            Titles.Add(Modal.Text)
            Dim Result As DialogResult = If(AnswerQueue.Count > 0, AnswerQueue.Dequeue(), DialogResult.OK)
            Return Sub() Modal.DialogResult = Result
        ElseIf FileQueue.Count = 0 Then
            Return Sub() Modal.DialogResult = DialogResult.Cancel
        End If
        ' Mono's dialog lists its folder with a thread that draws the pictures' thumbnails through the
        ' UI thread, and closing it waits for that thread: answering it at once can lock both.
        Dim Dialog As Object = Field(Modal, "owner")
        Dim Name As String = FileQueue.Dequeue()
        Dim Shown As Stopwatch = Stopwatch.StartNew()
        Return Sub()
                   If Shown.ElapsedMilliseconds < 500 Then Exit Sub
                   CType(Field(Dialog, "fileNameComboBox"), ComboBox).Text = Name
                   CType(Field(Dialog, "openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    Private Function Field(ByVal Owner As Object, ByVal Name As String) As Object
        Dim Type As Type = Owner.GetType()
        Do Until Type.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing
            Type = Type.BaseType
        Loop
        Return Type.GetField(Name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Owner)
    End Function

    ''' <summary>
    ''' Raises a control's event as a user's action does, through its protected On... method.
    ''' </summary>
    Sub Raise(ByVal Target As Control, ByVal Method As String, ByVal Args As EventArgs)
        Target.GetType().GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {Args.GetType()}, Nothing).Invoke(Target, {Args})
    End Sub

    ''' <summary>
    ''' Pumps the message loop until Condition holds, for what the program does from its timers.
    ''' </summary>
    Sub PumpUntil(ByVal Condition As Func(Of Boolean))
        Dim Clock As Stopwatch = Stopwatch.StartNew()
        Do Until Condition()
            If Clock.Elapsed.TotalSeconds > 30 Then Throw New TimeoutException("Condition never held")
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub
End Module
