''' <summary>
''' Sends the hex text typed into tDatain to the reader as a CCID escape command through
''' SCardControl, logs the exchange in frmMain.RTB1 and shows the reply in tDataout. The send
''' handler works on shared globals (hCard, hContext, Sendbuff, Recvbuff, SendLen, RecvLen,
''' G_retCode) and the reader named in frmConnect.cmbReader. It reconnects hCard in direct mode
''' before sending, and after a successful reply it reconnects again so hCard ends on a direct-mode
''' handle.
''' </summary>
Public Class frmDirectCommand

#Region "Declaration"

    Dim G_Close As Boolean

#End Region

    Private Sub bClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bClose.Click

        G_Close = True
        ' Hiding rather than closing keeps the form and its text boxes for the next time it is
        ' shown.
        Me.Hide()

    End Sub

    Private Sub tDatain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tDatain.KeyPress

        ' The key is discarded whenever KeyVerify returns True for its character code.
        e.Handled = ACR122UGlobalVar.KeyVerify(Asc(e.KeyChar))

    End Sub

    Private Sub bSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSend.Click

        Dim DataIn As String
        Dim DataOut As String
        Dim ctr As Integer
        'Reset Smart card
        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Direct Command" & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        'reconnect with direct mode
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        ' Direct sharing lets SCardControl reach the reader itself, which the escape command
        ' needs.
        G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, SCARD_SHARE_DIRECT, _
        0, hCard, Protocol)

        DataIn = tDatain.Text

        'Clear Buffers
        frmMain.ClearBuffers()

        'Assign text data to sendbuff
        For ctr = 0 To (Len(tDatain.Text) \ 2) - 1
            ' Each two-character pair is read as one hex byte, so "FF00" gives Sendbuff(0) = &HFF
            ' and Sendbuff(1) = &H00.
            Sendbuff(ctr) = CByte(Integer.Parse(Mid(DataIn, (ctr * 2 + 1), 2), System.Globalization.NumberStyles.HexNumber))
        Next

        ' SendLen is half the character count, so 8 characters give 4 bytes; an odd last digit is
        ' dropped.
        SendLen = Len(tDatain.Text) \ 2
        ' RecvLen tells SCardControl how many reply bytes Recvbuff may take.
        RecvLen = 255
        frmMain.SendBuff_String()

        'Send to Reader CCID_ESCAPE
        G_retCode = SCardControl(hCard, IOCTL_CCID_ESCAPE, Sendbuff(0), _
                            SendLen, Recvbuff(0), RecvLen, nBytesRet)

        If G_retCode <> SCARD_S_SUCCESS Then
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = GetScardErrMsg(G_retCode) & vbCrLf
            frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
            frmMain.RTB1.ScrollToCaret()
            Me.tError.Text = GetScardErrMsg(G_retCode)
            ' Leaving here skips the later reconnects, so hCard stays on the direct connection and
            ' tDataout keeps its earlier text.
            Exit Sub
        End If

        DataOut = ""
        'get data from RecvBuff: the nBytesRet bytes that the reader returned
        For ctr = 0 To nBytesRet - 1
            ' Hex drops leading zeros, so padding and keeping the right two characters turns 5
            ' into "05".
            DataOut = DataOut & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(ctr)), 2) & " "
        Next
        frmMain.RTB1.SelectionColor = Color.Black
        frmMain.RTB1.SelectedText = "> " & DataOut & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        'Display data in Data out textbox
        Me.tDataout.Text = DataOut

        'Reset reader
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        ' This connect is undone at once below, and the final connect leaves hCard in direct mode
        ' with an undefined protocol.
        G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, conn, _
        SCARD_PROTOCOL_T0 Or _
        SCARD_PROTOCOL_T1, _
        hCard, Protocol)

        'Disconnect connection with tag
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)

        'reset card
        G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, _
                                SCARD_SHARE_DIRECT, _
                                SCARD_PROTOCOL_UNDEFINED, _
                                hCard, Protocol)
    End Sub

    Private Sub frmDirectCommand_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.tDatain.Text = ""
        Me.tError.Text = ""
        Me.tDataout.Text = ""
    End Sub

End Class
