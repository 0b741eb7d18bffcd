''' <summary>
''' Reads a run of bytes from a card through ACR122UMifareCard.ReadBinaryBlocks and appends the
''' result to frmMain's RTB1 log. ReadBinaryBlocks fills the shared Recvbuff, which is read as the
''' requested data bytes followed by two status bytes. A status of 90 00 counts as success. The
''' block-number key handlers keep that field at two characters and move focus to OK once it is
''' full. Both buttons hide the form rather than close it, and Load makes hex output the default.
''' </summary>
Public Class frmReadBlock

    Dim G_Cancel As Boolean

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        ' Logs the cancellation in blue at the current selection, then puts the caret at the end
        ' so RTB1 scrolls to the newest line.
        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Read Binary Block Cancelled...." & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        G_Cancel = True
        Me.Hide()
    End Sub

    Private Sub bOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOk.Click
        Dim i As Integer
        Dim message As String
        Dim StatusWord1 As Byte
        Dim StatusWord2 As Byte
        Dim Numread As Byte

        If txtblockNo.Text = "" Then
            MsgBox("Input Block Number", MsgBoxStyle.Information, "Read Binary Block")
            txtblockNo.Focus()
            Exit Sub
        End If

        ' The field is read as hexadecimal by prefixing &H, so "1A" gives block 26; the value must
        ' fit in a Byte.
        BlockNo = CByte("&H" & txtblockNo.Text)

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U Read Binary Block" & vbCrLf
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        ' Unlike the block number, the count is parsed as decimal.
        Numread = CInt(txtNumread.Text)

        ACR122UMifareCard.ReadBinaryBlocks(BlockNo, Numread)

        message = ""
        For i = 0 To CInt(txtNumread.Text) - 1
            'Read in HEX MODE
            If rbHex.Checked = True Then
                ' Each byte is padded to two hex digits and then cut to two, so 5 becomes "05 ".
                message = message & Microsoft.VisualBasic.Right("00" & Hex(Recvbuff(i)), 2) & " "
                'Read in ASCII MODE
            Else
                If rbASC.Checked = True Then

                    message = message & Chr(Recvbuff(i))
                End If
            End If
        Next

        ' After the loop, i equals the count. For 16 bytes, the status word sits at Recvbuff(16)
        ' and Recvbuff(17).
        StatusWord1 = Recvbuff(i)
        StatusWord2 = Recvbuff(i + 1)
        If StatusWord1 = &H90 And StatusWord2 = &H0 Then
            'Display the Block Data
            If rbHex.Checked = True Then
                frmMain.RTB1.SelectionColor = Color.Black
                frmMain.RTB1.SelectedText = "> Data Read at Start Block " & Microsoft.VisualBasic.Right("00" & Hex(BlockNo), 2) & vbCrLf
                frmMain.RTB1.SelectedText = "> Number of Bytes Read: " & txtNumread.Text & vbLf
                frmMain.RTB1.SelectedText = ">> Hex Mode: " & message & vbCrLf
            Else

                If rbASC.Checked = True Then
                    frmMain.RTB1.SelectionColor = Color.Black
                    frmMain.RTB1.SelectedText = "> Data Read at Start Block " & Microsoft.VisualBasic.Right("00" & Hex(BlockNo), 2) & vbCrLf
                    frmMain.RTB1.SelectedText = "> Number of Bytes Read: " & txtNumread.Text & vbCrLf
                    frmMain.RTB1.SelectedText = ">> ASCII Mode: " & message & vbCrLf
                End If
            End If

            frmMain.RTB1.SelectedText = "Read Binary Block Success" & vbCrLf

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

    Private Sub frmReadBlock_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.rbHex.Checked = True
    End Sub

    Private Sub txtblockNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtblockNo.KeyPress
        e.Handled = KeyVerify(Asc(e.KeyChar))
        ' With two characters already present, any key other than backspace, Enter or code 7
        ' empties the field, so typing starts a new block number instead of lengthening it.
        If (Len(txtblockNo.Text) = 2 And Asc(e.KeyChar) <> 8 And Asc(e.KeyChar) <> 7 And Asc(e.KeyChar) <> 13) Then
            txtblockNo.Text = ""
        End If

    End Sub

    Private Sub txtblockNo_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtblockNo.KeyUp
        ' Two hex digits complete a block number, so focus jumps to OK.
        If (Len(txtblockNo.Text) = 2) Then
            bOk.Focus()
        End If
    End Sub
End Class
