''' <summary>
''' Loads a six-byte key into the reader's key slot 00 or 01, the slots that frmAuth authenticates
''' with.
''' </summary>
Public Class frmLoadAuth
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbKeyNum As New ComboBox()
    Friend WithEvents txtKey As New TextBox()
    Friend WithEvents bOk As New Button()
    Friend WithEvents bCancel As New Button()

    Public Sub New()
        Text = "  Load Authentication Keys"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(260, 110)
        Dim lblSlot As New Label() With {.Text = "Key Number", .Left = 12, .Top = 15, .Width = 90}
        Dim lblKey As New Label() With {.Text = "Key (6 bytes hex)", .Left = 12, .Top = 45, .Width = 100}
        cmbKeyNum.SetBounds(120, 12, 60, 21)
        cmbKeyNum.DropDownStyle = ComboBoxStyle.DropDownList
        ' bOk_Click sends SelectedIndex as the key-number byte, so the item order must stay "00"
        ' then "01" to mean slots 0 and 1.
        cmbKeyNum.Items.AddRange(New Object() {"00", "01"})
        cmbKeyNum.SelectedIndex = 0
        txtKey.SetBounds(120, 42, 128, 21)
        ' Twelve hex digits are exactly six key bytes; bOk_Click rejects any other length, and
        ' forced upper case keeps entries uniform.
        txtKey.MaxLength = 12
        txtKey.CharacterCasing = CharacterCasing.Upper
        txtKey.Text = "FFFFFFFFFFFF"
        bOk.SetBounds(92, 77, 75, 23)
        bOk.Text = "OK"
        bCancel.SetBounds(173, 77, 75, 23)
        bCancel.Text = "Cancel"
        Controls.AddRange(New Control() {lblSlot, lblKey, cmbKeyNum, txtKey, bOk, bCancel})
    End Sub

    Private Sub txtKey_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtKey.KeyPress
        ' Whatever KeyVerify returns becomes e.Handled, so a True result swallows the keystroke
        ' before it reaches the box.
        e.Handled = KeyVerify(Asc(e.KeyChar))
    End Sub

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        ' Hide keeps this instance and its typed key for the next time the form is shown.
        Me.Hide()
    End Sub

    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click
        ' A short key would leave Mid returning partial pairs, so focus goes back to the box and
        ' nothing is sent.
        If Len(txtKey.Text) <> 12 Then
            txtKey.Focus()
            Exit Sub
        End If

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Load Authentication Keys" & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)

        ' The key fills offsets 5 to 10, after FF 82 00, the slot and the length 6; for example,
        ' "FFFFFFFFFFFF" gives six &HFF bytes, with pair i read from characters 2i+1 and 2i+2.
        Dim command() As Byte = {&HFF, &H82, &H0, CByte(cmbKeyNum.SelectedIndex), &H6, 0, 0, 0, 0, 0, 0}
        For i As Integer = 0 To 5
            command(5 + i) = CByte("&H" & Mid(txtKey.Text, i * 2 + 1, 2))
        Next
        ' The reply length of 2 leaves room for just the status word, where 90 00 means the key
        ' was stored.
        ACR122UMifareCard.Send(2, command)

        ' When the PC/SC call itself fails, nothing is logged here beyond what Transmit writes.
        If G_retCode = SCARD_S_SUCCESS Then
            If Recvbuff(0) = &H90 And Recvbuff(1) = &H0 Then
                frmMain.RTB1.SelectionColor = Color.Black
                frmMain.RTB1.SelectedText = "Load Authentication Keys Success" & vbCrLf
            Else
                frmMain.RTB1.SelectionColor = Color.Red
                frmMain.RTB1.SelectedText = ErrorDef(Recvbuff(0), Recvbuff(1)) & vbCrLf
            End If
        End If
        ' Moving the caret to the end makes the next SelectedText append below, and scrolling
        ' keeps the newest line in view.
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        Me.Hide()
    End Sub
End Class
