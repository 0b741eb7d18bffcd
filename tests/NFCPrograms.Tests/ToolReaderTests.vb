Imports ACR122UTool

''' <summary>
''' ACR122U Tool: start, connection, the log and the reader commands, through its own forms.
''' </summary>
Public Class ToolReaderTests

    ''' <summary>
    ''' Returns the program's default form instances. After each test the UI module sets every form
    ''' property here to Nothing, so VB's default-instance getter builds a fresh form the next time
    ''' one is read.
    ''' </summary>
    Friend Shared ReadOnly Property Forms As ACR122UTool.My.MyProject.MyForms
        Get
            Return ACR122UTool.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>
    ''' The log is the text of frmMain's rich text box. Assertions search it with Contains, so lines
    ''' from earlier steps in the same Run still match until the log is cleared.
    ''' </summary>
    Friend Shared ReadOnly Property Log As String
        Get
            Return Forms.frmMain.RTB1.Text
        End Get
    End Property

    ''' <summary>
    ''' Shows the home window's default instance, then pumps the message loop for 300 ms so its load
    ''' handlers and child windows are in place before a test inspects them.
    ''' </summary>
    Friend Shared Function Start() As MDIHome
        Dim home As MDIHome = Forms.MDIHome
        home.Show()
        Pump(300)
        Return home
    End Function

    ''' <summary>
    ''' Clicks a toolbar button: the toolbar raises ItemClicked, which Mono's PerformClick does not.
    ''' </summary>
    Friend Shared Sub Toolbar(ByVal home As MDIHome, ByVal button As ToolStripItem)
        ' Calls the toolbar's protected OnItemClicked through reflection with the button as the
        ' clicked item, so the home window's ItemClicked handler runs as it would for a real
        ' click.
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(home.ToolStrip1, New Object() {New ToolStripItemClickedEventArgs(button)})
        Pump(20)
    End Sub

    ''' <summary>
    ''' Connect on the toolbar, choosing the reader in frmConnect.
    ''' </summary>
    Friend Shared Function Connect(ByVal reader As Integer) As MDIHome
        ' The connect dialog's handler is armed before the toolbar click so its timer finds
        ' frmConnect once the click opens it. The reader index picks the entry in cmbReader; 0
        ' gives the log line ending "Interface 0".
        Dim home = Start()
        WhenShown(Of frmConnect)(Sub(f)
                                     f.cmbReader.SelectedIndex = reader
                                     f.bCConnect.PerformClick()
                                 End Sub)
        Toolbar(home, home.tsBConnect)
        ' Also opens frmRC, the window whose buttons the reader-command tests click.
        Toolbar(home, home.tsBRC)
        Return home
    End Function

    ''' <summary>
    ''' Sends one command from the APDU Command window and returns the reply it shows.
    ''' </summary>
    Friend Shared Function SendApdu(ByVal home As MDIHome, ByVal command As String) As String
        ' Send and close happen in one callback on the dialog. The reply is then read from the
        ' default instance's tDataout, which still holds it until Run disposes the forms.
        WhenShown(Of frmApduCommand)(Sub(f)
                                         f.tDatain.Text = command
                                         f.bSend.PerformClick()
                                         f.bClose.PerformClick()
                                     End Sub)
        Click(home.APDUCommandToolStripMenuItem)
        Return Forms.frmApduCommand.tDataout.Text
    End Function

    <Fact>
    Public Sub StartShowsLogToolbarStatusAndClock()
        Run(Sub()
                Dim home = Start()
                ' The extra 1200 ms of pumping lets the program's timers fill in the date label
                ' before it is compared.
                Pump(1200)
                Assert.Same(home, Forms.frmMain.MdiParent)
                Assert.True(Forms.frmMain.Visible)
                Assert.Equal(6, home.ImageList1.Images.Count)
                Assert.Equal("Disconnected", home.tsStatuslblConnect.Text)
                Assert.Equal(Date.Now.ToShortDateString, home.tsStatuslblDate.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ConnectWithTagIsSharedAndShowsFirmware()
        PlaceTag("mifare1k")
        Run(Sub()
                Dim home = Connect(0)
                ' With a tag in the field, reader 0 connects so that APDU commands are enabled and
                ' direct commands are not. The test without a tag expects the opposite pair.
                Assert.Contains("Connected to :  ACS ACR122U PICC Interface 0", Log)
                Assert.Equal("ACR122U201", home.tsStatuslblFW.Text)
                Assert.True(home.APDUCommandToolStripMenuItem.Enabled)
                Assert.False(home.DirectCommandsToolStripMenuItem.Enabled)
                Assert.True(Forms.frmRC.bFW.Enabled)
                ' The connect button's image index acts as the connection indicator: 1 after
                ' connecting, 0 when cancelled or disconnected.
                Assert.Equal(1, home.tsBConnect.ImageIndex)
            End Sub)
    End Sub

    <Fact>
    Public Sub ConnectWithoutTagIsDirectAndCancelIsLogged()
        PlaceTag(Nothing)
        Run(Sub()
                Dim home = Start()
                WhenShown(Of frmConnect)(Sub(f) f.bCancel.PerformClick())
                Toolbar(home, home.tsBConnect)
                Assert.Contains("Connection Cancelled....", Log)
                Assert.Equal(0, home.tsBConnect.ImageIndex)
                ' Two readers are listed. Choosing index 1 below yields the "Interface 1" log
                ' line.
                Assert.Equal(2, Forms.frmConnect.cmbReader.Items.Count)

                WhenShown(Of frmConnect)(Sub(f)
                                             f.cmbReader.SelectedIndex = 1
                                             f.bCConnect.PerformClick()
                                         End Sub)
                Toolbar(home, home.tsBConnect)
                Assert.Contains("Connected to :  ACS ACR122U PICC Interface 1", Log)
                Assert.True(home.DirectCommandsToolStripMenuItem.Enabled)
                Assert.False(home.APDUCommandToolStripMenuItem.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub DisconnectReleasesTheReader()
        PlaceTag(Nothing)
        Run(Sub()
                Dim home = Connect(0)
                ' A second click on the same toolbar button, while connected, disconnects. It also
                ' disables frmRC's firmware button.
                Toolbar(home, home.tsBConnect)
                Assert.Contains("Disconnected....", Log)
                Assert.Equal("Disconnected", home.tsStatuslblConnect.Text)
                Assert.False(Forms.frmRC.bFW.Enabled)
                Assert.Equal(0, home.tsBConnect.ImageIndex)
                Assert.True(home.NFCPeerToPeerToolStripMenuItem.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveClearAndCancelTheLog()
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "tool-log.rtf")
        ' Any earlier file is removed first, so the RTF checks below can only pass on what this
        ' save wrote.
        IO.File.Delete(path)
        Run(Sub()
                Dim home = Start()
                Forms.frmMain.displayOut(0, 0, "a line to keep")
                ' Arms the answer to the save dialog before the toolbar click opens it; the path
                ' is typed into the empty combo box and Save is pressed.
                SaveAs(path)
                Toolbar(home, home.tsBSaveLogs)
                Assert.StartsWith("{\rtf", IO.File.ReadAllText(path))
                Assert.Contains("a line to keep", IO.File.ReadAllText(path))
                Assert.Contains("Log Save to: " & path, Log)

                ' Nothing makes the handler press Cancel. This time the menu item opens the
                ' dialog, so both the menu and toolbar routes are covered.
                SaveAs(Nothing)
                Click(home.SaveLogsToolStripMenuItem)
                Assert.Contains("Log Save Cancelled....", Log)

                ' Both the toolbar button and the menu item must empty the log; "another" is
                ' written between them so the second clear has something to remove.
                Toolbar(home, home.tsBClearLogs)
                Assert.Equal("", Log)
                Forms.frmMain.displayOut(0, 0, "another")
                Click(home.ClearLogsToolStripMenuItem)
                Assert.Equal("", Log)
            End Sub)
    End Sub

    <Fact>
    Public Sub WindowsViewMenuAboutAndExit()
        Run(Sub()
                Dim home = Start()
                Toolbar(home, home.tsBRC)
                Assert.True(Forms.frmRC.Visible)
                Assert.Same(home, Forms.frmRC.MdiParent)

                ' Each view menu item toggles one part of the window. One click hides it, and
                ' clicking the log item again shows frmMain once more.
                Click(home.ToolBarToolStripMenuItem)
                Click(home.StatusBarToolStripMenuItem)
                Click(home.LogWindowToolStripMenuItem)
                Assert.False(home.ToolStrip1.Visible)
                Assert.False(home.StatusStrip.Visible)
                Assert.False(Forms.frmMain.Visible)
                Click(home.LogWindowToolStripMenuItem)
                Assert.True(Forms.frmMain.Visible)

                Dim about As String = Nothing
                WhenShown(Of frmAbout)(Sub(f)
                                           about = f.Text
                                           f.bOK.PerformClick()
                                       End Sub)
                Click(home.AboutToolStripMenuItem)
                Assert.Equal("About ACR122U Tool", about)

                ' Exit must dispose the home window itself, not just hide it.
                Click(home.ExitToolStripMenuItem)
                Assert.True(home.IsDisposed)
            End Sub)
    End Sub

    <Fact>
    Public Sub FirmwareLedBuzzerAndAntenna()
        PlaceTag("mifare1k")
        Run(Sub()
                Dim home = Connect(0)
                Click(Forms.frmRC.bFW)
                Assert.Contains("Firmware Version :  ACR122U201", Log)

                WhenShown(Of frmLEDBuzzer)(Sub(f)
                                               f.rbFredOn.Checked = True
                                               f.rbLEDredStateUpdate.Checked = True
                                               f.bApply.PerformClick()
                                               f.bCancel.PerformClick()
                                           End Sub)
                Click(Forms.frmRC.bLEDbuzz)
                Assert.Contains("> 90 01", Log)
                Assert.Contains("LED/Buzzer Success", Log)

                Click(Forms.frmRC.bAntennaOFF)
                Assert.Contains("Antenna Turn OFF Success", Log)
                Click(Forms.frmRC.bStatus)
                Assert.Contains("No tag is in the field", Log)
                Click(Forms.frmRC.bAntennaON)
                Assert.Contains("Antenna Turn ON Success", Log)

                ' another program holds the reader directly: the LED command fails, and the tool
                ' is left with a card connection that still answers
                Dim other As Integer, otherCard As Integer, before = Log.Length
                SCardEstablishContext(SCARD_SCOPE_USER, 0, 0, other)
                ' A second PC/SC context connects to reader 0 in direct mode while the tool still
                ' holds its own card connection.
                SCardConnect(other, "ACS ACR122U PICC Interface 0", SCARD_SHARE_DIRECT, 0, otherCard, 0)
                WhenShown(Of frmLEDBuzzer)(Sub(f)
                                               f.bApply.PerformClick()
                                               ' Cancel is only pressed if Apply left the dialog
                                               ' open.
                                               If f.Visible Then f.bCancel.PerformClick()
                                           End Sub)
                Click(Forms.frmRC.bLEDbuzz)
                ' The other context is released before the card is queried, so the tool's own
                ' connection is the only holder again.
                SCardReleaseContext(other)
                Assert.DoesNotContain("LED/Buzzer Success", Log.Substring(before))
                ' Builds the expected UID from the first four bytes of the tag file, each as two
                ' hex digits and a space. For example, bytes 1, 2, 3, 4 give "01 02 03 04 ", and
                ' the reply adds "90 00 ".
                Dim uid = String.Join("", IO.File.ReadAllBytes(IO.Path.Combine(Field, "mifare1k")).Take(4).Select(Function(b) b.ToString("X2") & " "))
                Assert.Equal(uid & "90 00 ", SendApdu(home, "FFCA000000"))
            End Sub)
    End Sub

    <Fact>
    Public Sub StatusWithAndWithoutTag()
        PlaceTag("mifare1k")
        Run(Sub()
                Dim home = Connect(0)
                Click(Forms.frmRC.bStatus)
                Assert.Contains("> Field: 01  (RF Field is Present and Detected)", Log)
                Assert.Contains("> Number of Target: 01", Log)
                Assert.DoesNotContain("No tag is in the field", Log)
                PlaceTag(Nothing)
                Click(Forms.frmRC.bStatus)
                Assert.Contains("No tag is in the field", Log)
            End Sub)
    End Sub

    <Fact>
    Public Sub GetAndSetPiccOperatingParameter()
        PlaceTag(Nothing)
        ' Declared outside Run so the values survive into the second Run and the final assertion,
        ' after every form has been disposed in between.
        Dim before, shown As Boolean
        Run(Sub()
                Connect(0)
                Click(Forms.frmRC.bGetOP)
                Assert.Contains("Get PICC Operating Parameter Success", Log)
                WhenShown(Of frmSetOP)(Sub(f)
                                           before = f.rbTopazdetect.Checked
                                           ' Flips the Topaz detection choice by setting the
                                           ' matching radio button of the pair.
                                           f.rbTopazdetect.Checked = Not before
                                           f.rbTopazskip.Checked = before
                                           f.bApply.PerformClick()
                                       End Sub)
                Click(Forms.frmRC.bSetOP)
                Assert.Contains("Set PICC Operating Parameter Success", Log)
            End Sub)
        ' A fresh set of forms and a fresh connection read the setting back, so the assertion
        ' below shows it was kept by the reader and not by the dialog.
        PlaceTag("mifare1k")
        Run(Sub()
                Connect(0)
                WhenShown(Of frmSetOP)(Sub(f)
                                           shown = f.rbTopazdetect.Checked
                                           f.bCancel.PerformClick()
                                       End Sub)
                Click(Forms.frmRC.bSetOP)
                ' the card commands go on through a shared T=1 connection, as before the dialog
                Assert.Equal(SCARD_PROTOCOL_T1, ACR122UGlobalVar.Protocol)
            End Sub)
        ' What the reopened dialog shows must be the flipped value written in the first Run.
        Assert.Equal(Not before, shown)
    End Sub

    <Fact>
    Public Sub GetDataGivesUidAndNoAts()
        PlaceTag("mifare1k")
        Run(Sub()
                Connect(0)
                Click(Forms.frmRC.bGetData)
                ' The tag file is read from the field directory, where PlaceTag created it empty.
                Dim tag = IO.File.ReadAllBytes(IO.Path.Combine(Field, "mifare1k"))
                Assert.Contains("> UID: " & String.Join("", tag.Take(4).Select(Function(b) b.ToString("X2") & " ")), Log)
                Assert.Contains("Function not supported", Log)
            End Sub)
    End Sub

    <Fact>
    Public Sub GetAtrNamesTheCardAndOpensItsWindow()
        PlaceTag("ultralight")
        Run(Sub()
                Connect(0)
                Click(Forms.frmRC.bGetATR)
                ' The ATR names the card type, and reading it opens the window for that card.
                Assert.Contains("ATR Value: 3B 8F 80 01 80 4F 0C A0 00 00 03 06 03 00 03", Log)
                Assert.Contains("> Card Type: ISO 14443A, Part3 (Mifare Ultralight)", Log)
                Assert.True(Forms.frmUltralight.Visible)
                ' With a different tag, a second ATR read must open frmCC and hide the Ultralight
                ' window.
                PlaceTag("mifare1k")
                Click(Forms.frmRC.bGetATR)
                Assert.Contains("(Mifare 1K)", Log)
                Assert.True(Forms.frmCC.Visible)
                Assert.False(Forms.frmUltralight.Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub ApduAndDirectCommands()
        PlaceTag("mifare1k")
        Run(Sub()
                Dim home = Connect(0)
                Dim tag = IO.File.ReadAllBytes(IO.Path.Combine(Field, "mifare1k"))
                ' Without a tag there is no shared card connection, so this command runs in its
                ' own Run before the tag is removed.
                Assert.Equal(String.Join("", tag.Take(4).Select(Function(b) b.ToString("X2") & " ")) & "90 00 ", SendApdu(home, "FFCA000000"))
            End Sub)
        PlaceTag(Nothing)
        Run(Sub()
                Dim home = Connect(0)

                Dim firmware As String = Nothing
                ' Both commands go through one opening of the dialog. The firmware reply is copied
                ' before the second send, because tDataout is overwritten with each reply.
                WhenShown(Of frmDirectCommand)(Sub(f)
                                                   f.tDatain.Text = "FF00480000"
                                                   f.bSend.PerformClick()
                                                   firmware = f.tDataout.Text
                                                   f.tDatain.Text = "FF00000002D404"
                                                   f.bSend.PerformClick()
                                                   f.bClose.PerformClick()
                                               End Sub)
                Click(home.DirectCommandsToolStripMenuItem)
                Assert.Equal("41 43 52 31 32 32 55 32 30 31 ", firmware)
                ' the reader's status with no tag: its zero bytes are part of the reply
                Assert.Equal("D5 05 00 00 00 80 90 00 ", Forms.frmDirectCommand.tDataout.Text)
            End Sub)
    End Sub

End Class
