''' <summary>
''' Acts as a menu in which each button opens one operation dialog modally through its default form
''' instance, so the handler waits until that dialog is closed or hidden. No state is held or passed
''' here; each dialog does its own work.
''' </summary>
Public Class frmCC

    Private Sub bLoadAuth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bLoadAuth.Click
        frmLoadAuth.ShowDialog()
    End Sub

    Private Sub frmCC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fixed screen position in pixels, 1 down and 258 across from the top-left, applied on
        ' every load.
        Me.Top = 1
        Me.Left = 258
    End Sub

    Private Sub bAuthenticate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bAuthenticate.Click
        frmAuth.ShowDialog()
    End Sub

    Private Sub bRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRead.Click
        frmReadBlock.ShowDialog()
    End Sub

    Private Sub bWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bWrite.Click
        frmWriteBBlock.ShowDialog()
    End Sub

    Private Sub bWriteVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bWriteVal.Click
        frmWriteVal.ShowDialog()
    End Sub

    Private Sub bReadVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bReadVal.Click
        frmReadVal.ShowDialog()
    End Sub

    Private Sub bInc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bInc.Click
        frmInc.ShowDialog()
    End Sub

    Private Sub bDec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bDec.Click
        frmDec.ShowDialog()
    End Sub

    Private Sub bCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCopy.Click
        frmCopy.ShowDialog()
    End Sub
End Class
