''' <summary>
''' Packs the chosen LED options into one byte, parses three two-digit hex fields, and sends them
''' through LEDBuzz, logging the result to frmMain.RTB1. bApply_Click wraps the LEDBuzz call in a
''' direct-mode reconnect and then reopens the handle in shared mode. It uses hCard, hContext,
''' Protocol, G_retCode and LedStateCtrl, which other code also uses. The key handlers limit each
''' text box to two characters and move focus on as each one fills.
''' </summary>
Public Class frmLEDBuzzer

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Sets one bit for each checked radio button: 0x01, 0x04, 0x10 and 0x40 for the red options
    ''' and 0x02, 0x08, 0x20 and 0x80 for the green ones. For example, red final on, red blink and
    ''' green state update give 0x01 Or 0x40 Or 0x08 = 0x49.
    ''' </summary>
    Private Function GetLEDStateCtrl() As Byte
        Dim cbLEDState As Byte
        cbLEDState = 0

        If (rbFredOn.Checked = True) Then
            cbLEDState = cbLEDState Or (&H1)
        End If
        If (rbLEDredStateUpdate.Checked = True) Then 'assume that state reflect on LED
            cbLEDState = cbLEDState Or (&H4)
        End If
        If (rbIredOn.Checked = True) Then
            cbLEDState = cbLEDState Or (&H10)
        End If
        If (rbredBlink.Checked = True) Then
            cbLEDState = cbLEDState Or (&H40)
        End If ' End of RED LED bits

        If (rbFGreenOn.Checked = True) Then
            cbLEDState = cbLEDState Or (&H2)
        End If
        If (rbLEDgreenStateUpdate.Checked = True) Then 'assume that state reflect on LED
            cbLEDState = cbLEDState Or (&H8)
        End If
        If (rbIgreenOn.Checked = True) Then
            cbLEDState = cbLEDState Or (&H20)
        End If
        If (rbgreenBlink.Checked = True) Then
            cbLEDState = cbLEDState Or (&H80)
        End If ' End of Green LED bits

        GetLEDStateCtrl = cbLEDState
    End Function
    
    Private Sub bApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bApply.Click
        Dim LinkToBuzz As Long
        Dim T1 As Long
        Dim T2 As Long
        Dim noRep As Long

        frmMain.RTB1.SelectionColor = Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "ACR122U LED and Buzzer Control" & vbCrLf
        ' Moving the caret to the end makes later SelectedText writes append there and scrolls the
        ' newest line into view.
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()

        ' Pads each field on the left so the hex parse always sees two digits: "5" becomes "05"
        ' and an empty box becomes "00".
        txtT1.Text = Microsoft.VisualBasic.Right("00" & txtT1.Text, 2)
        txtT2.Text = Microsoft.VisualBasic.Right("00" & txtT2.Text, 2)
        txtnoRep.Text = Microsoft.VisualBasic.Right("00" & txtnoRep.Text, 2)

        'here we execute
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        ' A direct-mode connection with no preferred protocol lets PC/SC address the reader itself
        ' even when no card is present.
        G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, SCARD_SHARE_DIRECT, 0, hCard, Protocol)

        LedStateCtrl = GetLEDStateCtrl()

        ' The "&H" prefix makes CByte read the text as hex, so "0A" gives 10 and "FF" gives 255.
        T1 = CByte("&H" & txtT1.Text)
        T2 = CByte("&H" & txtT2.Text)

        noRep = CByte("&H" & txtnoRep.Text)


        ' If no buzzer option is checked, LinkToBuzz keeps its default of 0, the same as buzzer
        ' off.
        If (rbBuzzOff.Checked = True) Then
            LinkToBuzz = 0
        ElseIf (rbT1.Checked = True) Then
            LinkToBuzz = 1
        ElseIf (rbT2.Checked = True) Then
            LinkToBuzz = 2
        ElseIf (rbBothT1T2.Checked = True) Then
            LinkToBuzz = 3
        End If

        frmMsgPop.Show()
        frmMsgPop.Focus()
        ' Refresh paints the popup now, because the UI thread paints nothing more until LEDBuzz
        ' returns.
        frmMsgPop.Refresh()
        frmMsgPop.Label1.Refresh()

        LEDBuzz(LedStateCtrl, T1, T2, noRep, LinkToBuzz)

        frmMsgPop.Hide()

        ' On failure the dialog hides; the reconnect sequence below runs either way, so hCard is
        ' shared again for the card commands.
        If (G_retCode <> SCARD_S_SUCCESS) Then
            frmMain.RTB1.SelectionColor = Color.Red
            frmMain.RTB1.SelectedText = GetScardErrMsg(G_retCode) & vbCrLf
            frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
            frmMain.RTB1.ScrollToCaret()
            Me.Hide()
        Else
            frmMain.RTB1.SelectionColor = Color.Black
            frmMain.RTB1.SelectedText = "LED/Buzzer Success" & vbCrLf
        End If

        ' again reestablish connection back to original mode
        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        ' The handle is reopened first with the mode in conn and then in shared mode, so after
        ' this method hCard is a shared connection and G_retCode holds the last connect result.
        G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, conn, SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

        G_retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        G_retCode = SCardConnect(hContext, frmConnect.cmbReader.Text, SCARD_SHARE_SHARED, SCARD_PROTOCOL_T0 Or SCARD_PROTOCOL_T1, hCard, Protocol)

    End Sub

    ''' <summary>
    ''' Once the box holds two characters, any key other than codes 8, 7 and 13 clears it, so a
    ''' third digit starts a new entry.
    ''' </summary>
    Private Sub txtT1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT1.KeyPress
        e.Handled = KeyVerify(Asc(e.KeyChar))

        If Len(txtT1.Text) = 2 Then
            If (Asc(e.KeyChar) <> 8) And (Asc(e.KeyChar) <> 7) And (Asc(e.KeyChar) <> 13) Then
                txtT1.Text = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Once two characters are in, focus moves from T1 to T2, then to the repeat box, then to the
    ''' buzzer options.
    ''' </summary>
    Private Sub txtT1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtT1.KeyUp
        If Len(txtT1.Text) = 2 Then
            txtT2.Focus()
        End If
    End Sub

    Private Sub txtT2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtT2.KeyPress
        e.Handled = KeyVerify(Asc(e.KeyChar))

        If Len(txtT2.Text) = 2 Then
            If (Asc(e.KeyChar) <> 8) And (Asc(e.KeyChar) <> 7) And (Asc(e.KeyChar) <> 13) Then
                txtT2.Text = ""
            End If
        End If
    End Sub

    Private Sub txtT2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtT2.KeyUp
        If Len(txtT2.Text) = 2 Then
            txtnoRep.Focus()
        End If
    End Sub

    Private Sub txtnoRep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnoRep.KeyPress
        e.Handled = KeyVerify(Asc(e.KeyChar))

        If Len(txtnoRep.Text) = 2 Then
            If (Asc(e.KeyChar) <> 8) And (Asc(e.KeyChar) <> 7) And (Asc(e.KeyChar) <> 13) Then
                txtnoRep.Text = ""
            End If
        End If
    End Sub

    Private Sub txtnoRep_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtnoRep.KeyUp
        If Len(txtnoRep.Text) = 2 Then
            rbBuzzOff.Focus()
        End If
    End Sub

    ''' <summary>
    ''' bCancel only hides the form, so these defaults apply on first load and later entries are
    ''' kept between shows.
    ''' </summary>
    Private Sub frmLEDBuzzer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'set it to zero
        txtT1.Text = "00"
        txtT2.Text = "00"
        txtnoRep.Text = "00"
    End Sub

End Class
