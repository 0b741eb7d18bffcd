''' <summary>
''' Dialog that reads bytes starting at a card page through the reader and logs the result to the
''' main form's rich text box. OK pads and checks the page number and byte count, sets the shared
''' BlockNo, calls ReadBinaryBlocks, then formats Recvbuff as hex or ASCII according to the radio
''' buttons. Success is judged by the two status bytes that follow the data, and the dialog hides
''' itself on every path instead of closing. Key handlers keep the page field to two digits.
''' </summary>
Public Class frmReadPage

    Dim G_Cancel As Boolean

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Read Page Cancelled...." & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        G_Cancel = True
        Me.Hide()
    End Sub

    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click
        Dim i As Integer
        Dim txt As String
        Dim sw1, sw2 As Byte

        ' Left-pads to two digits, so "4" becomes "04" and an empty field becomes "00"; from a
        ' longer entry only the last two digits are kept.
        txtpageNo.Text = Microsoft.VisualBasic.Right("00" & txtpageNo.Text, 2)
        ' Rejects counts that are not numeric or fall outside 0 to 255.
        If Not Byte.TryParse(txtNumread.Text, Nothing) Then
            MsgBox("Input Number of Bytes to Read", MsgBoxStyle.Information, "Read Page")
            txtNumread.Focus()
            Exit Sub
        End If
        BlockNo = CInt(txtpageNo.Text)

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Read Page" & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        ' The count was checked above to fit a Byte.
        Dim NumBlock As Byte = CInt(txtNumread.Text)
        ReadBinaryBlocks(BlockNo, NumBlock)

        txt = ""
        ' Data bytes sit first in the receive buffer; in hex mode each is padded to two digits,
        ' e.g. 10 gives "0A ".
        For i = 0 To CInt(txtNumread.Text) - 1
            If rbHex.Checked = True Then
                txt = txt & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(i)), 2) & " "
            ElseIf rbASC.Checked = True Then
                txt = txt & Chr(Recvbuff(i))
            End If
        Next
        ' After the loop i equals the byte count, so for 4 bytes the status bytes are Recvbuff(4)
        ' and Recvbuff(5).
        sw1 = Recvbuff(i)   'sw1
        sw2 = Recvbuff(i + 1)   'sw2

        ' The status pair 90 00 means success.
        If sw1 = &H90 And sw2 = &H0 Then
            If rbHex.Checked = True Then
                frmMain.RTB1.SelectionColor = Color.Black
                frmMain.RTB1.SelectedText = "> Data Read at Start Page " & txtpageNo.Text & vbCrLf
                frmMain.RTB1.SelectedText = "> Number of Bytes Read: " & txtNumread.Text & vbLf
                frmMain.RTB1.SelectedText = ">> Hex Mode: " & txt & vbCrLf
            ElseIf rbASC.Checked = True Then
                frmMain.RTB1.SelectionColor = Color.Black
                frmMain.RTB1.SelectedText = "> Data Read at Start Page " & txtpageNo.Text & vbCrLf
                frmMain.RTB1.SelectedText = "> Number of Bytes Read: " & txtNumread.Text & vbCrLf
                frmMain.RTB1.SelectedText = ">> ASCII Mode: " & txt & vbCrLf
            End If
            frmMain.RTB1.SelectedText = "Read Page Success" & vbCrLf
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

    Private Sub frmReadPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtpageNo.Text = "04"
        txtNumread.Text = "04"
        rbHex.Checked = True
    End Sub

    Private Sub txtpageNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpageNo.KeyPress
        If Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57 Or Asc(e.KeyChar) = 8 Then
            e.Handled = False
        Else
            e.Handled = True
        End If
        ' With two digits already present, any key except backspace, 7 or Enter empties the field,
        ' so the next digit starts a new page number.
        If Len(txtpageNo.Text) = 2 And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 7 And Asc(e.KeyChar) <> 13 Then
            txtpageNo.Text = ""
        End If
    End Sub

    Private Sub txtpageNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtpageNo.KeyUp
        If Len(txtpageNo.Text) = 2 Then bOk.Focus()

    End Sub

End Class
