'Test helper: the test run's one UI thread, as each program has one, and the closing of the modal
'boxes that the forms open (a test answers them; the product code has no switch for tests).
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ui
    Private _host As Form
    Private ReadOnly _started As New ManualResetEvent(False)

    Private Function Host() As Form
        SyncLock _started
            If _host Is Nothing Then
                Dim t As New Thread(Sub()
                                        _host = New Form With {.ShowInTaskbar = False}
                                        Dim h As IntPtr = _host.Handle
                                        _started.Set()
                                        Application.Run()
                                    End Sub)
                t.IsBackground = True
                t.SetApartmentState(ApartmentState.STA)
                t.Start()
                _started.WaitOne()
            End If
        End SyncLock
        Return _host
    End Function

    'Runs f on the UI thread and waits for it.
    Public Function Run(Of T)(f As Func(Of T)) As T
        Return CType(Host().Invoke(f), T)
    End Function

    Public Sub Run(a As Action)
        Host().Invoke(a)
    End Sub

    'Starts a on the UI thread without waiting: for a click that opens a modal box.
    Public Function Start(a As Action) As IAsyncResult
        Return Host().BeginInvoke(a)
    End Function

    'Waits for what Start began, and hands on its exception.
    Public Sub Finish(ar As IAsyncResult, Optional seconds As Integer = 30)
        If Not ar.AsyncWaitHandle.WaitOne(seconds * 1000) Then Throw New TimeoutException("the UI work did not end")
        Host().EndInvoke(ar)
    End Sub

    'Waits for the newest modal box, answers it with result and returns its text (a message box's message).
    Public Function Answer(Optional result As DialogResult = DialogResult.OK, Optional seconds As Integer = 20) As String
        Dim until As Date = Now.AddSeconds(seconds)
        Do
            Dim text As String = Run(Function() AnswerModal(result))
            If text IsNot Nothing Then Return text
            Thread.Sleep(100)
        Loop While Now < until
        Throw New TimeoutException("no modal box opened")
    End Function

    Private Function AnswerModal(result As DialogResult) As String
        Dim modal As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible Then modal = f
        Next
        If modal Is Nothing Then Return Nothing
        Dim fld = modal.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Dim text As String = If(fld IsNot Nothing, CStr(fld.GetValue(modal)), modal.Text)
        modal.DialogResult = result
        Return text
    End Function

    'Lets the UI thread work through what is queued.
    Public Sub Pump(Optional ms As Integer = 200)
        Thread.Sleep(ms)
        Run(Sub() Application.DoEvents())
    End Sub
End Module
