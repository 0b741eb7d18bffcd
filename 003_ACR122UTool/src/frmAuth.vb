Public Class frmAuth
    Private G_Cancel As Boolean

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        ' Logs the cancellation to the main form's log, then moves the caret to the end and
        ' scrolls so the newest line is visible.
        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Authentication Cancelled...." & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        G_Cancel = True
        Me.Hide()

    End Sub

    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click
        Dim KeyType As Byte



        ' Left-pads to two characters and keeps only the last two: "5" becomes "05", empty becomes
        ' "00", and "123" becomes "23".
        txtblockNo.Text = Microsoft.VisualBasic.Right("00" & txtblockNo.Text, 2)


        '-------------do Block Number set to Global variable
        BlockNo = "&H" & txtblockNo.Text
        frmReadBlock.txtblockNo.Text = Microsoft.VisualBasic.Right("00" & Hex(BlockNo), 2)
        frmWriteBBlock.txtblockNo.Text = Microsoft.VisualBasic.Right("00" & Hex(BlockNo), 2)

        '-----------------do Key Type Set to Global variable
        If cmbKeyType.SelectedIndex = 0 Then
            KeyType = KEYTYPES.ACR122_AUTHENTICATE_TYPE_A
        Else
            KeyType = KEYTYPES.ACR122_AUTHENTICATE_TYPE_B
        End If

        '---------------do Key No Set to Global Variable
        If (cmbKeyNum.SelectedItem = "00") Then
            ' Only the item "00" gives key number 0, and every other selection gives 1.
            KeyNo = 0
        Else
            KeyNo = 1
        End If

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Authentication" & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()


        '--------------------------------------------------------Mifare 1k/4k Blocks Authentication Command
        Authentication(BlockNo, KeyType, KeyNo)

        ' A status of 90 00 means success, and any other pair is turned into text by ErrorDef.
        If Recvbuff(0) = &H90 And Recvbuff(1) = &H0 Then
            frmMain.RTB1.SelectionColor = Color.Black
            ' Reports the block byte at index 7 of the command that was sent, not the text box
            ' value.
            frmMain.RTB1.SelectedText = "< Block: " & Microsoft.VisualBasic.Right("00" & Hex(Sendbuff(7)), 2) & "    "
            frmMain.RTB1.SelectedText = "< Key Number: " & Microsoft.VisualBasic.Right("00" & Hex(KeyNo), 2) & "    "
            frmMain.RTB1.SelectedText = "< Key Type: " & cmbKeyType.SelectedItem & vbCr & vbLf
            frmMain.RTB1.SelectedText = "Authentication Success" & vbCrLf
        Else
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = ErrorDef(Recvbuff(0), Recvbuff(1)) & vbCrLf
        End If

        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        Me.Hide()


    End Sub

    Private Sub frmAuth_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbKeyType.SelectedIndex = 0
        cmbKeyNum.SelectedIndex = 0

        txtblockNo.Text = ""


    End Sub

    Private Sub txtblockNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtblockNo.KeyPress
        ' KeyVerify decides whether the typed character is rejected.
        e.Handled = KeyVerify(Asc(e.KeyChar))

        ' If the box already holds two characters and the key is not Backspace (8), 7 or Enter
        ' (13), the box is cleared so the new character starts a fresh value.
        If Len(txtblockNo.Text) = 2 And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 7 And Asc(e.KeyChar) <> 13 Then
            txtblockNo.Text = ""
        End If

    End Sub

    Private Sub txtblockNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtblockNo.KeyUp
        If Len(txtblockNo.Text) = 2 Then
            bOk.Focus()
        End If

    End Sub
End Class
