Imports ACR122UTool
Imports NFCPrograms.Tests.ToolReaderTests

''' <summary>
''' ACR122U Tool: the Mifare and Ultralight card windows and their dialogs.
''' </summary>
Public Class ToolCardTests

    ''' <summary>
    ''' Connects with a fresh tag of the given kind in the field and opens its card window (Get ATR).
    ''' </summary>
    Private Shared Sub OpenCard(ByVal kind As String)
        ' A new tag image is placed before connecting, so each test starts from the same card
        ' contents.
        PlaceTag(kind)
        Connect(0)
        ' Get ATR is what opens the card window matching the tag type: frmCC for Mifare,
        ' frmUltralight for Ultralight.
        Click(Forms.frmRC.bGetATR)
    End Sub

    Private Shared Function TagBytes(ByVal kind As String, ByVal offset As Integer, ByVal count As Integer) As Byte()
        Return IO.File.ReadAllBytes(IO.Path.Combine(Field, kind)).Skip(offset).Take(count).ToArray()
    End Function

    Private Shared Sub LoadKey(ByVal slot As Integer, ByVal key As String)
        ' The slot is the key number the later authentication refers to. The key is typed as 12
        ' hex digits, which make 6 bytes.
        WhenShown(Of frmLoadAuth)(Sub(f)
                                      f.cmbKeyNum.SelectedIndex = slot
                                      f.txtKey.Text = key
                                      f.bOk.PerformClick()
                                  End Sub)
        Click(Forms.frmCC.bLoadAuth)
    End Sub

    Private Shared Sub Authenticate(ByVal block As String, ByVal keyType As Integer, ByVal slot As Integer)
        WhenShown(Of frmAuth)(Sub(f)
                                  f.txtblockNo.Text = block
                                  f.cmbKeyType.SelectedIndex = keyType
                                  f.cmbKeyNum.SelectedIndex = slot
                                  f.bOk.PerformClick()
                              End Sub)
        Click(Forms.frmCC.bAuthenticate)
    End Sub

    Private Shared Sub ReadBlock(ByVal block As String, ByVal ascii As Boolean)
        WhenShown(Of frmReadBlock)(Sub(f)
                                       f.txtblockNo.Text = block
                                       f.txtNumread.Text = "16"
                                       ' Checking the radio button alone selects the read mode.
                                       ' Sixteen bytes is one whole Mifare block.
                                       If ascii Then f.rbASC.Checked = True Else f.rbHex.Checked = True
                                       f.bOk.PerformClick()
                                   End Sub)
        Click(Forms.frmCC.bRead)
    End Sub

    Private Shared Sub WriteBlock(ByVal block As String, ByVal data As String, ByVal ascii As Boolean)
        WhenShown(Of frmWriteBBlock)(Sub(f)
                                         f.txtblockNo.Text = block
                                         ' The mode is clicked before the data is typed, because
                                         ' changing mode may reformat or clear the text box.
                                         If ascii Then f.rbASC.PerformClick() Else f.rbHex.PerformClick()
                                         f.txtdata.Text = data
                                         f.bOk.PerformClick()
                                         ' If OK leaves the dialog open, for example because the
                                         ' input was refused, Cancel closes it so the click on the
                                         ' card window can return.
                                         If f.Visible Then f.bCancel.PerformClick()
                                     End Sub)
        Click(Forms.frmCC.bWrite)
    End Sub

    ''' <summary>
    ''' Opens a value dialog (frmWriteVal, frmInc, frmDec, frmReadVal) from its button and fills it.
    ''' </summary>
    Private Shared Sub Value(Of T As Form)(ByVal button As Button, ByVal block As String, Optional ByVal amount As String = Nothing)
        ' The four value dialogs share no common type beyond Form, so their controls are found by
        ' name. Find(...)(0) throws if a dialog lacks a control with that name.
        WhenShown(Of T)(Sub(f)
                            CType(f.Controls.Find("txtblockNo", True)(0), TextBox).Text = block
                            ' The read value dialog has no amount, so the amount is left out
                            ' there.
                            If amount IsNot Nothing Then CType(f.Controls.Find("txtVal", True)(0), TextBox).Text = amount
                            CType(f.Controls.Find("bOk", True)(0), Button).PerformClick()
                        End Sub)
        Click(button)
    End Sub

    <Fact>
    Public Sub LoadKeysAndAuthenticateWithKeyAOrB()
        Run(Sub()
                OpenCard("mifare1k")
                Assert.True(Forms.frmCC.Visible, Log)
                LoadKey(0, "FFFFFFFFFFFF")
                LoadKey(1, "A0A1A2A3A4A5")
                ' The load-key command puts the slot in its fourth byte (01) and the key length 06
                ' before the six key bytes.
                Assert.Contains("< FF 82 00 01 06 A0 A1 A2 A3 A4 A5", Log)
                Assert.Contains("Load Authentication Keys Success", Log)

                Authenticate("04", 0, 0)
                Assert.Contains("Authentication Success", Log)
                Authenticate("08", 1, 0)
                ' Authenticating with key B (type 1) sends 61. Key A would send 60. The 00 08
                ' before it is the block, and the final 00 is key slot 0.
                Assert.Contains("< FF 86 00 00 05 01 00 08 61 00", Log)
                Assert.DoesNotContain("Operation failed", Log)
                ' Slot 1 holds A0A1A2A3A4A5, and that key is refused for block 0C, while the key
                ' in slot 0 is accepted for blocks 04 and 08.
                Authenticate("0C", 0, 1)
                Assert.Contains("Operation failed", Log)
            End Sub)
    End Sub

    <Fact>
    Public Sub WriteAndReadBinaryBlocksInHexAndAscii()
        Run(Sub()
                OpenCard("mifare1k")
                LoadKey(0, "FFFFFFFFFFFF")
                Authenticate("04", 0, 0)
                WriteBlock("04", "00112233445566778899AABBCCDDEEFF", False)
                Assert.Contains("Write Binary Block Success", Log)
                WriteBlock("05", "Hello, NFC tag!!", True)
                ' Block 5 starts at offset 80. The ASCII text is exactly 16 characters, so it
                ' fills the block.
                Assert.Equal("Hello, NFC tag!!", Text.Encoding.ASCII.GetString(TagBytes("mifare1k", 80, 16)))
                ' Offset 65 is the second byte of block 4, which the hex write set to 11.
                Assert.Equal(&H11, TagBytes("mifare1k", 65, 1)(0))

                ReadBlock("04", False)
                Assert.Contains(">> Hex Mode: 00 11 22 33 44 55 66 77 88 99 AA BB CC DD EE FF", Log)
                ReadBlock("05", True)
                Assert.Contains(">> ASCII Mode: Hello, NFC tag!!", Log)

                ' Only block 04 was authenticated. Block 08 lies in another sector, so the read
                ' must fail.
                ReadBlock("08", False)
                Assert.Contains("Operation failed", Log)
            End Sub)
    End Sub

    <Fact>
    Public Sub ValueBlockStoreIncrementDecrementAndCopy()
        Run(Sub()
                OpenCard("mifare1k")
                LoadKey(0, "FFFFFFFFFFFF")
                Authenticate("04", 0, 0)
                Value(Of frmWriteVal)(Forms.frmCC.bWriteVal, "05", "500")
                Assert.Contains("Write to Block 05 Success", Log)
                ' 500 is 1F4, which is stored little-endian as F4 01 00 00. Next comes its bitwise
                ' inverse, 0B FE FF FF, then the value again, then the block address 05 and its
                ' inverse FA, written twice, in the Mifare value block layout.
                Assert.Equal(New Byte() {&HF4, 1, 0, 0, &HB, &HFE, &HFF, &HFF, &HF4, 1, 0, 0, 5, &HFA, 5, &HFA}, TagBytes("mifare1k", 80, 16))
                Value(Of frmReadVal)(Forms.frmCC.bReadVal, "05")
                Assert.Contains("Value Read at Block 05 : 500", Log)

                Value(Of frmInc)(Forms.frmCC.bInc, "05", "20")
                Value(Of frmDec)(Forms.frmCC.bDec, "05", "100")
                Value(Of frmReadVal)(Forms.frmCC.bReadVal, "05")
                ' 500 + 20 - 100 = 420.
                Assert.Contains("Value Read at Block 05 : 420", Log)

                WhenShown(Of frmCopy)(Sub(f)
                                          f.txtSource.Text = "05"
                                          f.txtTarget.Text = "06"
                                          f.bOk.PerformClick()
                                      End Sub)
                ' The copy takes value block 05 to block 06, so block 06 must then read 420 as
                ' well.
                Click(Forms.frmCC.bCopy)
                Value(Of frmReadVal)(Forms.frmCC.bReadVal, "06")
                Assert.Contains("Value Read at Block 06 : 420", Log)
                Assert.DoesNotContain("Operation failed", Log)

                ' Block 04 was never written in value format, so reading it as a value must fail.
                Value(Of frmReadVal)(Forms.frmCC.bReadVal, "04")
                Assert.Contains("Operation failed", Log)
            End Sub)
    End Sub

    <Fact>
    Public Sub UltralightReadAndWritePages()
        Run(Sub()
                OpenCard("ultralight")
                Assert.True(Forms.frmUltralight.Visible)
                WhenShown(Of frmWritePage)(Sub(f)
                                               f.tPage.Text = "04"
                                               f.txtNumWrite.Text = "08"
                                               f.rbASC.PerformClick()
                                               f.txtdata.Text = "ABCDEFGH"
                                               f.bOk.PerformClick()
                                           End Sub)
                Click(Forms.frmUltralight.bWritePage)
                Assert.Contains("Write Page Success", Log)
                ' Ultralight pages are 4 bytes each, so page 4 starts at byte 16, and 8 bytes fill
                ' pages 4 and 5.
                Assert.Equal("ABCDEFGH", Text.Encoding.ASCII.GetString(TagBytes("ultralight", 16, 8)))

                WhenShown(Of frmReadPage)(Sub(f)
                                              f.txtpageNo.Text = "04"
                                              f.txtNumread.Text = "16"
                                              f.rbASC.Checked = True
                                              f.bOk.PerformClick()
                                          End Sub)
                Click(Forms.frmUltralight.bReadPage)
                ' A 16-byte read from page 4 covers pages 4 to 7. Pages 6 and 7 were never
                ' written, so they read as 8 zero characters.
                Assert.Contains("ABCDEFGH" & New String(ChrW(0), 8), Log)

                ' a count past a byte, and an emptied count on a change of mode, are refused
                ' without an exception
                Dim failure As Exception = Nothing
                ' Exceptions raised inside the dialog handlers are collected here, so that a
                ' refusal which throws instead of showing a message fails the test at the
                ' Assert.Null check.
                Dim attempt = Sub(action As Action)
                                  Try
                                      action()
                                  Catch ex As Exception
                                      failure = ex
                                  End Try
                              End Sub
                Dim said = AnswerMessage()
                WhenShown(Of frmReadPage)(Sub(f)
                                              ' 300 does not fit in a single byte, so the read is
                                              ' refused.
                                              f.txtNumread.Text = "300"
                                              attempt(AddressOf f.bOk.PerformClick)
                                              f.bCancel.PerformClick()
                                          End Sub)
                Click(Forms.frmUltralight.bReadPage)
                Assert.Equal("Input Number of Bytes to Read", said.ToString())
                WhenShown(Of frmWritePage)(Sub(f)
                                               f.txtNumWrite.Text = ""
                                               attempt(AddressOf f.rbHex.PerformClick)
                                               f.bCancel.PerformClick()
                                           End Sub)
                Click(Forms.frmUltralight.bWritePage)
                Assert.Null(failure)

                said = AnswerMessage()
                WhenShown(Of frmWritePage)(Sub(f)
                                               ' Page 3 is below the writable range of 4 to 15. The
                                               ' refused write must leave byte 12, the start of
                                               ' page 3, at zero.
                                               f.tPage.Text = "03"
                                               f.txtNumWrite.Text = "04"
                                               f.rbASC.PerformClick()
                                               f.txtdata.Text = "WXYZ"
                                               f.bOk.PerformClick()
                                               f.bCancel.PerformClick()
                                           End Sub)
                Click(Forms.frmUltralight.bWritePage)
                Assert.Equal("Please enter Page Number 4-15 to write data", said.ToString())
                Assert.Equal(0, TagBytes("ultralight", 12, 4)(0))
            End Sub)
    End Sub

End Class
