''' <summary>
''' The reader's own commands. GetFW, GetUID and GetATS only fill Sendbuff, SendLen and RecvLen, for
''' the caller to send; the others also send, through frmMain.CardControl, and leave the result in
''' G_retCode and the reply in Recvbuff.
''' </summary>
Public Module ACR122UReader

    ''' <summary>
    ''' Clears both buffers and puts the command in Sendbuff, its length in SendLen.
    ''' </summary>
    Friend Sub Fill(ByVal recvLength As Integer, ByVal ParamArray command() As Byte)
        frmMain.ClearBuffers()
        command.CopyTo(Sendbuff, 0)
        SendLen = command.Length
        RecvLen = recvLength
    End Sub

    Private Sub Send()
        frmMain.SendBuff_String()
        frmMain.CardControl()
    End Sub

    Public Sub GetFW()
        Fill(10, &HFF, &H0, &H48, &H0, &H0)
    End Sub

    Public Sub AntennaON()
        Fill(4, &HFF, &H0, &H0, &H0, &H4, &HD4, &H32, &H1, &H1)
        Send()
    End Sub

    Public Sub AntennaOFF()
        Fill(4, &HFF, &H0, &H0, &H0, &H4, &HD4, &H32, &H1, &H0)
        Send()
    End Sub

    ''' <summary>
    ''' With a tag in the field the reply is 12 bytes, its status word at 10 and 11.
    ''' </summary>
    Public Sub GetStatus()
        Fill(12, &HFF, &H0, &H0, &H0, &H2, &HD4, &H4)
        Send()
    End Sub

    Public Sub GetpiccOP()
        Fill(1, &HFF, &H0, &H50, &H0, &H0)
        Send()
    End Sub

    Public Sub SetpiccOP(ByVal PICCOP As Byte)
        Fill(1, &HFF, &H0, &H51, PICCOP, &H0)
        Send()
    End Sub

    Public Sub LEDBuzz(ByVal LedState As Byte, ByVal T1 As Byte, ByVal T2 As Byte, ByVal Repetition As Byte, ByVal LinkToBuzzer As Byte)
        Fill(2, &HFF, &H0, &H40, LedState, &H4, T1, T2, Repetition, LinkToBuzzer)
        Send()
    End Sub

    Public Sub GetUID()
        Fill(262, &HFF, &HCA, &H0, &H0, &H0)
    End Sub

    Public Sub GetATS()
        Fill(262, &HFF, &HCA, &H1, &H0, &H0)
    End Sub

End Module
