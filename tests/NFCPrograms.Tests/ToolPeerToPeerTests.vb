Imports ACR122UTool
Imports NFCPrograms.Tests.ToolReaderTests

''' <summary>
''' ACR122U Tool: NFC peer to peer between its initiator (frmActive) and target (frmPassive) windows.
''' </summary>
Public Class ToolPeerToPeerTests

    ''' <summary>
    ''' Waits, with the message loop running, until the condition holds or the time is up.
    ''' </summary>
    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean), ByVal milliseconds As Integer) As Boolean
        ' The deadline is measured on the local clock, and messages are pumped in 20 ms steps
        ' while waiting.
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do Until condition() OrElse Date.Now > until
            Pump(20)
        Loop
        ' The condition is checked once more after the loop, so it still counts if it became true
        ' right at the deadline.
        Return condition()
    End Function

    <Fact>
    Public Sub InitiatorSendsTextThatTheTargetShows()
        ' No tag is placed, because peer to peer runs between two readers rather than against a
        ' card.
        PlaceTag(Nothing)
        Run(Sub()
                Dim home = Start()
                Click(home.NFCPeerToPeerToolStripMenuItem)
                Pump(300)
                Dim initiator = Forms.frmActive, target = Forms.frmPassive
                Assert.True(initiator.Visible AndAlso target.Visible)
                Assert.Same(home, target.MdiParent)
                Assert.Equal(2, initiator.cbReader.Items.Count)
                Assert.Equal(2, target.cbReader.Items.Count)

                target.cbReader.SelectedIndex = 0
                Click(target.btnConnect)
                Assert.Contains("Connected to NFC Target :  ACS ACR122U PICC Interface 0", Log)
                Assert.Contains("Firmware Version :  ACR122U201", Log)
                Click(target.btnPassive)

                ' The initiator picks index 0, the reader the target already holds, so the
                ' connection is refused and Activate stays disabled.
                Dim said = AnswerMessage()
                initiator.cbReader.SelectedIndex = 0
                Click(initiator.btnConnect)
                Assert.Equal("Please choose different NFC Reader", said.ToString())
                Assert.False(initiator.btnActive.Enabled)

                initiator.cbReader.SelectedIndex = 1
                Click(initiator.btnConnect)
                Assert.Contains("Connected to NFC Initiator :  ACS ACR122U PICC Interface 1", Log)
                ' New connection stays disabled while a peer-to-peer window is connected, and the
                ' quit test expects it to be enabled again.
                Assert.False(home.NewConnectionToolStripMenuItem.Enabled)
                initiator.tbData.Text = "Hello, target" & ChrW(&H2019) & "s"
                Click(initiator.btnActive)
                ' The transfer runs in the background, so the test polls for up to 10 seconds and
                ' then shows whatever text the target received.
                Assert.True(WaitFor(Function() target.tbData.Text = "Hello, target" & ChrW(&H2019) & "s", 10000), target.tbData.Text)
                Assert.Contains("<< Data: Hello, target" & ChrW(&H2019) & "s", Log)
                ' each length byte counts the data exchange's three command bytes too
                Assert.Contains("< FF 00 00 00 04 D4 40 01 0F", Log)
                ' "Hello, target's" is 15 bytes, or 0F, and 15 plus 3 command bytes gives 18, or
                ' 12. The bytes 48 65 are "He".
                Assert.Contains("< FF 00 00 00 12 D4 40 01 48 65", Log)
                Click(target.btnQuit)
                Click(initiator.btnQuit)
            End Sub)
    End Sub

    <Fact>
    Public Sub TargetStopResetAndQuit()
        PlaceTag(Nothing)
        Run(Sub()
                Dim home = Start()
                Click(home.NFCPeerToPeerToolStripMenuItem)
                Pump(300)
                Dim target = Forms.frmPassive
                Assert.True(target.Visible)
                target.cbReader.SelectedIndex = 1
                Click(target.btnConnect)
                Click(target.btnPassive)
                ' Once the target is waiting, Passive is disabled and Stop is enabled. The log is
                ' attached to the message in case this fails.
                Assert.False(target.btnPassive.Enabled)
                Assert.True(target.btnStop.Enabled, Log)

                Click(target.btnStop)
                Assert.False(target.btnStop.Enabled)
                ' The receive loop ends once its pending get data is answered: play the other
                ' device with an empty length frame and an empty data frame.
                IO.File.WriteAllBytes(IO.Path.Combine(Field, "air", "0000-test-a"), New Byte() {0})
                IO.File.WriteAllBytes(IO.Path.Combine(Field, "air", "0000-test-b"), New Byte() {})
                ' The failure message lists the worker's busy state and the files waiting in the
                ' air folder, to show where the receive loop stopped.
                Assert.True(WaitFor(Function() target.btnReset.Enabled, 10000), "busy=" & target.BackgroundWorker1.IsBusy & " air=" & String.Join(",", IO.Directory.GetFileSystemEntries(IO.Path.Combine(Field, "air"))) & Log)
                Assert.True(target.btnPassive.Enabled)

                Click(target.btnReset)
                ' Reset refills the reader list and returns the target to its unconnected state.
                Assert.Equal(2, target.cbReader.Items.Count)
                Assert.True(target.btnConnect.Enabled)
                Assert.False(target.btnPassive.Enabled)

                Click(target.btnConnect)
                Click(target.btnQuit)
                Assert.True(target.IsDisposed)
                Assert.True(home.NewConnectionToolStripMenuItem.Enabled)
                ' Quitting the target must also re-enable connecting in the reader window.
                Assert.True(Forms.frmRC.bRCConnect.Enabled)
            End Sub)
    End Sub

End Class
