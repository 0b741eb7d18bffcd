''' <summary>
''' Hosts the tool's other forms as an MDI container and turns toolbar and menu clicks into calls on
''' those forms' default instances, frmMain for the log and frmRC for reader commands. The log
''' window opens as a child on load, and other panels are attached as children when first shown.
''' Toolbar buttons are told apart by their image index, so the connect button's index doubles as
''' its connection state. An Application.Idle handler re-enables this window and its children once
''' no visible modal dialog is left open. Connection state is shared through the status label text
''' and the EtoCancel and RCBar flags.
''' </summary>
Public Class MDIHome

    Private Sub MDIHome_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        frmMain.MdiParent = Me
        frmMain.Show()

        ' The image list must be attached before the indexes below are set. Indexes 0 to 5 are
        ' also the codes that ToolStrip1_ItemClicked switches on, so changing one here changes
        ' what the button does.
        ToolStrip1.ImageList = Me.ImageList1

        tsBConnect.ImageIndex = 0
        tsBConnect.ImageTransparentColor = Color.Transparent
        tsBSaveLogs.ImageIndex = 2
        tsBSaveLogs.ImageTransparentColor = Color.Transparent
        tsBClearLogs.ImageIndex = 3
        tsBClearLogs.ImageTransparentColor = Color.Transparent

        tsBRC.ImageIndex = 4
        tsBRC.ImageTransparentColor = Color.Transparent

        tsBAbout.ImageIndex = 5
        tsBAbout.ImageTransparentColor = Color.Transparent

        ' Runs on every idle pass for the life of the application, so the check in
        ' EnableAfterModal has to stay cheap.
        AddHandler Application.Idle, AddressOf EnableAfterModal
    End Sub

    ''' <summary>
    ''' The dialogs end by hiding themselves; Mono then leaves this window and its child windows
    ''' disabled, where Windows enables them again.
    ''' </summary>
    Private Sub EnableAfterModal(ByVal sender As Object, ByVal e As EventArgs)
        ' Every open form is scanned on each pass, and the method returns while any modal form is
        ' still showing. Re-enabling during a dialog would let the user click behind it.
        If IsDisposed OrElse Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Modal AndAlso f.Visible) Then Exit Sub
        Enabled = True
        For Each child As Form In MdiChildren
            child.Enabled = True
        Next
    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked
        ' The connect button flips between index 0 and index 1. Case 0 therefore connects and case
        ' 1 disconnects, with no separate state field.
        Select Case e.ClickedItem.ImageIndex
            Case 0
                frmMain.Initialize()
                frmConnect.ShowDialog()
                ' When EtoCancel is True after the dialog closes, the button keeps index 0 and the
                ' labels keep saying Connect.
                If EtoCancel = True Then Exit Select
                If RCBar = True Then
                    frmRC.Hide()
                End If
                tsBConnect.ImageIndex = 1
                frmRC.bRCConnect.Text = "Disconnect"
                tsBConnect.ToolTipText = "Disconnect"
            Case 1
                If RCBar = True Then
                    frmRC.Hide()
                End If
                ' Disconnecting goes through frmMain.Connect. After it, the button returns to
                ' index 0 and the card-specific windows are hidden.
                frmMain.Connect()
                frmRC.bRCConnect.Text = "Connect"
                tsBConnect.ImageIndex = 0
                tsBConnect.ToolTipText = "Connect"
                frmCC.Hide()
                frmUltralight.Hide()
            Case 2
                ' Same save logic as SaveLogsToolStripMenuItem_Click, so a change to one should be
                ' made in the other.
                Dim SaveLogs As New SaveFileDialog()

                SaveLogs.Title = "Save File"
                SaveLogs.InitialDirectory = "\Logs\"
                SaveLogs.Filter = "Rich Text Format (*.rtf)|*.rtf|Document (*.doc)|*.doc"
                If SaveLogs.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Dim path As String
                    path = SaveLogs.FileName

                    ' The one-argument SaveFile writes rich text format, whichever filter the user
                    ' picked.
                    frmMain.RTB1.SaveFile(path)
                    frmMain.RTB1.SelectionColor = Color.Blue
                    ' The note is added after the save, so it appears in the window but not in the
                    ' saved file. SelectionColor is set first so the inserted text comes out blue.
                    frmMain.RTB1.SelectedText = vbNewLine + "Log Save to: " + path + vbNewLine
                    ' A zero-length selection at the end of the text moves the caret there, and
                    ' ScrollToCaret then keeps the newest line in view.
                    frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
                    frmMain.RTB1.ScrollToCaret()
                Else
                    frmMain.RTB1.SelectionColor = Color.Blue
                    frmMain.RTB1.SelectedText = vbNewLine + "Log Save Cancelled.... " + vbNewLine
                    frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
                    frmMain.RTB1.ScrollToCaret()
                End If
            Case 3
                frmMain.RTB1.Clear()
                ' The toolbar clear also blanks the settings label. The File menu's Clear Logs
                ' does not.
                tsStatuslblSettings.Text = ""
            Case 4
                ' The parent is set on each click before Show so the panel opens inside this
                ' window.
                frmRC.MdiParent = Me
                frmRC.Show()
            Case 5
                frmAbout.ShowDialog()
        End Select
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        frmAbout.ShowDialog()
    End Sub

    Private Sub SaveLogsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveLogsToolStripMenuItem.Click
        Dim SaveLogs As New SaveFileDialog()

        SaveLogs.Title = "Save File"
        SaveLogs.InitialDirectory = "\Logs\"
        SaveLogs.Filter = "Rich Text Format (*.rtf)|*.rtf|Document (*.doc)|*.doc"
        If SaveLogs.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim path As String
            path = SaveLogs.FileName

            frmMain.RTB1.SaveFile(path)
            frmMain.RTB1.SelectionColor = Color.Blue
            frmMain.RTB1.SelectedText = vbNewLine + "Log Save to: " + path + vbNewLine
            frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
            frmMain.RTB1.ScrollToCaret()
        Else
            frmMain.RTB1.SelectionColor = Color.Blue
            frmMain.RTB1.SelectedText = vbNewLine + "Log Save Cancelled.... " + vbNewLine
            frmMain.RTB1.Select(frmMain.RTB1.Text.Length, 0)
            frmMain.RTB1.ScrollToCaret()
        End If
    End Sub

    Private Sub ClearLogsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearLogsToolStripMenuItem.Click
        frmMain.RTB1.Clear()
    End Sub


    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        ' Terminate the application.
        Me.Close()
    End Sub

    Private Sub ToolBarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolBarToolStripMenuItem.Click
        ' Set the visibility of the toolbar control based
        ' on the state of the corresponding menu command
        ' which toggles its visibility.
        ToolStrip1.Visible = ToolBarToolStripMenuItem.Checked
    End Sub

    Private Sub StatusBarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatusBarToolStripMenuItem.Click
        ' Set the visibility of the status bar control based
        ' on the state of the corresponding menu command
        ' which toggles its visibility.
        StatusStrip.Visible = StatusBarToolStripMenuItem.Checked
    End Sub

    Private Sub LogWindowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LogWindowToolStripMenuItem.Click
        ' Hides or shows the log child without closing it, so its text is kept.
        frmMain.Visible = LogWindowToolStripMenuItem.Checked
    End Sub


    Private Sub ContentsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ContentsToolStripMenuItem.Click
        Dim psi As ProcessStartInfo = New ProcessStartInfo
        psi.Verb = "open"
        psi.WindowStyle = ProcessWindowStyle.Maximized
        ' The help file is looked up beside the executable. UseShellExecute lets the operating
        ' system choose the viewer for the .chm file.
        psi.FileName = Application.StartupPath + "\\ACR122UTool.chm"
        psi.UseShellExecute = True
        System.Diagnostics.Process.Start(psi)
    End Sub


    Private Sub NewConnectionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewConnectionToolStripMenuItem.Click
        ' Connection state is read from the status label. Any text other than exactly
        ' "Disconnected", including an empty label, is treated as connected.
        If Not tsStatuslblConnect.Text = "Disconnected" Then
            Dim msg As Integer
            msg = MsgBox("You are currently connected." + vbCrLf + _
                    "Are you sure you want to disconnect and establish new connection?", _
                   MsgBoxStyle.OkCancel, _
                    "Establish New Connection")
            ' Determine which button was clicked.
            If msg = MsgBoxResult.Cancel Then
                ' On Cancel nothing is changed and the current connection stays up.
                Exit Sub
            Else
                ' While connected, the reader panel's connect handler is called once here and once
                ' more below after Initialize.
                frmRC.bRCConnect_Click(sender, e)
            End If
        End If

        ' frmConnect is hidden before the log is reinitialised and the handler runs again.
        frmConnect.Hide()
        frmMain.Initialize()
        frmRC.bRCConnect_Click(sender, e)
    End Sub

    Private Sub GetATRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GetATRToolStripMenuItem.Click
        frmMain.GetATR()
    End Sub


    Private Sub FirmwareVersionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FirmwareVersionToolStripMenuItem.Click
        ' Each of these menu items forwards to the matching button handler on frmRC, passing its
        ' own sender and event args.
        frmRC.bFW_Click(sender, e)
    End Sub

    Private Sub TurnONToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TurnONToolStripMenuItem.Click
        frmRC.bAntennaON_Click(sender, e)
    End Sub

    Private Sub TurnOFFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TurnOFFToolStripMenuItem.Click
        frmRC.bAntennaOFF_Click(sender, e)
    End Sub

    Private Sub SetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetToolStripMenuItem.Click
        ' The modal dialogs opened from these menus leave re-enabling to EnableAfterModal.
        frmSetOP.ShowDialog()
    End Sub

    Private Sub GetPICCOperatingParameterToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GetPICCOperatingParameterToolStripMenuItem.Click
        frmRC.bGetOP_Click(sender, e)
    End Sub

    Private Sub StatusToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatusToolStripMenuItem.Click
        frmRC.bStatus_Click(sender, e)
    End Sub

    Private Sub GetDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GetDataToolStripMenuItem.Click
        frmRC.bGetData_Click(sender, e)
    End Sub

    Private Sub APDUCommandToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles APDUCommandToolStripMenuItem.Click
        frmApduCommand.ShowDialog()
    End Sub

    Private Sub DirectCommandsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DirectCommandsToolStripMenuItem.Click
        frmDirectCommand.ShowDialog()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Both labels use the short formats of the current culture and refresh on each tick.
        tsStatuslblTime.Text = Date.Now.ToShortTimeString
        tsStatuslblDate.Text = Date.Now.ToShortDateString
    End Sub

    Private Sub LEDAndBuzzerControlToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LEDAndBuzzerControlToolStripMenuItem.Click
        frmLEDBuzzer.ShowDialog()
    End Sub

    Private Sub NFCPeerToPeerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NFCPeerToPeerToolStripMenuItem.Click
        ' Peer-to-peer uses two panels, both opened as children of this window so they can sit
        ' side by side.
        frmActive.MdiParent = Me
        frmActive.Show()
        frmPassive.MdiParent = Me
        frmPassive.Show()
    End Sub
End Class
