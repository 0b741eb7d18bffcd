''' <summary>
''' Opens a PC/SC context and lists the readers, connects to the chosen reader and logs its
''' firmware, then runs a BackgroundWorker loop that sends escape commands through SCardControl.
''' Each worker run retries SetPassive until the reply ends in status 9000. SetPassive then calls
''' RecvData, which reads a length-prefixed payload into data. RunWorkerCompleted shows that text
''' and restarts the worker as long as isStart stays True, so Stop, Reset and Quit clear isStart
''' before cancelling. Commands are built in the shared Sendbuff and Recvbuff buffers, which are
''' cleared before each one, and errors go to frmMain's log.
''' </summary>
Public Class frmPassive
    ''' <summary>
    ''' Card and context handles owned by this form. Init fills hContext2 and btnConnect_Click fills
    ''' hCard2. The Quit and Reset handlers disconnect the card and release the context.
    ''' </summary>
    Dim hCard2, nBytesRet, hContext2 As Integer
    ''' <summary>
    ''' Text built by RecvData on the worker thread and copied into tbData by RunWorkerCompleted
    ''' after each successful pass.
    ''' </summary>
    Dim data As String
    ''' <summary>
    ''' Reply size for this form's SetPassive and RecvData exchanges. The firmware query in
    ''' btnConnect_Click passes ACR122UGlobalVar.RecvLen instead.
    ''' </summary>
    Dim RecvLen As Integer
    Dim reRunBW As Boolean

    ''' <summary>
    ''' Sends one fixed 44-byte escape command. Returns True only when the call succeeds and the
    ''' status word is 9000, and by then RecvData has already run. The worker loop calls it again
    ''' each time it returns False.
    ''' </summary>
    Public Function SetPassive() As Boolean
        Dim i As Integer = 0
        Dim StrSW As String = String.Empty

        ' Sendbuff and Recvbuff are shared by every command, so they are cleared before this one
        ' is built.
        frmMain.ClearBuffers()

        Sendbuff(0) = &HFF
        Sendbuff(1) = &H0
        Sendbuff(2) = &H0
        Sendbuff(3) = &H0
        Sendbuff(4) = &H27
        Sendbuff(5) = &HD4
        Sendbuff(6) = &H8C
        Sendbuff(7) = &H0
        Sendbuff(8) = &H8

        Sendbuff(9) = &H0
        Sendbuff(10) = &H12
        Sendbuff(11) = &H34
        Sendbuff(12) = &H56
        Sendbuff(13) = &H40
        Sendbuff(14) = &H1
        Sendbuff(15) = &HFE
        Sendbuff(16) = &HA2
        Sendbuff(17) = &HA3
        Sendbuff(18) = &HA4
        Sendbuff(19) = &HA5
        Sendbuff(20) = &HA6
        Sendbuff(21) = &HA7
        Sendbuff(22) = &HC0
        Sendbuff(23) = &HC1
        Sendbuff(24) = &HC2
        Sendbuff(25) = &HC3
        Sendbuff(26) = &HC4
        Sendbuff(27) = &HC5
        Sendbuff(28) = &HC6
        Sendbuff(29) = &HC7

        Sendbuff(30) = &HFF
        Sendbuff(31) = &HFF
        Sendbuff(32) = &HAA
        Sendbuff(33) = &H99
        Sendbuff(34) = &H88
        Sendbuff(35) = &H77
        Sendbuff(36) = &H66
        Sendbuff(37) = &H55
        Sendbuff(38) = &H44
        Sendbuff(39) = &H33

        Sendbuff(40) = &H22
        Sendbuff(41) = &H11
        Sendbuff(42) = &H0
        Sendbuff(43) = &H0

        ' Indices 0 to 43 are all set above, so SendLen 44 covers the whole command. The reply is
        ' allowed 22 bytes.
        SendLen = 44
        RecvLen = 22

        G_retCode = SCardControl(hCard2, IOCTL_CCID_ESCAPE, Sendbuff(0), SendLen, Recvbuff(0), RecvLen, nBytesRet)

        If G_retCode <> SCARD_S_SUCCESS Then
            Return False
        End If

        '2 SW Bytes
        For i = RecvLen - 2 To RecvLen - 1
            ' Reads the last two bytes of the RecvLen-byte reply as the status word, each padded
            ' to two hex digits. With RecvLen 22 these are Recvbuff(20) and Recvbuff(21), and &H90
            ' with &H0 gives "9000".
            StrSW = StrSW & Strings.Right("00" & Hex(Recvbuff(i)), 2)
        Next
        If StrSW <> "9000" Then
            Return False
        End If
        ' RecvData reports no failure, so True here only means this first exchange was accepted.
        RecvData()
        Return True
    End Function

    ''' <summary>
    ''' Clearing isStart first keeps RunWorkerCompleted from restarting the worker. The card and
    ''' context are then released, and the connect controls on the other forms are re-enabled.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        isStart = False
        BackgroundWorker1.CancelAsync()
        G_retCode = SCardDisconnect(hCard2, SCARD_UNPOWER_CARD)
        G_retCode = SCardReleaseContext(hContext2)
        Me.Close()

        MDIHome.NewConnectionToolStripMenuItem.Enabled = True
        frmRC.bRCConnect.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns the controls to their state before a connection. Init re-enables btnConnect only if
    ''' listing the readers succeeds.
    ''' </summary>
    Sub Initialize()
        btnConnect.Enabled = False
        btnPassive.Enabled = False
        RecvGroup.Enabled = False
        btnStop.Enabled = False
        tbData.Clear()
        cbReader.Text = ""
        Call Init()
    End Sub

    ''' <summary>
    ''' Releases the card and context, then opens a fresh context and lists the readers again so the
    ''' user can reconnect.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        G_retCode = SCardDisconnect(hCard2, SCARD_UNPOWER_CARD)
        G_retCode = SCardReleaseContext(hContext2)
        Call Initialize()
        isStart = False
        BackgroundWorker1.CancelAsync()
    End Sub

    Private Sub frmPassive_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 320
        Me.Left = 50
        Call Initialize()
        ' Reset stays disabled until a worker run ends with isStart False.
        btnReset.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs four escape exchanges in order: Get_Data to learn the length, CTrl, Get_Data again
    ''' sized from that length, then CTrl once more. A failing call returns early and leaves data
    ''' holding whatever was collected so far.
    ''' </summary>
    Sub RecvData()
        Dim RecvLength As Byte = 0
        Dim x As Integer = 0
        Dim StrSW As String = String.Empty

        data = String.Empty

        frmMain.ClearBuffers()

        'Get_Data Command
        Sendbuff(0) = &HFF
        Sendbuff(1) = &H0
        Sendbuff(2) = &H0
        Sendbuff(3) = &H0
        Sendbuff(4) = &H2
        Sendbuff(5) = &HD4
        Sendbuff(6) = &H86

        ' Byte 4 counts the bytes after the 5-byte header, so 5 + 2 gives a 7-byte command here
        ' and 5 + 4 gives 9 for the CTrl commands.
        SendLen = (5 + Sendbuff(4))
        RecvLen = 6

        G_retCode = SCardControl(hCard2, IOCTL_CCID_ESCAPE, Sendbuff(0), SendLen, Recvbuff(0), RecvLen, nBytesRet)

        If G_retCode <> SCARD_S_SUCCESS Then
            Return
        End If
        ' Byte 3 of the first reply is kept as the payload length, which sizes the second Get_Data
        ' reply.
        RecvLength = Recvbuff(3)

        frmMain.ClearBuffers()
        'CTrl Command
        Sendbuff(0) = &HFF
        Sendbuff(1) = &H0
        Sendbuff(2) = &H0
        Sendbuff(3) = &H0
        Sendbuff(4) = &H4
        Sendbuff(5) = &HD4
        Sendbuff(6) = &H8E
        Sendbuff(7) = &H90
        Sendbuff(8) = &H0

        SendLen = (5 + Sendbuff(4))
        RecvLen = 5

        G_retCode = SCardControl(hCard2, IOCTL_CCID_ESCAPE, Sendbuff(0), SendLen, Recvbuff(0), RecvLen, nBytesRet)

        If G_retCode <> SCARD_S_SUCCESS Then
            Return
        End If

        frmMain.ClearBuffers()
        'Get_Data Command
        Sendbuff(0) = &HFF
        Sendbuff(1) = &H0
        Sendbuff(2) = &H0
        Sendbuff(3) = &H0
        Sendbuff(4) = &H2
        Sendbuff(5) = &HD4
        Sendbuff(6) = &H86

        SendLen = (5 + Sendbuff(4))
        ' Adds 5 to the saved length for the surrounding bytes, so a RecvLength of 10 gives a
        ' reply size of 15.
        RecvLen = RecvLength + 5

        G_retCode = SCardControl(hCard2, IOCTL_CCID_ESCAPE, Sendbuff(0), SendLen, Recvbuff(0), RecvLen, nBytesRet)

        If G_retCode <> SCARD_S_SUCCESS Then
            Return
        End If

        ' Turns each byte from index 3 up to RecvLen - 3 into one character. With RecvLen 15 that
        ' is indices 3 to 12, giving 10 characters and leaving out the trailing bytes.
        For x = 3 To (RecvLen - 3)
            data += Strings.Right(Chr(Recvbuff(x)), 2)
        Next

        frmMain.ClearBuffers()
        'CTrl Command
        Sendbuff(0) = &HFF
        Sendbuff(1) = &H0
        Sendbuff(2) = &H0
        Sendbuff(3) = &H0
        Sendbuff(4) = &H4
        Sendbuff(5) = &HD4
        Sendbuff(6) = &H8E
        Sendbuff(7) = &H90
        Sendbuff(8) = &H0

        SendLen = (5 + Sendbuff(4))
        RecvLen = 5

        G_retCode = SCardControl(hCard2, IOCTL_CCID_ESCAPE, Sendbuff(0), SendLen, Recvbuff(0), RecvLen, nBytesRet)

        If G_retCode <> SCARD_S_SUCCESS Then
            Return
        End If
    End Sub

    ''' <summary>
    ''' Retries SetPassive until it returns True or a cancel is requested. CancellationPending is
    ''' checked only after a failed attempt, so a cancel waits for the current exchange to finish.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        While SetPassive() = False
            If BackgroundWorker1.CancellationPending Then Exit While
        End While
    End Sub

    ''' <summary>
    ''' If isStart is still True, the loop ended because SetPassive succeeded, so the text is shown
    ''' and the worker starts again. Otherwise the Passive and Reset buttons are re-enabled.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If isStart = False Then
            btnPassive.Enabled = True
            btnReset.Enabled = True
        Else
            tbData.Text = data
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Opens a user-scope context into hContext2, lists the readers into cbReader and selects the
    ''' first one. A failure at either step is logged in red and leaves btnConnect disabled.
    ''' </summary>
    Public Sub Init()
        Dim nReaders As Integer
        Dim readerGroup As String
        Dim readerList As String

        '// Calculate dummy string with length 256
        readerList = ""
        readerGroup = ""
        ' readerList is a 256-character buffer of nulls for SCardListReaders to fill; nReaders
        ' passes its size.
        For count As Integer = 0 To 255
            readerList = readerList & vbNullChar
        Next

        '// Set number of readers
        nReaders = 255

        '// Establish Context
        G_retCode = SCardEstablishContext(SCARD_SCOPE_USER, 0, 0, hContext2)

        If G_retCode <> SCARD_S_SUCCESS Then
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = GetScardErrMsg(G_retCode) & vbNewLine
            frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
            frmMain.RTB1.ScrollToCaret()
            Exit Sub
        End If

        '// Clear Reader
        cbReader.Items.Clear()

        '// List all available Reader
        G_retCode = SCardListReaders(hContext2, readerGroup, readerList, nReaders)

        If G_retCode <> SCARD_S_SUCCESS Then
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = GetScardErrMsg(G_retCode) & vbNewLine
            frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
            frmMain.RTB1.ScrollToCaret()
            Exit Sub
        End If

        LoadListControl(cbReader, readerList)

        '// Select first reader
        If cbReader.Items.Count > 0 Then
            cbReader.SelectedIndex = 0
        End If

        '// Enable connect button
        btnConnect.Enabled = True
    End Sub

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        Dim i As Integer
        Dim sFirm As String

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbNewLine & "ACR122U PICC Interface" & vbNewLine
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        ' Tries a shared T=1 connection first, then falls back to a direct connection with an
        ' undefined protocol.
        G_retCode = SCardConnect(hContext2, cbReader.SelectedItem.ToString, SCARD_SHARE_SHARED, SCARD_PROTOCOL_T1, hCard2, Protocol)

        If G_retCode <> SCARD_S_SUCCESS Then
            G_retCode = SCardConnect(hContext2, cbReader.SelectedItem.ToString, SCARD_SHARE_DIRECT, SCARD_PROTOCOL_UNDEFINED, hCard2, Protocol)

            If G_retCode <> SCARD_S_SUCCESS Then
                frmMain.RTB1.SelectionColor = Color.Red
                frmMain.RTB1.SelectedText = GetScardErrMsg(G_retCode) & vbNewLine
                frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
                frmMain.RTB1.ScrollToCaret()
                ' Runs only after both connection attempts fail. If frmActive has the same reader
                ' selected, the user is asked to pick another one.
                If cbReader.SelectedItem = frmActive.cbReader.SelectedItem Then
                    MsgBox("Please choose different NFC Reader", MsgBoxStyle.Exclamation, "NFC Peer to Peer")
                    Exit Sub
                End If
                Exit Sub
            Else
                frmMain.RTB1.SelectionColor = Color.Black
                frmMain.RTB1.SelectedText = "Connected to NFC Target :  " & cbReader.SelectedItem.ToString & vbNewLine
                MDIHome.NewConnectionToolStripMenuItem.Enabled = False
                frmRC.bRCConnect.Enabled = False
            End If
        Else
            frmMain.RTB1.SelectionColor = Color.Black
            frmMain.RTB1.SelectedText = "Connected to NFC Target :  " & cbReader.SelectedItem.ToString & vbNewLine
            MDIHome.NewConnectionToolStripMenuItem.Enabled = False
            frmRC.bRCConnect.Enabled = False
        End If

        ' The next call sends Sendbuff with SendLen as GetFW leaves them, because this method sets
        ' neither.
        Call ACR122UReader.GetFW()
        ' Retrieve the firmware version
        G_retCode = SCardControl(hCard2, IOCTL_CCID_ESCAPE, Sendbuff(0), SendLen, Recvbuff(0), ACR122UGlobalVar.RecvLen, nBytesRet)
        If G_retCode <> SCARD_S_SUCCESS Then
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = GetScardErrMsg(G_retCode) & vbNewLine
            frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
            frmMain.RTB1.ScrollToCaret()
            Exit Sub
        End If

        sFirm = ""
        ' Builds the firmware text from the first 25 reply bytes, skipping zero bytes rather than
        ' stopping at the first one.
        For i = 0 To 24
            If Recvbuff(i) <> 0 Then
                sFirm = sFirm & Chr(Recvbuff(i))
            End If
        Next
        frmMain.RTB1.SelectionColor = Color.Black
        frmMain.RTB1.SelectedText = "Firmware Version :  " & sFirm & vbNewLine
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        '//Control
        btnConnect.Enabled = False
        btnPassive.Enabled = True
        RecvGroup.Enabled = True
    End Sub

    ''' <summary>
    ''' isStart must be True before the worker starts, so that RunWorkerCompleted keeps restarting
    ''' it. Reset stays disabled while the loop runs.
    ''' </summary>
    Private Sub btnPassive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPassive.Click
        btnPassive.Enabled = False
        btnStop.Enabled = True
        isStart = True

        BackgroundWorker1.RunWorkerAsync()
        btnReset.Enabled = False
    End Sub

    ''' <summary>
    ''' Clearing isStart before CancelAsync makes RunWorkerCompleted re-enable the buttons instead
    ''' of starting another run.
    ''' </summary>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        isStart = False
        BackgroundWorker1.CancelAsync()

        'Control
        btnStop.Enabled = False
        tbData.Text = ""
    End Sub

End Class
