''' <summary>
''' Collects a hex block number and a decimal amount, sends an increment-value command through
''' WriteValueBlock, and logs the outcome in blue, black or red to the main form's RTB1 log. The key
''' handlers limit what can be typed and move focus along: two block digits jump to the value box,
''' and nine value digits jump to OK. The outcome is judged from the shared Recvbuff status bytes,
''' so they must hold the reply to this command. Both buttons hide the form rather than close it.
''' </summary>
Public Class frmInc
    Dim G_Cancel As Boolean

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Increment Value Cancelled...." & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        G_Cancel = True
        Me.Hide()
    End Sub

    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click

        ' Pads to exactly two characters, so "5" becomes "05" and CByte("&H05") gives 5, while
        ' "1A" gives 26.
        txtblockNo.Text = Microsoft.VisualBasic.Right("00" & txtblockNo.Text, 2)

        BlockNo = CByte("&H" & txtblockNo.Text)

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Increment Value Block" & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        Call WriteValueBlock(BlockNo, VB_OP.ACR122_INCREMENT_VB, txtVal.Text)


        ' On failure ErrorDef turns the two status bytes into a message, and the form hides before
        ' the log is scrolled to its end.
        If Recvbuff(0) = &H90 And Recvbuff(1) = &H0 Then  'Status Word (Check if Successful,SW1=0x90, SW2=0x00)
            frmMain.RTB1.SelectionColor = Color.Black ' wala nag error na code sa status

            If pili = 0 Then
                frmMain.RTB1.SelectedText = "Increment Value by: " & txtVal.Text & vbCrLf
            Else
                frmMain.RTB1.SelectedText = "Increment Value by: " & txtVal.Text & vbCrLf
            End If

            frmMain.RTB1.SelectedText = "Increment Value Success" & vbCrLf
        Else 'status Word failed (<>SUCCESS means there was ERROR Encounter)
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = ErrorDef(Recvbuff(0), Recvbuff(1)) & vbCrLf
            Me.Hide()
            Exit Sub
        End If

        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        Me.Hide()

    End Sub

    Private Sub txtblockNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtblockNo.KeyPress
        'This function will take care of the validity of the keys pressed
        e.Handled = KeyVerify(Asc(e.KeyChar))
        ' Once two characters are present, any key except codes 8, 7 and 13 clears the box, so the
        ' new key starts a fresh number.
        If Len(txtblockNo.Text) = 2 And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 7 And Asc(e.KeyChar) <> 13 Then     'The parameter is use to check if backspace was press-        
            txtblockNo.Text = ""
        End If
    End Sub

    Private Sub txtblockNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtblockNo.KeyUp
        If Len(txtblockNo.Text) = 2 Then txtVal.Focus()
    End Sub

    Private Sub txtVal_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVal.KeyPress

        ' And binds tighter than Or, so only digits 0 to 9 or backspace are let through.
        If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8 Then
            e.Handled = False
        Else
            e.Handled = True
        End If

        Dim digits As String = ""

        ' Hyphens are stripped before counting, so a minus sign does not count toward the
        ' nine-digit limit.
        digits = Replace(txtVal.Text, "-", "")
        If Len(digits) = 9 And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 7 And Asc(e.KeyChar) <> 13 Then
            txtVal.Text = ""
            txtVal.MaxLength = 9
        End If
    End Sub

    Private Sub txtVal_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtVal.KeyUp
        If e.KeyCode = Keys.ShiftKey Then
            Exit Sub
        End If

        Dim digits As String = ""

        digits = Replace(txtVal.Text, "-", "")
        If Len(digits) = 9 Then bOk.Focus()

    End Sub

    Private Sub txtblockNo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtblockNo.LostFocus
        txtblockNo.Text = Microsoft.VisualBasic.Right("00" & txtblockNo.Text, 2)
    End Sub

    Private Sub txtVal_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVal.LostFocus
        ' An empty amount becomes 0, so the command never receives an empty string.
        If txtVal.Text = "" Then txtVal.Text = 0
    End Sub

    Private Sub frmInc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtblockNo.Text = ""
        txtVal.Text = "0"
    End Sub

End Class
