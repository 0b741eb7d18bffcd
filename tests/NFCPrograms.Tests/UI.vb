Imports System.Threading

''' <summary>
''' Runs each test's body on one STA thread, as the program's UI thread (Mono's WinForms posts
''' background work back to the first thread that made a window). After each test, every form and
''' every default form instance (My.Forms) is disposed, so that the next test starts with fresh
''' forms. Modal dialogs and message boxes that a body opens are answered from a timer.
''' </summary>
Public Module UI

    Public ReadOnly Field As String = Environment.GetEnvironmentVariable("WINSCARD_FIELD")
    Private ReadOnly work As New Concurrent.BlockingCollection(Of Action)()
    Private uiThread As Thread

    Public Sub Run(ByVal body As Action)
        If uiThread Is Nothing Then
            uiThread = New Thread(Sub()
                                      SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
                                      For Each item As Action In work.GetConsumingEnumerable()
                                          item()
                                      Next
                                  End Sub) With {.IsBackground = True}
            uiThread.SetApartmentState(ApartmentState.STA)
            uiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        work.Add(Sub()
                     Try
                         body()
                     Catch ex As Exception
                         failure = ex
                     Finally
                         DisposeForms()
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(120000) Then
            Throw New TimeoutException("The test's UI thread did not finish; open: " &
                String.Join(", ", Application.OpenForms.Cast(Of Form)().Select(Function(f) f.GetType().Name & If(f.Visible, "+", "-"))))
        End If
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    <Runtime.InteropServices.DllImport("winscard.dll")>
    Private Function SCardReleaseContext(ByVal hContext As Integer) As Integer
    End Function

    ''' <summary>
    ''' Ends the test as the end of the program's process would: every form goes, and every PC/SC
    ''' context that the stand-in handed out (numbered from &amp;H1000) is released with its handles.
    ''' </summary>
    Private Sub DisposeForms()
        For context As Integer = &H1000 To &H103F
            SCardReleaseContext(context)
        Next
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        For Each program In AppDomain.CurrentDomain.GetAssemblies().Where(Function(a) a.EntryPoint IsNot Nothing AndAlso Not a.GetName().Name.StartsWith("xunit"))
            Dim myProject = program.GetTypes().FirstOrDefault(Function(t) t.Name = "MyProject")
            If myProject Is Nothing Then Continue For
            Dim forms = myProject.GetProperty("Forms", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).GetValue(Nothing)
            For Each p In forms.GetType().GetProperties().Where(Function(x) GetType(Form).IsAssignableFrom(x.PropertyType))
                p.SetValue(forms, Nothing)
            Next
        Next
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
        OnNext(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.DialogResult = DialogResult.None,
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
    ''' Clicks a control (a button, or a picture or label that serves as one) or a menu item of a
    ''' window, then lets the message loop go idle.
    ''' </summary>
    Public Sub Click(ByVal control As Control)
        If TypeOf control Is Button Then
            DirectCast(control, Button).PerformClick()
        Else
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, New Object() {EventArgs.Empty})
        End If
        Pump(20)
    End Sub

    Public Sub Click(ByVal item As ToolStripItem)
        item.PerformClick()
        Pump(20)
    End Sub

    ''' <summary>
    ''' Chooses a file name in Mono's save dialog and saves, or cancels it when path is Nothing.
    ''' </summary>
    Public Sub SaveAs(ByVal path As String)
        WhenShown(Of Form)(Sub(f)
                               Dim buttons = f.Controls.OfType(Of Button)()
                               If path Is Nothing Then
                                   buttons.First(Function(b) b.Text = "Cancel").PerformClick()
                               Else
                                   f.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = path
                                   buttons.First(Function(b) b.Text = "Save").PerformClick()
                               End If
                           End Sub, Function(f) f.Text = "Save File")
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

    ''' <summary>
    ''' Drops frames into the field by hand, as another NFC device would send them.
    ''' </summary>
    Public Sub DropFrames(ParamArray frames()() As Byte)
        For i As Integer = 0 To frames.Length - 1
            IO.File.WriteAllBytes(IO.Path.Combine(Field, "air", "0000-test-" & i.ToString("D3")), frames(i))
        Next
    End Sub

End Module

''' <summary>
''' Plays the other NFC device: takes, in order, the frames that arrive in the field until disposed.
''' </summary>
Public Class FrameCatcher
    Implements IDisposable

    Public ReadOnly Frames As New List(Of Byte())
    Private running As Boolean = True
    Private ReadOnly taker As Thread

    Public Sub New()
        taker = New Thread(Sub()
                               Do While running
                                   For Each frame In IO.Directory.GetFiles(IO.Path.Combine(Field, "air")).Where(Function(f) Not IO.Path.GetFileName(f).StartsWith(".") AndAlso Not IO.Path.GetFileName(f).StartsWith("0000-test")).OrderBy(Function(f) f)
                                       SyncLock Frames
                                           Frames.Add(IO.File.ReadAllBytes(frame))
                                       End SyncLock
                                       IO.File.Delete(frame)
                                   Next
                                   Thread.Sleep(10)
                               Loop
                           End Sub)
        taker.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        running = False
        taker.Join()
    End Sub
End Class
