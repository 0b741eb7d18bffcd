''' <summary>
''' The reader dialog that Initialize shows: lists the readers, connects the chosen one in direct
''' mode into frmNFCDevice's hContext and hCard1, leaving it frmNFCDevice.cbReader's selected item,
''' reads the firmware and sets the operating parameters. Closing it without connecting leaves the
''' reader unconnected.
''' </summary>
Public Class Init
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbReader As New ComboBox()
    Friend WithEvents btnInit As New Button()
    Friend WithEvents btnClose As New Button()

    Public Sub New()
        Text = "Init"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        ClientSize = New Size(300, 110)
        cbReader.SetBounds(36, 20, 235, 21)
        btnInit.SetBounds(60, 65, 90, 25)
        btnInit.Text = "Initialize"
        btnClose.SetBounds(160, 65, 90, 25)
        btnClose.Text = "Close"
        Controls.AddRange(New Control() {cbReader, btnInit, btnClose})
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Init_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frmNFCDevice.sReaderList = New String(vbNullChar, 2049)
        frmNFCDevice.ClearBuffers()
        ' ReaderCount is the room handed to SCardListReaders, whose wrapper allocates 256 bytes
        ' for 255 and overwrites the count with the returned length.
        frmNFCDevice.ReaderCount = 255

        ' Each load opens a fresh context into frmNFCDevice.hContext, which btnInit_Click connects
        ' through; a failure is logged with style 2 and leaves the list empty.
        frmNFCDevice.retCode = SCardEstablishContext(SCARD_SCOPE_USER, 0, 0, frmNFCDevice.hContext)
        If frmNFCDevice.retCode <> SCARD_S_SUCCESS Then
            frmNFCDevice.DisplayOut(GetScardErrMsg(frmNFCDevice.retCode), 2)
        Else
            cbReader.Items.Clear()
            frmNFCDevice.retCode = SCardListReaders(frmNFCDevice.hContext, frmNFCDevice.sReaderGroup, frmNFCDevice.sReaderList, frmNFCDevice.ReaderCount)
            If frmNFCDevice.retCode <> SCARD_S_SUCCESS Then
                frmNFCDevice.DisplayOut(GetScardErrMsg(frmNFCDevice.retCode), 2)
            Else
                LoadListControl(cbReader, frmNFCDevice.sReaderList)
                ' Both combo boxes receive the same list in the same order, which is what lets
                ' btnInit_Click copy the chosen index across to the main form.
                LoadListControl(frmNFCDevice.cbReader, frmNFCDevice.sReaderList)
                cbReader.SelectedIndex = 0
            End If
        End If
    End Sub

    Private Sub btnInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInit.Click
        Try
            ' With nothing selected, SelectedItem is Nothing and ToString throws, sending control
            ' to the Catch that asks for a reader.
            frmNFCDevice.retCode = SCardConnect(frmNFCDevice.hContext, cbReader.SelectedItem.ToString, SCARD_SHARE_DIRECT, 0, frmNFCDevice.hCard1, frmNFCDevice.Protocol)
            If frmNFCDevice.retCode <> SCARD_S_SUCCESS Then
                frmNFCDevice.DisplayOut(GetScardErrMsg(frmNFCDevice.retCode), 2)
                Exit Sub
            End If
            frmNFCDevice.DisplayOut("Succesful connection to : " & cbReader.SelectedItem.ToString & " Direct Mode", 1)
            ' ReaderConn becomes True only after SCardConnect succeeds.
            frmNFCDevice.ReaderConn = True
            frmNFCDevice.cbReader.SelectedIndex = cbReader.SelectedIndex
            ' The firmware is read before the operating parameters are set, both through the new
            ' hCard1; an exception from either also lands in the Catch, which reports it as a
            ' missing reader.
            frmNFCDevice.GetFirmware()
            frmNFCDevice.SetOpPar(1)
        Catch ex As Exception
            MsgBox("Please select a reader before connecting")
            frmNFCDevice.DisplayOut("Please select a reader before connecting", 2)
            Exit Sub
        End Try
        ' Only the success path reaches Close, since every failure exits first and leaves the
        ' dialog open for another try.
        Me.Close()
    End Sub

End Class
