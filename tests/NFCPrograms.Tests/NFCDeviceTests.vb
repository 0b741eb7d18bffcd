Imports NFC_Device

''' <summary>
''' NFC Device: receiving ads from a smart poster onto a tag, selling tickets and handing their
''' receipts to the cinema entrance. A hand-dropped frame plays each other device; the database is
''' MariaDB's cinema_data with the login in CINEMA_DB_USER and CINEMA_DB_PASSWORD.
''' </summary>
Public Class NFCDeviceTests

    ''' <summary>
    ''' Both login values are read once from the environment and are Nothing when the variables are
    ''' unset, so the purchase tests then reach the database without credentials.
    ''' </summary>
    Friend Shared ReadOnly DbUser As String = Environment.GetEnvironmentVariable("CINEMA_DB_USER")
    Friend Shared ReadOnly DbPassword As String = Environment.GetEnvironmentVariable("CINEMA_DB_PASSWORD")
    ''' <summary>
    ''' The same 45 characters the smart poster sends as its cinema ad, so that 45-byte reads from
    ''' block 56 can compare against it.
    ''' </summary>
    Friend Const CinemaAd As String = "Now showing! Max Payne starring Mark Wahlberg"

    ''' <summary>
    ''' The project's default form instances, so each test works on the same form objects the
    ''' application's own code reaches through My.Forms.
    ''' </summary>
    Private Shared ReadOnly Property Forms As NFC_Device.My.MyProject.MyForms
        Get
            Return NFC_Device.My.MyProject.Forms
        End Get
    End Property

    Friend Shared Function Start() As frmNFCDevice
        ' The Init handler is registered before Show, because the dialog appears while the device
        ' form is being shown and would otherwise have nothing to answer it.
        WhenShown(Of Init)(Sub(f) f.btnInit.PerformClick())
        Dim device = Forms.frmNFCDevice
        device.Show()
        ' Pumping messages for 100 ms lets the form finish loading and write its start-up log
        ' before the caller asserts on it.
        Pump(100)
        Return device
    End Function

    ''' <summary>
    ''' Activate with an ad from a smart poster in the field: device type 3E, ad type, length, text.
    ''' </summary>
    Friend Shared Sub ReceiveAd(ByVal device As frmNFCDevice, ByVal adType As Byte, ByVal ad As String)
        ' The frames follow the order the device reads them: type 3E, ad type, a one-byte length,
        ' then the text. CByte throws for ads longer than 255 characters, and ASCII encoding turns
        ' any non-ASCII character into '?'.
        DropFrames({&H3E}, {adType}, {CByte(ad.Length)}, Text.Encoding.ASCII.GetBytes(ad))
        ' The frames are dropped first, so the data is waiting when activation starts reading.
        Click(device.BtnActivate)
    End Sub

    Friend Shared Function TagBytes(ByVal kind As String, ByVal offset As Integer, ByVal count As Integer) As Byte()
        ' Reads the whole tag image from the field folder on each call, so every read reflects the
        ' latest write. If the file is shorter than offset plus count, Take simply returns fewer
        ' bytes.
        Return IO.File.ReadAllBytes(IO.Path.Combine(Field, kind)).Skip(offset).Take(count).ToArray()
    End Function

    ''' <summary>
    ''' The ticket count goes in as combo box text, the same way a user would type it.
    ''' </summary>
    Friend Shared Sub Buy(ByVal device As frmNFCDevice, ByVal count As String, ByVal user As String, ByVal password As String)
        device.tbUser.Text = user
        device.tbPwd.Text = password
        device.cbTickNum.Text = count
        Click(device.btnOK)
    End Sub

    <Fact>
    Public Sub StartListsReadersAndInitializeConnects()
        Run(Sub()
                Dim readers As Integer
                WhenShown(Of Init)(Sub(f)
                                       readers = f.cbReader.Items.Count
                                       f.btnInit.PerformClick()
                                   End Sub)
                Dim device = Forms.frmNFCDevice
                device.Show()
                Pump(100)
                ' Two readers are expected in the list, and the device connects to the first one,
                ' interface 0.
                Assert.Equal(2, readers)
                Assert.Contains("Program ready", device.rbOutput.Text)
                Assert.Contains("Firmware version: ACR122U201", device.rbOutput.Text)
                Assert.True(device.ReaderConn)
                Assert.Equal("ACS ACR122U PICC Interface 0", device.cbReader.SelectedItem)
            End Sub)
    End Sub

    <Fact>
    Public Sub SmartAdIsShownAndWrittenFromBlock4OrTopazAddress8()
        ' Ten pieces of "Smart ad i" make exactly 100 characters, which fills more than six
        ' 16-byte blocks.
        Dim ad = String.Join("", Enumerable.Range(0, 10).Select(Function(i) "Smart ad " & i))
        PlaceTag("mifare1k")
        Run(Sub()
                Dim device = Start()
                ReceiveAd(device, &HFF, ad)
                Assert.Equal(ad, device.tbData.Text)
                ' Blocks 7 and 11 are skipped because they are Mifare 1K sector trailers. Seven
                ' data blocks give 112 bytes, and the first 100 of them must hold the ad.
                Dim written = {4, 5, 6, 8, 9, 10, 12}.SelectMany(Function(b) TagBytes("mifare1k", b * 16, 16)).Take(100).ToArray()
                Assert.Equal(ad, Text.Encoding.ASCII.GetString(written))
            End Sub)
        PlaceTag("topaz")
        Run(Sub()
                Dim device = Start()
                ReceiveAd(device, &HFF, "Topaz ad")
                Assert.Equal("Topaz ad", device.tbData.Text)
                ' The Topaz ad is 8 bytes long and is read from byte address 8.
                Assert.Equal("Topaz ad", Text.Encoding.ASCII.GetString(TagBytes("topaz", 8, 8)))
            End Sub)
        ' an empty ad is written as nothing
        PlaceTag("mifare1k")
        Run(Sub()
                Dim device = Start()
                ReceiveAd(device, &HFF, "")
                Assert.Equal("", device.tbData.Text)
                ' New Byte(15) {} is 16 zero bytes, so all of block 4 (offset 64) must stay
                ' unwritten.
                Assert.Equal(New Byte(15) {}, TagBytes("mifare1k", 4 * 16, 16))
            End Sub)
    End Sub

    <Fact>
    Public Sub CinemaAdIsWrittenFromBlock56AndOpensTheTicketPanel()
        PlaceTag("mifare1k")
        Run(Sub()
                Dim device = Start()
                ReceiveAd(device, &HDD, CinemaAd)
                ' Block 56 starts at offset 896. The 45 bytes run through blocks 56 to 58 and stop
                ' before trailer block 59.
                Assert.Equal(CinemaAd, Text.Encoding.ASCII.GetString(TagBytes("mifare1k", 56 * 16, 45)))
                Assert.True(device.BuyTickets.Visible)
                Assert.True(device.btnOK.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub BuyTicketsStoresReceiptsInBlock60()
        PlaceTag("mifare1k")
        Run(Sub()
                Dim device = Start()
                ReceiveAd(device, &HDD, CinemaAd)
                Buy(device, "2", DbUser, DbPassword)
                ' Block 60 starts at offset 960. Byte 0 holds the ticket count, and bytes 1 and 2
                ' hold the receipt numbers.
                Dim block60 = TagBytes("mifare1k", 60 * 16, 3)
                Assert.Equal(2, block60(0))
                ' Two tickets must get consecutive receipt numbers. The failure message lists the
                ' three bytes so a mismatch can be seen.
                Assert.True(block60(2) = block60(1) + 1, String.Join(" ", block60))
                Assert.Contains("Thank you for purchasing ticket. Your receipt number is " & block60(2), device.rbOutput.Text)
                Assert.False(device.BuyTickets.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub BuyingRefusesEmptyFieldsAndShowsAWrongLoginAndCancels()
        PlaceTag("mifare1k")
        Run(Sub()
                Dim device = Start()
                ReceiveAd(device, &HDD, CinemaAd)
                ' A fresh message catcher is taken before each attempt, so each assertion sees
                ' only the message box from that attempt.
                Dim said = AnswerMessage()
                Buy(device, "1", "", "")
                Assert.Equal("Please enter your username", said.ToString())
                said = AnswerMessage()
                Buy(device, "1", DbUser, "")
                Assert.Equal("Please enter your password", said.ToString())
                said = AnswerMessage()
                Buy(device, "1", DbUser, "not the password")
                Assert.StartsWith("MySql Exception: ", said.ToString())
                ' A refused login must leave the ticket count in block 60 at zero.
                Assert.Equal(0, TagBytes("mifare1k", 60 * 16, 1)(0))
                Click(device.btnCancel)
                Assert.False(device.BuyTickets.Visible)
                Assert.Contains("Ticket purchase cancelled", device.rbOutput.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub UltralightIsNotSupported()
        PlaceTag("ultralight")
        Run(Sub()
                Dim device = Start()
                ReceiveAd(device, &HFF, "An ad")
                Assert.Equal("Card is not supported by the application", device.tbData.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub AfterRestartTheEntranceGetsTheReceipts()
        PlaceTag("mifare1k")
        Run(Sub()
                Dim device = Start()
                ReceiveAd(device, &HDD, CinemaAd)
                Buy(device, "2", DbUser, DbPassword)
                ' Bytes 961 and 962 are the two receipt numbers stored by the purchase.
                Dim receipts = TagBytes("mifare1k", 60 * 16 + 1, 2)
                ' Restart shows the Init dialog again, so it needs a handler before the click.
                WhenShown(Of Init)(Sub(f) f.btnInit.PerformClick())
                Click(device.btnRestart)
                Assert.Contains("Program ready", device.rbOutput.Text)
                Using entrance As New FrameCatcher()
                    DropFrames({&H11})
                    Click(device.BtnActivate)
                    Pump(200)
                    ' The entrance must get two frames: {2}, and then a frame equal to the first
                    ' three bytes of block 60, which are the count followed by both receipts.
                    Assert.Equal(New Byte()() {New Byte() {2}, New Byte() {2, receipts(0), receipts(1)}}, entrance.Frames)
                End Using
                ' each length byte counts the data exchange's three command bytes too
                Assert.Contains("<< FF 00 00 00 04 D4 40 01 02 ", device.rbOutput.Text)
                ' The receipt frame is 3 bytes, plus 3 command bytes, which gives the length 06.
                Assert.Contains("<< FF 00 00 00 06 D4 40 01 02 ", device.rbOutput.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ShowClearAndSaveTheLogAndClose()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "device-log.txt")
        ' Any earlier log is deleted first, so the later read can only succeed if this save wrote
        ' the file. File.Delete does not throw when the file is missing.
        IO.File.Delete(path)
        Run(Sub()
                Dim device = Start()
                Click(device.btnLogs)
                Assert.True(device.rbOutput.Visible)
                Click(device.btnLogs)
                Assert.False(device.rbOutput.Visible)
                ' The answer to the save dialog is set up before the click that opens it.
                SaveAs(path)
                Click(device.btnSaveLogs)
                Assert.Contains("Program ready", IO.File.ReadAllText(path))
                Click(device.btnClear)
                Assert.Equal("", device.rbOutput.Text)
                Click(device.CloseLabel)
                ' Clicking the close label must dispose the borderless device form.
                Assert.True(device.IsDisposed)
            End Sub)
    End Sub

End Class
