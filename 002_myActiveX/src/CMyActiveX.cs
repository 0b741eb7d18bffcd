/*
 * Exposes smart card access to COM clients as a dual-interface object by calling the PC/SC
 * functions in winscard.dll. Calls must come in order: EstablishContext stores a context handle,
 * ConnectToReader uses it to store a card handle and the negotiated protocol, and Transmit uses
 * both. Transmit parses a hex command string into bytes and returns the reply as space-separated
 * hex, or the nonzero status code in decimal.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace myActiveX
{
    [ComVisible(true)]
    [GuidAttribute("2015FD9F-2ACF-4a3a-8E61-A66A0BE42850")]
    [InterfaceTypeAttribute(ComInterfaceType.InterfaceIsDual)]
    public interface IActiveX
    {
        [DispId(1)]
        int EstablishContext();

        [DispId(2)]
        int ConnectToReader(string readerName);

        [DispId(3)]
        string Transmit(string command, int sendLen, int recvLen);
    }

    [ComVisible(true)]
    [ComDefaultInterface(typeof(IActiveX))]
    [ClassInterface(ClassInterfaceType.None)]
    [ProgId("myActiveX.PcscActiveX")]
    [GuidAttribute("CDFD1734-9B0C-414d-A475-1FFC99E63A83")]
    public class CMyActiveX : IActiveX
    {
        /// <summary>
        /// Protocol header passed to SCardTransmit. Transmit sets cbPciLength to 8, the size of
        /// these two 4-byte ints.
        /// </summary>
        public struct SCARD_IO_REQUEST
        {
            public int dwProtocol;
            public int cbPciLength;
        }

        [DllImport("winscard.dll", EntryPoint = "SCardEstablishContext")]
        private static extern int SCardEstablishContext(
                int dwScope, int pvReserved1, int pvReserved2, ref int phContext);

        [DllImport("winscard.dll", EntryPoint = "SCardConnect")]
        private static extern int SCardConnect(
                int hContext,
                string szReaderName,
                int dwShareMode,
                int dwPrefProtocol,
                ref int phCard,
                ref int ActiveProtocol);

        [DllImport("winscard.dll", EntryPoint = "SCardTransmit")]
        private static extern int SCardTransmit(
                int hCard,
                ref SCARD_IO_REQUEST pioSendRequest,
                ref byte SendBuff,
                int SendBuffLen,
                ref SCARD_IO_REQUEST pioRecvRequest,
                ref byte RecvBuff,
                ref int RecvBuffLen);
        /// <summary>
        /// Instance state shared across calls. A zero hCard means no connection, because
        /// ConnectToReader resets it to 0 on failure.
        /// </summary>
        int hContext = 0;
        int hCard = 0;
        int activeProtocol = 0;

        public CMyActiveX()
        {
        }

        /// <summary>
        /// Returns the stored context handle, which ConnectToReader later reads from the field.
        /// </summary>
        public int EstablishContext()
        {
            SCardEstablishContext(0, 0, 0, ref hContext);

            return hContext;
        }

        public int ConnectToReader(string readerName)
        {
            int hResult = 0;
            hResult = SCardConnect(hContext,
                                   readerName,
                                   2,   //share mode = SCARD_SHARE_SHARED;
                                   3,   //prefer to use T=0, T=1 protocol;
                                   ref hCard,
                                   ref activeProtocol);
            // Clearing the handle lets the caller test the return value against 0 instead of
            // seeing the status code.
            if (hResult != 0)
                hCard = 0;

            return hCard;
        }

        public string Transmit(string command, int sendLen, int expectedRecvLen)
        {
            int hResult = 0;
            SCARD_IO_REQUEST sendData = new SCARD_IO_REQUEST();
            // The send and receive headers both carry the protocol chosen in ConnectToReader.
            sendData.cbPciLength = 8;
            sendData.dwProtocol = activeProtocol;

            SCARD_IO_REQUEST recvData = new SCARD_IO_REQUEST();
            recvData.cbPciLength = 8;
            recvData.dwProtocol = activeProtocol;

            byte[] sendBuf = new byte[sendLen];
            // recvLen goes in by ref, so SCardTransmit replaces the buffer capacity with the
            // number of bytes actually received. Only that many bytes are formatted below.
            int recvLen = expectedRecvLen;
            byte[] recvBuf = new byte[recvLen];

            // Spaces are stripped first, so "00 A4 04 00" parses to 4 bytes.
            sendBuf = HexToBytes(command.Replace(" ", ""));

            // Only the first sendLen parsed bytes are sent. For example, a 5-byte command accepts
            // sendLen 0 to 5, and 6 throws.
            if (sendLen < 0 || sendLen > sendBuf.Length)
                throw new ArgumentOutOfRangeException("sendLen");

            // ref sendBuf[0] and ref recvBuf[0] pass each array's start address. An empty array
            // throws IndexOutOfRangeException here, before the native call.
            hResult = SCardTransmit(hCard,
                                    ref sendData,
                                    ref sendBuf[0],
                                    sendLen,
                                    ref recvData,
                                    ref recvBuf[0],
                                    ref recvLen);

            string strResult = string.Empty;

            // A success reply such as bytes 0x90, 0x00 becomes "90 00".
            if (hResult != 0)
                strResult = hResult.ToString();
            else
                strResult = BitConverter.ToString(recvBuf, 0, recvLen).Replace("-", " ");

            return strResult;
        }

        /// <summary>
        /// Odd-length input gets a trailing '0', so "ABC" becomes "ABC0" and yields 0xAB, 0xC0. A
        /// non-hex character makes Convert.ToByte throw FormatException.
        /// </summary>
        private static byte[] HexToBytes(string data)
        {
            int iLen = data.Length;
            int iNewLen = 0;
            int k = 0;
            byte[] bytes;

            if (iLen % 2 == 0)
            {
                iNewLen = iLen / 2;
            }
            else
            {
                iNewLen = (iLen + 1) / 2;
                data = data.PadRight(iLen + 1, '0');
            }

            bytes = new byte[iNewLen];
            for (k = 0; k < iNewLen; k++)
            {
                bytes[k] = Convert.ToByte(data.Substring(k * 2, 2), 16);
            }

            return bytes;
        }
    }
}
