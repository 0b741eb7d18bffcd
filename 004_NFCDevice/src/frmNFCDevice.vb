Imports System.Math
Imports System.Linq
Imports MySql.Data.MySqlClient

Friend Class frmNFCDevice
    ''' <summary>
    ''' Last result of any SCard call or command method. Every step overwrites it, so it only ever
    ''' holds the result of the most recent exchange; zero means success throughout.
    ''' </summary>
    Public retCode As Long
    ''' <summary>
    ''' Resource manager context. MemCardConnect and DeviceReconnect release it and establish a new
    ''' one before opening a handle, and the close and restart handlers release it.
    ''' </summary>
    Public hContext As Integer
    Public ReaderCount As Integer
    Public Protocol As Integer
    ''' <summary>
    ''' hCard1 is the direct-mode handle used by CardControl, and hCard2 is the card handle used by
    ''' SendAPDU. ReaderConn and CardConn record which one is open.
    ''' </summary>
    Public hCard1 As Integer
    Public hCard2 As Integer
    ''' <summary>
    ''' Byte count that SCardControl reports. CardControl's reply log still prints RecvLen bytes,
    ''' not this count.
    ''' </summary>
    Public nBytesRet As Integer

    Public RdrState As SCARD_READERSTATE
    Public sReaderList As String
    Public sReaderGroup As String
    Public errString As String
    ''' <summary>
    ''' Ad text received from the peer by RecvSmartAdData or RecvCinemaAdData. MemCardWrite and
    ''' TopazWrite store it one character per byte, and BtnActivate_Click shows it in tbData.
    ''' </summary>
    Public data As String

    Public ioRequest As SCARD_IO_REQUEST
    ''' <summary>
    ''' Every caller sets both before CardControl or SendAPDU. SendLen is how many bytes of SendBuff
    ''' are sent; RecvLen is the reply size handed to the call and the count that the logs and
    ''' status checks read.
    ''' </summary>
    Public SendLen, RecvLen As Integer
    ''' <summary>
    ''' Each array holds 2049 bytes (indices 0 to 2048), and ClearBuffers zeroes all of them before
    ''' each command is built.
    ''' </summary>
    Public SendBuff(2048), RecvBuff(2048) As Byte
    Public UidLen As Integer
    Public Uid() As Byte

    ''' <summary>
    ''' MemCardConnect sets CardConn and clears ReaderConn; DeviceReconnect does the reverse.
    ''' CloseLabel_Click uses them to pick which handle to disconnect, and both start False.
    ''' </summary>
    Public CardConn As Boolean = False
    Public ReaderConn As Boolean = False
    Public ShowLog As Boolean = False
    ''' <summary>
    ''' Byte 3 of the peer's reply, stored by WhatFunction and DeviceType. BtnActivate_Click
    ''' branches on DevType &amp;H3E or &amp;H11, and on funcType &amp;HFF (smart ad, block 4)
    ''' versus any other value (cinema ad, block 56); &amp;HDD also opens the purchase controls.
    ''' </summary>
    Public funcType As Byte
    Public DevType As Byte
    Public FormOpen As Boolean = True

    ''' <summary>
    ''' Count that SendCinemaData sends. GatherData sets it from the first card byte, and
    ''' TicketPurchase sets it from cbTickNum after a successful store.
    ''' </summary>
    Public numTickets As Integer

    ''' <summary>
    ''' Fifteen receipt slots (0 to 14), filled by GatherData or TicketPurchase and read by
    ''' SendCinemaData.
    ''' </summary>
    Public Receipts(14) As Integer
    ''' <summary>
    ''' InStr positions of two card-name substrings in cardName, so any nonzero value means that
    ''' card type was found. BtnActivate_Click resets them, and TicketPurchase and StoreTicket read
    ''' them later to choose the write format.
    ''' </summary>
    Public foundTopaz, foundMifare1K As Integer

    Dim ReaderLen, ATRLen As Integer
    Dim dwState, dwActProtocol As Long
    ''' <summary>
    ''' Receives the ATR. GetATR clears it and passes a capacity of 32 bytes.
    ''' </summary>
    Dim ATRVal(256) As Byte
    ''' <summary>
    ''' Built by InterpretATR and searched by BtnActivate_Click. It stays empty when no ATR pattern
    ''' matches.
    ''' </summary>
    Dim cardName As String = String.Empty
    ''' <summary>
    ''' Sixteen slots that TicketPurchase resets to -1. StoreTicket treats -1 as the end of the
    ''' list.
    ''' </summary>
    Dim ReceiptNum(15) As Integer

    ''' <summary>
    ''' The window hit-test message and the caption hit-test result that WndProc returns for it.
    ''' </summary>
    Private Const NCHITTEST As Integer = &H84
    Private Const MYCAPTION As Integer = 2

    ''' <summary>
    ''' Blocks the calling thread, here the UI thread, so the form neither repaints nor responds
    ''' during the pauses in BtnActivate_Click.
    ''' </summary>
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Reports every point inside the client area as caption, so dragging anywhere on the form body
    ''' moves the borderless window; points outside fall through to the base handler. LParam carries
    ''' packed screen coordinates, which the Point(Integer) constructor unpacks before PointToClient
    ''' converts them.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef msg As Message)
        If msg.Msg = NCHITTEST Then
            If Me.ClientRectangle.Contains(Me.PointToClient(New System.Drawing.Point(msg.LParam.ToInt32))) Then
                msg.Result = New IntPtr(MYCAPTION)
                Exit Sub
            End If
        End If
        MyBase.WndProc(msg)
    End Sub

#End Region

    ''' <summary>
    ''' Zeroes both buffers completely. MemCardWrite depends on this: a last block only partly
    ''' filled with data is sent padded with these zeros.
    ''' </summary>
    Public Sub ClearBuffers()
        Dim i As Integer
        For i = 0 To 2048
            SendBuff(i) = 0
            RecvBuff(i) = 0
        Next
    End Sub

    ''' <summary>
    ''' Appends one timestamped line to rbOutput. Color 1 is green, 2 is red, and 3 and 4 are black
    ''' with &lt;&lt; for sent and &gt;&gt; for received bytes. Any other value appends the text
    ''' with no prefix and leaves the selection color as it was. Moving SelectionStart to the end
    ''' after each write keeps the next SelectedText append at the bottom.
    ''' </summary>
    Public Sub DisplayOut(ByVal out As String, ByVal color As Integer)
        Select Case color
            Case 1 'OK
                rbOutput.SelectionColor = System.Drawing.Color.Green
                out = "D2: " & Chr(9) & Date.Now.ToLongTimeString & Chr(9) & out
            Case 2 'Error
                rbOutput.SelectionColor = System.Drawing.Color.Red
                out = "D2: " & Chr(9) & Date.Now.ToLongTimeString & Chr(9) & out
            Case 3 'Send
                rbOutput.SelectionColor = System.Drawing.Color.Black
                out = "D2: " & Chr(9) & Date.Now.ToLongTimeString & Chr(9) & "<< " & out
            Case 4 'Receive
                rbOutput.SelectionColor = System.Drawing.Color.Black
                out = "D2: " & Chr(9) & Date.Now.ToLongTimeString & Chr(9) & ">> " & out
        End Select
        rbOutput.SelectedText = out & vbCrLf
        rbOutput.SelectionStart = rbOutput.TextLength
    End Sub

    ''' <summary>
    ''' Logs SendBuff as hex, transmits it on hCard2 and logs the reply. On a nonzero result it logs
    ''' the SCard error text and skips the reply log. The status word stays in RecvBuff, and callers
    ''' check it themselves.
    ''' </summary>
    Public Function SendAPDU() As Long
        Dim hstr As String = String.Empty
        Dim i As Integer = 0
        ioRequest.dwProtocol = Protocol
        ' The header's own size, two 32-bit fields. dwProtocol takes the Protocol value that
        ' SCardConnect returned, and the same ioRequest is passed as both the send and the receive
        ' header.
        ioRequest.cbPciLength = 8

        For i = 0 To SendLen - 1
            ' Right("00" & Hex(b), 2) pads each byte to two digits: 5 becomes "05" and &HAB stays
            ' "AB".
            hstr = hstr & Strings.Right("00" & Hex(SendBuff(i)), 2) & " "
        Next i
        DisplayOut(hstr, 3)
        ' This goes through hCard2, the card handle opened by MemCardConnect. Callers set SendLen
        ' and RecvLen before calling, and the log prints RecvLen received bytes.
        retCode = SCardTransmit(hCard2, ioRequest, SendBuff(0), SendLen, ioRequest, RecvBuff(0), RecvLen)
        If retCode <> 0 Then
            DisplayOut(GetScardErrMsg(retCode), 2)
            Return retCode
        End If
        hstr = String.Empty
        For i = 0 To RecvLen - 1
            hstr = hstr & Strings.Right("00" & Hex(RecvBuff(i)), 2) & " "
        Next i

        DisplayOut(hstr, 4)

        Return retCode

    End Function

    ''' <summary>
    ''' Uses the same logging pattern as SendAPDU, but sends SendBuff as an escape command through
    ''' SCardControl on hCard1, the direct-mode handle, so it does not need a card session. RecvLen
    ''' is the size of the output buffer, and the reply log prints that many bytes.
    ''' </summary>
    Public Function CardControl() As Long
        Dim hstr As String = String.Empty
        Dim i As Integer = 0

        For i = 0 To SendLen - 1
            hstr = hstr & Strings.Right("00" & Hex(SendBuff(i)), 2) & " "
        Next i

        DisplayOut(hstr, 3)

        retCode = SCardControl(hCard1, IOCTL_CCID_ESCAPE, SendBuff(0), SendLen, RecvBuff(0), RecvLen, nBytesRet)
        If retCode <> 0 Then
            DisplayOut(GetScardErrMsg(retCode), 2)
            Return retCode
        End If

        hstr = String.Empty

        For i = 0 To RecvLen - 1
            hstr = hstr & Strings.Right("00" & Hex(RecvBuff(i)), 2) & " "
        Next i
        DisplayOut(hstr, 4)

        Return retCode
    End Function

    ''' <summary>
    ''' Sends a five-byte escape command and shows the ten reply bytes as text instead of hex.
    ''' </summary>
    Public Sub GetFirmware()
        Dim hstr As String = String.Empty
        Dim i As Integer = 0

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = &H48
        SendBuff(3) = 0
        SendBuff(4) = &HFF
        SendLen = &H5
        RecvLen = &HA
        retCode = CardControl()
        If retCode <> 0 Then Exit Sub

        For i = 0 To RecvLen - 1
            ' Chr turns each byte into a single character, and Right of a one-character string
            ' returns that character unchanged.
            hstr = hstr & Strings.Right(Chr(RecvBuff(i)), 2)
        Next i

        DisplayOut("Firmware version: " & hstr, 1)
    End Sub

    ''' <summary>
    ''' Modes 1 and 3 go through CardControl on hCard1. Mode 2 goes through SendAPDU on hCard2, so
    ''' it needs the card connection. Any other mode sends nothing.
    ''' </summary>
    Public Sub SetOpPar(ByVal mode As Integer)

        ClearBuffers()

        ' Mode 1 sends 0 in byte 3 and mode 3 sends &HFF. Modes 2 and 3 send the same five bytes
        ' and differ only in the handle they use. Callers can see a failure only through the
        ' retCode field, because the Sub returns nothing.
        If mode = 1 Then

            SendBuff(0) = &HFF
            SendBuff(1) = 0
            SendBuff(2) = &H51
            SendBuff(3) = 0
            SendBuff(4) = 0
            SendLen = 5
            RecvLen = &H2
            retCode = CardControl()
            If retCode <> 0 Then Exit Sub

        ElseIf mode = 2 Then

            SendBuff(0) = &HFF
            SendBuff(1) = 0
            SendBuff(2) = &H51
            SendBuff(3) = &HFF
            SendBuff(4) = 0
            SendLen = &H5
            RecvLen = &H2
            retCode = SendAPDU()
            If retCode <> 0 Then Exit Sub

        ElseIf mode = 3 Then

            SendBuff(0) = &HFF
            SendBuff(1) = 0
            SendBuff(2) = &H51
            SendBuff(3) = &HFF
            SendBuff(4) = 0
            SendLen = 5
            RecvLen = 2
            retCode = CardControl()
            If retCode <> 0 Then Exit Sub

        End If

    End Sub

    ''' <summary>
    ''' Wraps a 39-byte payload in the five-byte header. Byte 4 holds the payload length, so SendLen
    ''' is 5 + 39 = 44 (&amp;H2C); every command here that starts FF 00 00 00 keeps that rule. Both
    ''' branches return retCode, so the caller checks the status bytes, as BtnActivate_Click does.
    ''' </summary>
    Public Function SetPassive() As Long
        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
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
        SendLen = &H2C
        RecvLen = 22
        retCode = CardControl()
        If (retCode <> 0) Then
            Return retCode
        End If

        Return retCode
    End Function

    ''' <summary>
    ''' Payload length 10 in byte 4 gives SendLen 15. RecvLen 21 leaves room for the reply whose
    ''' last two bytes BtnActivate_Click compares with 9000.
    ''' </summary>
    Public Function SetActive() As Long

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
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
        SendLen = &HF
        RecvLen = &H15
        retCode = CardControl()
        If retCode <> 0 Then
            Return retCode
        End If
        Return retCode
    End Function

    ''' <summary>
    ''' Reads the peer's text in three steps. The first query's reply gives the text length in
    ''' RecvBuff(3). An acknowledgement follows, then the same query again with RecvLen sized from
    ''' that length, and the text is copied from byte 3. A final acknowledgement closes the
    ''' exchange. A failure at any step exits, leaving data empty if the copy had not yet happened.
    ''' </summary>
    Public Sub RecvSmartAdData()
        Dim i As Integer
        data = String.Empty

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = &H2
        SendBuff(5) = &HD4
        SendBuff(6) = &H86
        SendLen = &H7
        RecvLen = &H6
        retCode = CardControl()
        If retCode <> 0 Then Exit Sub

        Dim tmp As Byte
        ' Saved before the next ClearBuffers wipes RecvBuff.
        tmp = RecvBuff(3)

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = &H4
        SendBuff(5) = &HD4
        SendBuff(6) = &H8E
        SendBuff(7) = &H90
        SendBuff(8) = &H0
        SendLen = &H9
        RecvLen = &H5
        retCode = CardControl()
        If retCode <> 0 Then Exit Sub

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = &H2
        SendBuff(5) = &HD4
        SendBuff(6) = &H86
        SendLen = &H7
        ' For example, tmp = 10 gives RecvLen 15, and the loop below copies bytes 3 to 12, exactly
        ' 10 characters. Because tmp is a Byte, the text length is capped at 255.
        RecvLen = tmp + 5
        retCode = CardControl()
        If retCode <> 0 Then Exit Sub

        For i = 3 To RecvLen - 3
            data = data & Strings.Right(Chr(RecvBuff(i)), 2)
        Next i

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = &H4
        SendBuff(5) = &HD4
        SendBuff(6) = &H8E
        SendBuff(7) = &H90
        SendBuff(8) = &H0
        SendLen = &H9
        RecvLen = &H5
        retCode = CardControl()
        If retCode <> 0 Then Exit Sub
    End Sub

    ''' <summary>
    ''' Runs the same exchange as RecvSmartAdData, byte for byte, and also leaves its result in
    ''' data. Only the log message BtnActivate_Click prints before the call tells the two apart.
    ''' </summary>
    Public Sub RecvCinemaAdData()
        Dim i As Integer
        data = String.Empty

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = &H2
        SendBuff(5) = &HD4
        SendBuff(6) = &H86
        SendLen = &H7
        RecvLen = &H6
        retCode = CardControl()
        If retCode <> 0 Then Exit Sub

        Dim tmp As Byte
        tmp = RecvBuff(3)

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = &H4
        SendBuff(5) = &HD4
        SendBuff(6) = &H8E
        SendBuff(7) = &H90
        SendBuff(8) = &H0
        SendLen = &H9
        RecvLen = &H5
        retCode = CardControl()
        If retCode <> 0 Then Exit Sub

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = &H2
        SendBuff(5) = &HD4
        SendBuff(6) = &H86
        SendLen = &H7
        RecvLen = tmp + 5
        retCode = CardControl()
        If retCode <> 0 Then Exit Sub

        For i = 3 To RecvLen - 3
            data = data & Strings.Right(Chr(RecvBuff(i)), 2)
        Next i

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = &H4
        SendBuff(5) = &HD4
        SendBuff(6) = &H8E
        SendBuff(7) = &H90
        SendBuff(8) = &H0
        SendLen = &H9
        RecvLen = &H5
        retCode = CardControl()
        If retCode <> 0 Then Exit Sub
    End Sub

    Public Function MemCardConnect() As Long
        ' Goes through SendAPDU, that is, through hCard2 as it stands before the new connection
        ' below is opened.
        SetOpPar(2)

        ' Each result is overwritten by the next call, so a failed disconnect or release is not
        ' reported. Only the new context and the connect are checked.
        retCode = SCardDisconnect(hCard1, SCARD_UNPOWER_CARD)
        retCode = SCardReleaseContext(hContext)
        retCode = SCardEstablishContext(SCARD_SCOPE_USER, 0, 0, hContext)
        If retCode <> 0 Then
            DisplayOut(GetScardErrMsg(retCode), 2)
            Return retCode
        End If

        ' Shared mode with T=1 as the only allowed protocol. Protocol receives the negotiated
        ' value, which SendAPDU copies into ioRequest.
        retCode = SCardConnect(hContext, cbReader.SelectedItem.ToString(), SCARD_SHARE_SHARED, SCARD_PROTOCOL_T1, hCard2, Protocol)
        If retCode <> 0 Then
            DisplayOut(GetScardErrMsg(retCode), 2)
            tbData.Text = "Memory card not detected"
            Return retCode
        End If

        DisplayOut("Succesful connection to : " & cbReader.SelectedItem.ToString() & " Shared Mode", 1)
        ' From here on SendAPDU works, and the close handler disconnects hCard2.
        ReaderConn = False
        CardConn = True

        Return retCode
    End Function

    ''' <summary>
    ''' The reverse of MemCardConnect: it drops hCard2 and opens hCard1 in share mode 3, which is
    ''' logged as Direct Mode. CardControl needs this handle.
    ''' </summary>
    Public Function DeviceReconnect() As Long

        retCode = SCardDisconnect(hCard2, SCARD_UNPOWER_CARD)
        retCode = SCardReleaseContext(hContext)
        retCode = SCardEstablishContext(SCARD_SCOPE_USER, 0, 0, hContext)
        If retCode <> 0 Then
            DisplayOut(GetScardErrMsg(retCode), 2)
            Return retCode
        End If

        ' Direct share mode with no protocol lets the handle open even when no card is present,
        ' which the escape commands in CardControl need.
        retCode = SCardConnect(hContext, cbReader.SelectedItem.ToString(), SCARD_SHARE_DIRECT, 0, hCard1, Protocol)
        If retCode <> 0 Then
            DisplayOut(GetScardErrMsg(retCode), 2)
            Return retCode
        End If

        DisplayOut("Succesful connection to : " & cbReader.SelectedItem.ToString() & " Direct Mode", 1)
        ReaderConn = True
        CardConn = False

        Return retCode
    End Function

    ''' <summary>
    ''' Sends two APDUs on hCard2: the first carries a six-byte payload, and the second names
    ''' BlockNum in byte 7. Only the second reply's status decides the log message, and anything
    ''' other than 9000 is logged as failed. The return value reflects only the transport result,
    ''' not those status bytes.
    ''' </summary>
    Public Function MemCardAccess(ByVal BlockNum As Byte) As Long
        Dim i As Integer = 0
        Dim hstr As String = String.Empty

        ' Runs before every authentication, so MemCardWrite's mid-write authentications also
        ' repeat it.
        SetOpPar(2)

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = &H82
        SendBuff(2) = &H0
        SendBuff(3) = &H0
        SendBuff(4) = &H6
        SendBuff(5) = &HFF
        SendBuff(6) = &HFF
        SendBuff(7) = &HFF
        SendBuff(8) = &HFF
        SendBuff(9) = &HFF
        SendBuff(10) = &HFF
        SendLen = &HB
        RecvLen = &H2
        retCode = SendAPDU()
        If retCode <> 0 Then Return retCode

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = &H86
        SendBuff(2) = &H0
        SendBuff(3) = &H0
        SendBuff(4) = &H5
        SendBuff(5) = &H1
        SendBuff(6) = &H0
        SendBuff(7) = BlockNum
        SendBuff(8) = &H60
        SendBuff(9) = &H0
        SendLen = &HA
        RecvLen = &H2
        retCode = SendAPDU()
        If retCode <> 0 Then Return retCode

        For i = 0 To RecvLen - 1
            hstr = hstr & Strings.Right("00" & Hex(RecvBuff(i)), 2)
        Next i
        If hstr = "9000" Then
            DisplayOut("Authentication success!", 1)
        Else
            DisplayOut("Authentication failed!", 2)
        End If

        Return retCode
    End Function

    ''' <summary>
    ''' Writes data into consecutive 16-byte blocks starting at BlockNum, one character per byte.
    ''' For example, 40 characters from block 4 fill blocks 4 and 5 and bytes 0 to 7 of block 6. It
    ''' returns the last retCode; with empty data the loop never runs and it returns whatever
    ''' retCode already held.
    ''' </summary>
    Public Function MemCardWrite(ByVal BlockNum As Integer)
        Dim hstr As String = String.Empty
        Dim block As Integer = 0
        Dim len As Integer = 0
        ' Empty data writes nothing.
        Dim flag As Boolean = (Strings.Len(data) > 0)

        While flag = True
            ' Blocks whose number Mod 4 is 3 are skipped, and the next block is authenticated
            ' before it is written. For example, starting at 56, blocks 56, 57 and 58 are written,
            ' 59 is skipped, and 60 is authenticated and then written. The check runs before each
            ' write, so a starting block with remainder 3 is skipped too.
            If BlockNum Mod 4 = 3 Then
                BlockNum += 1
                retCode = MemCardAccess(BlockNum)
                If retCode <> 0 Then Return retCode
            End If

            ClearBuffers()
            SendBuff(0) = &HFF
            SendBuff(1) = &HD6
            SendBuff(2) = &H0
            SendBuff(3) = BlockNum
            SendBuff(4) = &H10
            For block = 0 To 15
                ' When the data ends inside a block, the rest of that block stays zero from
                ' ClearBuffers. A length that is an exact multiple of 16 writes no extra empty
                ' block.
                SendBuff(block + 5) = Strings.Asc(data.Substring(len, 1))
                len += 1
                If len = Strings.Len(data) Then
                    flag = False
                    Exit For
                End If
            Next block
            ' A five-byte header plus the full 16-byte block, sent even when fewer characters
            ' remain; the rest of the block is the zero padding.
            SendLen = &H15
            RecvLen = &H2
            retCode = SendAPDU()
            If retCode <> 0 Then Return retCode

            ' Moves to the next block only after a successful write. Any failure returns at once,
            ' leaving earlier blocks written.
            BlockNum += 1
        End While

        Return retCode

    End Function

    ''' <summary>
    ''' Writes data one character per command, addressed as byteIndx * 8 + bitIndx. The first
    ''' character goes to 8, the ninth to 16, and so on. Characters beyond the 96th are not written,
    ''' and the method then returns -1.
    ''' </summary>
    Public Function TopazWrite() As Long
        Dim i As Integer = 0
        Dim byteIndx As Byte = 1
        Dim bitIndx As Integer = 0

        For i = 0 To Len(data) - 1
            If bitIndx = 8 Then
                bitIndx = 0
                byteIndx += 1
            End If
            ' byteIndx reaches 13 at character index 96, since 12 bytes times 8 slots from
            ' byteIndx 1 give 96 characters, at addresses 8 to 103.
            If byteIndx = 13 Then
                DisplayOut("Reached end of data block of Topaz card", 2)
                Return -1
            End If
            ClearBuffers()
            SendBuff(0) = &H53
            ' The largest address is 12 * 8 + 7 = 103, so it fits in a signed byte.
            SendBuff(1) = Convert.ToSByte(byteIndx * 8 + bitIndx)
            SendBuff(2) = Asc(data.Substring(i, 1))
            SendLen = &H3
            RecvLen = &H3
            retCode = SendAPDU()
            If retCode <> 0 Then Return retCode
            bitIndx += 1
        Next i

        Return retCode
    End Function


    Private Sub frmNFCDevice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Initialize()
    End Sub

    ''' <summary>
    ''' Sends the same query and acknowledgement as DeviceType but keeps byte 3 in funcType, so the
    ''' peer answers the query twice per activation. An early return on failure leaves funcType at
    ''' its previous value.
    ''' </summary>
    Public Function WhatFunction() As Long

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = &H2
        SendBuff(5) = &HD4
        SendBuff(6) = &H86
        SendLen = &H7
        RecvLen = &H6
        retCode = CardControl()
        If retCode <> 0 Then Return retCode

        funcType = RecvBuff(3)

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = &H4
        SendBuff(5) = &HD4
        SendBuff(6) = &H8E
        SendBuff(7) = &H90
        SendBuff(8) = &H0
        SendLen = &H9
        RecvLen = &H5
        retCode = CardControl()
        If retCode <> 0 Then Return retCode

        Return retCode

    End Function

    ''' <summary>
    ''' Keeps byte 3 of the query reply in DevType, then sends the same acknowledgement that the
    ''' ad-data readers use.
    ''' </summary>
    Public Function DeviceType() As Long

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = &H2
        SendBuff(5) = &HD4
        SendBuff(6) = &H86
        SendLen = &H7
        RecvLen = &H6
        retCode = CardControl()
        If retCode <> 0 Then Return retCode

        DevType = RecvBuff(3)

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = &H4
        SendBuff(5) = &HD4
        SendBuff(6) = &H8E
        SendBuff(7) = &H90
        SendBuff(8) = &H0
        SendLen = &H9
        RecvLen = &H5
        retCode = CardControl()
        If retCode <> 0 Then Return retCode

        Return retCode


    End Function

    ''' <summary>
    ''' Resets the form to its starting layout: it hides the log, the purchase controls and the
    ''' thank-you image, clears the inputs, and ends by showing Init modally, so it returns only
    ''' after that dialog closes. Load and btnRestart_Click both call it. SelectedIndex 0 needs
    ''' cbTickNum to hold at least one item.
    ''' </summary>
    Public Sub Initialize()
        ImgThanks.Visible = False
        Me.Size = New System.Drawing.Size(400, 600)
        tbData.Size = New System.Drawing.Size(232, 250)

        Label3.Visible = False
        Label1.Visible = False
        rbOutput.Visible = False
        BuyTickets.Visible = False
        tbUser.Visible = False
        tbPwd.Visible = False
        cbTickNum.Visible = False
        btnCancel.Visible = False
        btnOK.Visible = False

        cbTickNum.SelectedIndex = 0
        tbUser.Text = ""
        tbPwd.Text = ""
        cbReader.Text = ""
        rbOutput.Text = ""

        tbData.Text = "All received data will be displayed here"
        tbUser.Focus()
        tbData.ReadOnly = True

        ' Written to rbOutput even though it is hidden here; btnLogs_Click reveals it.
        DisplayOut("Program ready", 1)

        Init.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Reads 16 bytes with one APDU on hCard2 and decodes them: byte 0 is the ticket count, and
    ''' bytes 1 to 15 are receipts up to the first zero. For example, 03 0B 0C 0D 00 gives
    ''' numTickets 3 and Receipts 11, 12, 13. It returns retCode, which stays zero when only the
    ''' status check fails.
    ''' </summary>
    Public Function GatherData() As Long
        Dim hstr As String = String.Empty
        Dim i As Integer = 0
        Dim input(15) As Byte

        ' Cleared first, so a failed read leaves a zero count and zero receipts instead of old
        ' values.
        ClearDataHandlers()
        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = &HB0
        SendBuff(2) = 0
        SendBuff(3) = &HA0
        SendBuff(4) = 16
        SendLen = &H5
        RecvLen = &H15
        retCode = SendAPDU()
        If retCode = 0 Then
            ' The last two bytes counted by RecvLen hold the status word.
            For i = RecvLen - 2 To RecvLen - 1
                hstr = hstr & Strings.Right("00" & Hex(RecvBuff(i)), 2)
            Next i
            If hstr <> "9000" Then
                DisplayOut("Gather data failed!", 2)
                Return retCode
            End If

            hstr = ""
            For i = 0 To 15
                input(i) = RecvBuff(i)
            Next i

            numTickets = input(0)
            i = 1

            ' Stops at the first zero byte or at index 16, so Receipts gets at most 15 entries,
            ' matching its size. A zero byte marks the end, so a receipt number of 0 cannot be
            ' stored.
            Do While input(i) <> 0
                Receipts(i - 1) = input(i)
                i += 1
                If i = 16 Then
                    Exit Do
                End If
            Loop

            Return retCode

        End If

        Return retCode
    End Function

    ''' <summary>
    ''' Resets the count and all 15 Receipts slots.
    ''' </summary>
    Public Sub ClearDataHandlers()
        Dim i As Integer = 0

        numTickets = 0
        While i < 15
            Receipts(i) = 0
            i += 1
        End While
    End Sub

    ''' <summary>
    ''' Sends two escape commands to the peer: the first carries only the ticket count, and the
    ''' second carries the count followed by that many Receipts bytes. The second is built only if
    ''' the first succeeds.
    ''' </summary>
    Public Function SendCinemaData() As Long
        Dim i As Integer = 0

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = 4
        SendBuff(5) = &HD4
        SendBuff(6) = &H40
        SendBuff(7) = 1
        SendBuff(8) = Convert.ToSByte(numTickets, 10)
        SendLen = 9
        RecvLen = &H7
        retCode = CardControl()

        If retCode <> 0 Then Return retCode

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        ' Byte 4 counts the bytes after it, 4 fixed bytes plus one per receipt. With 3 tickets,
        ' byte 4 is 7 and SendLen is 12.
        SendBuff(4) = Convert.ToSByte(numTickets + 4, 10)
        SendBuff(5) = &HD4
        SendBuff(6) = &H40
        SendBuff(7) = 1
        SendBuff(8) = Convert.ToSByte(numTickets, 10)

        For i = 0 To (numTickets) - 1
            SendBuff(i + 9) = Receipts(i)
        Next

        SendLen = numTickets + 9
        RecvLen = &H7
        retCode = CardControl()
        If retCode <> 0 Then Return retCode

        Return retCode

    End Function

    ''' <summary>
    ''' Queries status on hCard2, so MemCardConnect must have run first. ATRLen goes in as a
    ''' capacity of 32 and comes back as the ATR length. The method logs the length, the ATR in hex
    ''' and the protocol, then calls InterpretATR, which reads ATRVal and ATRLen.
    ''' </summary>
    Public Function GetATR() As Long
        Dim str As String
        Dim i As Integer

        For i = 0 To 256 - 1
            ATRVal(i) = Nothing
        Next
        DisplayOut("Invoke Card Status", 1)

        ATRLen = 32

        retCode = SCardStatus(hCard2, cbReader.Text, ReaderLen, dwState, dwActProtocol, ATRVal(0), ATRLen)
        If retCode <> 0 Then
            DisplayOut(retCode, 2)
            Return retCode
        End If

        str = "ATR Length : " + ATRLen.ToString()
        DisplayOut(str, 3)

        str = "ATR Value : "
        For i = 0 To ATRLen - 1
            str = str & Strings.Right("00" & Hex(ATRVal(i)), 2) & " "
        Next
        DisplayOut(str, 3)

        str = "Active Protocol"
        Select Case dwActProtocol
            Case SCARD_PROTOCOL_T0
                str = str & "T=0"
            Case SCARD_PROTOCOL_T1
                str = str & "T=1"
            ' Any other protocol replaces the whole message instead of adding to it.
            Case Else
                str = "No protocol is defined."
        End Select
        DisplayOut(str, 3)

        InterpretATR()

        Return retCode
    End Function

    ''' <summary>
    ''' Sets cardName from the ATR and logs the card types it recognizes. For ATRs longer than 14
    ''' bytes, it builds TmpStr from bytes 7 to 11; when TmpStr matches, byte 12 picks a base name.
    ''' When byte 12 is 3, byte 13 picks a table and byte 14 a suffix. ATR lengths 11 and 17 are
    ''' compared with fixed byte strings. cardName starts empty, so an unmatched ATR leaves it
    ''' empty, and BtnActivate_Click then reports the card as unsupported.
    ''' </summary>
    Private Sub InterpretATR()
        Dim i, j As Integer
        Dim hstr, TmpStr, str As String ' temp string
        Dim tempVal As String
        cardName = String.Empty

        hstr = String.Empty
        str = String.Empty
        tempVal = String.Empty

        If ATRLen > 14 Then
            TmpStr = ""
            hstr = ""
            str = ""

            ' get the manufacturer information
            For i = 7 To 11
                ' Hex gives no leading zero, so a byte below &H10 adds a single digit; &H0A adds
                ' "A".
                TmpStr = TmpStr & Format(Hex(ATRVal(i)), "")
            Next i

            ' get the card name byte(14)=T0 TA1(2)..TD1(11) ATRVal(12)=length of data
            ' ATRVal(13)=standard(3b)
            For i = 0 To 4
                ' tempVal is halved four times, which divides it by 16; its whole part is 8 for any
                ' byte from &H80 to &H8F, which becomes "8X".
                tempVal = ATRVal(i)
                For j = 1 To 4
                    tempVal = tempVal / 2
                Next j
                ' str gets all five bytes and hstr only the first four, so the two comparisons at
                ' the end test a five-byte and a four-byte prefix.
                If i = 1 And Int(tempVal) = 8 Then

                    str = str & "8X"
                    hstr = hstr & "8X"
                Else
                    If i = 4 Then
                        str = str & Strings.Right("00" & Hex(ATRVal(i)), 2)
                    Else
                        str = str & Strings.Right("00" & Hex(ATRVal(i)), 2)
                        hstr = hstr & Strings.Right("00" & Hex(ATRVal(i)), 2)
                    End If
                End If


            Next i

            Dim checkATRVal As Byte

            If TmpStr = "A00036" Then
                cardName = ""
                checkATRVal = ATRVal(12)
                Select Case checkATRVal
                    Case 0
                        cardName = "No card information"
                    Case 1
                        cardName = "ISO 14443 A, Part1 Card Type"
                    Case 2
                        cardName = "ISO 14443 A, Part2 Card Type"
                    Case 3
                        cardName = "ISO 14443 A, Part3 Card Type"
                    Case 5
                        cardName = "ISO 14443 B, Part1 Card Type"
                    Case 6
                        cardName = "ISO 14443 B, Part2 Card Type"
                    Case 7
                        cardName = "ISO 14443 B, Part3 Card Type"
                    Case 9
                        cardName = "ISO 15693, Part1 Card Type"
                    Case 10
                        cardName = "ISO 15693, Part2 Card Type"
                    Case 11
                        cardName = "ISO 15693, Part3 Card Type"
                    Case 12
                        cardName = "ISO 15693, Part4 Card Type"
                    Case 13
                        cardName = "Contact Card (7816-10) IIC Card Type"
                    Case 14
                        cardName = "Contact Card (7816-10) Extended IIC Card Type"
                    Case 15
                        cardName = "0Contact Card (7816-10) 2WBP Card Type"
                    Case 16
                        cardName = "Contact Card (7816-10) 3WBP Card Type"
                End Select
            End If
            ' This check and the next do not depend on the TmpStr match. Without that match,
            ' cardName holds only the suffix, which still satisfies the InStr searches in
            ' BtnActivate_Click.
            If ATRVal(12) = 3 Then

                If ATRVal(13) = &HF0 Then
                    checkATRVal = ATRVal(14)
                    Select Case checkATRVal
                        Case &H11
                            cardName = cardName & ": FeliCa 212K"
                        Case &H12
                            cardName = cardName & ": Felica 424K"
                        Case &H4
                            cardName = cardName & ": Topaz"
                    End Select
                End If
            End If
            If ATRVal(12) = 3 Then

                If ATRVal(13) = 0 Then
                    checkATRVal = ATRVal(14)
                    Select Case checkATRVal
                        Case &H1
                            cardName = cardName & ": Mifare Standard 1K"
                        Case &H2
                            cardName = cardName & ": Mifare Standard 4K"
                        Case &H3
                            cardName = cardName & ": Mifare Ultra light"
                        Case &H4
                            cardName = cardName & ": SLE55R_XXXX"
                        Case &H6
                            cardName = cardName & ": SR176"
                        Case &H7
                            cardName = cardName & ": SRI X4K"
                        Case &H8
                            cardName = cardName & ": AT88RF020"
                        Case &H9
                            cardName = cardName & ": AT88SC0204CRF"
                        Case &HA
                            cardName = cardName & ": AT88SC0808CRF"
                        Case &HB
                            cardName = cardName & ": AT88SC1616CRF"
                        Case &HC
                            cardName = cardName & ": AT88SC3216CRF"
                        Case &HD
                            cardName = cardName & ": AT88SC6416CRF"
                        Case &HE
                            cardName = cardName & ": SRF55V10P"
                        Case &HF
                            cardName = cardName & ": SRF55V02P"
                        Case &H10
                            cardName = cardName & ": SRF55V10S"
                        Case &H11
                            cardName = cardName & ": SRF55V02S"
                        Case &H12
                            cardName = cardName & ": TAG IT"
                        Case &H13
                            cardName = cardName & ": LRI512"
                        Case &H14
                            cardName = cardName & ": ICODESLI"
                        Case &H15
                            cardName = cardName & ": TEMPSENS"
                        Case &H16
                            cardName = cardName & ": I.CODE1"
                        Case &H17
                            cardName = cardName & ": PicoPass 2K"
                        Case &H18
                            cardName = cardName & ": PicoPass 2KS"
                        Case &H19
                            cardName = cardName & ": PicoPass 16K"
                        Case &H1A
                            cardName = cardName & ": PicoPass 16KS"
                        Case &H1B
                            cardName = cardName & ": PicoPass 16K(8x2)"
                        Case &H1C
                            cardName = cardName & ": PicoPass 16KS(8x2)"
                        Case &H1D
                            cardName = cardName & ": PicoPass 32KS(16+16)"
                        Case &H1E
                            cardName = cardName & ": PicoPass 32KS(16+8x2)"
                        Case &H1F
                            cardName = cardName & ": PicoPass 32KS(8x2+16)"
                        Case &H20
                            cardName = cardName & ": PicoPass 32KS(8x2+8x2)"
                        Case &H21
                            cardName = cardName & ": LRI64"
                        Case &H22
                            cardName = cardName & ": I.CODE UID"
                        Case &H23
                            cardName = cardName & ": I.CODE EPC"
                        Case &H24
                            cardName = cardName & ": LRI12"
                        Case &H25
                            cardName = cardName & ": LRI128"
                        Case &H26
                            cardName = cardName & ": Mifare Mini"
                        Case &H5
                            ' Do nothing
                    End Select
                ElseIf ATRVal(13) = &HFF Then
                    checkATRVal = ATRVal(14)
                    Select Case checkATRVal
                        Case &H9
                            cardName = cardName & ": Mifare Mini"
                    End Select
                End If
                ' Logged whenever byte 12 is 3, even if no case matched and cardName is empty.
                DisplayOut(cardName & " is detected.", 4)
            End If

        End If


        If ATRLen = 11 Then
            TmpStr = ""
            ' get the manufacturer information
            For i = 4 To 9
                TmpStr = TmpStr & Format(Hex(ATRVal(i)), "")
            Next i

            If TmpStr = "6757781280" Then
                DisplayOut("Mifare DESFire is detected.", 4)

            End If
        End If


        If ATRLen = 17 Then
            TmpStr = ""
            For i = 4 To 15
                TmpStr = TmpStr & Format(Hex(ATRVal(i)), "00")
            Next i

            If TmpStr = "50122345561253544E3381C3" Then
                DisplayOut("ST19XRC8E is detected.", 4)
            End If
        End If

        ' str and hstr stay empty unless ATRLen is above 14, so these two messages appear only for
        ' those ATRs.
        If str = "3B8X800150" Then
            DisplayOut("ISO 14443B is detected.", 4)
        ElseIf hstr = "3B8X8001" Then
            DisplayOut("ISO 14443A is detected.", 4)

        End If

    End Sub

#Region "Form Component Events"

    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Disconnects only the handle that the flags mark as open; with neither flag set, it just
    ''' releases the context before closing.
    ''' </summary>
    Private Sub CloseLabel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseLabel.Click
        If (ReaderConn = True) Then
            retCode = SCardDisconnect(hCard1, SCARD_UNPOWER_CARD)
        ElseIf (CardConn = True) Then
            retCode = SCardDisconnect(hCard2, SCARD_UNPOWER_CARD)
        End If
        retCode = SCardReleaseContext(hContext)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs the whole exchange with one click, stopping at the first failed step. Every stage
    ''' depends on the one before: the mode changes on hCard1, the receive, the switch to hCard2,
    ''' the ATR that sets cardName, and the card write that uses funcType.
    ''' </summary>
    Private Sub BtnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnActivate.Click
        Dim i As Integer
        Dim hstr As String = String.Empty

        ' Reset so that an unsupported or failed run leaves TicketPurchase and StoreTicket with no
        ' card type selected.
        foundTopaz = 0
        foundMifare1K = 0

        DisplayOut("Entering active mode", 1)
        retCode = SetActive()
        If retCode <> 0 Then Exit Sub

        ' The last two reply bytes counted by RecvLen must read 9000.
        For i = RecvLen - 2 To RecvLen - 1
            hstr = hstr & Strings.Right("00" & Hex(RecvBuff(i)), 2)
        Next i
        If hstr <> "9000" Then
            DisplayOut("Set Active Mode failed!", 2)
            Exit Sub
        End If

        DisplayOut("Entering passive mode", 1)
        retCode = SetPassive()

        If retCode <> 0 Then Exit Sub
        hstr = String.Empty

        For i = RecvLen - 2 To RecvLen - 1
            hstr = hstr & Strings.Right("00" & Hex(RecvBuff(i)), 2)
        Next i

        If hstr <> "9000" Then
            DisplayOut("Set Passive Mode failed!", 2)
            Exit Sub
        End If

        ' DevType values other than &H3E and &H11 end the click here with nothing more done.
        retCode = DeviceType()
        If retCode <> 0 Then Exit Sub

        If DevType = &H3E Then

            ' Its return code is not checked; if it fails, funcType keeps the value from an
            ' earlier run.
            retCode = WhatFunction()

            If funcType = &HFF Then
                DisplayOut("Receiving Smart Ad data", 1)
                RecvSmartAdData()
            Else
                DisplayOut("Receiving Cinema Ad data", 1)
                RecvCinemaAdData()
            End If

            DisplayOut("Waiting for other device to change modes", 1)
            ' Pauses 1.5 seconds so the peer can switch modes. The UI freezes for that time.
            Sleep(1500)

            DisplayOut("Entering active mode", 1)

            ' Set active mode
            retCode = SetActive()
            If retCode <> 0 Then Exit Sub

            hstr = String.Empty

            For i = RecvLen - 2 To RecvLen - 1
                hstr = hstr & Strings.Right("00" & Hex(RecvBuff(i)), 2)
            Next i
            If hstr <> "9000" Then
                DisplayOut("Set Active Mode failed!", 2)
                Exit Sub
            End If

            ' Replaces the direct handle with the card handle. From here on only SendAPDU-based
            ' calls work, until a restart.
            retCode = MemCardConnect()
            If retCode <> 0 Then Exit Sub

            ' Sent again now that hCard2 is the freshly opened handle.
            SetOpPar(2)

            retCode = GetATR()
            If retCode <> 0 Then Exit Sub

            ' InStr returns the 1-based position of the substring or 0, so each flag is nonzero
            ' only when cardName contains that card name.
            foundTopaz = InStr(cardName, "Topaz")
            foundMifare1K = InStr(cardName, "Mifare Standard 1K")

            ' Authenticates and then writes from block 4 for smart ads or from block 56 for
            ' everything else. MemCardWrite's result is not checked, so the text is shown even if
            ' the write failed.
            If foundMifare1K <> 0 Then
                DisplayOut("Authenticating card", 1)
                If funcType = &HFF Then

                    retCode = MemCardAccess(4)
                    If retCode <> 0 Then Exit Sub
                    ' Write smart ad data
                    retCode = MemCardWrite(4)
                    tbData.Text = data
                    DisplayOut("Received data: " & data, 1)
                Else

                    retCode = MemCardAccess(56)
                    If retCode <> 0 Then Exit Sub
                    ' Write cinema ad data
                    retCode = MemCardWrite(56)
                    tbData.Text = data
                    DisplayOut("Received data: " & data, 1)

                End If

                If funcType = &HDD Then
                    showPurchasing()
                End If

            ElseIf (foundTopaz <> 0) Then

                ' Both branches run the same TopazWrite, which always starts at address 8
                ' regardless of funcType.
                If funcType = &HFF Then
                    ' Write smart ad data
                    retCode = TopazWrite()
                    If retCode <> 0 Then Exit Sub
                    tbData.Text = data

                Else
                    ' Write cinema ad data
                    retCode = TopazWrite()
                    If retCode <> 0 Then Exit Sub
                    tbData.Text = data

                End If

                If funcType = &HDD Then
                    showPurchasing()
                End If

            ElseIf (foundTopaz = 0 Or foundMifare1K = 0) Then
                DisplayOut("Card is not supported by the application", 2)
                tbData.Text = "Card is not supported by the application"
                Label1.Visible = True
                Exit Sub
            End If

        ElseIf (DevType = &H11) Then

            DisplayOut("Waiting for other device to change modes", 1)
            Sleep(1500)

            DisplayOut("Entering active mode", 1)

            ' Set active mode
            retCode = SetActive()
            If retCode <> 0 Then Exit Sub

            hstr = String.Empty

            For i = RecvLen - 2 To RecvLen - 1
                hstr = hstr & Strings.Right("00" & Hex(RecvBuff(i)), 2)
            Next i
            If hstr <> "9000" Then
                DisplayOut("Set Active Mode failed!", 2)
                Exit Sub
            End If

            retCode = SendCinemaData()
            If retCode <> 0 Then Exit Sub
            Label1.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Image paths are relative to the current directory, which is why btnSaveLogs_Click restores
    ''' it. A missing image shows a message and closes the form.
    ''' </summary>
    Private Sub BtnActivate_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnActivate.MouseHover
        Try
            BtnActivate.BackgroundImage = Image.FromFile("Images\NFCDevice\activatedown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "activatedown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub BtnActivate_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnActivate.MouseLeave
        Try
            BtnActivate.BackgroundImage = Image.FromFile("Images\NFCDevice\activateup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "activateup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnRestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestart.Click

        ' Runs on hCard1 before it is disconnected, then both handles are disconnected whatever
        ' the flags say, with the results ignored.
        SetOpPar(3)
        retCode = SCardDisconnect(hCard1, SCARD_UNPOWER_CARD)

        retCode = SCardDisconnect(hCard2, SCARD_UNPOWER_CARD)
        retCode = SCardReleaseContext(hContext)

        ' Starts again from the opening layout and dialog.
        Initialize()

    End Sub

    Private Sub btnRestart_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRestart.MouseDown
        Try
            btnRestart.BackgroundImage = Image.FromFile("Images\NFCDevice\resetdown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "resetdown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnRestart_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnRestart.MouseUp
        Try
            btnRestart.BackgroundImage = Image.FromFile("Images\NFCDevice\resetup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "resetup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Toggles between a tall data box and a shorter one with the log shown beneath it.
    ''' </summary>
    Private Sub btnLogs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogs.Click
        If ShowLog = False Then
            tbData.Size = New System.Drawing.Size(232, 135)
            Label3.Visible = True
            rbOutput.Visible = True
            rbOutput.BringToFront()
            ShowLog = True
        ElseIf ShowLog = True Then
            tbData.Size = New System.Drawing.Size(232, 250)
            rbOutput.Visible = False
            Label3.Visible = False
            ShowLog = False
        End If
    End Sub

    Private Sub btnLogs_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLogs.MouseDown
        Try
            btnLogs.BackgroundImage = Image.FromFile("Images\NFCDevice\showdown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "showdown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnLogs_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnLogs.MouseUp
        Try
            btnLogs.BackgroundImage = Image.FromFile("Images\NFCDevice\showup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "showup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnClear_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnClear.MouseDown
        Try
            btnClear.BackgroundImage = Image.FromFile("Images\NFCDevice\cleardown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "cleardown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        rbOutput.Text = ""
    End Sub

    Private Sub btnClear_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnClear.MouseUp
        Try
            btnClear.BackgroundImage = Image.FromFile("Images\NFCDevice\clearup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "clearup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnSaveLogs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveLogs.Click
        ' A file dialog can change the process's current directory, so it is saved first and
        ' restored at the end; otherwise the relative image paths would stop resolving.
        Dim saveDialog As New SaveFileDialog()
        Dim fname As String
        Dim dir As String = String.Empty
        Dim i As Integer

        saveDialog.Title = "Save File"
        saveDialog.InitialDirectory = Environment.CurrentDirectory
        dir = Environment.CurrentDirectory
        saveDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        If (saveDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            fname = saveDialog.FileName
            Dim sw As System.IO.StreamWriter
            ' CreateText overwrites an existing file and writes one line per rbOutput line.
            sw = System.IO.File.CreateText(fname)

            For i = 0 To rbOutput.Lines.Length - 1
                sw.WriteLine(rbOutput.Lines(i))
            Next i
            sw.Close()
        End If

        Environment.CurrentDirectory = dir
    End Sub

    ''' <summary>
    ''' Reveals the purchase controls; btnOK and btnCancel hide them again.
    ''' </summary>
    Sub showPurchasing()

        BuyTickets.Visible = True
        tbUser.Visible = True
        tbPwd.Visible = True
        cbTickNum.Visible = True
        btnCancel.Visible = True
        btnOK.Visible = True

    End Sub

    ''' <summary>
    ''' Inserts one database record per ticket through a stored procedure, collects the receipt
    ''' numbers, then writes them to the card with StoreTicket. It stops without writing anything to
    ''' the card if the credentials are blank or any database call fails.
    ''' </summary>
    Sub TicketPurchase()

        Dim cmd As MySqlCommand
        Dim con As MySqlConnection

        Dim Ctr As Integer = 0

        ' Parsed before the credential checks and outside the Try, so a non-numeric entry throws
        ' from here.
        Dim quantity As Integer = Convert.ToInt32(cbTickNum.Text)
        Dim ctr1 As Integer = 0
        ' Marks all 16 slots unused, so StoreTicket's Mifare branch writes only the receipts
        ' issued in this run.
        While ctr1 <= 15
            ReceiptNum(ctr1) = -1
            ctr1 += 1
        End While

        Dim strCon As String = String.Empty
        Dim cmdText As String = String.Empty

        If tbUser.Text = "" Then
            MsgBox("Please enter your username")
            tbUser.Focus()
            Exit Sub
        ElseIf tbPwd.Text = "" Then
            MsgBox("Please enter your password")
            tbPwd.Focus()
            Exit Sub
        End If

        'Open connection to DB
        Dim conBuilder As New MySqlConnectionStringBuilder()
        conBuilder.Server = "localhost"
        conBuilder.Port = 3306
        conBuilder.Database = "cinema_data"
        ' The text box entries become the database login, so a wrong username or password shows up
        ' as a MySqlException in the loop below.
        conBuilder.UserID = tbUser.Text
        conBuilder.Password = tbPwd.Text
        strCon = conBuilder.ConnectionString

        cmdText = "uSP_Insert"

        ' Each ticket is a separate stored-procedure call on a connection of its own. Any exception
        ' leaves the loop and exits before StoreTicket, so receipts already issued in this run are
        ' not written to the card.
        For Ctr = 0 To quantity - 1

            Try
                con = New MySqlConnection(strCon)

                Using con
                    cmd = New MySqlCommand
                    cmd.CommandText = cmdText
                    cmd.CommandType = CommandType.StoredProcedure

                    cmd.Parameters.Add(New MySqlParameter("?FirstName", "John"))
                    cmd.Parameters.Add(New MySqlParameter("?LastName", "Doe"))
                    cmd.Parameters.Add(New MySqlParameter("?Addr", " "))
                    cmd.Parameters.Add(New MySqlParameter("?Movie", "Max Payne"))
                    ' An output parameter; the stored procedure fills it with the new receipt
                    ' number, read after ExecuteNonQuery.
                    cmd.Parameters.Add(New MySqlParameter("?ReceiptNum", MySqlDbType.Int32))
                    cmd.Parameters("?ReceiptNum").Direction = ParameterDirection.Output

                    cmd.Connection = con
                    con.Open()

                    cmd.ExecuteNonQuery()

                    ReceiptNum(Ctr) = Int(cmd.Parameters("?ReceiptNum").Value)
                    ' Copied into Receipts as well, so SendCinemaData can send these receipts
                    ' without a GatherData call.
                    Receipts(Ctr) = ReceiptNum(Ctr)

                End Using
                ImgThanks.Visible = True
                Label1.Visible = True
                Label1.BringToFront()

                DisplayOut("Thank you for purchasing ticket. Your receipt number is " & ReceiptNum(Ctr).ToString, 4)

            Catch myerror As MySqlException
                MsgBox("MySql Exception: " & myerror.Message)
                Exit Sub
            Catch ex As Exception
                MsgBox("System Exception: " & ex.Message)
                Exit Sub
            End Try

        Next

        ' Authenticates block 60, the same block (&H3C) that StoreTicket's first branch writes.
        If foundMifare1K <> 0 Then
            retCode = MemCardAccess(60)
            If retCode <> 0 Then Exit Sub
        End If

        ' Store ticket on card
        retCode = StoreTicket()
        If retCode <> 0 Then Exit Sub

        ' Set only after the card write succeeds, so a failed store leaves the earlier count in
        ' place.
        numTickets = Convert.ToInt32(cbTickNum.Text)

        BuyTickets.Visible = False
        tbUser.Visible = False
        tbPwd.Visible = False
        cbTickNum.Visible = False
        btnCancel.Visible = False
        btnOK.Visible = False

        cbTickNum.SelectedIndex = 0
        tbUser.Text = ""
        tbPwd.Text = ""

        Label1.Visible = True

    End Sub

    ''' <summary>
    ''' Writes the ticket count and the receipt numbers in the format of the detected card. With
    ''' neither flag set, the function ends without a Return and yields 0, which TicketPurchase
    ''' treats as success.
    ''' </summary>
    Function StoreTicket() As Long
        Dim size As Integer = Convert.ToInt32(cbTickNum.Text)

        If foundMifare1K <> 0 Then
            Dim block As Integer = 0
            Dim len As Integer = 0
            Dim flag As Boolean = True
            Dim hex As Integer

            'Create first Block
            hex = &HE1  '-> 0b11100001      0xFF - 0x1E
            ClearBuffers()
            SendBuff(0) = &HFF
            SendBuff(1) = &HD6
            SendBuff(2) = &H0
            SendBuff(3) = &H3C
            SendBuff(4) = &H10
            ' The count goes in byte 5 and the receipts in bytes 6 onward, up to the first -1 or
            ' 15 entries (bytes 6 to 20). Together with the header, that fills the 21 bytes of
            ' SendLen.
            SendBuff(5) = size
            While block <= 14

                If ReceiptNum(block) = -1 Then
                    Exit While
                End If
                ' Each receipt is stored in one byte through Convert.ToSByte, which throws
                ' OverflowException for values above 127.
                SendBuff(block + 6) = Convert.ToSByte(ReceiptNum(block), 10)
                block += 1
            End While
            SendLen = &H15
            RecvLen = &H2
            retCode = SendAPDU()
            If retCode <> 0 Then Return retCode
            Return retCode

        ElseIf foundTopaz <> 0 Then
            Dim i As Integer = 0
            Dim k As Integer = 0
            Dim byteIndx As Byte = 11
            Dim bitIndx As Integer = 0
            ' Runs size + 1 times: the count first, then one receipt per step, at addresses 88
            ' upward. With size 3, address 88 gets 3 and addresses 89 to 91 get ReceiptNum(0) to
            ' ReceiptNum(2). Sixteen writes reach address 103, and one more returns -1.
            For k = 0 To size
                If bitIndx = 8 Then
                    bitIndx = 0
                    byteIndx += 1
                End If
                If byteIndx = 13 Then
                    DisplayOut("Reached end of data block of Topaz card", 2)
                    Return -1
                End If
                ClearBuffers()
                SendBuff(0) = &H53
                SendBuff(1) = Convert.ToSByte(byteIndx * 8 + bitIndx, 10)
                ' i lags k by one, so ReceiptNum(0) is written at k = 1.
                If k = 0 Then
                    SendBuff(2) = Convert.ToSByte(size)
                Else
                    SendBuff(2) = Convert.ToSByte(ReceiptNum(i), 10)
                End If
                SendLen = &H3
                RecvLen = &H3
                retCode = SendAPDU()
                If retCode <> 0 Then Return retCode
                bitIndx += 1
                If k <> 0 Then
                    i += 1
                End If
            Next k

            Return retCode
        End If

    End Function

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        TicketPurchase()
    End Sub

    ''' <summary>
    ''' Hides and resets the purchase controls as the end of TicketPurchase does, without touching
    ''' the database or the card.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        BuyTickets.Visible = False
        tbUser.Visible = False
        tbPwd.Visible = False
        cbTickNum.Visible = False
        btnCancel.Visible = False
        btnOK.Visible = False

        cbTickNum.SelectedIndex = 0
        tbUser.Text = ""
        tbPwd.Text = ""

        DisplayOut("Ticket purchase cancelled", 2)
        Label1.Visible = True

    End Sub

    Private Sub btnSaveLogs_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSaveLogs.MouseDown
        Try
            btnSaveLogs.BackgroundImage = Image.FromFile("Images\NFCDevice\savedown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "savedown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnSaveLogs_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnSaveLogs.MouseUp
        Try
            btnSaveLogs.BackgroundImage = Image.FromFile("Images\NFCDevice\saveup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "saveup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

#End Region

End Class
