''' <summary>
''' Lets the operator pick a PC/SC smart-card reader and opens a direct-mode connection to it,
''' keeping the context, card handle and protocol in frmCinemaEntrance's shared fields. On load it
''' establishes a user-scope context and fills cbReader with the reader names. Clicking the button
''' connects to the chosen reader, then calls frmCinemaEntrance's GetFirmware and SetOpPar in that
''' order. Failures are reported through frmCinemaEntrance.DisplayOut, and a missing button image
''' closes the form.
''' </summary>
Public Class Init

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Init_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim WaitCounter As Integer

        ' Appends 2049 null characters to sReaderList, giving SCardListReaders a pre-filled string
        ' to write the reader names into.
        For WaitCounter = 0 To 2048
            frmCinemaEntrance.sReaderList = frmCinemaEntrance.sReaderList & vbNullChar
        Next

        frmCinemaEntrance.ClearBuffers()
        frmCinemaEntrance.ReaderCount = 255

        frmCinemaEntrance.retCode = SCardEstablishContext(SCARD_SCOPE_USER, 0, 0, frmCinemaEntrance.hContext)
        If frmCinemaEntrance.retCode <> SCARD_S_SUCCESS Then
            frmCinemaEntrance.DisplayOut(GetScardErrMsg(frmCinemaEntrance.retCode), 2)
        Else
            cbReader.Items.Clear()
            ' Reader listing runs only after the context was established, because it needs
            ' hContext.
            frmCinemaEntrance.retCode = SCardListReaders(frmCinemaEntrance.hContext, frmCinemaEntrance.sReaderGroup, frmCinemaEntrance.sReaderList, frmCinemaEntrance.ReaderCount)
            If frmCinemaEntrance.retCode <> SCARD_S_SUCCESS Then
                frmCinemaEntrance.DisplayOut(GetScardErrMsg(frmCinemaEntrance.retCode), 2)
            Else
                ' The first reader is preselected, so Init can be clicked straight away.
                Call LoadListControl(cbReader, frmCinemaEntrance.sReaderList)
                cbReader.SelectedIndex = 0
            End If
        End If

    End Sub

    Private Sub btnInit_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnInit.MouseDown
        Try
            btnInit.BackgroundImage = Image.FromFile("Images\CinemaEntrance\initialize_up.jpg")
        Catch ex As Exception
            MessageBox.Show(Me, "initialize_up.jpg not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnInit_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnInit.MouseUp
        Try
            btnInit.BackgroundImage = Image.FromFile("Images\CinemaEntrance\initialize_down.jpg")
        Catch ex As Exception
            MessageBox.Show(Me, "initialize_down.jpg not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInit.Click
        Try
            ' With no reader selected, SelectedItem is Nothing and ToString throws, which the
            ' Catch turns into the "select a reader" message. SCARD_SHARE_DIRECT with protocol 0
            ' lets the reader be opened without a card present.
            frmCinemaEntrance.retCode = SCardConnect(frmCinemaEntrance.hContext, cbReader.SelectedItem.ToString, SCARD_SHARE_DIRECT, 0, frmCinemaEntrance.hCard, frmCinemaEntrance.Protocol)
            If frmCinemaEntrance.retCode <> SCARD_S_SUCCESS Then
                frmCinemaEntrance.DisplayOut(GetScardErrMsg(frmCinemaEntrance.retCode), 2)
                Exit Sub
            Else
                frmCinemaEntrance.DisplayOut("Succesful connection to : " & cbReader.SelectedItem.ToString & " Direct Mode", 1)

                ' GetFirmware and SetOpPar run only once a successful connect has set hCard.
                frmCinemaEntrance.GetFirmware()

                frmCinemaEntrance.SetOpPar()
            End If
        Catch ex As Exception
            MsgBox("Please select a reader before connecting")
            frmCinemaEntrance.DisplayOut("Please select a reader before connecting", 2)
            Exit Sub
        End Try
        ' Reached only on a successful connect; on any failure the form stays open so another
        ' reader can be tried.
        Me.Close()
    End Sub

End Class
