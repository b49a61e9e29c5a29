' Runs the tests' calls on one thread with a message loop, as the program runs its forms: the
' default form instances (My.Forms) belong to the thread that creates them, and WebClient's
' completions come back through that loop. Modal message boxes are answered from the test thread.
Imports System.Reflection
Imports System.Threading

Module UI
    Private host As Control

    Private Sub Start()
        If host IsNot Nothing Then Return
        Dim ready As New ManualResetEvent(False)
        Dim loopThread As New Thread(Sub()
                                         host = New Control()
                                         Dim handle As IntPtr = host.Handle
                                         ready.Set()
                                         Application.Run()
                                     End Sub)
        loopThread.IsBackground = True
        loopThread.SetApartmentState(ApartmentState.STA)
        loopThread.Start()
        ready.WaitOne()
    End Sub

    ' Starts a call on the loop and returns a wait for its end, which gives what it threw. A call
    ' that opens a modal box runs on while the test answers the box.
    Public Function Post(ByVal a As Action) As Func(Of Exception)
        Start()
        Dim thrown As Exception = Nothing
        Dim done As New ManualResetEvent(False)
        host.BeginInvoke(New Action(Sub()
                                        Try
                                            a()
                                        Catch ex As Exception
                                            thrown = ex
                                        End Try
                                        done.Set()
                                    End Sub))
        Return Function()
                   If Not done.WaitOne(20000) Then Return New TimeoutException()
                   Return thrown
               End Function
    End Function

    Public Sub Finish(ByVal posted As Func(Of Exception))
        Dim thrown As Exception = posted()
        If TypeOf thrown Is TimeoutException Then thrown = New TimeoutException("Still running; an open box says: " & Answer(DialogResult.OK, 0))
        If thrown IsNot Nothing Then Throw New Exception("The call on the UI thread failed", thrown)
    End Sub

    Public Sub Run(ByVal a As Action)
        Finish(Post(a))
    End Sub

    Public Function Run(Of T)(ByVal f As Func(Of T)) As T
        Dim result As T
        Finish(Post(Sub() result = f()))
        Return result
    End Function

    ' Waits for a message box, answers it and returns its text; Nothing when none opens in time.
    Public Function Answer(Optional ByVal result As DialogResult = DialogResult.OK, Optional ByVal seconds As Integer = 10) As String
        Dim deadline As Date = Now.AddSeconds(seconds)
        Do
            Dim text As String = Run(Function()
                                         For Each f As Form In Application.OpenForms
                                             If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                                                 Dim t As String = CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                                                 f.DialogResult = result
                                                 Return t
                                             End If
                                         Next
                                         Return Nothing
                                     End Function)
            If text IsNot Nothing Then Return text
            Thread.Sleep(50)
        Loop While Now < deadline
        Return Nothing
    End Function

    ' Waits on the test thread, the loop running meanwhile, until the condition read there holds.
    Public Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10) As Boolean
        Dim deadline As Date = Now.AddSeconds(seconds)
        While Now < deadline
            If Run(condition) Then Return True
            Thread.Sleep(50)
        End While
        Return False
    End Function
End Module
