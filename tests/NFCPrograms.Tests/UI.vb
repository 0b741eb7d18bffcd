Imports System.Threading

''' <summary>
''' Runs a test's body on its own STA thread, as the program's UI thread: the default form
''' instances (My.Forms) belong to one thread each, so every test starts with fresh forms. Modal
''' dialogs and message boxes that the body opens are answered from a timer on that thread.
''' </summary>
Public Module UI

    Public ReadOnly Field As String = Environment.GetEnvironmentVariable("WINSCARD_FIELD")

    Public Sub Run(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Thread(Sub()
                                     Try
                                         body()
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                     For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                         f.Dispose()
                                     Next
                                 End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        If Not thread.Join(120000) Then Throw New TimeoutException("The test's UI thread did not finish.")
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' The next time a visible form of type T is open, runs action on it once.
    ''' </summary>
    Public Sub WhenShown(Of T As Form)(ByVal action As Action(Of T), Optional ByVal also As Func(Of T, Boolean) = Nothing)
        OnNext(Function(f) TypeOf f Is T AndAlso (also Is Nothing OrElse also(DirectCast(f, T))), Sub(f) action(DirectCast(f, T)))
    End Sub

    ''' <summary>
    ''' Answers the next message box with OK; the holder it returns gets the box's text.
    ''' </summary>
    Public Function AnswerMessage() As Text.StringBuilder
        Dim said As New Text.StringBuilder()
        OnNext(Function(f) f.GetType().Name = "MessageBoxForm",
               Sub(f)
                   said.Append(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                   f.DialogResult = DialogResult.OK
               End Sub)
        Return said
    End Function

    Private Sub OnNext(ByVal match As Func(Of Form, Boolean), ByVal action As Action(Of Form))
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Visible AndAlso match(f) Then
                                           timer.Stop()
                                           action(f)
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Clicks a button or menu item of a window, then lets the message loop go idle.
    ''' </summary>
    Public Sub Click(ByVal button As Button)
        button.PerformClick()
        Pump(20)
    End Sub

    Public Sub Click(ByVal item As ToolStripItem)
        item.PerformClick()
        Pump(20)
    End Sub

    ''' <summary>
    ''' Lets the message loop run for a while, going idle as the program's main loop does.
    ''' </summary>
    Public Sub Pump(ByVal milliseconds As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Application.RaiseIdle(EventArgs.Empty)
            Thread.Sleep(10)
        Loop While Date.Now < until
    End Sub

    ''' <summary>
    ''' Puts a factory-fresh tag of the given kind (mifare1k, ultralight, topaz) in the field, or
    ''' takes every tag away when kind is Nothing.
    ''' </summary>
    Public Sub PlaceTag(ByVal kind As String)
        For Each name As String In {"mifare1k", "ultralight", "topaz"}
            IO.File.Delete(IO.Path.Combine(Field, name))
        Next
        If kind IsNot Nothing Then IO.File.WriteAllBytes(IO.Path.Combine(Field, kind), New Byte() {})
    End Sub

End Module
