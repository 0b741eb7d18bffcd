Imports CinemaEntrance
Imports MySql.Data.MySqlClient
Imports NFCPrograms.Tests.NFCDeviceTests

''' <summary>
''' Cinema Entrance: start with its reader dialog, receiving receipts from the NFC device, redeeming
''' them at LogIn, the log; and the whole chain from the smart poster's ad to the entry.
''' </summary>
Public Class CinemaEntranceTests

    ''' <summary>
    ''' These are the CinemaEntrance project's default form instances, the same ones its code
    ''' reaches through frmCinemaEntrance, so the tests inspect the very form the program updates.
    ''' </summary>
    Private Shared ReadOnly Property Forms As CinemaEntrance.My.MyProject.MyForms
        Get
            Return CinemaEntrance.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' The Init handler is registered before Show so it is waiting when the entrance opens its
    ''' reader dialog; reader picks which listed reader is connected.
    ''' </summary>
    Private Shared Function Start(Optional ByVal reader As Integer = 0) As frmCinemaEntrance
        WhenShown(Of Init)(Sub(f)
                               f.cbReader.SelectedIndex = reader
                               Click(f.btnInit)
                           End Sub)
        Dim entrance = Forms.frmCinemaEntrance
        entrance.Show()
        Pump(100)
        Return entrance
    End Function

    ''' <summary>
    ''' Sells a ticket through uSP_Insert, as NFC Device does, and returns its receipt number.
    ''' </summary>
    Private Shared Function SellTicket() As Integer
        ' The tests need a local MySQL cinema_data database with uSP_Insert, reached with the
        ' DbUser and DbPassword credentials.
        Using connection As New MySqlConnection("Server=localhost;Database=cinema_data;Uid=" & DbUser & ";Pwd=" & DbPassword)
            Dim command As New MySqlCommand("uSP_Insert", connection) With {.CommandType = CommandType.StoredProcedure}
            command.Parameters.AddWithValue("?FirstName", "Test")
            command.Parameters.AddWithValue("?LastName", "Buyer")
            command.Parameters.AddWithValue("?Addr", " ")
            command.Parameters.AddWithValue("?Movie", "Max Payne")
            ' The receipt number comes back only through this output parameter, read after
            ' ExecuteNonQuery.
            command.Parameters.Add("?ReceiptNum", MySqlDbType.Int32).Direction = ParameterDirection.Output
            connection.Open()
            command.ExecuteNonQuery()
            Return CInt(command.Parameters("?ReceiptNum").Value)
        End Using
    End Function

    ''' <summary>
    ''' Activate with the NFC device's receipt frames in the field; LogIn is answered by login.
    ''' </summary>
    Private Shared Function Activate(ByVal entrance As frmCinemaEntrance, ByVal receipts() As Byte, ByVal login As Action(Of LogIn)) As List(Of Byte())
        ' Receipts {5, 7} give a first frame {2}, the count, and a second frame {2, 5, 7}, the
        ' count followed by the receipts.
        DropFrames({CByte(receipts.Length)}, New Byte() {CByte(receipts.Length)}.Concat(receipts).ToArray())
        WhenShown(Of LogIn)(login)
        ' The catcher exists before the click, so the frames the entrance sends during Activate
        ' are collected and returned.
        Using device As New FrameCatcher()
            Click(entrance.btnActivate)
            Return device.Frames
        End Using
    End Function

    Private Shared Sub LogInAs(ByVal f As LogIn, ByVal user As String, ByVal password As String)
        f.tbUsername.Text = user
        f.tbPassword.Text = password
        Click(f.btnLogin)
    End Sub

    <Fact>
    Public Sub StartShowsCurtainAndInitConnectsOrAsksForAReader()
        Run(Sub()
                Dim readers As Integer
                Dim said = AnswerMessage()
                WhenShown(Of Init)(Sub(f)
                                       readers = f.cbReader.Items.Count
                                       ' Index -1 leaves SelectedItem Nothing, so the first click
                                       ' takes the Catch path and shows the message; the second
                                       ' click connects the second reader, whose name the later
                                       ' assertion checks.
                                       f.cbReader.SelectedIndex = -1
                                       Click(f.btnInit)
                                       f.cbReader.SelectedIndex = 1
                                       Click(f.btnInit)
                                   End Sub)
                Dim entrance = Forms.frmCinemaEntrance
                entrance.Show()
                Pump(100)
                Assert.Equal(2, readers)
                Assert.Equal("Please select a reader before connecting", said.ToString())
                Assert.NotNull(entrance.ImgCurtain.BackgroundImage)
                Assert.Contains("Program ready", entrance.rbOutput.Text)
                Assert.Contains("Succesful connection to : ACS ACR122U PICC Interface 1 Direct Mode", entrance.rbOutput.Text)
                Assert.Contains("Firmware version: ACR122U201", entrance.rbOutput.Text)

                ' Closing the reopened dialog without connecting, while "Program ready" is back
                ' and the old connection line is gone, shows that Restart clears the log and
                ' reconnects only through Init.
                WhenShown(Of Init)(Sub(f) Click(f.btnClose))
                Click(entrance.btnRestart)
                Assert.Contains("Program ready", entrance.rbOutput.Text)
                Assert.DoesNotContain("Succesful connection", entrance.rbOutput.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ActivateSendsDeviceTypeReadsReceiptsAndRedeemsThem()
        ' Three fresh tickets are sold before Run, so their receipt numbers are known to the
        ' assertions.
        Dim first = SellTicket(), second = SellTicket(), third = SellTicket()
        Run(Sub()
                Dim entrance = Start()
                Dim curtain = entrance.ImgCurtain.BackgroundImage
                Dim said = AnswerMessage()
                ' said captures the first message, naming the first receipt; the next message is
                ' answered without a check.
                AnswerMessage()
                Dim sent = Activate(entrance, {CByte(first), CByte(second)}, Sub(f) LogInAs(f, DbUser, DbPassword))
                ' The entrance sends exactly one frame to the device, the single byte &H11.
                Assert.Equal(New Byte()() {New Byte() {&H11}}, sent)
                ' the reader's length byte counts the data exchange's three command bytes too
                Assert.Contains("FF 00 00 00 04 D4 40 01 11", entrance.rbOutput.Text)
                ' Two receipts arrived in the field, so two tickets are counted.
                Assert.Equal(2, entrance.numTickets)
                Assert.Contains("Ticket with receipt number of " & first & " is redeemed thank you!", said.ToString())
                Assert.Contains("Ticket with receipt number of " & second & " is redeemed thank you! Please enter the cinema", entrance.rbOutput.Text)
                Assert.True(entrance.Success)
                Assert.NotSame(curtain, entrance.ImgCurtain.BackgroundImage)

                ' a redeemed ticket keeps its group out, though the group's last ticket is valid
                said = AnswerMessage()
                Dim saidLast = AnswerMessage()
                ' The pair is first, already redeemed, and third, still valid: third is redeemed
                ' and announced, yet Success stays False for the group.
                Activate(entrance, {CByte(first), CByte(third)}, Sub(f) LogInAs(f, DbUser, DbPassword))
                Assert.Equal("Ticket with receipt number of " & first & " does not exist or is already redeemed.", said.ToString())
                Assert.Contains("Ticket with receipt number of " & third & " is redeemed", saidLast.ToString())
                Assert.False(entrance.Success)
            End Sub)
    End Sub

    <Fact>
    Public Sub LogInKeepsFocusOnEmptyFieldsShowsAWrongLoginAndCancels()
        Dim ticket = SellTicket()
        Run(Sub()
                Dim entrance = Start()
                Dim stillOpen As Boolean
                Dim said = AnswerMessage()
                ' Empty fields keep LogIn open, as stillOpen records, and a wrong password
                ' surfaces as a message starting "MySql Exception: ".
                Activate(entrance, {CByte(ticket)}, Sub(f)
                                                        LogInAs(f, "", "")
                                                        LogInAs(f, DbUser, "")
                                                        stillOpen = f.Visible
                                                        LogInAs(f, DbUser, "not the password")
                                                    End Sub)
                Assert.True(stillOpen)
                Assert.StartsWith("MySql Exception: ", said.ToString())
                Assert.False(entrance.Success)
                ' Cancel redeems nothing, so the same ticket is still redeemable by the next
                ' Activate.
                Activate(entrance, {CByte(ticket)}, Sub(f) Click(f.btnCancel))
                Assert.False(entrance.Success)
                said = AnswerMessage()
                Activate(entrance, {CByte(ticket)}, Sub(f) LogInAs(f, DbUser, DbPassword))
                Assert.Contains("is redeemed", said.ToString())

                ' ConfirmTickets' own login fails: that lookup is not announced as the last redemption
                AnswerMessage()
                said = AnswerMessage()
                ' Called directly, ConfirmTickets fails its own login and shows the plain
                ' not-found message, without a receipt number.
                entrance.ConfirmTickets()
                Assert.Equal("Ticket does not exist or is already redeemed", said.ToString())
            End Sub)
    End Sub

    <Fact>
    Public Sub ShowClearAndSaveTheLogAndClose()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "entrance-log.txt")
        ' The file is deleted first, so the later read can only find this run's save.
        IO.File.Delete(path)
        Run(Sub()
                Dim entrance = Start()
                Click(entrance.btnShowLogs)
                Assert.True(entrance.rbOutput.Visible)
                Click(entrance.btnShowLogs)
                Assert.False(entrance.rbOutput.Visible)
                ' The path is supplied before the click, so the save writes to it.
                SaveAs(path)
                Click(entrance.btnSaveLogs)
                Assert.Contains("Program ready", IO.File.ReadAllText(path))
                Click(entrance.btnClearLogs)
                Assert.Equal("", entrance.rbOutput.Text)
                ' the borderless form's only way out must lie inside it
                Assert.True(entrance.ClientRectangle.Contains(entrance.btnClose.Bounds), entrance.btnClose.Bounds.ToString())
                Click(entrance.btnClose)
                ' IsDisposed shows that btnClose closes the form rather than hiding it.
                Assert.True(entrance.IsDisposed)
            End Sub)
    End Sub

    ''' <summary>
    ''' The chain README describes: a smart poster's cinema ad (its frames, as the Smart Poster test
    ''' shows it sends them) reaches NFC Device, which writes it to a Mifare 1K tag and sells two
    ''' tickets; after its Restart, Activate on NFC Device and on Cinema Entrance hands the receipts
    ''' over, and LogIn redeems them.
    ''' </summary>
    <Fact>
    Public Sub PosterAdToTicketsToEntry()
        ' The Mifare 1K tag is placed before Run, so NFC Device has it in the field when it writes
        ' the ad.
        PlaceTag("mifare1k")
        Run(Sub()
                Dim device = NFCDeviceTests.Start()
                ReceiveAd(device, &HDD, CinemaAd)
                Buy(device, "2", DbUser, DbPassword)
                ' Restart reopens NFC Device's Init, and clicking Initialize reconnects with its
                ' preselected reader.
                WhenShown(Of NFC_Device.Init)(Sub(f) f.btnInit.PerformClick())
                Click(device.btnRestart)
                Dim handedOver As List(Of Byte())
                Using entranceSide As New FrameCatcher()
                    ' &H11 is the byte the entrance sends to NFC Device, as the earlier test
                    ' asserts.
                    DropFrames({&H11})
                    Click(device.BtnActivate)
                    handedOver = entranceSide.Frames
                End Using

                Dim entrance = Start(1)
                Dim said = AnswerMessage()
                AnswerMessage()
                ' handedOver(1) is NFC Device's second frame; dropping its count byte leaves the
                ' receipts, which Activate frames again with a fresh count.
                Activate(entrance, handedOver(1).Skip(1).ToArray(), Sub(f) LogInAs(f, DbUser, DbPassword))
                Assert.Contains("is redeemed thank you! Please enter the cinema.", said.ToString())
                ' Exactly two redemption lines appear, one for each of the two tickets bought.
                Assert.Equal(2, Text.RegularExpressions.Regex.Matches(entrance.rbOutput.Text, "is redeemed thank you").Count)
                Assert.True(entrance.Success)
            End Sub)
    End Sub

End Class
