''' <summary>
''' Mifare 1K/4K and Ultralight card commands. Each one goes to the card through frmMain.Transmit,
''' which logs the reply; G_retCode holds the PC/SC result and Recvbuff the reply, its status word
''' after the data.
''' </summary>
Public Module ACR122UMifareCard

    Friend Sub Send(ByVal recvLength As Integer, ByVal command() As Byte)
        ACR122UReader.Fill(recvLength, command)
        frmMain.SendBuff_String()
        frmMain.Transmit()
    End Sub

    ''' <summary>
    ''' Authenticates the block's sector with key A (&amp;H60) or B (&amp;H61) from key slot 0 or 1.
    ''' </summary>
    Public Sub Authentication(ByVal Block As Byte, ByVal KeyType As Byte, ByVal KeyNumber As Byte)
        Send(2, New Byte() {&HFF, &H86, &H0, &H0, &H5, &H1, &H0, Block, KeyType, KeyNumber})
    End Sub

    Public Sub ReadBinaryBlocks(ByVal Block As Byte, ByVal Count As Byte)
        Send(Count + 2, New Byte() {&HFF, &HB0, &H0, Block, Count})
    End Sub

    ''' <summary>
    ''' Writes Count bytes given as hex digits (DataType 1) or as ASCII text (DataType 2). Returns 0
    ''' when the card answers 90 00.
    ''' </summary>
    Public Function WriteBinaryBlocks(ByVal Block As Byte, ByVal Count As Byte, ByVal Data As String, ByVal DataType As Integer) As Integer
        Dim command(4 + Count) As Byte
        command(0) = &HFF
        command(1) = &HD6
        command(3) = Block
        command(4) = Count
        For i As Integer = 0 To Count - 1
            If DataType = 1 Then
                command(5 + i) = CByte("&H" & Mid(Data, i * 2 + 1, 2))
            Else
                command(5 + i) = CByte(AscW(Mid(Data, i + 1, 1)) And &HFF)
            End If
        Next
        Send(2, command)
        If G_retCode <> SCARD_S_SUCCESS Then Return G_retCode
        If Recvbuff(0) = &H90 And Recvbuff(1) = &H0 Then Return 0
        Return -1
    End Function

    ''' <summary>
    ''' The value comes back in Recvbuff(0) to (3), most significant byte first.
    ''' </summary>
    Public Sub ReadValueBlock(ByVal Block As Byte)
        Send(6, New Byte() {&HFF, &HB1, &H0, Block, &H4})
    End Sub

    ''' <summary>
    ''' Stores, increments or decrements the value block by the decimal value in ValueText.
    ''' </summary>
    Public Sub WriteValueBlock(ByVal Block As Byte, ByVal Operation As ACR122UGlobalVar.VB_OP, ByVal ValueText As String)
        Dim value As Integer = CInt(Val(ValueText))
        Send(2, New Byte() {&HFF, &HD7, &H0, Block, &H5, CByte(Operation),
                            CByte((value >> 24) And &HFF), CByte((value >> 16) And &HFF),
                            CByte((value >> 8) And &HFF), CByte(value And &HFF)})
    End Sub

    ''' <summary>
    ''' Restores the value of block Source into block Target of the same sector.
    ''' </summary>
    Public Sub CopyValueBlock(ByVal Source As Byte, ByVal Target As Byte)
        Send(2, New Byte() {&HFF, &HD7, &H0, Source, &H2, &H3, Target})
    End Sub

End Module
