''' <summary>
''' Runs one PC/SC reader as the initiator side of a peer-to-peer exchange, logging every step to
''' frmMain.RTB1. Loading or resetting the form calls Initialize, which locks the controls and lets
''' Init open a context and fill cbReader. btnConnect then opens hCard and reports the firmware,
''' after which btnActive and SendGroup become usable. SetActive sends a fixed frame and, only when
''' the reply ends in 90 00, hands off to SendData, which sends a length frame and then the text of
''' tbData. All commands pass through the module-level Sendbuff, Recvbuff, SendLen, RecvLen,
''' hContext, hCard and G_retCode, so each step overwrites what the previous one left there.
''' </summary>
Public Class frmActive

    ''' <summary>
    ''' Returns the form to its start state; btnConnect comes back only once Init has established a
    ''' context and listed readers without error.
    ''' </summary>
    Public Sub Initialize()
        Me.btnConnect.Enabled = False
        Me.SendGroup.Enabled = False
        Me.btnActive.Enabled = False
        Me.cbReader.Text = ""
        Me.tbData.Text = ""
        Init()
    End Sub

    Private Sub Init()
        Const RdrCount As Integer = 255
        Dim ReaderList As String = ""
        Dim ReaderGroup As String = ""
        Dim Index As Integer
        Dim ReaderListLen As Integer
        Index = 0
        ' Fills ReaderList with 256 null characters (Index 0 through 255) so the string has room
        ' for the reader names, while ReaderListLen passes 255 to the call.
        While Index <= 255
            ReaderList += Chr(0)
            Index = Index + 1
        End While

        ReaderListLen = RdrCount
        frmMain.ClearBuffers()

        'Establish the context
        G_retCode = SCardEstablishContext(SCARD_SCOPE_USER, 0, 0, hContext)

        ' On failure the error text goes to the log in red and the method returns, leaving
        ' btnConnect disabled.
        If G_retCode <> SCARD_S_SUCCESS Then
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = GetScardErrMsg(G_retCode) & vbCrLf
            frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
            frmMain.RTB1.ScrollToCaret()
            Exit Sub
        End If

        'List the connected Reader devices connected
        cbReader.Items.Clear()
        G_retCode = SCardListReaders(hContext, ReaderGroup, ReaderList, ReaderListLen)
        If G_retCode <> SCARD_S_SUCCESS Then
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = GetScardErrMsg(G_retCode) & vbCrLf
            frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
            frmMain.RTB1.ScrollToCaret()
            Exit Sub
        End If
        LoadListControl(cbReader, ReaderList)

        ' Preselects the first reader so btnConnect_Click has a SelectedItem to read.
        If (cbReader.Items.Count) > 0 Then
            cbReader.SelectedIndex = 0
        End If

        Me.btnConnect.Enabled = True

    End Sub

    ''' <summary>
    ''' Sends the fixed 15-byte frame below and allows a 21-byte reply; only a reply whose last two
    ''' bytes are 90 00 leads on to SendData, otherwise the log shows a red failure.
    ''' </summary>
    Public Sub SetActive()
        Dim i As Integer = 0
        Dim strTemp As String = String.Empty
        frmMain.ClearBuffers()

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "Initialize Initiator" & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()


        Sendbuff(0) = &HFF
        Sendbuff(1) = &H0
        Sendbuff(2) = &H0
        Sendbuff(3) = &H0
        Sendbuff(4) = &HA
        Sendbuff(5) = &HD4
        Sendbuff(6) = &H56
        Sendbuff(7) = &H1
        Sendbuff(8) = &H2
        Sendbuff(9) = &H1
        Sendbuff(10) = &H0
        Sendbuff(11) = &HFF
        Sendbuff(12) = &HFF
        Sendbuff(13) = &H0
        Sendbuff(14) = &H0

        SendLen = 15
        RecvLen = 21

        ' SendBuff_String and CardControl work on the shared Sendbuff and SendLen set above, so
        ' the buffer must be filled before these calls.
        frmMain.SendBuff_String()

        G_retCode = frmMain.CardControl()
        ' On a failed transfer the method stops without checking the status bytes or sending data.
        If G_retCode <> SCARD_S_SUCCESS Then
            Exit Sub
        End If
        ' Builds the status from the last two received bytes, each padded to two hex digits: with
        ' RecvLen 21 it reads Recvbuff(19) and Recvbuff(20), so 0x90 and 0x00 give "90" + "00" =
        ' "9000".
        For i = RecvLen - 2 To RecvLen - 1
            strTemp = strTemp + Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(i)), 2)
        Next

        If strTemp <> "9000" Then
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = "Set active failed!" & vbCrLf
        Else
            SendData()
        End If
    End Sub

    ''' <summary>
    ''' Disconnects with the card unpowered, releases the context, closes the form and re-enables
    ''' the menu item and frmRC button that btnConnect_Click disabled.
    ''' </summary>
    Private Sub btnQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQuit.Click
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        G_retCode = SCardReleaseContext(hContext)
        Me.Close()
        MDIHome.NewConnectionToolStripMenuItem.Enabled = True
        frmRC.bRCConnect.Enabled = True

    End Sub

    ''' <summary>
    ''' Drops the card handle and context, then Initialize opens a fresh context and relists
    ''' readers, so the user must connect again.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        G_retCode = SCardReleaseContext(hContext)
        Initialize()
    End Sub

    Private Sub frmActive_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
        Me.Left = 50
        Me.Top = 50
    End Sub
    ''' <summary>
    ''' Sends the text of tbData in two transfers: first a 9-byte frame whose last byte is the
    ''' character count, then a frame carrying the characters themselves; the second goes out only
    ''' if the first transfer succeeds.
    ''' </summary>
    Public Sub SendData()
        Dim strTemp As String = String.Empty
        Dim i As Integer = 0
        Dim intCount As Integer = 0
        Dim data(512) As Char
        Dim output As String = String.Empty

        ' Copies each character of tbData into data; slots past the text keep the default null
        ' character.
        strTemp = tbData.Text
        intCount = strTemp.Length
        For i = 0 To intCount - 1
            data(i) = strTemp.Substring(i, 1)
        Next

        frmMain.ClearBuffers()

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "Send Length of Data" & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        Sendbuff(0) = &HFF
        Sendbuff(1) = &H0
        Sendbuff(2) = &H0
        Sendbuff(3) = &H0
        Sendbuff(4) = &H4
        Sendbuff(5) = &HD4
        Sendbuff(6) = &H40
        Sendbuff(7) = &H1
        ' Byte 8 carries the character count, for example 5 for the text hello.
        Sendbuff(8) = intCount

        SendLen = 9
        RecvLen = 7

        frmMain.SendBuff_String()

        G_retCode = frmMain.CardControl()
        If G_retCode <> SCARD_S_SUCCESS Then
            Exit Sub
        End If

        frmMain.ClearBuffers()

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "Send Data" & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        Sendbuff(0) = &HFF
        Sendbuff(1) = &H0
        Sendbuff(2) = &H0
        Sendbuff(3) = &H0
        ' Byte 4 counts the three bytes at positions 5 to 7 plus the characters, which follow from
        ' position 8, so SendLen is count + 8: for hello, byte 4 is 8 and 13 bytes are sent.
        Sendbuff(4) = intCount + 3
        Sendbuff(5) = &HD4
        Sendbuff(6) = &H40
        Sendbuff(7) = &H1
        For i = 0 To intCount - 1
            ' Asc turns each Char into its character code for the byte buffer.
            Sendbuff(i + 8) = Asc(data(i))
        Next

        SendLen = intCount + 8
        RecvLen = 7

        frmMain.SendBuff_String()

        G_retCode = frmMain.CardControl()
        If G_retCode <> SCARD_S_SUCCESS Then
            Exit Sub
        End If
        frmMain.RTB1.SelectionColor = Color.Black
        ' Logged only after both transfers have succeeded.
        frmMain.RTB1.SelectedText = "<< Data: " & data & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

    End Sub

    ''' <summary>
    ''' Tries a shared connection with protocol T1 first and falls back to a direct connection with
    ''' no protocol; either success disables the new-connection menu item and frmRC's connect
    ''' button.
    ''' </summary>
    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        Dim Count As Integer
        Dim cReaderName As String
        Dim FirmwareVersion As String

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U PICC Interface" & vbCrLf

        'Shared connection before sending commands
        cReaderName = cbReader.SelectedItem.ToString()
        G_retCode = SCardConnect(hContext, cReaderName, SCARD_SHARE_SHARED, SCARD_PROTOCOL_T1, hCard, Protocol)
        If G_retCode <> SCARD_S_SUCCESS Then
            'Direct connection before sending commands
            cReaderName = cbReader.SelectedItem.ToString()
            G_retCode = SCardConnect(hContext, cReaderName, SCARD_SHARE_DIRECT, SCARD_PROTOCOL_UNDEFINED, hCard, Protocol)
            If G_retCode <> SCARD_S_SUCCESS Then
                frmMain.RTB1.SelectionColor = Color.Red
                frmMain.RTB1.SelectedText = GetScardErrMsg(G_retCode) & vbCrLf
                frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
                frmMain.RTB1.ScrollToCaret()
                ' When both attempts fail and this reader is also the one chosen on frmPassive,
                ' the user is asked to pick a different reader.
                If cbReader.SelectedItem = frmPassive.cbReader.SelectedItem Then
                    MsgBox("Please choose different NFC Reader", vbOKOnly + vbExclamation, "NFC Peer to Peer")
                End If
                Exit Sub
            Else
                frmMain.RTB1.SelectionColor = Color.Black
                frmMain.RTB1.SelectedText = "Connected to NFC Initiator :  " & cbReader.SelectedItem.ToString() & vbCrLf
                MDIHome.NewConnectionToolStripMenuItem.Enabled = False
                frmRC.bRCConnect.Enabled = False
            End If
        Else
            frmMain.RTB1.SelectionColor = Color.Black
            frmMain.RTB1.SelectedText = "Connected to NFC Initiator :  " & cbReader.SelectedItem.ToString() & vbCrLf
            MDIHome.NewConnectionToolStripMenuItem.Enabled = False
            frmRC.bRCConnect.Enabled = False
        End If

        GetFW()

        ' Sends Sendbuff, SendLen and RecvLen as they stand after GetFW as an escape control
        ' command on hCard; nBytesRet receives the reply size.
        G_retCode = SCardControl(hCard, IOCTL_CCID_ESCAPE, _
                                Sendbuff(0), SendLen, Recvbuff(0), RecvLen, nBytesRet)
        If G_retCode <> SCARD_S_SUCCESS Then
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = GetScardErrMsg(G_retCode) & vbCrLf
            frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
            frmMain.RTB1.ScrollToCaret()
            Exit Sub
        Else
            FirmwareVersion = ""
            ' Builds the firmware text from the first 25 received bytes, skipping zero bytes
            ' rather than stopping at them.
            For Count = 0 To 24
                If Recvbuff(Count) <> 0 Then
                    FirmwareVersion = FirmwareVersion + Chr(Recvbuff(Count))
                End If

            Next
            frmMain.RTB1.SelectionColor = Color.Black
            frmMain.RTB1.SelectedText = "Firmware Version :  " & FirmwareVersion & vbCrLf
            frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
            frmMain.RTB1.ScrollToCaret()
        End If
        ' Only after a successful connect and firmware read do the activate button and send group
        ' unlock; btnConnect stays off until Initialize runs again.
        btnConnect.Enabled = False
        btnActive.Enabled = True
        SendGroup.Enabled = True

    End Sub

    Private Sub btnActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActive.Click

        ' A successful activation goes straight on to send tbData, so the text must be entered
        ' before clicking.
        SetActive()

    End Sub


    Private Sub bInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Init()
    End Sub


End Class
