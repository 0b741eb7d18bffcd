' Sends the text box's contents to another device through a smart-card reader using the PC/SC API,
' logging every exchange in a rich text box. Each helper zeroes the shared SendBuff and RecvBuff,
' writes a command, sets SendLen and RecvLen, and calls CardControl, which passes the bytes to the
' reader as an escape command on hCard and leaves the reply in RecvBuff. btnActivate_Click chains
' the helpers in a fixed order: passive mode, a pause, active mode, DeviceType, Notify, the text
' transfer, then passive mode again. hContext, hCard and Protocol are only read in this class, so
' they must already hold an open context and card connection before any command runs.
Imports System.Text
Imports System.IO

Public Class frmSmartPoster
    ''' <summary>
    ''' Status of the last PC/SC call; the command helpers both store it here and return it, and
    ''' callers compare it with SCARD_S_SUCCESS.
    ''' </summary>
    Public retCode As Long
    Public hContext As Integer
    Public ReaderCount As Integer
    Public Protocol As Integer
    Public hCard As Integer
    Public nBytesRet As Integer
    Public RdrState As SCARD_READERSTATE
    Public sReaderList As String
    Public sReaderGroup As String
    Public errString As String
    Public ioRequest As SCARD_IO_REQUEST
    ''' <summary>
    ''' SendLen is how many bytes of SendBuff go out; RecvLen is set by each command to the reply
    ''' length it expects, and btnActivate_Click reads the status word from the last two of those
    ''' positions.
    ''' </summary>
    Public SendLen, RecvLen As Integer
    ''' <summary>
    ''' An upper bound of 2048 gives each array 2049 bytes, indexes 0 to 2048, the range
    ''' ClearBuffers zeroes; every helper shares them, so each command overwrites the previous
    ''' reply.
    ''' </summary>
    Public SendBuff(2048), RecvBuff(2048) As Byte
    Public UidLen As Integer
    Public Uid As Byte()
    Public CardConn As Boolean = False
    Public ReaderConn As Boolean = False
    ''' <summary>
    ''' Tracks whether the log box is visible; btnLogs_Click flips it.
    ''' </summary>
    Public ShowLog As Boolean = False

    Private Const NCHITTEST As Integer = 132
    Private Const MYCAPTION As Integer = 2

    ''' <summary>
    ''' Answering the non-client hit test with the caption code for any point inside the client area
    ''' lets the user drag the borderless-looking window from anywhere on it; other points and
    ''' messages go to the base handler.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef msg As System.Windows.Forms.Message)
        If msg.Msg = NCHITTEST Then
            ' LParam packs the screen position, and the Point(Integer) constructor takes x from
            ' the low 16 bits and y from the high 16 bits.
            Dim ptClientCoordinates As Point = Me.PointToClient(New Point(msg.LParam.ToInt32))
            If Me.ClientRectangle.Contains(ptClientCoordinates) Then
                msg.Result = New IntPtr(MYCAPTION)
                Return
            End If
        End If
        MyBase.WndProc(msg)
    End Sub
    ''' <summary>
    ''' Used to pause after entering passive mode; it blocks the UI thread for the whole wait.
    ''' </summary>
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)
    ''' <summary>
    ''' Every command builder calls this first, so bytes from an earlier, longer command never
    ''' remain beside a shorter one.
    ''' </summary>
    Public Sub ClearBuffers()
        Dim ptr As Integer
        For ptr = 0 To 2048
            SendBuff(ptr) = &H0
            RecvBuff(ptr) = &H0
        Next ptr
    End Sub
    ''' <summary>
    ''' Codes 1 and 2 log status lines, 3 prefixes outgoing bytes with "&lt;&lt;" and 4 incoming
    ''' bytes with "&gt;&gt;"; any other code adds no time stamp and keeps the current colour.
    ''' </summary>
    Public Sub DisplayOut(ByVal out As String, ByVal color As Integer)

        Select Case color
            Case 1 ' Green Color
                rbOutput.SelectionColor = System.Drawing.Color.Green
                out = "D1: " & vbTab & Date.Now.ToLongTimeString & vbTab & out
            Case 2 ' Red Color
                rbOutput.SelectionColor = System.Drawing.Color.Red
                out = "D1: " & vbTab & Date.Now.ToLongTimeString & vbTab & out
            Case 3 ' Black Color
                rbOutput.SelectionColor = System.Drawing.Color.Black
                out = "D1: " & vbTab & Date.Now.ToLongTimeString & vbTab & "<< " & out
            Case 4 ' Black Color
                rbOutput.SelectionColor = System.Drawing.Color.Black
                out = "D1: " & vbTab & Date.Now.ToLongTimeString & vbTab & ">> " & out
        End Select

        ' SelectedText inserts at the caret, so moving SelectionStart to the end keeps the next
        ' line appended at the bottom.
        rbOutput.SelectedText = out & vbNewLine
        rbOutput.SelectionStart = rbOutput.TextLength
    End Sub
    ''' <summary>
    ''' Sends SendBuff to the card with SCardTransmit under the current Protocol; RecvLen goes in as
    ''' the buffer size and comes back as the reply length used for the dump.
    ''' </summary>
    Public Function SendAPDU() As Long
        Dim ptr As Integer
        Dim tmpStr As String = String.Empty
        ptr = 0
        ioRequest.dwProtocol = Protocol
        ioRequest.cbPciLength = 8

        ' Display Apdu In
        For ptr = 0 To SendLen - 1
            ' Hex drops leading zeros, so padding and keeping the right two characters gives fixed
            ' pairs: &HA becomes "00A" and then "0A".
            tmpStr = tmpStr & Microsoft.VisualBasic.Right("00" & Hex(SendBuff(ptr)), 2) & " "
        Next
        DisplayOut(tmpStr, 3)

        ' Send APDU
        retCode = SCardTransmit(hCard, ioRequest, SendBuff(0), SendLen, ioRequest, RecvBuff(0), RecvLen)
        ' On failure the error text is logged and the reply dump is skipped.
        If retCode <> SCARD_S_SUCCESS Then
            DisplayOut(GetScardErrMsg(retCode), 2)
            SendAPDU = retCode
            Exit Function
        End If

        ' Display Apdu Out
        tmpStr = String.Empty
        For ptr = 0 To RecvLen - 1
            tmpStr = tmpStr & Microsoft.VisualBasic.Right("00" & Hex(RecvBuff(ptr)), 2) & " "
        Next
        DisplayOut(tmpStr, 4)
        SendAPDU = retCode
    End Function
    ''' <summary>
    ''' Sends SendBuff to the reader itself as an escape control code; RecvLen is the receive size,
    ''' nBytesRet receives the count, and the dump prints RecvLen bytes, the length the caller
    ''' expects.
    ''' </summary>
    Public Function CardControl() As Long
        Dim ptr As Integer
        Dim tmpStr As String = String.Empty
        ptr = 0

        ' Display Apdu In
        For ptr = 0 To SendLen - 1
            tmpStr = tmpStr & Microsoft.VisualBasic.Right("00" & Hex(SendBuff(ptr)), 2) & " "
        Next
        DisplayOut(tmpStr, 3)

        ' Send APDU
        retCode = SCardControl(hCard, IOCTL_CCID_ESCAPE, SendBuff(0), SendLen, RecvBuff(0), RecvLen, nBytesRet)
        If retCode <> SCARD_S_SUCCESS Then
            DisplayOut(GetScardErrMsg(retCode), 2)
            CardControl = retCode
            Exit Function
        End If

        ' Display Apdu Out
        tmpStr = String.Empty
        For ptr = 0 To RecvLen - 1
            tmpStr = tmpStr & Microsoft.VisualBasic.Right("00" & Hex(RecvBuff(ptr)), 2) & " "
        Next
        DisplayOut(tmpStr, 4)
        CardControl = retCode
    End Function

    ''' <summary>
    ''' Shows the reply as text: each byte goes through Chr, and Right(...,2) of a one-character
    ''' string leaves it unchanged.
    ''' </summary>
    Public Sub GetFirmware()
        Dim ptr As Integer
        Dim respBuff As String = String.Empty
        ptr = 0
        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = &H0
        SendBuff(2) = &H48
        SendBuff(3) = &H0
        SendBuff(4) = &HFF
        SendLen = 5
        RecvLen = 10
        retCode = CardControl()
        If retCode <> SCARD_S_SUCCESS Then Exit Sub

        ' Get Version name
        For ptr = 0 To RecvLen - 1
            respBuff = respBuff & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Chr(RecvBuff(ptr)), 2)
        Next ptr
        DisplayOut("Firmware version: " & respBuff, 1)
    End Sub
    ''' <summary>
    ''' Modes 1 and 2 differ only in byte 3 (&amp;H0 versus &amp;HFF); any other mode clears the
    ''' buffers and sends nothing, and the outcome is visible only in retCode and the log.
    ''' </summary>
    Public Sub SetOpPar(ByVal mode As Integer)
        ClearBuffers()
        Select Case mode
            Case 1
                SendBuff(0) = &HFF
                SendBuff(1) = &H0
                SendBuff(2) = &H51
                SendBuff(3) = &H0
                SendBuff(4) = &H0
                SendLen = 5
                RecvLen = 2
                retCode = CardControl()
                If retCode <> SCARD_S_SUCCESS Then Exit Sub
            Case 2
                SendBuff(0) = &HFF
                SendBuff(1) = &H0
                SendBuff(2) = &H51
                SendBuff(3) = &HFF
                SendBuff(4) = &H0
                SendLen = 5
                RecvLen = 2
                retCode = CardControl()
                If retCode <> SCARD_S_SUCCESS Then Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Sends a fixed 44-byte command and expects a 22-byte reply, whose status word
    ''' btnActivate_Click reads from indexes 20 and 21.
    ''' </summary>
    Public Function SetPassive() As Long

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = &H0
        SendBuff(2) = &H0
        SendBuff(3) = &H0
        ' In each command here carrying &HD4 at index 5, byte 4 counts the bytes after the first
        ' five: &H27 is 39 and 44 - 5 = 39; SetActive has &HA, 10, and 15 - 5.
        SendBuff(4) = &H27
        SendBuff(5) = &HD4
        SendBuff(6) = &H8C

        SendBuff(7) = &H0
        SendBuff(8) = &H8
        SendBuff(9) = &H0
        SendBuff(10) = &H12
        SendBuff(11) = &H34
        SendBuff(12) = &H56

        SendBuff(13) = &H40
        SendBuff(14) = &H1
        SendBuff(15) = &HFE
        SendBuff(16) = &HA2
        SendBuff(17) = &HA3
        SendBuff(18) = &HA4

        SendBuff(19) = &HA5
        SendBuff(20) = &HA6
        SendBuff(21) = &HA7
        SendBuff(22) = &HC0
        SendBuff(23) = &HC1
        SendBuff(24) = &HC2

        SendBuff(25) = &HC3
        SendBuff(26) = &HC4
        SendBuff(27) = &HC5
        SendBuff(28) = &HC6
        SendBuff(29) = &HC7
        SendBuff(30) = &HFF
        SendBuff(31) = &HFF

        SendBuff(32) = &HAA
        SendBuff(33) = &H99
        SendBuff(34) = &H88
        SendBuff(35) = &H77
        SendBuff(36) = &H66
        SendBuff(37) = &H55
        SendBuff(38) = &H44
        SendBuff(39) = &H33
        SendBuff(40) = &H22
        SendBuff(41) = &H11
        SendBuff(42) = &H0
        SendBuff(43) = &H0
        SendLen = 44
        RecvLen = 22
        retCode = CardControl()
        If retCode <> SCARD_S_SUCCESS Then
            Return retCode
        End If
        Return retCode
    End Function
    ''' <summary>
    ''' Sends a fixed 15-byte command and expects 21 bytes back, so the status word is read from
    ''' indexes 19 and 20.
    ''' </summary>
    Public Function SetActive() As Long
        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = &H0
        SendBuff(2) = &H0
        SendBuff(3) = &H0
        SendBuff(4) = &HA
        SendBuff(5) = &HD4
        SendBuff(6) = &H56
        SendBuff(7) = &H1
        SendBuff(8) = &H2
        SendBuff(9) = &H1
        SendBuff(10) = &H0
        SendBuff(11) = &HFF
        SendBuff(12) = &HFF
        SendBuff(13) = &H0
        SendBuff(14) = &H0
        SendLen = 15
        RecvLen = 21
        retCode = CardControl()
        If retCode <> SCARD_S_SUCCESS Then Return retCode
        Return retCode
    End Function
    ''' <summary>
    ''' Sends the text in two packets: first its length, then the characters, each built from
    ''' cleared buffers and each sent only if the one before succeeded.
    ''' </summary>
    Public Sub SendSmartAdData()
        Dim data As String
        Dim length, ctr As Integer
        ' Holds up to 256 characters; btnActivate_Click rejects text longer than 100 before this
        ' runs.
        Dim chars(255) As Char

        data = tbData.Text
        ctr = 0
        length = data.Length
        For ctr = 0 To length - 1
            chars(ctr) = data.Substring(ctr, 1)
        Next

        ClearBuffers()

        SendBuff(0) = &HFF
        SendBuff(1) = &H0
        SendBuff(2) = &H0
        SendBuff(3) = &H0
        SendBuff(4) = &H4
        SendBuff(5) = &HD4
        SendBuff(6) = &H40
        SendBuff(7) = &H1
        ' The integer is turned into text and parsed as decimal into an SByte, so values above 127
        ' would throw; the 100-character limit keeps this and length + 3 (at most 103) in range.
        SendBuff(8) = System.Convert.ToSByte(length, 10)
        SendLen = 9
        RecvLen = 7
        retCode = CardControl()
        If retCode <> SCARD_S_SUCCESS Then Exit Sub

        ' Clearing again leaves only this packet's bytes in the buffers.
        ClearBuffers()

        SendBuff(0) = &HFF
        SendBuff(1) = &H0
        SendBuff(2) = &H0
        SendBuff(3) = &H0
        ' The command's three bytes and the text: with 10 characters this is 13 and SendLen below
        ' is 18.
        SendBuff(4) = System.Convert.ToSByte(length + 3, 10)
        SendBuff(5) = &HD4
        SendBuff(6) = &H40
        SendBuff(7) = &H1

        For ctr = 0 To length - 1
            ' Asc gives the character's code in the ANSI code page, one byte, which the device
            ' turns back into the character with Chr.
            SendBuff(ctr + 8) = CByte(Asc(chars(ctr)))
        Next

        SendLen = length + 8
        RecvLen = 7
        retCode = CardControl()
        ' CardControl has already logged any error; being a Sub, this gives the caller no sign of
        ' failure, and only full success prints the sent text.
        If retCode <> SCARD_S_SUCCESS Then Exit Sub

        DisplayOut("Sent data: " & data, 1)

    End Sub
    ''' <summary>
    ''' Same two-packet transfer as SendSmartAdData; in cinema mode the text box is hidden and
    ''' rbCinema_CheckedChanged has filled it, so that fixed text is what gets sent.
    ''' </summary>
    Public Sub SendCinemaAdData()
        Dim data As String
        Dim length, ctr As Integer
        Dim chars(255) As Char

        data = tbData.Text
        ctr = 0
        length = data.Length
        For ctr = 0 To length - 1
            chars(ctr) = data.Substring(ctr, 1)
        Next

        ClearBuffers()

        SendBuff(0) = &HFF
        SendBuff(1) = &H0
        SendBuff(2) = &H0
        SendBuff(3) = &H0
        SendBuff(4) = &H4
        SendBuff(5) = &HD4
        SendBuff(6) = &H40
        SendBuff(7) = &H1
        SendBuff(8) = System.Convert.ToSByte(length, 10)
        SendLen = 9
        RecvLen = 7
        retCode = CardControl()
        If retCode <> SCARD_S_SUCCESS Then Exit Sub

        ClearBuffers()

        SendBuff(0) = &HFF
        SendBuff(1) = &H0
        SendBuff(2) = &H0
        SendBuff(3) = &H0
        SendBuff(4) = System.Convert.ToSByte(length + 3, 10)
        SendBuff(5) = &HD4
        SendBuff(6) = &H40
        SendBuff(7) = &H1

        For ctr = 0 To length - 1
            SendBuff(ctr + 8) = CByte(Asc(chars(ctr)))
        Next

        SendLen = length + 8
        RecvLen = 7
        retCode = CardControl()
        If retCode <> SCARD_S_SUCCESS Then Exit Sub

        DisplayOut("Sent data: " & data, 1)

    End Sub

    Private Sub frmSmartPoster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
    End Sub

    ''' <summary>
    ''' Sends one 9-byte command whose branches differ only in byte 8: &amp;HFF when the poster
    ''' option is checked, &amp;HDD otherwise.
    ''' </summary>
    Public Function Notify() As Long
        If rbPoster.Checked = True Then
            ClearBuffers()
            SendBuff(0) = &HFF
            SendBuff(1) = &H0
            SendBuff(2) = &H0
            SendBuff(3) = &H0
            SendBuff(4) = &H4
            SendBuff(5) = &HD4
            SendBuff(6) = &H40
            SendBuff(7) = &H1
            SendBuff(8) = &HFF
            SendLen = 9
            RecvLen = 7
            retCode = CardControl()
            If retCode <> SCARD_S_SUCCESS Then Return retCode
        Else
            ClearBuffers()
            SendBuff(0) = &HFF
            SendBuff(1) = &H0
            SendBuff(2) = &H0
            SendBuff(3) = &H0
            SendBuff(4) = &H4
            SendBuff(5) = &HD4
            SendBuff(6) = &H40
            SendBuff(7) = &H1
            SendBuff(8) = &HDD
            SendLen = 9
            RecvLen = 7
            retCode = CardControl()
            If retCode <> SCARD_S_SUCCESS Then Return retCode
        End If

        Return retCode
    End Function
    ''' <summary>
    ''' Also run by btnResetApp_Click; ShowDialog blocks until the Init form closes.
    ''' </summary>
    Public Sub Initialize()
        Me.Size = New Size(800, 600)
        cbReader.Text = ""
        rbOutput.Text = ""
        tbData.Text = "Introducing the new ACR122U NFC Reader. Now Available!"
        DisplayOut("Program ready", 1)
        ' If rbPoster was unchecked, this raises its CheckedChanged, reloading the poster image
        ' and resetting the text.
        rbPoster.Checked = True
        My.Forms.Init.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Same framing as Notify, with &amp;H3E in byte 8; success is judged only by retCode.
    ''' </summary>
    Public Function DeviceType() As Long
        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = &H0
        SendBuff(2) = &H0
        SendBuff(3) = &H0
        SendBuff(4) = &H4
        SendBuff(5) = &HD4
        SendBuff(6) = &H40
        SendBuff(7) = &H1
        SendBuff(8) = &H3E
        SendLen = 9
        RecvLen = 7
        retCode = CardControl()
        If retCode <> SCARD_S_SUCCESS Then Return retCode

        Return retCode
    End Function
    ''' <summary>
    ''' Both return codes are overwritten without being checked, so the form closes even if
    ''' disconnecting fails.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'End connectivity with IC
        retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)

        'Release context
        retCode = SCardReleaseContext(hContext)

        Me.Close()

    End Sub

    ''' <summary>
    ''' The handler does not test Checked, so it also runs when rbPoster is being unchecked; a
    ''' missing image closes the form.
    ''' </summary>
    Private Sub rbPoster_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPoster.CheckedChanged
        Try
            ImgPoster.BackgroundImage = Image.FromFile("Images\SmartPoster\smartad.jpg")
        Catch ex As Exception
            MessageBox.Show(Me, "smartad.jpg not found in the images folder")
            Me.Close()
        End Try
        btnErase.Visible = True
        tbData.Visible = True
        tbData.Text = "Introducing the new ACR122U NFC Reader. Now Available!"
        tbData.BringToFront()
        btnErase.Visible = True
    End Sub

    ''' <summary>
    ''' Hides the text box and erase button and replaces the text, which is what SendCinemaAdData
    ''' sends.
    ''' </summary>
    Private Sub rbCinema_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCinema.CheckedChanged
        Try
            ImgPoster.BackgroundImage = Image.FromFile("Images\SmartPoster\cinemaad.jpg")
        Catch ex As Exception
            MessageBox.Show(Me, "cinemaad.jpg not found in the images folder")
            Me.Close()
        End Try
        btnErase.Visible = False
        tbData.Visible = False
        tbData.Text = "Now showing! Max Payne starring Mark Wahlberg"
        btnErase.Visible = False
    End Sub

    ''' <summary>
    ''' The image paths are relative to the current directory, which btnSaveLogs_Click restores
    ''' after its dialog so these loads keep resolving.
    ''' </summary>
    Private Sub btnActivate_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.MouseHover
        Try
            btnActivate.BackgroundImage = Image.FromFile("Images\SmartPoster\activateup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "activateup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnActivate_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.MouseLeave
        Try
            btnActivate.BackgroundImage = Image.FromFile("Images\SmartPoster\activatedown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "activatedown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the whole exchange; each stage stops the sequence on a PC/SC error, and the mode
    ''' changes also stop on a status word other than "9000".
    ''' </summary>
    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click

        Dim ptr As Integer
        Dim tmpStr As String = String.Empty

        ' Empty text is rejected here, so the length packet never carries zero.
        If tbData.Text = "" Then
            MsgBox("Please enter data in the text box.")
            DisplayOut("Please enter data in the text box.", 2)
            tbData.Focus()
            Exit Sub
        End If

        If tbData.Text.Length > 100 Then
            MsgBox("Please input up to 100 characters only")
            DisplayOut("Please input up to 100 characters only", 2)
            tbData.Focus()
            Exit Sub
        End If

        DisplayOut("Entering passive mode", 1)
        retCode = SetPassive()
        If retCode <> SCARD_S_SUCCESS Then Exit Sub
        ' Reads the last two bytes of the expected reply; for SetPassive RecvLen is 22, so indexes
        ' 20 and 21, and bytes &H90 and &H00 build "9000".
        For ptr = RecvLen - 2 To RecvLen - 1
            tmpStr = tmpStr & Microsoft.VisualBasic.Right("00" & Hex(RecvBuff(ptr)), 2)
        Next
        If tmpStr <> "9000" Then
            DisplayOut("Set Passive Mode failed!", 2)
            Exit Sub
        End If
        'WAIT FOR DEVICE AFTER SET PASSIVE TO AVOID FAILURE OF SUBSEQUENT COMMANDS
        DisplayOut("Waiting for other device to change modes", 1)
        Sleep(1500)

        DisplayOut("Entering active mode", 1)
        retCode = SetActive()
        If retCode <> SCARD_S_SUCCESS Then Exit Sub

        tmpStr = String.Empty
        For ptr = RecvLen - 2 To RecvLen - 1
            tmpStr = tmpStr & Microsoft.VisualBasic.Right("00" & Hex(RecvBuff(ptr)), 2)
        Next

        If tmpStr <> "9000" Then
            DisplayOut("Set Active Mode failed!", 2)
            Exit Sub
        End If

        ' DeviceType and Notify are checked only by retCode; their reply bytes are not inspected.
        retCode = DeviceType()
        If retCode <> SCARD_S_SUCCESS Then Exit Sub

        retCode = Notify()
        If retCode <> SCARD_S_SUCCESS Then Exit Sub

        ' Errors inside the send routines do not stop the flow, so passive mode is re-entered
        ' either way.
        If rbPoster.Checked = True Then
            DisplayOut("Sending Smart Ad data", 1)
            SendSmartAdData()
        Else
            DisplayOut("Sending Cinema Ad data", 1)
            SendCinemaAdData()
        End If

        DisplayOut("Entering passive mode", 1)
        retCode = SetPassive()
        If retCode <> SCARD_S_SUCCESS Then Exit Sub
        tmpStr = String.Empty
        For ptr = RecvLen - 2 To RecvLen - 1
            tmpStr = tmpStr & Microsoft.VisualBasic.Right("00" & Hex(RecvBuff(ptr)), 2)
        Next
        If tmpStr <> "9000" Then
            DisplayOut("Set Passive Mode failed!", 2)
            Exit Sub
        End If
    End Sub

    Private Sub btnLogs_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogs.MouseHover
        Try
            btnLogs.BackgroundImage = Image.FromFile("Images\SmartPoster\showup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "showup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnLogs_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogs.MouseLeave
        Try
            btnLogs.BackgroundImage = Image.FromFile("Images\SmartPoster\showdown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "showdown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only one branch runs per click, since each ends with Exit Sub.
    ''' </summary>
    Private Sub btnLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogs.Click
        If ShowLog = False Then
            rbOutput.Visible = True
            rbOutput.BringToFront()
            ShowLog = True
            Exit Sub
        End If
        If ShowLog = True Then
            rbOutput.Visible = False
            ShowLog = False
            Exit Sub
        End If

    End Sub

    Private Sub BtnClearLogs_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearLogs.MouseHover
        Try
            BtnClearLogs.BackgroundImage = Image.FromFile("Images\SmartPoster\clearup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "clearup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub BtnClearLogs_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearLogs.MouseLeave
        Try
            BtnClearLogs.BackgroundImage = Image.FromFile("Images\SmartPoster\cleardown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "cleardown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Clears only the on-screen log; files saved earlier are untouched.
    ''' </summary>
    Private Sub BtnClearLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClearLogs.Click
        rbOutput.Text = ""

    End Sub

    ''' <summary>
    ''' File.CreateText replaces any existing file and writes UTF-8, one line per log line.
    ''' </summary>
    Private Sub btnSaveLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLogs.Click
        Dim FileDlg As New SaveFileDialog
        Dim Path As String = String.Empty
        Dim logs As StreamWriter
        Dim FilePath As String
        Dim n As Integer

        FileDlg.Title = "Save File"
        FileDlg.InitialDirectory = Environment.CurrentDirectory
        ' The dialog can change the current directory; saving it first and restoring it
        ' afterwards, even on Cancel, keeps the relative Images\SmartPoster paths valid.
        Path = Environment.CurrentDirectory
        FileDlg.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If (FileDlg.ShowDialog(Me) = DialogResult.OK) Then

            FilePath = FileDlg.FileName
            logs = File.CreateText(FilePath)

            For n = 0 To rbOutput.Lines.Length - 1
                logs.WriteLine(rbOutput.Lines(n))
            Next n

            logs.Close()
        End If

        Environment.CurrentDirectory = Path
    End Sub

    Private Sub btnSaveLogs_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLogs.MouseHover
        Try
            btnSaveLogs.BackgroundImage = Image.FromFile("Images\SmartPoster\saveup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "saveup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnSaveLogs_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLogs.MouseLeave
        Try
            btnSaveLogs.BackgroundImage = Image.FromFile("Images\SmartPoster\savedown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "savedown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' SetOpPar(2) is sent while hCard is still connected; after disconnecting and releasing,
    ''' Initialize reopens the Init dialog.
    ''' </summary>
    Private Sub btnResetApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetApp.Click
        SetOpPar(2)
        'End connectivity with IC
        retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)

        'Release context
        retCode = SCardReleaseContext(hContext)

        Initialize()
    End Sub

    Private Sub btnResetApp_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetApp.MouseHover
        Try
            btnResetApp.BackgroundImage = Image.FromFile("Images\SmartPoster\resetup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "resetup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnResetApp_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetApp.MouseLeave
        Try
            btnResetApp.BackgroundImage = Image.FromFile("Images\SmartPoster\resetdown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "resetdown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Only reachable in poster mode; afterwards Activate refuses to send until text is entered
    ''' again.
    ''' </summary>
    Private Sub btnErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnErase.Click
        tbData.Text = ""
    End Sub

End Class
