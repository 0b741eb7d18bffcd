Imports Smart_Poster

''' <summary>
''' Smart Poster: start with its reader dialog, the ads, sending them to the other device, the log.
''' </summary>
Public Class SmartPosterTests

    Private Shared ReadOnly Property Forms As Smart_Poster.My.MyProject.MyForms
        Get
            Return Smart_Poster.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' Opens the poster, choosing the reader in its Init dialog and clicking Initialize.
    ''' </summary>
    Private Shared Function Start(Optional ByVal reader As Integer = 0) As frmSmartPoster
        ' The reader is chosen before Initialize is clicked, so the poster connects to that
        ' interface instead of the default one.
        WhenShown(Of Init)(Sub(f)
                               f.cbReader.SelectedIndex = reader
                               f.btnInit.PerformClick()
                           End Sub)
        Dim poster = Forms.frmSmartPoster
        poster.Show()
        Pump(100)
        Return poster
    End Function

    <Fact>
    Public Sub StartListsReadersAndInitializeConnects()
        Run(Sub()
                Dim readers As Integer
                WhenShown(Of Init)(Sub(f)
                                       readers = f.cbReader.Items.Count
                                       f.btnInit.PerformClick()
                                   End Sub)
                Dim poster = Forms.frmSmartPoster
                poster.Show()
                Pump(100)
                ' Two readers are expected in the Init list, and the default index 0 connects to
                ' interface 0 in direct mode.
                Assert.Equal(2, readers)
                Assert.Contains("Program ready", poster.rbOutput.Text)
                Assert.Contains("Succesful connection to : ACS ACR122U PICC Interface 0 Direct Mode", poster.rbOutput.Text)
                Assert.Contains("Firmware version: ACR122U201", poster.rbOutput.Text)
                Assert.True(poster.ReaderConn)
            End Sub)
    End Sub

    <Fact>
    Public Sub ChoosingAnAdChangesPictureAndTextAndEraseEmptiesIt()
        Run(Sub()
                Dim poster = Start()
                ' The picture object is kept so a reference comparison can show that choosing the
                ' cinema ad replaced it.
                Dim smartPicture = poster.ImgPoster.BackgroundImage
                poster.rbCinema.Checked = True
                Assert.Equal("Now showing! Max Payne starring Mark Wahlberg", poster.tbData.Text)
                ' The cinema ad's text is fixed, so its text box is hidden. Choosing the poster ad
                ' shows the text box again with editable text.
                Assert.False(poster.tbData.Visible)
                Assert.NotSame(smartPicture, poster.ImgPoster.BackgroundImage)
                poster.rbPoster.Checked = True
                Assert.Equal("Introducing the new ACR122U NFC Reader. Now Available!", poster.tbData.Text)
                Assert.True(poster.tbData.Visible)
                Click(poster.btnErase)
                Assert.Equal("", poster.tbData.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ActivateSendsDeviceTypeAdTypeLengthAndText()
        Run(Sub()
                Dim poster = Start()
                ' a typographic apostrophe goes as its one ANSI byte, &H92
                poster.tbData.Text = "Hello from the poster" & ChrW(&H2019) & "s"
                Using device As New FrameCatcher()
                    Click(poster.btnActivate)
                    Pump(200)
                    ' Four frames are expected: device type 3E, ad type FF for a typed poster ad,
                    ' the length 23, and the text bytes, where the apostrophe is 92 and s is 73.
                    Assert.Equal(New Byte()() {New Byte() {&H3E}, New Byte() {&HFF}, New Byte() {23}, Text.Encoding.ASCII.GetBytes("Hello from the poster").Concat(New Byte() {&H92, &H73}).ToArray()}, device.Frames)
                End Using
                Assert.Contains("Sent data: Hello from the poster" & ChrW(&H2019) & "s", poster.rbOutput.Text)
                ' each length byte counts the data exchange's three command bytes too
                Assert.Contains("<< FF 00 00 00 04 D4 40 01 3E ", poster.rbOutput.Text)
                ' The text frame holds 23 bytes, plus 3 command bytes, which gives 26, or 1A. The
                ' byte 48 is the H that begins the text.
                Assert.Contains("<< FF 00 00 00 1A D4 40 01 48 ", poster.rbOutput.Text)

                ' The cinema ad is sent with ad type DD. Frame 1 carries that type and frame 3
                ' carries the text.
                poster.rbCinema.Checked = True
                Using device As New FrameCatcher()
                    Click(poster.btnActivate)
                    Pump(200)
                    Assert.Equal(New Byte() {&HDD}, device.Frames(1))
                    Assert.Equal("Now showing! Max Payne starring Mark Wahlberg", Text.Encoding.ASCII.GetString(device.Frames(3)))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ActivateRefusesEmptyAndOverlongText()
        Run(Sub()
                Dim poster = Start()
                Using device As New FrameCatcher()
                    poster.tbData.Text = ""
                    Dim said = AnswerMessage()
                    Click(poster.btnActivate)
                    Assert.Equal("Please enter data in the text box.", said.ToString())
                    ' 101 characters is one more than the 100-character limit.
                    poster.tbData.Text = New String("x"c, 101)
                    said = AnswerMessage()
                    Click(poster.btnActivate)
                    Assert.Equal("Please input up to 100 characters only", said.ToString())
                    ' Neither refused attempt may send any frame.
                    Assert.Empty(device.Frames)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub ShowClearAndSaveTheLog()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "poster-log.txt")
        IO.File.Delete(path)
        Run(Sub()
                Dim poster = Start()
                Click(poster.btnLogs)
                Assert.True(poster.rbOutput.Visible)
                Click(poster.btnLogs)
                Assert.False(poster.rbOutput.Visible)
                SaveAs(path)
                Click(poster.btnSaveLogs)
                Assert.Contains("Program ready", IO.File.ReadAllText(path))
                ' The poster's clear button is a different control from the device's btnClear, but
                ' it must also empty the log.
                Click(poster.BtnClearLogs)
                Assert.Equal("", poster.rbOutput.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ResetReturnsToInitAndCloseEnds()
        Run(Sub()
                Dim poster = Start()
                poster.rbCinema.Checked = True
                Dim shown As Boolean
                ' During reset, the Init dialog is closed instead of initialized, and the test
                ' only records that it appeared.
                WhenShown(Of Init)(Sub(f)
                                       shown = True
                                       f.btnClose.PerformClick()
                                   End Sub)
                Click(poster.btnResetApp)
                Assert.True(shown)
                ' Reset returns the selection from the cinema ad to the poster ad.
                Assert.True(poster.rbPoster.Checked)
                ' the borderless form's only way out must lie inside it
                Assert.True(poster.ClientRectangle.Contains(poster.btnClose.Bounds), poster.btnClose.Bounds.ToString())
                Click(poster.btnClose)
                Assert.True(poster.IsDisposed)
            End Sub)
    End Sub

End Class
