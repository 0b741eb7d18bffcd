''' <summary>
''' Drives an ACR122U contactless reader from a panel of buttons and writes every request and result
''' into frmMain.RTB1 in colour (blue for headings, black for data, red for errors). The reader
''' commands share one pattern: drop the card handle, reopen it in SCARD_SHARE_DIRECT mode, run a
''' helper that prepares or sends the command, and print the reply. The reply is read from the
''' shared Recvbuff, RecvLen and G_retCode. Each command then reconnects twice, first with conn and
''' then with SCARD_SHARE_SHARED, so hCard points at the contactless slot again. All state lives in
''' shared handles and buffers (hContext, hCard, Protocol, Sendbuff, Recvbuff), so only one command
''' may be in progress at a time and each helper must run between the direct-mode connect and the
''' reply checks.
''' </summary>
Public Class frmRC

    ''' <summary>
    ''' Pins the form to the top-left corner of its container on every load.
    ''' </summary>
    Private Sub frmRC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 1
        Me.Left = 1

    End Sub

    ''' <summary>
    ''' The button caption doubles as the connection state, so the text "Connect" chooses the
    ''' connect branch and any other caption chooses the disconnect branch.
    ''' </summary>
    Public Sub bRCConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRCConnect.Click

        If (bRCConnect.Text = "Connect") Then
            ' Initialize runs before the dialog opens, so frmConnect starts from a reset state on
            ' every connect attempt.
            frmMain.Initialize()
            With frmConnect
                .ShowDialog()
            End With

            ' EtoCancel is read only after the modal dialog closes, and a cancel leaves every
            ' caption and the toolbar icon showing "Connect".
            If EtoCancel = True Then Exit Sub

            bRCConnect.Text = "Disconnect"
            MDIHome.tsBConnect.ImageIndex = 1
            MDIHome.tsBConnect.ToolTipText = "Disconnect"

        Else
            ' After this call, image index 0 with the "Connect" tooltip marks the toolbar button
            ' as disconnected, matching index 1 and "Disconnect" in the branch above.
            frmMain.Connect()

            ''Reseting captions
            bRCConnect.Text = "Connect"
            MDIHome.tsBConnect.ImageIndex = 0
            MDIHome.tsBConnect.ToolTipText = "Connect"

            ' The card-specific forms are hidden so they cannot be used while the reader is
            ' disconnected.
            frmCC.Hide()
            frmUltralight.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Reads the firmware string through an escape command on a direct-mode handle, then returns
    ''' the handle to shared contactless access.
    ''' </summary>
    Public Sub bFW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bFW.Click
        Dim k As Integer
        Dim retStr As String

        ' Each log write sets the colour, inserts text at the caret, then moves the caret to the
        ' end and scrolls so the newest line stays in view.
        With frmMain
            .RTB1.SelectionColor = Color.Blue
            .RTB1.SelectedText = vbCrLf & "ACR122U Get Firmware Version" & vbCrLf
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        '' First disconnect the card.
        '' Then reconnect to access the PICC interface, since the reader
        '' pll off if connected via SCARD_SHARE_DIRECT, and cannot be power up
        '' by issuing PC_to_RDR_IccPowerOn  (refer to API spec Section 2.6)
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        ' The reader name comes from frmConnect's combo box, so that form must still hold the
        ' selection made when the user connected.
        With frmConnect
            G_retCode = SCardConnect(hContext, .cmbReader.Text, SCARD_SHARE_DIRECT, _
                0, hCard, Protocol)

        End With


        ' GetFW is expected to leave the escape command in the shared Sendbuff and SendLen,
        ' because SCardControl below sends those buffers unchanged.
        Call ACR122UReader.GetFW()

        ' SCardControl sends the command as a reader escape on the direct handle, not as a card
        ' APDU, so it works with no tag present.
        G_retCode = SCardControl(hCard, IOCTL_CCID_ESCAPE, Sendbuff(0), SendLen, _
                                Recvbuff(0), RecvLen, nBytesRet)

        If G_retCode <> SCARD_S_SUCCESS Then
            With frmMain
                .RTB1.SelectionColor = Color.Red
                .RTB1.SelectedText = GetScardErrMsg(G_retCode) & vbCrLf
                .RTB1.Select(.RTB1.Text.Length, 0)
                .RTB1.ScrollToCaret()
            End With

            ' This early exit skips the reconnection at the end of the method, so hCard stays on
            ' the direct-mode connection.
            Exit Sub
        End If


        'it will  only display the returned value
        retStr = ""
        ' The firmware reply is treated as text: the loop reads a fixed 25 bytes (indices 0 to 24)
        ' whatever RecvLen reports and skips zero bytes. For example, bytes 41 43 00 52 give the
        ' text "ACR".
        k = 0

        Do

            If Recvbuff(k) <> 0 Then
                retStr = retStr & Chr(Recvbuff(k))
            End If
            k = k + 1
        Loop While k <= 24

        With frmMain
            .RTB1.SelectionColor = Color.Black
            .RTB1.SelectedText = "Firmware Version :  " & retStr & vbCrLf
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        '' Release PICC interface, and re-establish to access the Contactless slot.
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        ' The handle is opened once with conn and then once in shared mode with T0 or T1. The
        ' second SCardConnect sets the final hCard and Protocol that later commands use.
        With frmConnect
            G_retCode = SCardConnect(hContext, .cmbReader.Text, conn, _
                        SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

            G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
            G_retCode = SCardConnect(hContext, .cmbReader.Text, SCARD_SHARE_SHARED, _
                    SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

        End With


    End Sub

    ''' <summary>
    ''' Same direct-connect, command, reconnect sequence as the firmware button, with AntennaON as
    ''' the command.
    ''' </summary>
    Public Sub bAntennaON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAntennaON.Click

        With frmMain
            .RTB1.SelectionColor = Color.Blue
            .RTB1.SelectedText = vbCrLf & "ACR122U Antenna Power ON" & vbCrLf
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        '' First disconnect the card.
        '' Then reconnect to access the PICC interface, since the reader
        '' pll off if connected via SCARD_SHARE_DIRECT, and cannot be power up
        '' by issuing PC_to_RDR_IccPowerOn  (refer to API spec Section 2.6)
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        With frmConnect
            G_retCode = SCardConnect(hContext, .cmbReader.Text, SCARD_SHARE_DIRECT, _
                0, hCard, Protocol)

        End With

        Call AntennaON()

        ' The check reads the shared G_retCode as it stands after AntennaON returns. On failure
        ' the method exits with nothing logged and no reconnection.
        If G_retCode <> SCARD_S_SUCCESS Then
            Exit Sub
        End If


        With frmMain
            .RTB1.SelectionColor = Color.Black
            ' The state shown is byte 8 of the command buffer, not of the reply. It is printed as
            ' decimal padded to two digits, so a value of 1 prints "01".
            .RTB1.SelectedText = "< State: " & Microsoft.VisualBasic.Right("00" & Sendbuff(8), 2) & vbCrLf
            .RTB1.SelectedText = "Antenna Turn ON Success" & vbCrLf
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        '' Release PICC interface, and re-establish to access the Contactless slot.
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        With frmConnect
            G_retCode = SCardConnect(hContext, .cmbReader.Text, conn, _
                        SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

            G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
            G_retCode = SCardConnect(hContext, .cmbReader.Text, SCARD_SHARE_SHARED, _
                    SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

        End With
    End Sub

    ''' <summary>
    ''' Mirrors the antenna-on handler with AntennaOFF, and leaves the same state on early exit.
    ''' </summary>
    Public Sub bAntennaOFF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAntennaOFF.Click
        With frmMain
            .RTB1.SelectionColor = Color.Blue
            .RTB1.SelectedText = vbCrLf & "ACR122U Antenna Power OFF" & vbCrLf
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        '' First disconnect the card.
        '' Then reconnect to access the PICC interface, since the reader
        '' pll off if connected via SCARD_SHARE_DIRECT, and cannot be power up
        '' by issuing PC_to_RDR_IccPowerOn  (refer to API spec Section 2.6)
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        With frmConnect
            G_retCode = SCardConnect(hContext, .cmbReader.Text, SCARD_SHARE_DIRECT, _
                0, hCard, Protocol)

        End With

        Call AntennaOFF()

        If G_retCode <> SCARD_S_SUCCESS Then
            Exit Sub
        End If

        With frmMain
            .RTB1.SelectionColor = Color.Black
            ' Prints byte 8 of Sendbuff in decimal with two-digit padding, as in the antenna-on
            ' handler.
            .RTB1.SelectedText = "< State: " & Microsoft.VisualBasic.Right("00" & Sendbuff(8), 2) & vbCrLf
            .RTB1.SelectedText = "Antenna Turn OFF Success" & vbCrLf
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        '' Release PICC interface, and re-establish to access the Contactless slot.
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        With frmConnect
            G_retCode = SCardConnect(hContext, .cmbReader.Text, conn, _
                        SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

            G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
            G_retCode = SCardConnect(hContext, .cmbReader.Text, SCARD_SHARE_SHARED, _
                    SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

        End With

    End Sub

    ''' <summary>
    ''' Reads the UID and then the ATS as two APDUs over SCardTransmit on a shared-mode handle, so a
    ''' tag must be in the field, unlike the escape-based commands.
    ''' </summary>
    Public Sub bGetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bGetData.Click
        Dim i As Integer
        Dim retStr As String

        With frmMain
            .RTB1.SelectionColor = Color.Blue
            .RTB1.SelectedText = vbCrLf & "ACR122U Get Data"
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        '' Disconnect the card
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)

        ' Unlike the other reader commands, this one connects directly in shared mode with T0 or
        ' T1, because the GET DATA APDUs go to the card through SCardTransmit.
        With frmConnect
            G_retCode = SCardConnect(hContext, .cmbReader.Text, SCARD_SHARE_SHARED, _
                    SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)
        End With

        If G_retCode <> SCARD_S_SUCCESS Then
            With frmMain
                .RTB1.SelectionColor = Color.Red
                .RTB1.SelectedText = vbCrLf & GetScardErrMsg(G_retCode) & vbCrLf
                .RTB1.Select(.RTB1.Text.Length, 0)
                .RTB1.ScrollToCaret()
            End With
            Exit Sub
        End If

        With frmMain
            .RTB1.SelectionColor = Color.Blue
            .RTB1.SelectedText = vbCrLf & "Get UID" & vbCrLf
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        ' GetUID prepares the APDU in Sendbuff and SendLen, and the transmit below sends it.
        Call GetUID()

        ''Transmit the command to the card.
        ioRequest.dwProtocol = Protocol
        ' The I/O request header carries the protocol negotiated by the last SCardConnect, and its
        ' length field is the size of the structure.
        ioRequest.cbPciLength = Len(ioRequest)
        ' RecvLen must be reset to the buffer capacity before each transmit because SCardTransmit
        ' overwrites it with the actual reply length.
        RecvLen = 262

        G_retCode = SCardTransmit(hCard, ioRequest, Sendbuff(0), SendLen, _
                                    ioRequest, Recvbuff(0), RecvLen)

        If G_retCode <> SCARD_S_SUCCESS Then
            With frmMain
                .RTB1.SelectionColor = Color.Red
                .RTB1.SelectedText = GetScardErrMsg(G_retCode) & vbCrLf
                .RTB1.Select(.RTB1.Text.Length, 0)
                .RTB1.ScrollToCaret()
            End With

            Exit Sub
        End If

        retStr = ""
        ' The last two reply bytes are the status word and are printed first. With RecvLen = 6
        ' this prints Recvbuff(4) and Recvbuff(5), for example "90 00".
        For i = (RecvLen - 2) To (RecvLen - 1)
            retStr = retStr & Microsoft.VisualBasic.Right("00" + Hex(Recvbuff(i)), 2) & " "
        Next i

        With frmMain
            .RTB1.SelectionColor = Color.Black
            .RTB1.SelectedText = "> " & retStr & vbCrLf
        End With

        retStr = ""
        ' The data bytes are every byte before the status word. When the loop ends, i equals
        ' RecvLen - 2, so the test below reads the status word through i and i + 1. For a reply of
        ' 4 UID bytes plus 90 00 (RecvLen = 6), i ends at 4.
        For i = 0 To RecvLen - 3
            retStr = retStr & Microsoft.VisualBasic.Right("00" + Hex(Recvbuff(i)), 2) & " "
        Next i

        ' Only the status 90 00 counts as success. Any other status prints the ErrorDef text and
        ' stops before the ATS request.
        If (Recvbuff(i) = &H90 And Recvbuff(i + 1) = &H0) Then
            With frmMain
                .RTB1.SelectionColor = Color.Black
                .RTB1.SelectedText = "> UID: " & retStr & vbCrLf
            End With
        Else
            With frmMain
                .RTB1.SelectionColor = Color.Red
                ' On this error path the method exits without reconnecting, so hCard keeps the
                ' shared connection opened above.
                .RTB1.SelectedText = ErrorDef(Recvbuff(0), Recvbuff(1)) & vbCrLf
            End With
            Exit Sub
        End If

        ''----------------------------------------------------------------------
        ''Get ATS.
        With frmMain
            .RTB1.SelectionColor = Color.Blue
            .RTB1.SelectedText = vbCrLf & "Get ATS" & vbCrLf
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        ' The ATS request reuses the same shared buffers, so the UID reply in Recvbuff is
        ' overwritten here.
        Call GetATS()

        ''Transmit the command to the card.
        ioRequest.dwProtocol = Protocol
        ioRequest.cbPciLength = Len(ioRequest)
        RecvLen = 262

        G_retCode = SCardTransmit(hCard, ioRequest, Sendbuff(0), SendLen, _
                                    ioRequest, Recvbuff(0), RecvLen)

        If G_retCode <> SCARD_S_SUCCESS Then
            With frmMain
                .RTB1.SelectionColor = Color.Red
                .RTB1.SelectedText = GetScardErrMsg(G_retCode) & vbCrLf
                .RTB1.Select(.RTB1.Text.Length, 0)
                .RTB1.ScrollToCaret()
            End With

            Exit Sub
        End If

        retStr = ""
        For i = (RecvLen - 2) To (RecvLen - 1)
            retStr = retStr & Microsoft.VisualBasic.Right("00" + Hex(Recvbuff(i)), 2) & " "
        Next i

        With frmMain
            .RTB1.SelectionColor = Color.Black
            .RTB1.SelectedText = "> " & retStr & vbCrLf
        End With

        retStr = ""
        For i = 0 To RecvLen - 3
            retStr = retStr & Microsoft.VisualBasic.Right("00" + Hex(Recvbuff(i)), 2) & " "
        Next i

        ' The same loop-exit indexing as for the UID puts i on the first status byte of the ATS
        ' reply.
        If (Recvbuff(i) = &H90 And Recvbuff(i + 1) = &H0) Then
            With frmMain
                .RTB1.SelectionColor = Color.Black
                .RTB1.SelectedText = "> ATS: " & retStr & vbCrLf
            End With
        Else
            With frmMain
                .RTB1.SelectionColor = Color.Red
                .RTB1.SelectedText = ErrorDef(Recvbuff(0), Recvbuff(1)) & vbCrLf
            End With
            Exit Sub
        End If

        ' A final scroll is needed because the success lines above insert text without moving the
        ' caret.
        With frmMain
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        '' Release PICC interface, and re-establish to access the Contactless slot.
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        ' Both APDUs succeeded, so the handle goes through the same two-step reconnect used by the
        ' escape-based commands.
        With frmConnect
            G_retCode = SCardConnect(hContext, .cmbReader.Text, conn, _
                        SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

            G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
            G_retCode = SCardConnect(hContext, .cmbReader.Text, SCARD_SHARE_SHARED, _
                    SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

        End With

    End Sub

    ''' <summary>
    ''' Delegates entirely to frmMain.GetATR.
    ''' </summary>
    Private Sub bGetATR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bGetATR.Click
        frmMain.GetATR()
    End Sub

    ''' <summary>
    ''' Asks the reader for its status on a direct-mode handle and decodes fixed offsets of the
    ''' reply.
    ''' </summary>
    Public Sub bStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bStatus.Click

        With frmMain
            .RTB1.SelectionColor = Color.Blue
            .RTB1.SelectedText = vbCrLf & "ACR122U Status" & vbCrLf
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        '' First disconnect the card.
        '' Then reconnect to access the PICC interface, since the reader
        '' pll off if connected via SCARD_SHARE_DIRECT, and cannot be power up
        '' by issuing PC_to_RDR_IccPowerOn  (refer to API spec Section 2.6)
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        With frmConnect
            G_retCode = SCardConnect(hContext, .cmbReader.Text, SCARD_SHARE_DIRECT, _
                0, hCard, Protocol)

        End With


        ' GetStatus is expected to fill Recvbuff, which is then decoded from fixed positions: 2 is
        ' the error code, 3 the field, 4 the target count, 5 the logical number, 6 and 7 the bit
        ' rates, and 8 the modulation type. Bytes 10 and 11 must be 90 00.
        Call GetStatus()

        If G_retCode <> SCARD_S_SUCCESS Then
            Exit Sub
        End If

        'it will  only display the returned value
        If (Recvbuff(10) = &H90 And Recvbuff(11) = &H0) Then

            ' When bytes 10 and 11 are not 90 00, the code reports that no tag is present and
            ' prints no other fields.
            With frmMain
                .RTB1.SelectionColor = Color.Black
                .RTB1.SelectedText = "> Error Code: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(2)), 2) & vbCrLf

                ' Only the value 1 counts as a detected RF field, and every other value takes the
                ' "not present" wording.
                If Recvbuff(3) = &H1 Then
                    .RTB1.SelectedText = "> Field: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(3)), 2) _
                                           & "  (RF Field is Present and Detected)" & vbCrLf
                Else
                    .RTB1.SelectedText = "> Field: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(3)), 2) _
                                          & "  (RF Field is NOT Present and NOT Detected)" & vbCrLf
                End If

                .RTB1.SelectedText = "> Number of Target: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(4)), 2) & vbCrLf
                .RTB1.SelectedText = "> Logical Number: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(5)), 2) & vbCrLf

                ' Bit-rate codes 0, 1 and 2 map to 106, 212 and 424 kbps. Any other code prints no
                ' line.
                Select Case Recvbuff(6)
                    Case &H0
                        .RTB1.SelectedText = "> Bit Rate in Reception: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(6)), 2) _
                                            & "  (106 kbps)" & vbCrLf
                    Case &H1
                        .RTB1.SelectedText = "> Bit Rate in Reception: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(6)), 2) _
                                            & "  (212 kbps)" & vbCrLf
                    Case &H2
                        .RTB1.SelectedText = "> Bit Rate in Reception: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(6)), 2) _
                                            & "  (424 kbps)" & vbCrLf
                End Select

                Select Case Recvbuff(7)
                    Case &H0
                        .RTB1.SelectedText = "> Bit Rate in Transmission: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(7)), 2) _
                                          & "  (106 kbps)" & vbCrLf
                    Case &H1
                        .RTB1.SelectedText = "> Bit Rate in Transmission: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(7)), 2) _
                                          & "  (212 kbps)" & vbCrLf
                    Case &H2
                        .RTB1.SelectedText = "> Bit Rate in Transmission: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(7)), 2) _
                      & "  (424 kbps)" & vbCrLf
                End Select

                ' Modulation codes 0, 1, 2 and 0x10 are labelled. Codes 3 to 0xF fall into an
                ' empty case, and other values match no case, so neither prints anything.
                Select Case Recvbuff(8)
                    Case &H0
                        .RTB1.SelectedText = "> Modulation Type: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(8)), 2) _
                                          & "  (ISO14443 or Mifare)" & vbCrLf
                    Case &H1
                        .RTB1.SelectedText = "> Modulation Type: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(8)), 2) _
                                          & "  (Active Mode)" & vbCrLf
                    Case &H2
                        .RTB1.SelectedText = "> Modulation Type: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(8)), 2) _
                              & "  (Innovision Jewel tag)" & vbCrLf
                    Case &H10
                        .RTB1.SelectedText = "> Modulation Type: " & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(8)), 2) _
                                            & "  (FeliCa)" & vbCrLf
                    Case &H3 To &HF
                        '' Disabled
                End Select
            End With
        Else
            With frmMain
                .RTB1.SelectionColor = Color.Red
                .RTB1.SelectedText = "No tag is in the field" & vbCrLf
            End With
        End If

        With frmMain
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        '' Release PICC interface, and re-establish to access the Contactless slot.
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        ' This reconnect runs whether or not a tag was found, because only a failed GetStatus
        ' exits early.
        With frmConnect
            G_retCode = SCardConnect(hContext, .cmbReader.Text, conn, _
                        SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

            G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
            G_retCode = SCardConnect(hContext, .cmbReader.Text, SCARD_SHARE_SHARED, _
                    SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

        End With

    End Sub

    ''' <summary>
    ''' Opens the LED and buzzer form modally, with no direct reader traffic in this handler.
    ''' </summary>
    Private Sub bLEDbuzz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bLEDbuzz.Click
        frmLEDBuzzer.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same pattern as the antenna handlers, with GetpiccOP as the command.
    ''' </summary>
    Public Sub bGetOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bGetOP.Click
        'ACR122U Get PICC Operating Parameter

        With frmMain
            .RTB1.SelectionColor = Color.Blue
            .RTB1.SelectedText = vbCrLf & "ACR122U Get PICC Operating Parameter" & vbCrLf
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        '' First disconnect the card.
        '' Then reconnect to access the PICC interface, since the reader
        '' pll off if connected via SCARD_SHARE_DIRECT, and cannot be power up
        '' by issuing PC_to_RDR_IccPowerOn  (refer to API spec Section 2.6)
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        With frmConnect
            G_retCode = SCardConnect(hContext, .cmbReader.Text, SCARD_SHARE_DIRECT, _
                0, hCard, Protocol)

        End With

        ' Success is judged only from G_retCode after GetpiccOP returns, and no reply bytes are
        ' decoded here.
        Call GetpiccOP()

        If G_retCode <> SCARD_S_SUCCESS Then
            Exit Sub
        End If

        ' On failure this message is skipped and so is the reconnection, which leaves hCard on the
        ' direct-mode connection.
        With frmMain
            .RTB1.SelectionColor = Color.Black
            .RTB1.SelectedText = "Get PICC Operating Parameter Success" & vbCrLf
            .RTB1.Select(.RTB1.Text.Length, 0)
            .RTB1.ScrollToCaret()
        End With

        '' Release PICC interface, and re-establish to access the Contactless slot.
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        With frmConnect
            G_retCode = SCardConnect(hContext, .cmbReader.Text, conn, _
                        SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

            G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
            G_retCode = SCardConnect(hContext, .cmbReader.Text, SCARD_SHARE_SHARED, _
                    SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

        End With

    End Sub

    ''' <summary>
    ''' Opens the operating-parameter editor modally and leaves all reader traffic to that form.
    ''' </summary>
    Private Sub bSetOP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSetOP.Click
        frmSetOP.ShowDialog()
    End Sub

End Class
