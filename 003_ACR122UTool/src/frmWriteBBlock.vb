''' <summary>
''' Collects a block number, a byte count and data, passes them to WriteBinaryBlocks, and logs the
''' result to frmMain.RTB1 in blue, black or red. The load and radio-button handlers set wType (1
''' for hex, 2 for ASCII) and size txtdata.MaxLength from txtNumWrite. bOk_Click then uses that size
''' to require data of full length. Both buttons hide the form rather than close it, so field values
''' persist between showings.
''' </summary>
Public Class frmWriteBBlock

    Dim G_Cancel As Boolean

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        frmMain.RTB1.SelectionColor = System.Drawing.Color.Blue
        frmMain.RTB1.SelectedText = vbNewLine & "ACR122U Write Binary Block Cancelled...." & vbNewLine
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        G_Cancel = True
        Me.Hide()
    End Sub


    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click

        Dim DirectTx(0 To 15) As Byte, NoWrite As Byte, WrData As String
        Dim ResultCode1 As Byte, ResultCode2 As Byte

        ' Left-pads to two characters, so "5" becomes "05" and "123" keeps only "23".
        txtblockNo.Text = Microsoft.VisualBasic.Right("00" + txtblockNo.Text, 2)
        txtNumWrite.Text = Microsoft.VisualBasic.Right("00" + txtNumWrite.Text, 2)

        ' The data must fill MaxLength exactly; for example, 8 bytes in hex mode need 16
        ' characters. Otherwise focus returns to the box and nothing is sent.
        If txtdata.MaxLength <> Len(txtdata.Text) Then
            txtdata.Focus()
            Return
        End If

        ' The block number is parsed as hex, so "10" selects block 16, while the byte count is
        ' parsed as decimal.
        BlockNo = CType("&H" & txtblockNo.Text, Byte)
        NoWrite = CByte(CInt(txtNumWrite.Text))


        WrData = txtdata.Text
        If NoWrite <> Len(WrData) Then
            txtdata.Focus()
        End If

        frmMain.RTB1.SelectionColor = System.Drawing.Color.Blue
        frmMain.RTB1.SelectedText = vbNewLine & "ACR122U Write Binary Block" & vbNewLine
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        WriteBinaryBlocks(BlockNo, NoWrite, WrData, wType)

        ' The reply's first two bytes are treated as an ISO 7816 status word, where 90 00 means
        ' success.
        ResultCode1 = Recvbuff(0)
        ResultCode2 = Recvbuff(1)

        If ResultCode1 = &H90 And ResultCode2 = &H0 Then
            frmMain.RTB1.SelectionColor = System.Drawing.Color.Black
            frmMain.RTB1.SelectedText = "< Start Block " & Microsoft.VisualBasic.Right("00" + Hex(BlockNo), 2) & vbNewLine
            frmMain.RTB1.SelectedText = "< Number of Bytes to Write: " & txtNumWrite.Text & vbLf
            frmMain.RTB1.SelectedText = "<< Data: " & WrData & vbNewLine
            frmMain.RTB1.SelectedText = "Write Binary Block Success" & vbNewLine
        Else
            frmMain.RTB1.SelectionColor = System.Drawing.Color.Red
            ' Any other status is turned into text by ErrorDef, and the form hides before the log
            ' is scrolled.
            frmMain.RTB1.SelectedText = ErrorDef(Recvbuff(0), Recvbuff(1)) & vbNewLine
            Me.Hide()
            Return
        End If

        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        Me.Hide()
    End Sub


    Private Sub txtblockNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtblockNo.KeyPress


        ' KeyVerify's result decides whether the keystroke is discarded.
        e.Handled = KeyVerify(Asc(e.KeyChar))
        ' Once two characters are present, any key other than codes 8, 7 and 13 clears the box, so
        ' the typed key starts a new number.
        If Len(txtblockNo.Text) = 2 And (Asc(e.KeyChar) <> 8) And (Asc(e.KeyChar) <> 7) And (Asc(e.KeyChar) <> 13) Then
            txtblockNo.Text = ""
        End If

    End Sub

    Private Sub txtblockNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtblockNo.KeyUp
        ' After two digits, focus moves automatically to the data box.
        If Len(txtblockNo.Text) = 2 Then
            txtdata.Focus()
        End If
    End Sub

    Private Sub frmWriteBBlock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' PerformClick runs rbHex_Click, which sets casing, wType and MaxLength for hex entry.
        rbHex.PerformClick()
        rbHex.Checked = True
        wType = 1

        'TextBox data length and text value based on Number of Bytes to Write
        'to avoid excessive character inserted on textbox.text
        'ex. if number of bytes to write is 8 then length of data should be
        ' 16 in hex or 8 in ASCII
        'then value of length of data is x 2 (e.g. 8 * 2)
        txtdata.MaxLength = CInt(Mid(txtNumWrite.Text, 1, 3)) * 2
        ' The text is cleared because a hidden form keeps data from its previous showing.
        txtdata.Text = ""

    End Sub

    Private Sub rbASC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbASC.Click
        txtdata.CharacterCasing = CharacterCasing.Normal
        wType = 2
        txtdata.Text = ""
        txtdata.Focus()
        ' In ASCII mode one character is one byte, so "08" allows 8 characters.
        txtdata.MaxLength = CInt(Mid(txtNumWrite.Text, 1, 3))
    End Sub

    Private Sub rbHex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbHex.Click
        txtdata.CharacterCasing = CharacterCasing.Upper
        wType = 1
        txtdata.Text = ""
        txtdata.Focus()
        txtdata.MaxLength = CInt(Mid(txtNumWrite.Text, 1, 3)) * 2
    End Sub

    Private Sub txtdata_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtdata.KeyDown

        ' Keys are filtered only in hex mode, where top-row digits without Shift, A–F, keypad
        ' digits and backspace pass. ASCII mode accepts any key.
        If rbHex.Checked = True Then
            If e.KeyValue >= 48 And e.KeyValue <= 57 And Not e.Shift Then
                e.SuppressKeyPress = False
            ElseIf e.KeyValue >= 65 And e.KeyValue <= 70 Then
                e.SuppressKeyPress = False
            ElseIf e.KeyValue >= 96 And e.KeyValue <= 105 Then
                e.SuppressKeyPress = False
            ElseIf e.KeyValue = 8 Then
                e.SuppressKeyPress = False
            Else
                e.SuppressKeyPress = True
            End If
        End If

    End Sub
End Class
