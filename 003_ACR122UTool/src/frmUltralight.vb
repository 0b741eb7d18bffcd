''' <summary>
''' Positions this form near the top-left of the screen when it loads, and opens the read-page or
''' write-page dialog modally from its two buttons.
''' </summary>
Public Class frmUltralight

    Private Sub frmUltralight_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = 1
        Me.Left = 258
    End Sub

    Private Sub bReadPage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bReadPage.Click
        frmReadPage.ShowDialog()
    End Sub

    Private Sub bWritePage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bWritePage.Click
        frmWritePage.ShowDialog()
    End Sub
End Class
