''' <summary>
''' Dialog that decrements a value block on a card through the ACR122U reader. The block number is
''' typed as two hex digits and the amount as up to nine decimal digits. OK pads the block number,
''' calls WriteValueBlock with the decrement operation, then checks the two status bytes left in
''' Recvbuff and logs either success or the ErrorDef text to frmMain.RTB1. Cancel logs a message and
''' sets G_Cancel. Both buttons hide the form instead of closing it.
''' </summary>
Public Class frmDec

    Dim G_Cancel As Boolean
    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click
        ' Pads on the left to two hex digits, so "5" becomes "05" and parses as &H05 = 5, while
        ' "1A" gives 26.
        txtblockNo.Text = Strings.Right("00" & txtblockNo.Text, 2)
        BlockNo = CByte("&H" & txtblockNo.Text)
        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Decrement Value Block" & vbCrLf
        ' Moves the caret to the end so the log scrolls to show the newest line.
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        WriteValueBlock(BlockNo, VB_OP.ACR122_DECREMENT_VB, txtVal.Text)
        ' Status bytes 90 00 mean the reader accepted the operation; any other pair is turned into
        ' text by ErrorDef.
        If Recvbuff(0) = &H90 And Recvbuff(1) = &H0 Then
            '---update display frame---
            frmMain.RTB1.SelectionColor = Color.Black
            If pili = 0 Then
                frmMain.RTB1.SelectedText = "Decrement Value by: " & txtVal.Text & vbCrLf
            Else
                frmMain.RTB1.SelectedText = "Decrement Value by: " & txtVal.Text & vbCrLf
            End If
            frmMain.RTB1.SelectedText = "Decrement Value Success" & vbCrLf
        Else
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = ErrorDef(Recvbuff(0), Recvbuff(1)) & vbCrLf
            ' On failure the form hides without the final scroll.
            Me.Hide()
            Exit Sub
        End If
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        Me.Hide()
    End Sub

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Decrement Value Cancelled...." & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        G_Cancel = True
        Me.Hide()
    End Sub

    Private Sub txtblockNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtblockNo.KeyPress
        e.Handled = KeyVerify(Asc(e.KeyChar))
        ' Once two digits are present, any key other than backspace (8), bell (7) or Enter (13)
        ' clears the box, so typing starts over.
        If (Len(txtblockNo.Text) = 2) And (Asc(e.KeyChar) <> 8) And (Asc(e.KeyChar) <> 7) And (Asc(e.KeyChar) <> 13) Then
            txtblockNo.Text = ""
        End If
    End Sub
    Private Sub txtblockNo_KeyUp(sender As Object, e As KeyEventArgs) Handles txtblockNo.KeyUp
        ' A complete two-digit block number moves focus to the amount.
        If Len(txtblockNo.Text) = 2 Then txtVal.Focus()

    End Sub
    Private Sub txtblockNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtblockNo.LostFocus
        txtblockNo.Text = Strings.Right("00" & txtblockNo.Text, 2)
    End Sub


    Private Sub txtVal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVal.KeyPress
        ' Only the digits 0-9 and backspace are passed through to the box.
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Then
            e.Handled = False
        Else
            e.Handled = True
        End If
        Dim TmpStr As String = ""
        ' Dashes are not counted, so "123-456789" counts as nine digits and a further key clears
        ' the box.
        TmpStr = Replace(txtVal.Text, "-", "")
        If (Len(TmpStr) = 9) And (Asc(e.KeyChar) <> 8) And (Asc(e.KeyChar) <> 7) And (Asc(e.KeyChar) <> 13) Then
            txtVal.Text = ""
            txtVal.MaxLength = 9
        End If
    End Sub

    Private Sub txtVal_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVal.KeyUp
        If e.KeyCode = Keys.ShiftKey Then Exit Sub
        Dim TmpStr As String = ""
        TmpStr = Replace(txtVal.Text, "-", "")
        ' Nine digits fill the amount, so focus jumps to OK.
        If Len(TmpStr) = 9 Then bOk.Focus()
    End Sub
    Private Sub txtVal_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVal.LostFocus
        ' An empty amount becomes 0 before it can be sent.
        If txtVal.Text = "" Then txtVal.Text = 0
    End Sub

    Private Sub frmDec_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtblockNo.Text = ""
        txtVal.Text = "0"
    End Sub

End Class
