Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.IO.File
''' <summary>
''' Windows form that drives a smart-card reader through SCardControl and logs each exchange in
''' rbOutput. Every command method follows one pattern: clear or overwrite SendBuff, set SendLen and
''' RecvLen, call CardControl, then read RecvBuff. The buffers and lengths are shared fields, so one
''' command's reply must be read before the next command overwrites them. btnActivate_Click chains
''' the commands and reads receipt numbers into ReceiptNum; ConfirmTickets checks those numbers
''' against the database.
''' </summary>
Public Class frmCinemaEntrance
    ''' <summary>
    ''' Holds the result of the most recent SCard call; every command method and button handler
    ''' compares it with SCARD_S_SUCCESS before going on.
    ''' </summary>
    Public retCode As Long                 'Returned return code
    Public hContext As Integer              'Context value
    Public ReaderCount As Integer          'Number of readers found
    Public Protocol As Integer             'Protocol value
    ''' <summary>
    ''' Handle passed to SCardControl and released by SCardDisconnect in btnClose_Click and
    ''' btnRestart_Click; nothing in this class assigns it.
    ''' </summary>
    Public hCard As Integer                'Reader handle
    Public nBytesRet As Integer            'Count of bytes returned upon operation completion
    Public RdrState As SCARD_READERSTATE       'Reader state structure
    Public sReaderList As String           'List of readers
    Public sReaderGroup As String          'List of groups
    Public errString As String             'Error message
    Public data As String                  'Data received
    Public ioRequest As SCARD_IO_REQUEST   'Protocol Control
    Public SendLen, RecvLen As Integer                  'Send and receive length
    ''' <summary>
    ''' Declared with upper bound 2048, so each array has 2049 elements (0 to 2048), which matches
    ''' the loop bounds in ClearBuffers.
    ''' </summary>
    Public SendBuff(2048), RecvBuff(2048) As Byte               'Send and receive buffers
    Public UidLen As Integer                    'UID length
    Public Uid() As Byte                        'UID value
    Public ShowLog As Boolean = False
    ''' <summary>
    ''' Filled from RecvBuff(3) in RecvData and capped there at ReceiptNum.Length (16);
    ''' ConfirmTickets loops this many times.
    ''' </summary>
    Public numTickets As Integer                           'There are a maximum of 5 receipts stored on an NFC tag
    Public Receipts(14) As Byte           'Use this to store the receipt ID
    ''' <summary>
    ''' Only the first numTickets entries are meaningful; entries from an earlier, longer read are
    ''' not cleared and keep their old values.
    ''' </summary>
    Public ReceiptNum(15) As Integer       'Store the receipt number's converted from receipts array
    ''' <summary>
    ''' Set from the stored procedure's output for each ticket in ConfirmTickets; zero means the
    ''' ticket is rejected.
    ''' </summary>
    Public Redeemed As Integer = 0
    ''' <summary>
    ''' Only read here, after LogIn closes; the entry image is shown only if something has set it
    ''' True by then.
    ''' </summary>
    Public Success As Boolean = False
    ' Used to move the window
    Const NCHITTEST As Integer = &H84
    ''' <summary>
    ''' Hit-test result that tells Windows the point lies on the caption, so a drag there moves the
    ''' window.
    ''' </summary>
    Const MYCAPTION As Integer = 2

    'Computer sleep function
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    Protected Overrides Sub WndProc(ByRef msg As System.Windows.Forms.Message)
        'Allows us to move window from anywhere
        If msg.Msg = NCHITTEST Then
            ' The low and high words of LParam carry the screen coordinates of the cursor; they
            ' are converted to client coordinates for the bounds test.
            Dim pos As Point = PointToClient(New Point(msg.LParam.ToInt32()))
            If ClientRectangle.Contains(pos) Then
                ' Returning the caption result makes the whole client area act like a title bar,
                ' so the borderless window can be dragged from any point; skipping MyBase here is
                ' required, or the default result would replace it.
                msg.Result = New IntPtr(MYCAPTION)
                Return
            End If
        End If
        MyBase.WndProc(msg)
    End Sub

    Public Sub ClearBuffers()
        'This method clears the send and receive buffers

        Dim i As Integer

        For i = 0 To 2048
            SendBuff(i) = 0
            RecvBuff(i) = 0
        Next
    End Sub

    ''' <summary>
    ''' Appends one line to rbOutput. Codes 1 and 2 add a timestamp in green or red, 3 marks sent
    ''' bytes with "&lt;&lt;" and 4 marks received bytes with "&gt;&gt;". Any other code keeps the
    ''' previous colour and adds no timestamp.
    ''' </summary>
    Public Sub DisplayOut(ByVal out As String, ByVal color As Integer)
        'This method displays color-coded messages in Results text box
        Select Case color
            Case 1
                'Green display
                rbOutput.SelectionColor = System.Drawing.Color.Green
                out = Date.Now.ToLongTimeString + " " + out
            Case 2
                'Red display
                rbOutput.SelectionColor = System.Drawing.Color.Red
                out = Date.Now.ToLongTimeString + " " + out
            Case 3
                'Black display, send data
                rbOutput.SelectionColor = System.Drawing.Color.Black
                out = Date.Now.ToLongTimeString + " << " + out
            Case 4
                'Black display, receive data
                rbOutput.SelectionColor = System.Drawing.Color.Black
                out = Date.Now.ToLongTimeString + " >> " + out
        End Select

        ' With the caret at the end, setting SelectedText inserts the text there in the chosen
        ' colour, so each call appends.
        rbOutput.SelectedText = out + ControlChars.CrLf
        'Scroll to the bottom
        rbOutput.SelectionStart = rbOutput.TextLength

    End Sub

    ''' <summary>
    ''' Returns the SCardControl result. On failure it logs the error in red and returns at once, so
    ''' RecvBuff holds no valid reply and callers must check the code before reading it.
    ''' </summary>
    Public Function CardControl() As Long
        'This method sends and receives commands to an Android device

        Dim SendString, rspString As String
        Dim i As Integer         'Loop variable for displaying bytes sent and received

        'Display bytes with leading zeros and spaces in between each byte sent
        SendString = String.Empty
        i = 0
        For i = 0 To SendLen - 1
            ' Right("00" + Hex(b), 2) pads each byte to two hex digits: 5 becomes "005", then
            ' "05", and 0x48 stays "48".
            SendString = SendString + Microsoft.VisualBasic.Right("00" + Hex(SendBuff(i)), 2) + " "
        Next i
        DisplayOut(SendString, 3)

        'Transmit the byte command
        retCode = SCardControl(hCard, IOCTL_CCID_ESCAPE, SendBuff(0), SendLen, RecvBuff(0), RecvLen, nBytesRet)
        If retCode <> SCARD_S_SUCCESS Then
            DisplayOut(GetScardErrMsg(retCode), 2)
            Return retCode
        End If

        'Display the returned bytes with a leading zero and space in between each byte received
        rspString = String.Empty
        ' The loop runs over RecvLen as it stands after the call, so it logs exactly that many
        ' reply bytes.
        For i = 0 To RecvLen - 1
            rspString = rspString + Microsoft.VisualBasic.Right("00" + Hex(RecvBuff(i)), 2) + " "
        Next i
        DisplayOut(rspString, 4)

        Return retCode
    End Function

    ''' <summary>
    ''' Sends the five-byte firmware request and logs the reply. Each reply byte is turned into one
    ''' character with Chr, so the text shown is the ten reply bytes read as characters.
    ''' </summary>
    Public Sub GetFirmware()
        Dim rspString As String
        Dim i As Integer

        rspString = String.Empty
        i = 0

        'Clear send and receive buffers
        ClearBuffers()

        'Fill the send buffer with the operation arguments for the get firmware command
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = &H48
        SendBuff(3) = 0
        SendBuff(4) = 0
        SendLen = 5         'Send length (bytes)
        RecvLen = 10        'Receive length (bytes)

        retCode = CardControl()
        If (retCode <> SCARD_S_SUCCESS) Then Exit Sub

        'Display the firmware versions
        For i = 0 To RecvLen - 1

            'Use Chr to convert the decimal value to an ASCII character
            rspString = rspString + Microsoft.VisualBasic.Right(Chr(RecvBuff(i)), 2)

        Next i

        DisplayOut("Firmware version: " + rspString, 1)
    End Sub

    ''' <summary>
    ''' Sends a five-byte reader command that expects a two-byte reply. The result is logged by
    ''' CardControl and is not returned.
    ''' </summary>
    Public Sub SetOpPar()
        'Clear send and receive buffers
        ClearBuffers()

        'Operation parameters
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = &H51
        SendBuff(3) = 0
        SendBuff(4) = 0
        SendLen = 5         'Send length (bytes)
        RecvLen = 2         'Receive length (bytes)

        retCode = CardControl()
        If (retCode <> SCARD_S_SUCCESS) Then Exit Sub
    End Sub

    Private Sub frmCinemaEntrance_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        initialize()
    End Sub

    ''' <summary>
    ''' Builds a 44-byte escape command. Byte 4 holds the count of bytes after the five-byte header,
    ''' so 39 + 5 = 44 = SendLen. The same rule holds in SetActive (10 + 5 = 15), DeviceType (4 + 5
    ''' = 9) and RecvData (2 + 5 = 7, 4 + 5 = 9).
    ''' </summary>
    Public Function SetPassive() As Long
        ClearBuffers()

        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = 39
        SendBuff(5) = &HD4
        SendBuff(6) = &H8C
        SendBuff(7) = 0
        SendBuff(8) = 8
        SendBuff(9) = 0
        SendBuff(10) = &H12
        SendBuff(11) = &H34
        SendBuff(12) = &H56
        SendBuff(13) = &H40
        SendBuff(14) = 1
        SendBuff(15) = &HFE
        SendBuff(16) = &HA2
        SendBuff(17) = &HA3
        SendBuff(18) = &HA4
        SendBuff(19) = &HA5
        SendBuff(20) = &HA6
        SendBuff(21) = &HA7
        SendBuff(22) = &HC0
        SendBuff(23) = &HC1
        SendBuff(24) = &HC2
        SendBuff(25) = &HC3
        SendBuff(26) = &HC4
        SendBuff(27) = &HC5
        SendBuff(28) = &HC6
        SendBuff(29) = &HC7
        SendBuff(30) = &HFF
        SendBuff(31) = &HFF
        SendBuff(32) = &HAA
        SendBuff(33) = &H99
        SendBuff(34) = &H88
        SendBuff(35) = &H77
        SendBuff(36) = &H66
        SendBuff(37) = &H55
        SendBuff(38) = &H44
        SendBuff(39) = &H33
        SendBuff(40) = &H22
        SendBuff(41) = &H11
        SendBuff(42) = &H0
        SendBuff(43) = &H0
        SendLen = 44
        ' The caller reads the two status bytes at RecvBuff(RecvLen - 2) and RecvBuff(RecvLen -
        ' 1), so RecvLen must cover the full reply.
        RecvLen = 22

        retCode = CardControl()
        If (retCode <> SCARD_S_SUCCESS) Then Return retCode
        Return retCode
    End Function

    Public Function SetActive() As Long
        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = 10
        SendBuff(5) = &HD4
        SendBuff(6) = &H56
        SendBuff(7) = 1
        SendBuff(8) = 2
        SendBuff(9) = 1
        SendBuff(10) = 0
        SendBuff(11) = &HFF
        SendBuff(12) = &HFF
        SendBuff(13) = 0
        SendBuff(14) = 0

        SendLen = 15
        RecvLen = 21

        retCode = CardControl()

        If (retCode <> SCARD_S_SUCCESS) Then Return retCode

        Return retCode
    End Function

    ''' <summary>
    ''' Sends a nine-byte command and returns the result code; btnActivate_Click checks only that
    ''' code, not the reply bytes.
    ''' </summary>
    Public Function DeviceType() As Long
        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = 4
        SendBuff(5) = &HD4
        SendBuff(6) = &H40
        SendBuff(7) = 1
        SendBuff(8) = &H11
        SendLen = 9
        RecvLen = 7

        retCode = CardControl()

        If (retCode <> SCARD_S_SUCCESS) Then Return retCode

        Return retCode
    End Function


    ''' <summary>
    ''' Runs four exchanges in order and stops at the first failure. The first exchange does not
    ''' clear the buffers first, but SendLen limits what is sent to the seven bytes set here.
    ''' </summary>
    Public Function RecvData() As Long
        Dim i As Integer
        Dim count As Byte

        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = 2
        SendBuff(5) = &HD4
        SendBuff(6) = &H86
        SendLen = 7
        RecvLen = 6

        retCode = CardControl()
        If (retCode <> SCARD_S_SUCCESS) Then Return retCode

        ' Byte 3 of the first reply is kept as the payload length, and the third exchange uses it
        ' to size its reply.
        count = RecvBuff(3)

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = 4
        SendBuff(5) = &HD4
        SendBuff(6) = &H8E
        SendBuff(7) = &H90
        SendBuff(8) = 0

        SendLen = 9
        RecvLen = 5
        retCode = CardControl()

        If (retCode <> SCARD_S_SUCCESS) Then Return retCode

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = 2
        SendBuff(5) = &HD4
        SendBuff(6) = &H86
        SendLen = 7
        ' Sizes the reply to the payload plus a fixed overhead: if count is 3, RecvLen is 3 + 1 +
        ' 5 = 9.
        RecvLen = count + 1 + 5
        retCode = CardControl()

        If (retCode <> SCARD_S_SUCCESS) Then Return retCode

        ' The re-read reply holds the ticket count at byte 3 and the receipt numbers from byte 4
        ' onward, one byte each (0 to 255).
        numTickets = RecvBuff(3)
        If numTickets > ReceiptNum.Length Then
            numTickets = ReceiptNum.Length
        End If

        For i = 0 To numTickets - 1
            ' If RecvBuff(3) = 2, RecvBuff(4) = 17 and RecvBuff(5) = 42, then ReceiptNum(0) = 17
            ' and ReceiptNum(1) = 42, and each is logged.
            ReceiptNum(i) = RecvBuff(i + 4)
            DisplayOut(ReceiptNum(i).ToString, 2)
        Next

        ClearBuffers()
        SendBuff(0) = &HFF
        SendBuff(1) = 0
        SendBuff(2) = 0
        SendBuff(3) = 0
        SendBuff(4) = 4
        SendBuff(5) = &HD4
        SendBuff(6) = &H8E
        SendBuff(7) = &H90
        SendBuff(8) = 0

        SendLen = 9
        RecvLen = 5
        retCode = CardControl()

        If (retCode <> SCARD_S_SUCCESS) Then Return retCode

        Return retCode
    End Function
    ''' <summary>
    ''' For each of the first numTickets receipts, opens a new connection, calls the stored
    ''' procedure with the receipt number and reads its integer output into Redeemed. A nonzero
    ''' value reports success and zero reports rejection, one message box per ticket.
    ''' </summary>
    Public Sub ConfirmTickets()
        Dim sqlCom As MySqlCommand
        Dim sqlConn As MySqlConnection
        Dim sqlString As String
        Dim i As Integer = 0
        sqlString = "SERVER=localhost;Port=3306;DATABASE=cinema_data;UID=root;PASSWORD=<password>"
        Dim procedure As String = String.Empty
        procedure = "uSP_find"
        For i = 0 To numTickets - 1
            ' Reset before each try, so a database exception, which only shows a message box,
            ' leaves zero and the ticket is reported as not redeemed.
            Redeemed = 0
            Try
                sqlConn = New MySqlConnection(sqlString)
                ' Using disposes the connection at the end of each pass, so no connection stays
                ' open between tickets.
                Using sqlConn
                    'Add parameter details

                    sqlCom = New MySqlCommand
                    sqlCom.CommandText = procedure
                    sqlCom.CommandType = CommandType.StoredProcedure
                    'For some reason I need to store as a int when converting from byte

                    sqlCom.Parameters.Add(New MySqlParameter("?ReceiptNum", Convert.ToInt32(ReceiptNum(i))))
                    sqlCom.Parameters.Add(New MySqlParameter("?Result", MySql.Data.MySqlClient.MySqlDbType.Int32))
                    ' The output parameter must be marked before ExecuteNonQuery, or its Value
                    ' would not be filled in from the procedure's result.
                    sqlCom.Parameters("?Result").Direction = ParameterDirection.Output
                    sqlCom.Connection = sqlConn
                    sqlConn.Open()
                    sqlCom.ExecuteNonQuery()
                    Redeemed = CInt(sqlCom.Parameters("?Result").Value)
                End Using
            Catch myerror As MySqlException
                MsgBox("MySql Exception: " & myerror.Message)
            Catch ex As Exception
                MsgBox("System Exception: " & ex.Message)
            End Try

            If (Redeemed = 0) Then
                MsgBox("Ticket does not exist or is already redeemed")
                DisplayOut("Ticket does not exist or is already redeemed", 2)
            Else
                MsgBox("Ticket with receipt number of " & (ReceiptNum(i)).ToString & " is redeemed thank you! Please enter the cinema")
                DisplayOut("Ticket with receipt number of " & (ReceiptNum(i)).ToString & " is redeemed thank you! Please enter the cinema", 1)
            End If


        Next
    End Sub
    ''' <summary>
    ''' Shared by Load and btnRestart_Click: it resizes the form, hides the log, puts the curtain
    ''' image on top, clears the reader box and log, and then opens the Init dialog modally.
    ''' </summary>
    Public Sub initialize()
        'Initialize the form
        Me.Size = New Size(800, 600)

        rbOutput.Visible = False

        ' Unlike the hover handlers, this load has no Try, so a missing curtain image throws out
        ' of initialize.
        ImgCurtain.BackgroundImage = Image.FromFile("Images\CinemaEntrance\curtain.jpg")
        ImgCurtain.Size = New System.Drawing.Size(641, 514)

        ImgCurtain.BringToFront()

        cbReader.Text = ""
        rbOutput.Text = ""

        DisplayOut("Program ready", 1)
        ' ShowDialog blocks until the Init dialog closes, so the form does not respond until then.
        Init.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Disconnects with SCARD_UNPOWER_CARD and then releases the context before closing; the handle
    ''' goes before the context it belongs to.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'Close the program and reader connections
        retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        retCode = SCardReleaseContext(hContext)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs passive, active, device-type and passive commands, then RecvData, and stops at the
    ''' first failed call or bad status. Only after a full read does it open the LogIn dialog.
    ''' </summary>
    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Dim rspString As String
        Dim i As Integer

        rspString = String.Empty
        i = 0

        'Send the command to set the passive emulation mode
        DisplayOut("Entering passive mode", 1)
        retCode = SetPassive()
        If (retCode <> SCARD_S_SUCCESS) Then Exit Sub

        'Do a string compare for the return status
        For i = RecvLen - 2 To RecvLen - 1
            rspString = rspString + Microsoft.VisualBasic.Right("00" + Hex(RecvBuff(i)), 2)
        Next i

        If (rspString <> "9000") Then
            DisplayOut("Set Passive Mode failed!", 2)
            Exit Sub
        End If

        DisplayOut("Waiting for other device to change modes", 1)

        ' Gives the other device 1.5 seconds to switch modes before the active command is sent.
        ' The UI is frozen while it waits.
        Sleep(1500)                        'Sleep (1.5 sec)

        DisplayOut("Entering active mode", 1)
        retCode = SetActive()
        If (retCode <> SCARD_S_SUCCESS) Then Exit Sub

        rspString = String.Empty

        'Do a string compare for the return status
        For i = RecvLen - 2 To RecvLen - 1
            rspString = rspString + Microsoft.VisualBasic.Right("00" + Hex(RecvBuff(i)), 2)
        Next i

        If (rspString <> "9000") Then
            DisplayOut("Set Active Mode failed!", 2)
            Exit Sub
        End If

        ' The mode change is confirmed by the status check above, so this step needs only a
        ' successful transmit.
        retCode = DeviceType()
        If (retCode <> SCARD_S_SUCCESS) Then Exit Sub

        DisplayOut("Entering passive mode", 1)
        retCode = SetPassive()
        If (retCode <> SCARD_S_SUCCESS) Then Exit Sub

        rspString = String.Empty

        'Do a string compare for the return status
        For i = RecvLen - 2 To RecvLen - 1
            rspString = rspString + Microsoft.VisualBasic.Right("00" + Hex(RecvBuff(i)), 2)
        Next i

        If (rspString <> "9000") Then
            DisplayOut("Set Passive Mode failed!", 2)
            Exit Sub
        End If

        retCode = RecvData()
        If (retCode <> SCARD_S_SUCCESS) Then Exit Sub
        ' Modal; the Success check below runs only after LogIn closes.
        LogIn.ShowDialog()
        If (Success) Then
            ImgCurtain.Size = New System.Drawing.Size(641, 514)
            Try
                ' The reset to 641 x 514 keeps the entry image at the same size as the curtain set
                ' in initialize.
                ImgCurtain.BackgroundImage = Image.FromFile("Images\CinemaEntrance\cinemaentry.jpg")
            Catch ex As Exception
                MessageBox.Show(Me, "cinemaentry.jpg not found in the images folder")
                Me.Close()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Swaps in the hover image. This and every other hover or leave handler closes the form if its
    ''' image file cannot be loaded from the relative Images folder.
    ''' </summary>
    Private Sub btnActivate_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.MouseHover
        Try
            btnActivate.BackgroundImage = Image.FromFile("Images\CinemaEntrance\activateup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "activateup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnActivate_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.MouseLeave
        Try
            btnActivate.BackgroundImage = Image.FromFile("Images\CinemaEntrance\activatedown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "activatedown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnShowLogs_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowLogs.MouseHover
        Try
            btnShowLogs.BackgroundImage = Image.FromFile("Images\CinemaEntrance\showup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "showup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnShowLogs_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowLogs.MouseLeave
        Try
            btnShowLogs.BackgroundImage = Image.FromFile("Images\CinemaEntrance\showdown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "showdown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Toggles log visibility. BringToFront is needed because initialize brought the curtain image
    ''' to the front, and it would otherwise cover the log.
    ''' </summary>
    Private Sub btnShowLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowLogs.Click
        If (ShowLog = False) Then
            rbOutput.Visible = True
            rbOutput.BringToFront()
            ShowLog = True
        ElseIf (ShowLog = True) Then
            rbOutput.Visible = False
            ShowLog = False
        End If

    End Sub

    Private Sub btnClearLogs_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearLogs.MouseHover
        Try
            btnClearLogs.BackgroundImage = Image.FromFile("Images\CinemaEntrance\clearup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "clearup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnClearLogs_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearLogs.MouseLeave
        Try
            btnClearLogs.BackgroundImage = Image.FromFile("Images\CinemaEntrance\cleardown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "cleardown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Clears only the displayed log; nothing is kept elsewhere, so save first if the text is
    ''' needed.
    ''' </summary>
    Private Sub btnClearLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearLogs.Click
        rbOutput.Text = ""
    End Sub

    Private Sub btnSaveLogs_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLogs.MouseHover
        Try
            btnSaveLogs.BackgroundImage = Image.FromFile("Images\CinemaEntrance\saveup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "saveup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnSaveLogs_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLogs.MouseLeave
        Try
            btnSaveLogs.BackgroundImage = Image.FromFile("Images\CinemaEntrance\savedown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "savedown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes each line of rbOutput to the chosen file. If the dialog is cancelled, nothing is
    ''' written.
    ''' </summary>
    Private Sub btnSaveLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLogs.Click
        Dim dlgSaveFile As New SaveFileDialog()
        Dim strSaveFileName As String = String.Empty
        dlgSaveFile.Title = "Save File"
        dlgSaveFile.InitialDirectory = System.Environment.CurrentDirectory
        ' Saved so the current directory can be put back afterwards; the image loads in the hover
        ' handlers use paths relative to it.
        strSaveFileName = Environment.CurrentDirectory
        'allow txt files
        dlgSaveFile.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        Dim dlgResult As DialogResult = dlgSaveFile.ShowDialog(Me)

        If dlgResult = Windows.Forms.DialogResult.OK Then
            ' ********** CREATE A FILE ***********
            Dim FileStrm As String = dlgSaveFile.FileName

            ' create and get a reference to a streamwrite object
            Dim MyStreamWriter As StreamWriter = CreateText(FileStrm)
            For i As Integer = 0 To rbOutput.Lines.Length - 1 'add each line from a TextBox to your file
                MyStreamWriter.WriteLine(rbOutput.Lines(i))
            Next
            ' close the stream
            MyStreamWriter.Close()
        End If

        ' Runs whether or not a file was saved, putting back the directory the dialog may have
        ' changed.
        System.Environment.CurrentDirectory = strSaveFileName
    End Sub

    Private Sub btnRestart_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestart.MouseHover
        Try
            btnRestart.BackgroundImage = Image.FromFile("Images\CinemaEntrance\resetup.png")
        Catch ex As Exception
            MessageBox.Show(Me, "resetup.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    Private Sub btnRestart_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestart.MouseLeave
        Try
            btnRestart.BackgroundImage = Image.FromFile("Images\CinemaEntrance\resetdown.png")
        Catch ex As Exception
            MessageBox.Show(Me, "resetdown.png not found in the images folder")
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Releases the reader like btnClose_Click, then runs initialize again instead of closing,
    ''' which resets the view and reopens the Init dialog.
    ''' </summary>
    Private Sub btnRestart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestart.Click
        'Close the program and reader connections
        retCode = SCardDisconnect(hCard, SCARD_UNPOWER_CARD)
        retCode = SCardReleaseContext(hContext)
        initialize()
    End Sub
End Class
