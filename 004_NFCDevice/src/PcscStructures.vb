' Declares the value types used for PC/SC smart-card calls: an APDU record, the protocol header
' for a transmit request, and the per-reader state record.
Imports System.Threading      ' for threads
Imports System.ComponentModel ' for BackgroundWorker
Imports System.IO.Ports       ' for SERIAL Ports

#Region "Typedef APDU structure"
Public Structure APDURec
    Public ForSend As Boolean
    Public bCLA As Byte
    Public bINS As Byte
    Public bP1 As Byte
    Public bP2 As Byte
    Public bP3 As Byte
    ''' <summary>
    ''' ByValArray with SizeConst lays Data out as an inline 256-byte block inside the structure,
    ''' not as a pointer.
    ''' </summary>
    <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, _
                                              SizeConst:=256)> _
    Public Data As Byte()
    <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, _
                                              SizeConst:=3)> _
    Public SW As Byte()
End Structure
#End Region

Public Structure SCARD_IO_REQUEST
    Public dwProtocol As Integer
    Public cbPciLength As Integer
End Structure

Public Structure SCARD_READERSTATE
    Public RdrName As String
    Public UserData As Integer
    Public RdrCurrState As Integer
    Public RdrEventState As Integer
    Public ATRLength As Integer
    ''' <summary>
    ''' The reader's ATR is held inline in 36 bytes, and ATRLength records how many of them are
    ''' used.
    ''' </summary>
    <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, _
                                              SizeConst:=36)> _
    Public ATRValue As Byte()
End Structure
