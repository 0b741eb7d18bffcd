''' <summary>
''' Lets the user start or abandon a connection and records the outcome in the shared flag
''' EtoCancel, which ends False only when frmMain.Connect returns True.
''' </summary>
Public Class frmConnect

    Private Sub bCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCancel.Click
        frmMain.RTB1.SelectionColor = Drawing.Color.Blue
        frmMain.RTB1.SelectedText = vbCrLf & "Connection Cancelled...." & vbCrLf
        ' Moving the caret to the end before scrolling keeps the newest log line in view.
        frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
        frmMain.RTB1.ScrollToCaret()
        EtoCancel = True
        Me.Hide()
    End Sub

    Private Sub bCConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCConnect.Click
        If frmMain.Connect = True Then
            EtoCancel = False
        Else
            EtoCancel = True
        End If
        Me.Hide()
    End Sub
End Class
