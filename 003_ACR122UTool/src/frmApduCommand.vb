''' <summary>
''' Form for sending a raw APDU, typed as hex, to the card and logging the exchange in frmMain's
''' RTB1. bSend_Click fills the shared ACR122UGlobalVar send buffer and lengths, then calls
''' frmMain.ClearBuffers and SendBuff_String. It passes the stored hCard and Protocol to
''' SCardTransmit. A failed call is shown in red in the log and status label; a successful one
''' writes the response as spaced hex to both the log and tDataout. Close hides the form instead of
''' disposing it, and Load blanks the text boxes and status label.
''' </summary>
Public Class frmApduCommand

    Dim G_Close As Boolean

    Private Sub bClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bClose.Click
        G_Close = True
        Me.Hide()
    End Sub

    Private Sub tDatain_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tDatain.KeyPress
        ' The key press is discarded whenever KeyVerify returns True for the character code.
        e.Handled = ACR122UGlobalVar.KeyVerify(Asc(e.KeyChar))
    End Sub

    Private Sub bSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSend.Click
        Dim i As Integer
        Dim s_tmp As String
        Dim Read_Data As String

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U APDU Command" & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        Read_Data = Me.tDatain.Text
        'clear the data buffer
        frmMain.ClearBuffers()
        ' Each pass parses one pair of hex digits, so "FFCA0000" gives four bytes; an odd last digit
        ' is dropped, and an empty box skips the loop and sends zero bytes.
        For i = 0 To Len(Me.tDatain.Text) \ 2 - 1
            ACR122UGlobalVar.Sendbuff(i) = CByte(Integer.Parse(Mid(Read_Data, i * 2 + 1, 2), Globalization.NumberStyles.HexNumber))
        Next i
        ACR122UGlobalVar.SendLen = Len(Me.tDatain.Text) \ 2
        ACR122UGlobalVar.RecvLen = &HFF

        frmMain.SendBuff_String()
        ACR122UGlobalVar.ioRequest.dwProtocol = ACR122UGlobalVar.Protocol
        ACR122UGlobalVar.ioRequest.cbPciLength = Len(ACR122UGlobalVar.ioRequest)
        ' This value is the receive buffer's capacity, 262 bytes; SCardTransmit replaces it with
        ' the number of bytes actually returned, which the display loop below relies on.
        ACR122UGlobalVar.RecvLen = &H106
        ACR122UGlobalVar.G_retCode = ModWinsCard.SCardTransmit(ACR122UGlobalVar.hCard, ACR122UGlobalVar.ioRequest, ACR122UGlobalVar.Sendbuff(0), ACR122UGlobalVar.SendLen, ACR122UGlobalVar.ioRequest, ACR122UGlobalVar.Recvbuff(0), ACR122UGlobalVar.RecvLen)
        If ACR122UGlobalVar.G_retCode <> ModWinsCard.SCARD_S_SUCCESS Then
            'Display the Error Message
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = ModWinsCard.GetScardErrMsg(ACR122UGlobalVar.G_retCode) & vbCrLf
            frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
            frmMain.RTB1.ScrollToCaret()
            With ToolStripStatusLabel1
                .ForeColor = Color.Red
                .Text = ModWinsCard.GetScardErrMsg(ACR122UGlobalVar.G_retCode)
            End With
            ' Returning here skips the display, so tDataout keeps its previous text after a failed
            ' send.
            Exit Sub
        End If

        s_tmp = ""
        'Display the Receive Buffer
        For i = 0 To ACR122UGlobalVar.RecvLen - 1
            ' Each byte is padded to two hex digits, so a response of 144 and 0 prints as "90 00
            ' ".
            s_tmp = s_tmp & Strings.Right("00" & Hex(ACR122UGlobalVar.Recvbuff(i)), 2) & " "
        Next i
        frmMain.RTB1.SelectionColor = Color.Black
        frmMain.RTB1.SelectedText = "> " & s_tmp & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        Me.tDataout.Text = s_tmp
    End Sub

    Private Sub frmApduCommand_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.tDatain.Text = ""
        Me.ToolStripStatusLabel1.Text = ""
        Me.tDataout.Text = ""
    End Sub

End Class
