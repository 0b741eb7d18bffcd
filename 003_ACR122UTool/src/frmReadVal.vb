''' <summary>
''' Reads a value block from the reader at a two-digit hex block number and writes progress, the
''' decoded value or an error to frmMain's RTB1 log. Every exit path hides the form rather than
''' closing it, and each key press is filtered through KeyVerify before it reaches the text box.
''' </summary>
Public Class frmReadVal

    Dim G_Cancel As Boolean

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbNewLine & "ACR122U Read Value Block Cancelled...." & vbNewLine
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0) : frmMain.RTB1.ScrollToCaret()
        G_Cancel = True
        Me.Hide()
    End Sub

    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click

        Dim A As Integer
        Dim Val As Long
        Dim SW1, SW2 As Byte
        Dim tmpstr As String

        ' Left-pads to two characters, so "5" becomes "05" and parses as &H05 = 5, while an empty
        ' box becomes "00".
        txtblockNo.Text = Strings.Right("00" & txtblockNo.Text, 2)
        BlockNo = CByte("&H" & txtblockNo.Text)

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbNewLine & "ACR122U Read Value Block" & vbNewLine
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0) : frmMain.RTB1.ScrollToCaret()

        ReadValueBlock(BlockNo)

        ' The reply carries four data bytes followed by two status bytes, and 90 00 signals
        ' success.
        SW1 = Recvbuff(4) : SW2 = Recvbuff(5)
        If SW1 = &H90 And SW2 = &H0 Then
            tmpstr = ""

            ' Builds a big-endian hex string, so bytes 00 00 01 2C give "0000012C", which is 300.
            ' FF FF FF FF gives -1, because the parse is as Integer.
            For A = 0 To 3
                tmpstr = tmpstr & Strings.Right("00" & Hex(Recvbuff(A)), 2)
            Next

            Val = Integer.Parse(tmpstr, System.Globalization.NumberStyles.HexNumber)

            frmMain.RTB1.SelectionColor = Color.Black
            frmMain.RTB1.SelectedText = "Read Value Block Success" & vbNewLine
            frmMain.RTB1.SelectedText = "Value Read at Block " & Strings.Right("00" & Hex(BlockNo), 2)
            frmMain.RTB1.SelectedText = " : " & Val.ToString & vbNewLine
        Else
            frmMain.RTB1.SelectionColor = Color.Red
            ' On failure the log is left unscrolled.
            frmMain.RTB1.SelectedText = ErrorDef(Recvbuff(0), Recvbuff(1)) & vbNewLine : Me.Hide() : Exit Sub
        End If

        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0) : frmMain.RTB1.ScrollToCaret()

        Me.Hide()
    End Sub

    Private Sub txtblockNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtblockNo.KeyPress
        e.Handled = KeyVerify(Asc(e.KeyChar))
        ' A third key wipes a full two-character entry, so typing starts a new number, but codes
        ' 8, 7 and 13 keep it.
        If Len(txtblockNo.Text) = 2 And (Asc(e.KeyChar) <> 8) And (Asc(e.KeyChar) <> 7) And (Asc(e.KeyChar) <> 13) Then txtblockNo.Text = ""
    End Sub

    Private Sub txtblockNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtblockNo.KeyUp
        If Len(txtblockNo.Text) = 2 Then bOk.Focus()
    End Sub

    Private Sub frmReadVal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtblockNo.Text = ""
    End Sub
End Class
