''' <summary>
''' Collects a start page, a byte count and a data string, checks them, and writes the data to a
''' card one 4-byte page at a time through ACR122UMifareCard.WriteBinaryBlocks, logging each step in
''' frmMain.RTB1. The Hex and ASCII radio buttons set the shared wType and size txtdata.MaxLength
''' from the byte count. The OK handler then requires the data to fill that length exactly before
''' cutting it into per-page pieces. Key handlers keep the page and count boxes to two digits and
''' move focus forward once each box is full. After the write loop, the result is read from the
''' first two bytes of the shared Recvbuff.
''' </summary>
Public Class frmWritePage

    Dim G_Cancel As Boolean

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Write Page Cancelled...." & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        ' The flag is only set here and is not read anywhere in this class.
        G_Cancel = True
        Me.Hide()
    End Sub

    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click
        Dim j As Integer
        Dim ReadBuff(15) As Byte
        Dim st_pos As Integer

        ' Left-pads both boxes to two digits, so "5" becomes "05" and an empty box becomes "00".
        tPage.Text = Microsoft.VisualBasic.Right("00" + tPage.Text, 2)
        txtNumWrite.Text = Microsoft.VisualBasic.Right("00" + txtNumWrite.Text, 2)

        ' The data box must be exactly full, because the loop below cuts it into fixed-width
        ' pieces and a short string would leave the last page incomplete.
        If txtdata.MaxLength <> Len(txtdata.Text) Then
            txtdata.Focus()
            Exit Sub
        End If

        BlockNo = CInt(tPage.Text)

        If PageNo < 16 Then
            If (CInt(txtNumWrite.Text) Mod 4 <> 0) Or CInt(txtNumWrite.Text) > 16 Or CInt(txtNumWrite.Text) = 0 Then
                MsgBox("Please enter number (4, 8, 12 and 16 only) for Mifare Ultralight", MsgBoxStyle.Exclamation, "Invalid Number of Bytes to Write")
                txtNumWrite.Focus()
                Exit Sub
            End If
        End If

        Dim NumBytes As Byte = CInt(txtNumWrite.Text)
        Dim SW1 As Byte
        Dim SW2 As Byte
        Dim data_write As String

        data_write = txtdata.Text

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Write Page" & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        frmMain.ClearBuffers()

        ' The page range is checked only after the header has been logged and the buffers cleared,
        ' so an invalid page still leaves "ACR122U Write Page" in the log.
        If (BlockNo > 3) And (BlockNo < 16) Then
            st_pos = 1
            ' Each pass writes one 4-byte page. For example, a count of "08" in hex mode gives j =
            ' 0 and 1, writing characters 1–8 to page BlockNo and characters 9–16 to page BlockNo
            ' + 1. ASCII mode takes 4 characters per page instead.
            For j = 0 To (NumBytes / 4) - 1
                If rbASC.Checked = True Then
                    data_write = Mid(txtdata.Text, st_pos, 4)
                Else
                    data_write = Mid(txtdata.Text, st_pos, 8)
                End If
                frmMain.RTB1.SelectedText = vbCrLf
                If ACR122UMifareCard.WriteBinaryBlocks(BlockNo + j, 4, data_write, wType) = 0 Then
                    frmMain.RTB1.SelectionColor = Color.Black
                    frmMain.RTB1.SelectedText = "< " & "Page " & BlockNo + j & vbCrLf
                    frmMain.RTB1.SelectedText = "<< " & "Data: " & data_write & vbCrLf

                    If (rbASC.Checked = True) Then
                        st_pos = st_pos + 4
                    Else
                        st_pos = st_pos + 8
                    End If
                Else
                    ' Stops at the first page whose write returns nonzero, so later pages are not
                    ' attempted and Recvbuff holds that page's status.
                    Exit For
                End If

            Next
        Else
            MsgBox("Please enter Page Number 4-15 to write data", MsgBoxStyle.Exclamation, "Invalid Page Number")
            Exit Sub
        End If

        SW1 = Recvbuff(0)
        SW2 = Recvbuff(1)

        ' 90 00 is the success status word. Any other pair is turned into text by ErrorDef and the
        ' form closes without the byte total being logged.
        If (SW1 = &H90) And (SW2 = &H0) Then
            frmMain.RTB1.SelectedText = "< Total Number of Bytes to Write: " & txtNumWrite.Text & vbLf
            frmMain.RTB1.SelectedText = "Write Page Success" & vbCrLf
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

    Private Sub tPage_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tPage.KeyPress
        ' Only the digits 0–9 (codes 48–57) and backspace (8) reach the box. Every other key is
        ' swallowed.
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Then
            e.Handled = False
        Else
            e.Handled = True
        End If

        ' When two characters are already present, any key other than backspace, bell or Enter
        ' first clears the box. Typing "3" into "12" therefore leaves "3" rather than blocking the
        ' key.
        If Len(tPage.Text) = 2 And (Asc(e.KeyChar) <> 8) And (Asc(e.KeyChar) <> 7) And (Asc(e.KeyChar) <> 13) Then
            tPage.Text = ""
        End If
    End Sub

    Private Sub tPage_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tPage.KeyUp
        If Len(tPage.Text) = 2 Then
            txtNumWrite.Focus()
        End If
    End Sub

    Private Sub txtNumWrite_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumWrite.KeyPress
        If (Asc(e.KeyChar) >= 48 And Asc(e.KeyChar) <= 57) Or Asc(e.KeyChar) = 8 Then
            e.Handled = False
        Else
            e.Handled = True
        End If

        If Len(txtNumWrite.Text) = 2 And (Asc(e.KeyChar) <> 8) And (Asc(e.KeyChar) <> 7) And (Asc(e.KeyChar) <> 13) Then
            txtNumWrite.Text = ""
        End If
    End Sub

    Private Sub txtNumWrite_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumWrite.KeyUp
        If Len(txtNumWrite.Text) = 2 Then
            txtdata.Focus()
        End If
    End Sub

    Private Sub txtNumWrite_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumWrite.LostFocus
        If wType = 1 Then
            If txtNumWrite.Text <> "" Then
                txtdata.Text = ""
                ' Hex needs two characters per byte, so a count of "08" allows 16 characters. The
                ' data box is emptied because its old contents may no longer fit the new length.
                txtdata.MaxLength = CInt(Mid(txtNumWrite.Text, 1, 3)) * 2
            End If
        ElseIf wType = 2 Then
            If txtNumWrite.Text <> "" Then
                txtdata.Text = ""
                ' In ASCII mode each character is one byte, so the length equals the count.
                txtdata.MaxLength = CInt(Mid(txtNumWrite.Text, 1, 3))
            End If
        End If
    End Sub

    Private Sub rbHex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbHex.Click
        txtdata.CharacterCasing = CharacterCasing.Upper
        wType = 1

        txtdata.Text = ""
        rbHex.Refresh()
        ' Reuses the count-box handler to clear the data and recompute MaxLength for the new mode.
        txtNumWrite_LostFocus(sender, e)
        txtdata.Focus()
        If txtNumWrite.Text <> "" Then
            txtdata.MaxLength = CInt(Mid(txtNumWrite.Text, 1, 3)) * 2
        End If
    End Sub

    Private Sub rbASC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbASC.Click
        txtdata.CharacterCasing = CharacterCasing.Normal
        wType = 2
        txtdata.Text = ""
        txtNumWrite_LostFocus(sender, e)
        txtdata.Focus()
        If txtNumWrite.Text <> "" Then
            txtdata.MaxLength = CInt(Mid(txtNumWrite.Text, 1, 3))
        End If
    End Sub

    Private Sub frmWritePage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' PerformClick runs rbHex_Click, so the form opens in hex mode with upper-casing on.
        rbHex.PerformClick()
        rbHex.Checked = True
        wType = 1

        If txtNumWrite.Text <> "" Then
            txtdata.MaxLength = CInt(Mid(txtNumWrite.Text, 1, 3)) * 2
        End If
        txtdata.Text = ""
        txtNumWrite.Text = "04"
    End Sub

    Private Sub txtdata_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtdata.KeyDown
        If rbHex.Checked Then
            ' Allowed keys are the top-row digits (48–57), the A–F keys (65–70), the numeric
            ' keypad digits (96–105) and backspace. Every other key, including arrows and Delete,
            ' is suppressed while hex mode is selected.
            If e.KeyValue >= 48 And e.KeyValue <= 57 Then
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
