Imports System.Runtime.InteropServices

''' <summary>
''' The PC/SC calls (winscard.dll) and their constants, shared by every Visual Basic part. The calls
''' are declared with DllImport rather than Declare, so that Mono can marshal their strings.
''' </summary>
Public Module ModWinsCard

    ''' <summary>
    ''' Every PC/SC call here returns 0 on success, so callers compare against this constant before
    ''' trusting any ByRef output or the receive buffer.
    ''' </summary>
    Public Const SCARD_S_SUCCESS As Integer = 0
    Public Const SCARD_SCOPE_USER As Integer = 0
    Public Const SCARD_SHARE_SHARED As Integer = 2
    ''' <summary>
    ''' The Init dialogs connect with direct sharing and preferred protocol 0, which opens the
    ''' reader even with no card in the field, so the reader's own commands can still go out through
    ''' SCardControl.
    ''' </summary>
    Public Const SCARD_SHARE_DIRECT As Integer = 3
    ''' <summary>
    ''' Passed as the disposition to SCardDisconnect, this powers the card down as the handle is
    ''' released.
    ''' </summary>
    Public Const SCARD_UNPOWER_CARD As Integer = 2
    ''' <summary>
    ''' Protocol values are bit flags, so T0 and T1 combine as 3 when either is acceptable, and 0
    ''' asks for no protocol, which is the value the direct connections pass.
    ''' </summary>
    Public Const SCARD_PROTOCOL_UNDEFINED As Integer = 0
    Public Const SCARD_PROTOCOL_T0 As Integer = 1
    Public Const SCARD_PROTOCOL_T1 As Integer = 2

    ' The reader's escape control code, SCARD_CTL_CODE(3500).
    Public Const IOCTL_CCID_ESCAPE As Integer = 3225264

    ''' <summary>
    ''' The two reserved arguments are passed as 0, and the new context comes back through phContext
    ''' for the later list and connect calls.
    ''' </summary>
    <DllImport("winscard.dll")>
    Public Function SCardEstablishContext(ByVal dwScope As Integer, ByVal pvReserved1 As Integer, ByVal pvReserved2 As Integer, ByRef phContext As Integer) As Integer
    End Function

    ''' <summary>
    ''' Takes the hContext filled in by SCardEstablishContext.
    ''' </summary>
    <DllImport("winscard.dll")>
    Public Function SCardReleaseContext(ByVal hContext As Integer) As Integer
    End Function

    ''' <summary>
    ''' The ANSI entry point is bound by name so each reader-name character arrives as one byte,
    ''' which the public wrapper below decodes as ASCII; it is private so callers always get a
    ''' String.
    ''' </summary>
    <DllImport("winscard.dll", EntryPoint:="SCardListReadersA")>
    Private Function SCardListReadersA(ByVal hContext As Integer, ByVal mszGroups As String, <Out()> ByVal mszReaders As Byte(), ByRef pcchReaders As Integer) As Integer
    End Function

    ''' <summary>
    ''' Fills mszReaders with the reader names, each ended by a NUL, the list by a second NUL.
    ''' </summary>
    Public Function SCardListReaders(ByVal hContext As Integer, ByVal mszGroups As String, ByRef mszReaders As String, ByRef pcchReaders As Integer) As Integer
        ' pcchReaders carries the buffer size in and the list length out. The array bound is one
        ' past it, so the Init dialogs' count of 255 gives 256 bytes, and a negative count becomes
        ' a one-byte array instead of an invalid bound.
        Dim buffer(Math.Max(pcchReaders, 0)) As Byte
        Dim result As Integer = SCardListReadersA(hContext, mszGroups, buffer, pcchReaders)
        ' mszReaders changes only on success, so after a failure the caller still holds the string
        ' it passed, such as the NUL-filled string the Init dialogs preset.
        If result = SCARD_S_SUCCESS Then
            ' Math.Min keeps the decode inside the array even if the returned length exceeds it;
            ' the text keeps its embedded NULs, which LoadListControl splits on.
            mszReaders = System.Text.Encoding.ASCII.GetString(buffer, 0, Math.Min(pcchReaders, buffer.Length))
        End If
        Return result
    End Function

    ''' <summary>
    ''' The reader name goes out as an ANSI string, and the card handle and the negotiated protocol
    ''' come back ByRef.
    ''' </summary>
    <DllImport("winscard.dll", EntryPoint:="SCardConnectA")>
    Public Function SCardConnect(ByVal hContext As Integer, ByVal szReaderName As String, ByVal dwShareMode As Integer, ByVal dwPrefProtocol As Integer, ByRef hCard As Integer, ByRef ActiveProtocol As Integer) As Integer
    End Function

    <DllImport("winscard.dll")>
    Public Function SCardDisconnect(ByVal hCard As Integer, ByVal Disposition As Integer) As Integer
    End Function

    ''' <summary>
    ''' ATR is passed ByRef as the first byte of the caller's buffer, with ATRLen carrying the room
    ''' in and the ATR's length out.
    ''' </summary>
    <DllImport("winscard.dll", EntryPoint:="SCardStatusA")>
    Private Function SCardStatusA(ByVal hCard As Integer, <Out()> ByVal szReaderName As Byte(), ByRef pcchReaderLen As Integer, ByRef State As Integer, ByRef Protocol As Integer, ByRef ATR As Byte, ByRef ATRLen As Integer) As Integer
    End Function

    ''' <summary>
    ''' The reader name comes back only in pcchReaderLen (its length); szReaderName is the caller's
    ''' copy and is left as it is.
    ''' </summary>
    Public Function SCardStatus(ByVal hCard As Integer, ByVal szReaderName As String, ByRef pcchReaderLen As Integer, ByRef State As Integer, ByRef Protocol As Integer, ByRef ATR As Byte, ByRef ATRLen As Integer) As Integer
        ' The name lands in a scratch array one byte longer than pcchReaderLen and is then
        ' dropped, so only the length, state, protocol and ATR reach the caller.
        Dim name(Math.Max(pcchReaderLen, 0)) As Byte
        Return SCardStatusA(hCard, name, pcchReaderLen, State, Protocol, ATR, ATRLen)
    End Function

    ''' <summary>
    ''' RecvBuffLen is ByRef: it carries the room in RecvBuff in and the count received out. Both
    ''' buffers are passed as their first byte by reference.
    ''' </summary>
    <DllImport("winscard.dll")>
    Public Function SCardTransmit(ByVal hCard As Integer, ByRef pioSendRequest As SCARD_IO_REQUEST, ByRef SendBuff As Byte, ByVal SendBuffLen As Integer, ByRef pioRecvRequest As SCARD_IO_REQUEST, ByRef RecvBuff As Byte, ByRef RecvBuffLen As Integer) As Integer
    End Function

    ''' <summary>
    ''' Unlike SCardTransmit, the receive size goes in by value and the byte count comes back in
    ''' pcbBytesReturned; the reader commands pass IOCTL_CCID_ESCAPE as the control code.
    ''' </summary>
    <DllImport("winscard.dll")>
    Public Function SCardControl(ByVal hCard As Integer, ByVal dwControlCode As Integer, ByRef SendBuff As Byte, ByVal SendBuffLen As Integer, ByRef RecvBuff As Byte, ByVal RecvBuffLen As Integer, ByRef pcbBytesReturned As Integer) As Integer
    End Function

    ''' <summary>
    ''' Puts each name of a NUL-separated reader list into the combo box, replacing its items.
    ''' </summary>
    Public Sub LoadListControl(ByVal Ctrl As System.Windows.Forms.ComboBox, ByVal ReaderList As String)
        ' Clearing first means a second call after relisting replaces the names instead of
        ' appending duplicates.
        Ctrl.Items.Clear()
        ' The double NUL at the end, and any padding after it, split into empty pieces, which are
        ' skipped, so a list of two names adds exactly two items.
        For Each name As String In ReaderList.Split(ControlChars.NullChar)
            If name <> "" Then Ctrl.Items.Add(name)
        Next
    End Sub

    ''' <summary>
    ''' The text of a PC/SC return code.
    ''' </summary>
    Public Function GetScardErrMsg(ByVal ReturnCode As Long) As String
        ' Hex literals such as &H80100001 are negative Integer values in Visual Basic, so the code
        ' is narrowed to Integer to compare with the same sign as the retCode it came from.
        Select Case CInt(ReturnCode)
            Case SCARD_S_SUCCESS : Return "SCARD_S_SUCCESS: No error was encountered."
            Case &H80100001 : Return "SCARD_F_INTERNAL_ERROR: An internal consistency check failed."
            Case &H80100002 : Return "SCARD_E_CANCELLED: The action was cancelled by an SCardCancel request."
            Case &H80100003 : Return "SCARD_E_INVALID_HANDLE: The supplied handle was invalid."
            Case &H80100004 : Return "SCARD_E_INVALID_PARAMETER: One or more of the supplied parameters could not be properly interpreted."
            Case &H80100005 : Return "SCARD_E_INVALID_TARGET: Registry startup information is missing or invalid."
            Case &H80100006 : Return "SCARD_E_NO_MEMORY: Not enough memory available to complete this command."
            Case &H80100007 : Return "SCARD_F_WAITED_TOO_LONG: An internal consistency timer has expired."
            Case &H80100008 : Return "SCARD_E_INSUFFICIENT_BUFFER: The data buffer to receive returned data is too small for the returned data."
            Case &H80100009 : Return "SCARD_E_UNKNOWN_READER: The specified reader name is not recognized."
            Case &H8010000A : Return "SCARD_E_TIMEOUT: The user-specified timeout value has expired."
            Case &H8010000B : Return "SCARD_E_SHARING_VIOLATION: The smart card cannot be accessed because of other connections outstanding."
            Case &H8010000C : Return "SCARD_E_NO_SMARTCARD: The operation requires a smart card, but no smart card is currently in the device."
            Case &H8010000D : Return "SCARD_E_UNKNOWN_CARD: The specified smart card name is not recognized."
            Case &H8010000E : Return "SCARD_E_CANT_DISPOSE: The system could not dispose of the media in the requested manner."
            Case &H8010000F : Return "SCARD_E_PROTO_MISMATCH: The requested protocols are incompatible with the protocol currently in use with the smart card."
            Case &H80100010 : Return "SCARD_E_NOT_READY: The reader or smart card is not ready to accept commands."
            Case &H80100011 : Return "SCARD_E_INVALID_VALUE: One or more of the supplied parameters values could not be properly interpreted."
            Case &H80100012 : Return "SCARD_E_SYSTEM_CANCELLED: The action was cancelled by the system, presumably to log off or shut down."
            Case &H80100013 : Return "SCARD_F_COMM_ERROR: An internal communications error has been detected."
            Case &H80100014 : Return "SCARD_F_UNKNOWN_ERROR: An internal error has been detected, but the source is unknown."
            Case &H80100016 : Return "SCARD_E_NOT_TRANSACTED: An attempt was made to end a non-existent transaction."
            Case &H80100017 : Return "SCARD_E_READER_UNAVAILABLE: The specified reader is not currently available for use."
            Case &H8010001D : Return "SCARD_E_NO_SERVICE: The Smart card resource manager is not running."
            Case &H8010001E : Return "SCARD_E_SERVICE_STOPPED: The Smart card resource manager has shut down."
            Case &H8010002E : Return "SCARD_E_NO_READERS_AVAILABLE: Cannot find a smart card reader."
            Case &H80100065 : Return "SCARD_W_UNSUPPORTED_CARD: The reader cannot communicate with the card, due to ATR string configuration conflicts."
            Case &H80100066 : Return "SCARD_W_UNRESPONSIVE_CARD: The smart card is not responding to a reset."
            Case &H80100067 : Return "SCARD_W_UNPOWERED_CARD: Power has been removed from the smart card."
            Case &H80100068 : Return "SCARD_W_RESET_CARD: The smart card has been reset."
            Case &H80100069 : Return "SCARD_W_REMOVED_CARD: The smart card has been removed."
            ' Hex of a negative Long prints all 64 bits, so an unlisted code of -1 shows as
            ' "Unknown error: FFFFFFFFFFFFFFFF".
            Case Else : Return "Unknown error: " & Hex(ReturnCode)
        End Select
    End Function

End Module
