''' <summary>
''' Dialog that collects a two-digit hex block number and a signed decimal value, passes them to
''' WriteValueBlock with the store operation, and logs the outcome to frmMain.RTB1. Key handlers
''' limit what can be typed and move focus forward: from the block box to the value box after two
''' characters, then to OK after eight digits. The minus sign can only be toggled with bSign.
''' Success is judged from the first two bytes of Recvbuff after the call. Both buttons hide the
''' form rather than closing it.
''' </summary>
Public Class frmWriteVal
    ''' <summary>
    ''' Set to True when the user cancels.
    ''' </summary>
    Dim G_Cancel As Boolean

    Private Sub bCancel_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles bCancel.Click

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Write Value Block Cancelled...." & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        G_Cancel = True
        Me.Hide()
    End Sub

    Private Sub bOk_Click(ByVal sender As System.Object, _
                          ByVal e As System.EventArgs) Handles bOk.Click

        ' Pads to two characters and reads them as hex, so "5" becomes "05" = 5 and "1A" = 26; for
        ' longer text only the last two characters count.
        txtblockNo.Text = Microsoft.VisualBasic.Right("00" & txtblockNo.Text, 2)
        BlockNo = CByte("&H" & txtblockNo.Text)

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Write Value Block" & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        Call WriteValueBlock(BlockNo, _
                             VB_OP.ACR122_STORE_VB, _
                             txtVal.Text)

        ' Status bytes 90 00 mean success; any other pair is turned into text by ErrorDef, shown
        ' in red, and the form hides before the final scroll.
        If (Recvbuff(0) = &H90) And (Recvbuff(1) = &H0) Then
            frmMain.RTB1.SelectionColor = Color.Black
            frmMain.RTB1.SelectedText = "Write to Block " & Microsoft.VisualBasic.Right("00" & Hex(BlockNo), 2) & " Success" & vbCrLf
            If pili = 0 Then
                frmMain.RTB1.SelectedText = "< " & "Value: " & txtVal.Text & vbCrLf
            Else
                frmMain.RTB1.SelectedText = "< " & "Value: " & txtVal.Text & vbCrLf
            End If
        Else
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = ErrorDef(Recvbuff(0), Recvbuff(1)) & vbCrLf
            Me.Hide()
            Exit Sub
        End If

        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        Me.Hide()

    End Sub

    Private Sub txtblockNo_KeyPress(ByVal sender As Object, _
                                    ByVal e As KeyPressEventArgs) Handles txtblockNo.KeyPress

        e.Handled = KeyVerify(Asc(e.KeyChar))
        ' A full two-character box is cleared on the next key other than codes 8, 7 or 13, so
        ' typing again starts a new number.
        If Len(txtblockNo.Text) = 2 And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 7 And Asc(e.KeyChar) <> 13 Then txtblockNo.Text = ""

    End Sub

    Private Sub txtblockNo_KeyUp(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtblockNo.KeyUp
        If Len(txtblockNo.Text) = 2 Then txtVal.Focus()
    End Sub

    Private Sub txtVal_KeyPress(ByVal sender As Object, _
                                ByVal e As KeyPressEventArgs) Handles txtVal.KeyPress

        ' Keys.D0 to Keys.D9 share the codes of the characters '0' to '9', so only digits and
        ' backspace get through; a typed minus is dropped.
        If (Asc(e.KeyChar) >= Keys.D0 And Asc(e.KeyChar) <= Keys.D9) Or _
            Asc(e.KeyChar) = Keys.Back Then
            e.Handled = False
        Else
            e.Handled = True
        End If
        Dim digits As String = ""
        digits = Replace(txtVal.Text, "-", "")
        ' The minus is removed before counting, so the eight-digit limit holds for both signs.
        If Len(digits) = 8 And Asc(e.KeyChar) <> Keys.Back And _
                          Asc(e.KeyChar) <> 7 And _
                          Asc(e.KeyChar) <> Keys.Enter Then

            txtVal.Text = ""
            txtVal.MaxLength = 8
        End If
        ' Keeps the caret after a leading minus, e.g. "-12" with the caret at 0 moves it to 1; a
        ' lone "-" is handled first because CLng cannot parse it.
        If txtVal.Text = "-" Or _
            txtVal.Text = "" Then
            txtVal.SelectionStart = 1
        ElseIf CLng(txtVal.Text) > 0 Then
            txtVal.SelectionStart = txtVal.SelectionStart
        ElseIf CLng(txtVal.Text) <= 0 And txtVal.SelectionStart = 0 Then
            txtVal.SelectionStart = 1
        End If

    End Sub

    Private Sub txtVal_KeyUp(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVal.KeyUp


        ' A Shift press alone should not move focus.
        If e.KeyCode = Keys.ShiftKey Then Exit Sub

        Dim digits As String = ""
        digits = Replace(txtVal.Text, "-", "")
        If Len(digits) = 8 Then bOk.Focus()

    End Sub

    Private Sub txtblockNo_LostFocus(ByVal sender As Object, _
                                     ByVal e As System.EventArgs) Handles txtblockNo.LostFocus

        txtblockNo.Text = Microsoft.VisualBasic.Right("00" & txtblockNo.Text, 2)

    End Sub

    Private Sub txtVal_LostFocus(ByVal sender As Object, _
                                 ByVal e As System.EventArgs) Handles txtVal.LostFocus

        ' An empty value becomes "0" so later CLng calls have a number to parse.
        If txtVal.Text = "" Then txtVal.Text = 0

    End Sub

    Private Sub bSign_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles bSign.Click

        ' An empty box becomes "00", which CLng reads as 0.
        If txtVal.Text = "" Then txtVal.Text = Microsoft.VisualBasic.Right("00" & txtVal.Text, 2)
        ' Positive values gain a minus and MaxLength 9 to fit eight digits plus the sign; zero or
        ' negative values lose the minus and return to 8.
        If CLng(txtVal.Text) > 0 Then
            txtVal.MaxLength = 9
            txtVal.Text = "-" & txtVal.Text
        Else
            txtVal.MaxLength = 8
            txtVal.Text = Replace(txtVal.Text, "-", "")
        End If

    End Sub

    Private Sub frmWriteVal_Load(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles MyBase.Load

        txtblockNo.Text = ""
        txtVal.Text = ""

    End Sub
End Class
