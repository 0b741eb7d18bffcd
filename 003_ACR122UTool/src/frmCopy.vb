''' <summary>
''' Dialog that copies one card block to another: the user types a source and a target block as two
''' hex digits each, and OK passes them to CopyValueBlock and logs the outcome to frmMain.RTB1.
''' Keystrokes go through KeyVerify. Once a box holds two characters, focus moves from source to
''' target to OK. Success is judged from the first two bytes of Recvbuff after the call. Both
''' buttons hide the form rather than close it.
''' </summary>
Public Class frmCopy
    Dim G_Cancel As Boolean

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Copy Block Cancelled...." & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0) : frmMain.RTB1.ScrollToCaret()
        G_Cancel = True                        'YES/NO IF CANCEL THEN EXIT
        Me.Hide()
    End Sub

    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click
        Dim SourceBlock, TargetBlock As Byte
        ' Right("00" & text, 2) left-pads to two characters: "5" becomes "05", "" becomes "00",
        ' and "1A" stays "1A".
        txtSource.Text = Microsoft.VisualBasic.Right("00" & txtSource.Text, 2)
        txtTarget.Text = Microsoft.VisualBasic.Right("00" & txtTarget.Text, 2)
        ' The text is parsed as hex, so "1A" gives 26 and "05" gives 5.
        SourceBlock = CByte("&H" & txtSource.Text)
        TargetBlock = CByte("&H" & txtTarget.Text)
        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Copy Block" & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0) : frmMain.RTB1.ScrollToCaret()
        CopyValueBlock(SourceBlock, TargetBlock)             'Copy VALUE Block
        ' Status bytes 90 00 mean success. Any other pair is turned into a message by ErrorDef.
        If Recvbuff(0) = &H90 And Recvbuff(1) = &H0 Then
            frmMain.RTB1.SelectionColor = Color.Black
            frmMain.RTB1.SelectedText = "Copy From Block " & Microsoft.VisualBasic.Right("00" & Hex(SourceBlock), 2)
            frmMain.RTB1.SelectedText = " To " & Microsoft.VisualBasic.Right("00" & Hex(TargetBlock), 2) & vbCrLf
            frmMain.RTB1.SelectedText = "Copy Block Success" & vbCrLf
        Else
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = ErrorDef(Recvbuff(0), Recvbuff(1)) & vbCrLf
            ' The failure path returns early and skips the scroll-to-end step below.
            Me.Hide()
            Exit Sub
        End If
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0) : frmMain.RTB1.ScrollToCaret()
        Me.Hide()
    End Sub

    Private Sub txtSource_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSource.KeyPress
        e.Handled = KeyVerify(Asc(e.KeyChar))
        ' A third key pressed on a full box clears it, so that key starts a new entry. Codes 8
        ' (Backspace), 7 and 13 (Enter) leave the text as it is.
        If Len(txtSource.Text) = 2 And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 7 And Asc(e.KeyChar) <> 13 Then
            txtSource.Text = ""
        End If
    End Sub

    Private Sub txtSource_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSource.KeyUp
        ' Checked on KeyUp, after the key has reached the text, so the second digit moves focus
        ' on.
        If Len(txtSource.Text) = 2 Then
            txtTarget.Focus()
        End If
    End Sub

    Private Sub txtSource_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSource.LostFocus
        txtSource.Text = Microsoft.VisualBasic.Right("00" & txtSource.Text, 2)
    End Sub

    Private Sub txtTarget_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTarget.KeyPress
        e.Handled = KeyVerify(Asc(e.KeyChar))
        If Len(txtTarget.Text) = 2 And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 7 And Asc(e.KeyChar) <> 13 Then
            txtTarget.Text = ""
        End If
    End Sub

    Private Sub txtTarget_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTarget.KeyUp
        If Len(txtTarget.Text) = 2 Then
            bOk.Focus()
        End If
    End Sub

    Private Sub txtTarget_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTarget.LostFocus
        txtTarget.Text = Microsoft.VisualBasic.Right("00" & txtTarget.Text, 2)
    End Sub

    Private Sub frmCopy_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Load fires only before the first show. Hide keeps the form alive, so later shows keep
        ' the last values, which the LostFocus handlers pad.
        txtSource.Text = ""
        txtTarget.Text = ""
    End Sub

End Class
