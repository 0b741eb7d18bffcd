''' <summary>
''' Hosts the log window for a PC/SC smart-card reader tool and holds the routines that talk to the
''' reader through the WinSCard API. Initialize opens a context and fills the reader list on
''' frmConnect. Connect then opens a card handle, reads the firmware string and enables the
''' reader-control buttons and menus. Transmit, CardControl and GetATR use that handle and the
''' shared buffers Sendbuff, Recvbuff, SendLen and RecvLen. Every outcome is written to RTB1 as a
''' coloured line: received bytes as "&gt; " hex, sent bytes as "&lt; " hex, and errors in red.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' Signature used by displayOut to call itself again on the UI thread when it is called from
    ''' another thread.
    ''' </summary>
    Public Delegate Sub DisplayOutDelegate(ByVal errType As Integer, ByVal retVal As Integer, ByVal PrintText As String)

    ''' <summary>
    ''' Fixes the window to a set size and position on load, so the layout does not depend on
    ''' designer settings.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Width = 595
        Me.Height = 620
        Me.Left = 415
        Me.Top = 1

    End Sub

    ''' <summary>
    ''' Zeroes indexes 0 to 262 of both shared buffers, so each array must have at least 263
    ''' elements or this loop throws.
    ''' </summary>
    Public Sub ClearBuffers()
        For i As Long = 0 To 262
            Recvbuff(i) = &H0
            Sendbuff(i) = &H0
        Next i
    End Sub

    ''' <summary>
    ''' Sends the first SendLen bytes of Sendbuff over the connected card handle and logs the reply.
    ''' It returns the WinSCard result code, and the caller must have filled Sendbuff and SendLen
    ''' first.
    ''' </summary>
    Public Function Transmit() As Long
        ' The same ioRequest structure serves as both send and receive protocol header, so its
        ' protocol must match the one negotiated in Connect or GetATR.
        ioRequest.dwProtocol = Protocol
        ioRequest.cbPciLength = Len(ioRequest)
        ' RecvLen goes in as the buffer capacity and comes back from SCardTransmit as the number
        ' of bytes actually received. It must be reset before every call, because a previous short
        ' reply would otherwise cap this one.
        RecvLen = 262
        G_retCode = SCardTransmit(hCard, ioRequest, Sendbuff(0), SendLen, ioRequest, Recvbuff(0), RecvLen)
        ' On failure the error text is shown in red and Recvbuff is not dumped. Its contents are
        ' left over from earlier calls.
        If G_retCode <> SCARD_S_SUCCESS Then
            RTB1.SelectionColor = System.Drawing.Color.Red
            RTB1.SelectedText = ModWinsCard.GetScardErrMsg(G_retCode) + System.Environment.NewLine
            RTB1.Select(RTB1.Text.Length, 0)
            RTB1.ScrollToCaret()
            Transmit = G_retCode
        Else
            Dim strSend As String = ""
            Dim i As Integer
            For i = 0 To RecvLen - 1
                ' Pads each byte to two hex digits: 0x9 gives Hex "9", then "009", and Right keeps
                ' "09". A reply of 90 00 is logged as "90 00 ".
                strSend = strSend & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(i)), 2) & " "
            Next i
            RTB1.SelectionColor = System.Drawing.Color.Black
            RTB1.SelectedText = "> " & strSend + System.Environment.NewLine
            RTB1.Select(RTB1.Text.Length, 0)
            RTB1.ScrollToCaret()
            Transmit = G_retCode
        End If

    End Function

    ''' <summary>
    ''' Logs the pending command as "&lt; " followed by hex pairs, before it is sent by Transmit or
    ''' CardControl. It reads the same SendLen those calls use.
    ''' </summary>
    Public Sub SendBuff_String()
        Dim i As Integer
        Dim strSend As String = ""
        For i = 0 To SendLen - 1
            strSend = strSend & Microsoft.VisualBasic.Right("00" & Hex(Sendbuff(i)), 2) & " "
        Next i
        RTB1.SelectionColor = System.Drawing.Color.Black
        RTB1.SelectedText = "< " & strSend + System.Environment.NewLine
        RTB1.Select(RTB1.Text.Length, 0)
        RTB1.ScrollToCaret()

    End Sub

    ''' <summary>
    ''' Thread-safe logging entry point. errType 0 is green info, 1 is a red error whose text comes
    ''' from retVal, 2 marks sent data, 3 marks received data, and 4 appends PrintText in whatever
    ''' colour is current.
    ''' </summary>
    Public Sub displayOut(ByVal errType As Integer, ByVal retVal As Integer, ByVal PrintText As String)

        If (RTB1.InvokeRequired) Then
            ' Called from a worker thread, this re-posts the same three arguments to the form's
            ' thread and returns. Only that re-entry writes to RTB1.
            Me.Invoke(New DisplayOutDelegate(AddressOf Me.displayOut), New Object(2) {errType, retVal, PrintText})
        Else
            Select Case errType
                Case 0
                    RTB1.SelectionColor = System.Drawing.Color.Green
                Case 1
                    RTB1.SelectionColor = System.Drawing.Color.Red
                    ' For errors, the caller's PrintText is ignored and replaced by the message
                    ' looked up for retVal.
                    PrintText = ModWinsCard.GetScardErrMsg(retVal)
                Case 2
                    RTB1.SelectionColor = System.Drawing.Color.Black
                    PrintText = "< " & PrintText
                Case 3
                    RTB1.SelectionColor = System.Drawing.Color.Black
                    PrintText = "> " & PrintText
                Case 4
            End Select

            ' AppendText puts the text at the end regardless of caret position, unlike the
            ' SelectedText writes elsewhere in this class.
            RTB1.AppendText(PrintText)
            RTB1.AppendText(vbLf)
        End If

    End Sub

    ''' <summary>
    ''' Creates the user-scope context stored in hContext and lists the attached readers into
    ''' frmConnect.cmbReader. It must run before Connect and again after a disconnect, because
    ''' disconnecting releases hContext.
    ''' </summary>
    Public Function Initialize() As Boolean
        Dim bReaderList As String = ""
        Dim szGroups As String = ""
        Dim lenReader As Int32
        Dim indx As Integer

        ' Fills the string with 256 null characters so the marshalled buffer has room for the
        ' multi-string reader list. lenReader tells the API it may use 255 characters of it.
        For indx = 0 To 255
            bReaderList = bReaderList & vbNullChar
        Next
        lenReader = 255

        G_retCode = SCardEstablishContext(SCARD_SCOPE_USER, 0, 0, hContext)
        If G_retCode = SCARD_S_SUCCESS Then
            ' An empty szGroups asks for readers in all groups. lenReader is updated to the length
            ' actually written.
            G_retCode = SCardListReaders(hContext, szGroups, bReaderList, lenReader)
            If G_retCode = SCARD_S_SUCCESS Then
                frmConnect.cmbReader.Text = ""

                LoadListControl(frmConnect.cmbReader, bReaderList)

                ' Selecting index 0 requires the list to hold at least one reader; with none, this
                ' assignment throws.
                frmConnect.cmbReader.SelectedIndex = 0
            End If
        End If

    End Function

    ''' <summary>
    ''' Toggles on the button caption. "Connect" opens a card handle; any other caption takes the
    ''' disconnect branch. It returns True whenever it reaches the end and False on the early exits.
    ''' </summary>
    Public Function Connect() As Boolean
        If frmConnect.bCConnect.Text = "Connect" Then
            RTB1.SelectionColor = System.Drawing.Color.Blue
            RTB1.SelectedText = System.Environment.NewLine & "ACR122U PICC Interface" & System.Environment.NewLine
            RTB1.Select(RTB1.Text.Length, 0)
            RTB1.ScrollToCaret()
            ' First tries a shared connection that accepts either T=0 or T=1. This only succeeds
            ' when a card is present to negotiate a protocol, and Protocol receives the chosen
            ' one.
            G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, SCARD_SHARE_SHARED, SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)
            conn = SCARD_SHARE_SHARED
            If G_retCode <> SCARD_S_SUCCESS Then
                ' Falls back to a direct connection with no protocol, which reaches the reader
                ' alone. In this mode APDU commands are disabled and only direct commands are
                ' offered.
                G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, SCARD_SHARE_DIRECT, 0, hCard, Protocol)
                conn = SCARD_SHARE_DIRECT
                If G_retCode <> SCARD_S_SUCCESS Then
                    RTB1.SelectionColor = System.Drawing.Color.Red
                    RTB1.SelectedText = ModWinsCard.GetScardErrMsg(G_retCode) + System.Environment.NewLine
                    RTB1.Select(RTB1.Text.Length, 0)
                    RTB1.ScrollToCaret()
                    Exit Function
                Else
                    RTB1.SelectionColor = System.Drawing.Color.Black
                    RTB1.SelectedText = "Connected to :  " & frmConnect.cmbReader.SelectedItem & Chr(13) & Chr(10)
                    MDIHome.tsStatuslblConnect.Text = "Connected to :  " & frmConnect.cmbReader.SelectedItem
                    MDIHome.APDUCommandToolStripMenuItem.Enabled = False
                    MDIHome.DirectCommandsToolStripMenuItem.Enabled = True
                    MDIHome.NFCPeerToPeerToolStripMenuItem.Enabled = False
                End If
            Else
                RTB1.SelectionColor = System.Drawing.Color.Black
                RTB1.SelectedText = "Connected to :  " & frmConnect.cmbReader.SelectedItem & Chr(13) & Chr(10)
                MDIHome.tsStatuslblConnect.Text = "Connected to :  " & frmConnect.cmbReader.SelectedItem
                ' With a card connected, APDU commands are offered and direct commands are not,
                ' the reverse of the direct-mode branch.
                MDIHome.APDUCommandToolStripMenuItem.Enabled = True
                MDIHome.DirectCommandsToolStripMenuItem.Enabled = False
                MDIHome.NFCPeerToPeerToolStripMenuItem.Enabled = False
            End If
            ACR122UReader.GetFW()
            ' The escape control code sends whatever Sendbuff and SendLen hold after GetFW, so
            ' GetFW must run first. A failure here exits without changing the button caption,
            ' leaving the form in its "Connect" state.
            G_retCode = SCardControl(hCard, IOCTL_CCID_ESCAPE, Sendbuff(0), SendLen, Recvbuff(0), RecvLen, nBytesRet)
            If G_retCode <> SCARD_S_SUCCESS Then
                Exit Function
            End If
            Dim myString As String = ""
            Dim i As Integer
            ' Builds the firmware text from the first 25 reply bytes and skips zero bytes. For
            ' example, bytes 0x41 0x00 0x42 become "AB". Recvbuff therefore needs at least 25
            ' elements.
            For i = 0 To 24
                If (Recvbuff(i) <> 0) Then
                    myString = myString & Chr(Recvbuff(i))
                End If
            Next i

            MDIHome.tsStatuslblFW.Text = myString
            ' Changing the caption makes the next Connect call disconnect.
            frmConnect.bCConnect.Text = "Disconnect"
            EnableRC()
            EnableRC_Menu()

        Else
            ' The disconnect branch releases the whole context, not only the card handle, so
            ' Initialize has to run again before reconnecting.
            G_retCode = SCardReleaseContext(hContext)
            MDIHome.tsStatuslblConnect.Text = "Disconnected"
            frmConnect.bCConnect.Text = "Connect"
            DisableRC()
            DisableRC_Menu()
            MDIHome.NFCPeerToPeerToolStripMenuItem.Enabled = True
            RTB1.SelectionColor = System.Drawing.Color.Blue
            RTB1.SelectedText = System.Environment.NewLine & "Disconnected...." & System.Environment.NewLine
        End If
        RTB1.Select(RTB1.Text.Length, 0)
        RTB1.ScrollToCaret()
        Connect = True

    End Function

    ''' <summary>
    ''' Resets the card by disconnecting with power off and reconnecting in shared mode, so the ATR
    ''' read afterwards is the card's fresh answer-to-reset. Then it prints it, names the protocol
    ''' and hands it to InterpretATR.
    ''' </summary>
    Public Sub GetATR()
        Dim i As Integer
        Dim strSend As String

        RTB1.SelectionColor = System.Drawing.Color.Blue
        RTB1.SelectedText = System.Environment.NewLine & "ACR122U Get ATR" & System.Environment.NewLine
        RTB1.Select(RTB1.Text.Length, 0)
        RTB1.ScrollToCaret()

        ' ATRLen is the capacity passed in, and SCardStatus replaces it with the real ATR length,
        ' which InterpretATR later branches on.
        ATRLen = 32
        ' The return code of the unpowered disconnect is overwritten at once, so only the
        ' reconnect result decides success.
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, SCARD_SHARE_SHARED, SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)
        If G_retCode <> SCARD_S_SUCCESS Then
            RTB1.SelectionColor = System.Drawing.Color.Red
            RTB1.SelectedText = ModWinsCard.GetScardErrMsg(G_retCode) + System.Environment.NewLine
            RTB1.Select(RTB1.Text.Length, 0)
            RTB1.ScrollToCaret()
            Exit Sub
        Else
            ClearBuffers()
            G_retCode = SCardStatus(hCard, frmConnect.cmbReader.Text, ReaderLen, dwState, Protocol, ATR(0), ATRLen)
            If G_retCode <> SCARD_S_SUCCESS Then
                RTB1.SelectionColor = System.Drawing.Color.Red
                RTB1.SelectedText = ModWinsCard.GetScardErrMsg(G_retCode) + System.Environment.NewLine
                RTB1.Select(RTB1.Text.Length, 0)
                RTB1.ScrollToCaret()
                Exit Sub
            Else
                strSend = ""
                For i = 0 To ATRLen - 1
                    strSend = strSend & Microsoft.VisualBasic.Right("00" & Hex(ATR(i)), 2) & " "
                Next i

                ' An ATR shorter than two bytes is not printed.
                If ATRLen >= 2 Then
                    RTB1.SelectedText = "> " & "ATR Value: " & strSend & vbCrLf
                Else
                    RTB1.SelectedText = ""
                End If

                strSend = "> Active Protocol: "
                Select Case Protocol
                    Case SCARD_PROTOCOL_T0
                        strSend = strSend & "T=0"
                    Case SCARD_PROTOCOL_T1
                        ' A contactless card runs over the T=1 protocol value, so it is shown as
                        ' T=CL rather than T=1.
                        strSend = strSend & "T=CL"
                    Case Else
                        RTB1.SelectedText = "> No protocol is defined." + vbCrLf
                        strSend = ""
                End Select

                RTB1.SelectedText = strSend + vbCrLf
                InterpretATR()

            End If
        End If
        RTB1.Select(RTB1.Text.Length, 0)
        RTB1.ScrollToCaret()
    End Sub

    ''' <summary>
    ''' Identifies the card from the ATR bytes left by GetATR, relying on ATRLen and ATR being
    ''' filled by SCardStatus. Long ATRs are decoded byte by byte, while lengths 11, 17 and 19 are
    ''' matched against fixed byte patterns.
    ''' </summary>
    Public Sub InterpretATR()
        Dim ATRType As String = ""
        Dim strATRRes As String = ""
        Dim i As Integer = 0

        If ATRLen > 14 Then
            ' Joins bytes 7 to 11 with no separators into one hex string for a single comparison.
            ' Bytes A0 00 start it as "A000".
            For i = 7 To 11
                strATRRes = strATRRes & Microsoft.VisualBasic.Right("00" & Hex(ATR(i)), 2)
            Next
            If strATRRes = "A000000306" Then
                ATRType = ""
                ' Byte 12 gives the standard and part. Values not listed here leave ATRType empty.
                Select Case ATR(12)
                    Case &H0
                        ATRType = "No card information"
                    Case &H1
                        ATRType = "Card Type: ISO 14443A, Part1"
                    Case &H2
                        ATRType = "Card Type: ISO 14443A, Part2"
                    Case &H3
                        ATRType = "Card Type: ISO 14443A, Part3"
                    Case &H5
                        ATRType = "Card Type: ISO 14443B, Part1"
                    Case &H6
                        ATRType = "Card Type: ISO 14443B, Part2"
                    Case &H7
                        ATRType = "Card Type: ISO 14443B, Part3"
                    Case &H9
                        ATRType = "Card Type: ISO 15693, Part1"
                    Case &HA
                        ATRType = "Card Type: ISO 15693, Part2"
                    Case &HB
                        ATRType = "Card Type: ISO 15693, Part3"
                    Case &HC
                        ATRType = "Card Type: ISO 15693, Part4"
                    Case &HD
                        ATRType = "Contact Card (7816-10) IIC Card Type"
                    Case &HE
                        ATRType = "Contact Card (7816-10) Extended IIC Card Type"
                    Case &HF
                        ATRType = "Contact Card (7816-10) 2WBP Card Type"
                    Case &H10
                        ATRType = "Contact Card (7816-10) 3WBP Card Type"
                End Select
            Else
                ATRType = "Undefined Card"
            End If

            ' Byte 12 equal to 3 selects the part-3 cards, where bytes 13 and 14 name the exact
            ' card. The line is printed only inside this branch.
            If ATR(12) = &H3 Then
                If ATR(13) = &H0 Then
                    Select Case ATR(14)
                        Case &H1
                            ATRType = ATRType + " (Mifare 1K)"
                            ' Memory-card types open their matching editor form as a child of
                            ' MDIHome and hide the other editor, so only one is visible.
                            frmCC.MdiParent = MDIHome
                            frmCC.Show()
                            frmUltralight.Hide()
                        Case &H2
                            ATRType = ATRType + " (Mifare 4K)"
                            frmCC.MdiParent = MDIHome
                            frmCC.Show()
                            frmUltralight.Hide()
                        Case &H3
                            ATRType = ATRType + " (Mifare Ultralight)"
                            frmUltralight.MdiParent = MDIHome
                            frmUltralight.Show()
                            frmCC.Hide()
                        Case &H4
                            ATRType = ATRType + " (SLE55R_XXXX)"
                        Case &H6
                            ATRType = ATRType + " (SR176)"
                        Case &H7
                            ATRType = ATRType + " (SRI X4K)"
                        Case &H8
                            ATRType = ATRType + " (AT88RF020)"
                        Case &H9
                            ATRType = ATRType + " (AT88SC0204CRF)"
                        Case &HA
                            ATRType = ATRType + " (AT88SC0808CRF)"
                        Case &HB
                            ATRType = ATRType + " (AT88SC1616CRF)"
                        Case &HC
                            ATRType = ATRType + " (AT88SC3216CRF)"
                        Case &HD
                            ATRType = ATRType + " (AT88SC6416CRF)"
                        Case &HE
                            ATRType = ATRType + " (SRF55V10P)"
                        Case &HF
                            ATRType = ATRType + " (SRF55V02P)"
                        Case &H10
                            ATRType = ATRType + " (SRF55V10S)"
                        Case &H11
                            ATRType = ATRType + " (SRF55V02S)"
                        Case &H12
                            ATRType = ATRType + " (TAG IT)"
                        Case &H13
                            ATRType = ATRType + " (LRI512)"
                        Case &H14
                            ATRType = ATRType + " (ICODESLI)"
                        Case &H15
                            ATRType = ATRType + " (TEMPSENS)"
                        Case &H16
                            ATRType = ATRType + " (I.CODE1)"
                        Case &H17
                            ATRType = ATRType + " (PicoPass 2K)"
                        Case &H18
                            ATRType = ATRType + " (PicoPass 2KS)"
                        Case &H19
                            ATRType = ATRType + " (PicoPass 16K)"
                        Case &H1A
                            ATRType = ATRType + " (PicoPass 16KS)"
                        Case &H1B
                            ATRType = ATRType + " (PicoPass 16K(8x2))"
                        Case &H1C
                            ATRType = ATRType + " (PicoPass 16KS(8x2))"
                        Case &H1D
                            ATRType = ATRType + " (PicoPass 32KS(16+16))"
                        Case &H1E
                            ATRType = ATRType + " (PicoPass 32KS(16+8x2))"
                        Case &H1F
                            ATRType = ATRType + " (PicoPass 32KS(8x2+16))"
                        Case &H20
                            ATRType = ATRType + " (PicoPass 32KS(8x2+8x2))"
                        Case &H21
                            ATRType = ATRType + " (LRI64)"
                        Case &H22
                            ATRType = ATRType + " (I.CODE UID)"
                        Case &H23
                            ATRType = ATRType + " (I.CODE EPC)"
                        Case &H24
                            ATRType = ATRType + " (LRI12)"
                        Case &H25
                            ATRType = ATRType + " (LRI128)"
                        Case &H26
                            ATRType = ATRType + " (Mifare Mini)"
                        Case &H5
                    End Select
                ElseIf ATR(13) = &HF0 Then
                    Select Case ATR(14)
                        Case &H4
                            ATRType = ATRType + " (Topaz and Jewel)"
                        Case &H11
                            ATRType = ATRType + " (Felica 212K)"
                        Case &H12
                            ATRType = ATRType + " (Felica 424K)"
                    End Select
                End If

                RTB1.SelectedText = "> " & ATRType + vbCrLf

            End If
        End If
        ' Short ATRs carry no standard byte, so the card is recognised by an exact match of bytes
        ' 4 to 9.
        If ATRLen = 11 Then
            strATRRes = ""
            For i = 4 To 9
                strATRRes = strATRRes & Microsoft.VisualBasic.Right("00" & Hex(ATR(i)), 2)
            Next
            If strATRRes = "067577810280" Then
                RTB1.SelectedText = "> Card Type: Mifare DESFire" + vbCrLf
            End If
        End If
        ' For 17-byte ATRs, bytes 4 to 15 are compared as one 24-character hex string against two
        ' known values. Any other value prints nothing.
        If ATRLen = 17 Then
            strATRRes = ""
            For i = 4 To 15
                strATRRes = strATRRes & Microsoft.VisualBasic.Right("00" & Hex(ATR(i)), 2)
            Next
            If strATRRes = "50122345561253544E3381C3" Then
                RTB1.SelectedText = "> Card Type: ST19XRC8E" + vbCrLf
            ElseIf strATRRes = "50AA0A012B00000000007171" Then
                RTB1.SelectedText = "> Card Type: ISO 14443-4 Type B" + vbCrLf
            End If
        End If
        ' For 19-byte ATRs only bytes 4 to 9 are compared, so the remaining bytes may differ.
        If ATRLen = 19 Then
            strATRRes = ""
            For i = 4 To 9
                strATRRes = strATRRes & Microsoft.VisualBasic.Right("00" & Hex(ATR(i)), 2)
            Next
            If strATRRes = "133877B1544E" Then
                RTB1.SelectedText = "> Card Type: ISO 14443-4 Type A" + vbCrLf
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sends Sendbuff to the reader itself through the escape control code rather than to the card.
    ''' It works even on a direct connection, and returns the WinSCard result code.
    ''' </summary>
    Public Function CardControl() As Integer
        Dim i As Integer

        ' Unlike Transmit, this does not reset RecvLen, so the caller must set SendLen and RecvLen
        ' before calling.
        G_retCode = SCardControl(hCard, IOCTL_CCID_ESCAPE, Sendbuff(0), SendLen, Recvbuff(0), RecvLen, nBytesRet)
        If G_retCode <> SCARD_S_SUCCESS Then
            RTB1.SelectionColor = System.Drawing.Color.Red
            RTB1.SelectedText = ModWinsCard.GetScardErrMsg(G_retCode) + System.Environment.NewLine
            RTB1.Select(RTB1.Text.Length, 0)
            RTB1.ScrollToCaret()
            CardControl = G_retCode
            Exit Function
        Else
            Dim strSend As String = ""
            For i = 0 To RecvLen - 1
                strSend = strSend & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(i)), 2) & " "
            Next i
            RTB1.SelectionColor = System.Drawing.Color.Black
            RTB1.SelectedText = "> " & strSend + System.Environment.NewLine
            RTB1.Select(RTB1.Text.Length, 0)
            RTB1.ScrollToCaret()

            CardControl = G_retCode
        End If
    End Function

    ''' <summary>
    ''' Enables the reader-control buttons on frmRC. Connect calls it only after the firmware read
    ''' succeeds.
    ''' </summary>
    Public Sub EnableRC()
        frmRC.bFW.Enabled = True
        frmRC.bLEDbuzz.Enabled = True
        frmRC.bAntennaON.Enabled = True
        frmRC.bAntennaOFF.Enabled = True
        frmRC.bGetOP.Enabled = True
        frmRC.bSetOP.Enabled = True
        frmRC.bStatus.Enabled = True
        frmRC.bGetData.Enabled = True
        frmRC.bGetATR.Enabled = True

    End Sub

    ''' <summary>
    ''' Disables the same nine buttons that EnableRC enables. It is called on disconnect so no
    ''' command can use the closed handle.
    ''' </summary>
    Public Sub DisableRC()
        frmRC.bFW.Enabled = False
        frmRC.bLEDbuzz.Enabled = False
        frmRC.bAntennaON.Enabled = False
        frmRC.bAntennaOFF.Enabled = False
        frmRC.bGetOP.Enabled = False
        frmRC.bSetOP.Enabled = False
        frmRC.bStatus.Enabled = False
        frmRC.bGetData.Enabled = False
        frmRC.bGetATR.Enabled = False

    End Sub

    ''' <summary>
    ''' Enables the menu items for reader-control commands. The APDU and direct-command items are
    ''' set separately by Connect, depending on the connection mode.
    ''' </summary>
    Public Sub EnableRC_Menu()
        MDIHome.FirmwareVersionToolStripMenuItem.Enabled = True
        MDIHome.LEDAndBuzzerControlToolStripMenuItem.Enabled = True
        MDIHome.AntennaPowerToolStripMenuItem.Enabled = True
        MDIHome.PICCOperatingParameterToolStripMenuItem.Enabled = True
        MDIHome.StatusToolStripMenuItem.Enabled = True
        MDIHome.GetDataToolStripMenuItem.Enabled = True
        MDIHome.GetATRToolStripMenuItem.Enabled = True

    End Sub

    ''' <summary>
    ''' Besides the items EnableRC_Menu turns on, this also disables the APDU and direct-command
    ''' items, so no command menu stays active after disconnect.
    ''' </summary>
    Public Sub DisableRC_Menu()
        MDIHome.FirmwareVersionToolStripMenuItem.Enabled = False
        MDIHome.LEDAndBuzzerControlToolStripMenuItem.Enabled = False
        MDIHome.AntennaPowerToolStripMenuItem.Enabled = False
        MDIHome.PICCOperatingParameterToolStripMenuItem.Enabled = False
        MDIHome.StatusToolStripMenuItem.Enabled = False
        MDIHome.GetDataToolStripMenuItem.Enabled = False
        MDIHome.GetATRToolStripMenuItem.Enabled = False
        MDIHome.APDUCommandToolStripMenuItem.Enabled = False
        MDIHome.DirectCommandsToolStripMenuItem.Enabled = False

    End Sub


End Class
