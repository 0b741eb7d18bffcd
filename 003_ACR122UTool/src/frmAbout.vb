''' <summary>
''' The About box that the toolbar and Help > About show.
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As New Label()
    Friend WithEvents bOK As New Button()

    Public Sub New()
        Text = "About ACR122U Tool"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(300, 120)
        Label1.SetBounds(12, 12, 276, 60)
        ' Application.ProductVersion is read from the assembly's version attributes, so the box
        ' shows whatever version the build carries.
        Label1.Text = "ACR122U Tool" & vbCrLf & "Version " & Application.ProductVersion & vbCrLf & "Reader, card and peer-to-peer commands for ACR122U NFC readers."
        bOK.SetBounds(213, 85, 75, 23)
        bOK.Text = "OK"
        ' With a DialogResult set, clicking the button closes a modally shown box without a Click
        ' handler, and AcceptButton lets Enter do the same.
        bOK.DialogResult = DialogResult.OK
        AcceptButton = bOK
        Controls.AddRange(New Control() {Label1, bOK})
    End Sub
End Class
