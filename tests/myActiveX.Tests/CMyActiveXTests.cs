/*
 * Tests drive CMyActiveX in the order a page's script would: EstablishContext, then
 * ConnectToReader, then Transmit. Whether a tag is present is set by files in the directory named
 * by the WINSCARD_FIELD environment variable. Each test sets that state before making a fresh
 * control, and all tests share that directory.
 */
using System;
using System.IO;
using System.Linq;
using Xunit;

namespace myActiveX.Tests
{
    /// <summary>
    /// CMyActiveX called as the ActiveX host would, against the reader stand-in.
    /// </summary>
    public class CMyActiveXTests
    {
        private const string Reader = "ACS ACR122U PICC Interface 0";
        private static readonly string Field = Environment.GetEnvironmentVariable("WINSCARD_FIELD");

        /// <summary>
        /// All three tag files are deleted first so that at most one tag, mifare1k, is present;
        /// File.Delete does not throw for a missing file.
        /// </summary>
        private static void PlaceTag(bool present)
        {
            foreach (var name in new[] { "mifare1k", "ultralight", "topaz" })
                File.Delete(Path.Combine(Field, name));
            if (present)
                File.WriteAllBytes(Path.Combine(Field, "mifare1k"), new byte[0]);
        }

        [Fact]
        public void EstablishContextGivesAContext()
        {
            // A nonzero return is taken as a valid context.
            Assert.NotEqual(0, new CMyActiveX().EstablishContext());
        }

        [Fact]
        public void ConnectToReaderGivesACardHandleOnlyWithATag()
        {
            PlaceTag(true);
            var control = new CMyActiveX();
            control.EstablishContext();
            Assert.NotEqual(0, control.ConnectToReader(Reader));

            PlaceTag(false);
            // A fresh control is used so this check does not start from one that is already
            // connected.
            control = new CMyActiveX();
            control.EstablishContext();
            Assert.Equal(0, control.ConnectToReader(Reader));
        }

        [Fact]
        public void TransmitGivesSpacedHexOrTheErrorCode()
        {
            PlaceTag(true);
            var control = new CMyActiveX();
            control.EstablishContext();
            control.ConnectToReader(Reader);
            // The expected reply is the first four bytes of the tag file, or fewer if it is
            // shorter, as uppercase two-digit hex joined by spaces, followed by status 90 00.
            var uid = File.ReadAllBytes(Path.Combine(Field, "mifare1k")).Take(4);
            Assert.Equal(string.Join(" ", uid.Select(b => b.ToString("X2"))) + " 90 00", control.Transmit("FF CA 00 00 00", 5, 6));
            // a shorter reply than the room given: only the bytes the card sent
            Assert.Equal(string.Join(" ", uid.Select(b => b.ToString("X2"))) + " 90 00", control.Transmit("FF CA 00 00 00", 5, 16));

            PlaceTag(false);
            control = new CMyActiveX();
            control.EstablishContext();
            control.ConnectToReader(Reader);
            // With no tag, Transmit returns the error code as a signed decimal string; unchecked
            // lets a hex constant with the high bit set become a negative int.
            Assert.Equal(unchecked((int)0x80100003).ToString(), control.Transmit("FF CA 00 00 00", 5, 6));
        }
    }
}
