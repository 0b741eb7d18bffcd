''' <summary>
''' The note shown while the LED and buzzer command runs.
''' </summary>
Public Class frmMsgPop
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As New Label()

    Public Sub New()
        Text = "ACR122U Tool"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ControlBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(240, 50)
        Label1.SetBounds(12, 16, 216, 20)
        Label1.Text = "Please wait..."
        Controls.Add(Label1)
    End Sub
End Class
