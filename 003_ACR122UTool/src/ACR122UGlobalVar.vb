''' <summary>
''' Keeps one process-wide copy of reader state in Shared fields and provides three lookups that
''' turn raw codes into text or input decisions. The fields hold command and response buffers, their
''' lengths, handles, protocol, and key and block selections, so all code that reads or writes them
''' sees the same values. ErrorDef translates a two-byte status pair, ErrDef translates a single
''' error byte, and KeyVerify filters keystrokes for hexadecimal entry. None of the methods reads or
''' changes the shared fields, so they can be called in any order.
''' </summary>
Public Class ACR122UGlobalVar
    ''' <summary>
    ''' Integer-backed, so a member can be assigned directly to Integer fields such as wType.
    ''' </summary>
    Public Enum KEYTYPES As Integer
        ACR122_AUTHENTICATE_TYPE_A = &H60
        ACR122_AUTHENTICATE_TYPE_B = &H61
    End Enum
    ''' <summary>
    ''' Only the first member has an explicit value; the next two follow implicitly as 1 and 2.
    ''' </summary>
    Public Enum VB_OP
        ACR122_STORE_VB = 0
        ACR122_INCREMENT_VB
        ACR122_DECREMENT_VB
    End Enum

    Public Shared SendLen As Integer
    Public Shared RecvLen As Integer
    Public Shared ReaderLen As Integer
    Public Shared dwState As Integer
    ''' <summary>
    ''' Each buffer covers indices 0 to 262, which is 263 bytes. SendLen and RecvLen are kept
    ''' separately, and nothing here checks them against the array size.
    ''' </summary>
    Public Shared Sendbuff(0 To 262) As Byte '0 to 262
    Public Shared Recvbuff(0 To 262) As Byte
    ''' <summary>
    ''' Holds 33 bytes (indices 0 to 32); the count actually used is kept in ATRLen.
    ''' </summary>
    Public Shared ATR(0 To 32) As Byte
    Public Shared G_retCode As Integer
    Public Shared hContext As Integer
    Public Shared hCard As Integer
    Public Shared nBytesRet As Integer
    Public Shared Protocol As Integer
    Public Shared ioRequest As SCARD_IO_REQUEST
    Public Shared pVal As Long
    Public Shared pili As Integer
    ''' <summary>
    ''' Holds six bytes (indices 0 to 5).
    ''' </summary>
    Public Shared pKey(0 To 5) As Byte
    Public Shared targetEnable As Boolean = False
    Public Shared ATRLen As Integer
    Public Shared conn As Integer
    Public Shared KeyNo As Integer
    Public Shared wType As Integer
    Public Shared PageNo As Integer
    Public Shared LedStateCtrl As Byte
    Public Shared BlockNo As Byte
    Public Shared EtoCancel As Boolean
    Public Shared RCBar As Boolean
    Public Shared data As String
    Public Shared dataLen As Integer
    Public Shared isStart As Boolean

    ''' <summary>
    ''' Only two status pairs are recognised. Any other pair, for example 0x90 0x00, returns the
    ''' empty string, so an empty result only means the pair is not one of these two.
    ''' </summary>
    Public Shared Function ErrorDef(ByVal SW1 As Byte, ByVal SW2 As Byte) As String
        Dim ErrStr As String = ""
        If SW1 = &H63 And SW2 = &H0 Then
            ErrStr = "Operation failed"
        ElseIf SW1 = &H6A And SW2 = &H81 Then
            ErrStr = "Function not supported"
        End If
        Return ErrStr
    End Function

    ''' <summary>
    ''' Returns True to reject a key code. Only ASCII digits (48-57), A-F (65-70), a-f (97-102) and
    ''' backspace (8) return False. For example, 'G' (71) returns True and 'b' (98) returns False.
    ''' </summary>
    Public Shared Function KeyVerify(ByVal key As Integer) As Boolean
        'verify key input via keyboard
        If (key >= 48 And key <= 57) Then   '0-9
            KeyVerify = False
        ElseIf (key >= 65 And key <= 70) Then '.....A-F
            KeyVerify = False
        ElseIf (key >= 97 And key <= 102) Then '.....a-f
            KeyVerify = False
        ElseIf (key = 8) Then    ' backspace
            KeyVerify = False
        Else
            KeyVerify = True
        End If
    End Function

    ''' <summary>
    ''' Maps a single error byte to a message ending in its hex code. Codes not listed, such as
    ''' 0x09, 0x0C or 0x11, fall through to Case Else.
    ''' </summary>
    Public Shared Function ErrDef(ByVal ErrCode As Integer) As String
        Dim ErrStr As String
        Select Case ErrCode
            Case &H1
                ErrStr = "( X ) Time Out, the target has not answered : " + "0x01"
            Case &H2
                ErrStr = "( X ) A CRC error has been detected by the contactless UART : " + "0x02"
            Case &H3
                ErrStr = "( X ) A Parity error has been detected by the contactless UART : " + "0x03"
            Case &H4
                ErrStr = "( X ) During a MIFARE anticollision/select operation, an erroneous Bit Count has been detected : " + "0x04"
            Case &H5
                ErrStr = "( X ) Framing error during MIFARE operation : " + "0x05"
            Case &H6
                ErrStr = "( X ) An abnormal bit-collision has been detected during bit wise anticollision at 106 kbps : " + "0x06"
            Case &H7
                ErrStr = "( X ) Communication buffer size insufficient : " + "0x07"
            Case &H8
                ErrStr = "( X ) RF Buffer overflow has been detected by the contactless UART : " + "0x08"
            Case &HA
                ErrStr = "( X ) RF field has not been switched on in time by the counterpart : " + "0x0A"
            Case &HB
                ErrStr = "( X ) RF Protocol error : " + "0x0B"
            Case &HD
                ErrStr = "( X ) Temperature error : " + "0x0D"
            Case &HE
                ErrStr = "( X ) Internal buffer overflow : " + "0x0E"
            Case &H10
                ErrStr = "( X ) Invalid parameter : " + "0x10"
            Case &H12
                ErrStr = "( X ) PN532 configured in target mode does not support the command received from the initiator : " + "0x12"
            Case &H13
                ErrStr = "( X ) Data format does not match to the specification : " + "0x13"
            Case &H14
                ErrStr = "( X ) Mifare: Authentication error : " + "0x14"
            Case &H23
                ErrStr = "( X ) ISO/IEC 14443-3 (UID Check byte is wrong) : " + "0x23"
            Case &H25
                ErrStr = "( X ) Invalid device state : " + "0x25"
            Case &H26
                ErrStr = "( X ) Operation not allowed in this configuration  : " + "0x26"
            Case &H27
                ErrStr = "( X ) This command is not acceptable due to the current context of the PN532 : " + "0x27"
            Case &H29
                ErrStr = "( X ) PN532 configured as target has been released by its initiator : " + "0x29"
            Case &H2A
                ErrStr = "( X ) ID of the card does not match : " + "0x2A"
            Case &H2B
                ErrStr = "( X ) The card previously activated has disappeared : " + "0x2B"
            Case &H2C
                ErrStr = "( X ) Mismatch between the NFCID3 initiator and the target : " + "0x2C"
            Case &H2D
                ErrStr = "( X ) An over-current event has been detected : " + "0x2D"
            Case &H2E
                ErrStr = "( X ) NAD missing in DEP frame: " + "0x2E"
            ' Here the code is appended in decimal rather than hex, so 0x09 gives "( X ) Error :
            ' 9" and 0x30 gives "( X ) Error : 48".
            Case Else
                ErrStr = "( X ) Error : " & ErrCode
        End Select
        Return ErrStr
    End Function

End Class
