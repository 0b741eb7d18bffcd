''' <summary>
''' Reads the reader's PICC operating parameter byte into paired radio buttons when the form loads,
''' and writes a byte rebuilt from those buttons when Apply is clicked. Both paths use the shared
''' global card handle. They reconnect it in direct share mode with no protocol so an escape control
''' command can reach the reader, then cycle it back through the `conn` mode to shared T0/T1 access.
''' The byte packs eight flags, one per bit, and the load-time decoding and SetPICCOP use the same
''' bit-to-button mapping. Progress, values and errors are written to the main form's log box in
''' colour.
''' </summary>
Public Class frmSetOP


    ''' <summary>
    ''' Builds the byte by adding the weight of each checked enable button. The weights are distinct
    ''' powers of two, so the sum equals a bitwise OR. Example: Type A, FeliCa 212 and auto-poll
    ''' give 1+8+128 = 137 (&amp;H89); all eight give 255, which still fits a Byte.
    ''' </summary>
    Private Function SetPICCOP() As Byte
        Dim PICCOP As Byte
        PICCOP = 0
        If rbTypeAdetect.Checked = True Then PICCOP = PICCOP + 1
        If rbTypeBdetect.Checked = True Then PICCOP = PICCOP + 2
        If rbTopazdetect.Checked = True Then PICCOP = PICCOP + 4
        If rbFelica212detect.Checked = True Then PICCOP = PICCOP + 8
        If rbFelica424detect.Checked = True Then PICCOP = PICCOP + 16
        If rb250.Checked = True Then PICCOP = PICCOP + 32
        If rbATSEnable.Checked = True Then PICCOP = PICCOP + 64
        If rbAutoPollEnable.Checked = True Then PICCOP = PICCOP + 128

        SetPICCOP = PICCOP
    End Function


    Private Sub bApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bApply.Click
        Dim PICCOP As Byte

        frmMain.RTB1.SelectionColor() = Color.Blue
        frmMain.RTB1.SelectedText = vbNewLine & "ACR122U Set PICC Operating Parameter" & vbNewLine
        ' Moves the caret to the end and scrolls, so the next SelectedText appends after this
        ' header.
        frmMain.RTB1.Select(Len(frmMain.RTB1.Text), 0)
        frmMain.RTB1.ScrollToCaret()

        '---first disconnect from the card---
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        '---then reconnect to it---
        G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, SCARD_SHARE_DIRECT, 0, hCard, Protocol)

        ' The byte comes from the current radio button state, which Load filled from the reader,
        ' so untouched pairs are written back unchanged.
        PICCOP = SetPICCOP()
        ACR122UReader.SetpiccOP(PICCOP)

        ' On failure the form hides; the reconnects below run either way, so the handle leaves
        ' DIRECT mode.
        If G_retCode <> SCARD_S_SUCCESS Then
            frmMain.RTB1.SelectionColor() = Color.Red
            frmMain.RTB1.SelectedText = GetScardErrMsg(G_retCode) + vbNewLine
            frmMain.RTB1.Select(Len(frmMain.RTB1.Text), 0)
            frmMain.RTB1.ScrollToCaret()
            Me.Hide()
        Else
            frmMain.RTB1.SelectionColor() = Color.Black
            ' Prefixes "00" to the hex text of the first received byte and keeps the last two
            ' characters, so 5 prints as "05" and 137 as "89".
            frmMain.RTB1.SelectedText = "Value: " + (Microsoft.VisualBasic.Right(("00" + Hex(Recvbuff(0))), 2) + vbNewLine)
            frmMain.RTB1.SelectedText = "Set PICC Operating Parameter Success" + vbNewLine
            Me.Hide()
        End If

        '---first disconnect from the card---
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        '---then reconnect to the card---
        G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, conn, SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

        '---first disconnect from the card---
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        '---then reconnect to the card now with SHARED access---
        G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, SCARD_SHARE_SHARED, SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)
    End Sub

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        ' Only hides the form; the handle stays in whatever mode Load left it.
        Me.Hide()
    End Sub


    Private Sub frmSetOP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '---first disconnect from the card---
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        '---then reconnect to it---
        G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, SCARD_SHARE_DIRECT, 0, hCard, Protocol)

        ' Clears the shared buffers before building the five-byte escape command; RecvLen of 1
        ' takes back just the parameter byte.
        frmMain.ClearBuffers()
        '---GET_DATA---
        Sendbuff(0) = &HFF
        Sendbuff(1) = 0
        Sendbuff(2) = &H50
        Sendbuff(3) = 0
        Sendbuff(4) = 0
        SendLen = 5
        RecvLen = 1
        '---Transmit APDU successfully ---
        G_retCode = SCardControl(hCard, IOCTL_CCID_ESCAPE, Sendbuff(0), SendLen, Recvbuff(0), RecvLen, nBytesRet)
        If G_retCode <> SCARD_S_SUCCESS Then
            ' This early exit skips the reconnects at the end, so the handle stays in direct mode
            ' and the radio buttons keep their earlier state.
            Exit Sub
        Else
            '---ISO 14443 TYPE A---
            If Recvbuff(0) And 1 Then
                rbTypeAdetect.Checked = True
            Else
                rbTypeAskip.Checked = True
            End If

            '---ISO 14443 TYPE B---
            If Recvbuff(0) And 2 Then
                rbTypeBdetect.Checked = True
            Else
                rbTypeBskip.Checked = True
            End If

            '---TOPAZ---
            If Recvbuff(0) And 4 Then
                rbTopazdetect.Checked = True
            Else
                rbTopazskip.Checked = True
            End If

            '---FELICA 212---
            If Recvbuff(0) And 8 Then
                rbFelica212detect.Checked = True
            Else
                rbFelica212skip.Checked = True
            End If

            '---FELICA 424---
            If Recvbuff(0) And 16 Then
                rbFelica424detect.Checked = True
            Else
                rbFelica424skip.Checked = True
            End If

            ' Each If tests one bit of the reply, and a nonzero And result counts as True. The
            ' test checks either the pair's enable button or its partner. Example: a reply of &H83
            ' checks Type A, Type B and auto-poll enable, and the skip or disable partner of every
            ' other pair.
            If Recvbuff(0) And 32 Then
                rb250.Checked = True
            Else
                rb500.Checked = True
            End If

            If Recvbuff(0) And 64 Then
                rbATSEnable.Checked = True
            Else
                rbATSDisable.Checked = True
            End If

            If Recvbuff(0) And 128 Then
                rbAutoPollEnable.Checked = True
            Else
                rbAutoPollDisable.Checked = True
            End If
        End If
        '---first disconnect from the card---
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        '---then reconnect to the card---
        G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, conn, SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

        '---first disconnect from the card---
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        '---then reconnect to the card now with SHARED access---
        G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, SCARD_SHARE_SHARED, SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

    End Sub
End Class
