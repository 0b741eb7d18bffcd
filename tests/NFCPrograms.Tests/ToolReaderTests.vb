Imports ACR122UTool
Imports ACR122UTool.ACR122UGlobalVar

''' <summary>
''' ACR122U Tool: start, connection and the reader commands, through its own forms.
''' </summary>
<Collection("field")>
Public Class ToolReaderTests

    Private Shared ReadOnly Property Forms As ACR122UTool.My.MyProject.MyForms
        Get
            Return ACR122UTool.My.MyProject.Forms
        End Get
    End Property

    Private Shared Function Start() As MDIHome
        Dim home As MDIHome = Forms.MDIHome
        home.Show()
        Pump(100)
        Return home
    End Function

    ''' <summary>
    ''' Clicks the toolbar button: the toolbar raises ItemClicked, which Mono's PerformClick does not.
    ''' </summary>
    Private Shared Sub Toolbar(ByVal home As MDIHome, ByVal button As ToolStripItem)
        GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(home.ToolStrip1, New Object() {New ToolStripItemClickedEventArgs(button)})
    End Sub

    Private Shared Function Connect(ByVal home As MDIHome, ByVal reader As Integer) As String
        WhenShown(Of frmConnect)(Sub(f)
                                     f.cmbReader.SelectedIndex = reader
                                     f.bCConnect.PerformClick()
                                 End Sub)
        Toolbar(home, home.tsBConnect)
        Return Forms.frmMain.RTB1.Text
    End Function

    <Fact>
    Public Sub StartShowsLogToolbarStatusAndClock()
        Run(Sub()
                Dim home = Start()
                Pump(1200)
                Assert.Same(home, Forms.frmMain.MdiParent)
                Assert.True(Forms.frmMain.Visible)
                Assert.Equal(6, home.ImageList1.Images.Count)
                Assert.Equal("Disconnected", home.tsStatuslblConnect.Text)
                Assert.Equal(Date.Now.ToShortDateString, home.tsStatuslblDate.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ConnectWithTagIsSharedAndShowsFirmware()
        PlaceTag("mifare1k")
        Run(Sub()
                Dim home = Start()
                Dim log = Connect(home, 0)
                Assert.Contains("Connected to :  ACS ACR122U PICC Interface 0", log)
                Assert.Equal("ACR122U201", home.tsStatuslblFW.Text)
                Assert.True(home.APDUCommandToolStripMenuItem.Enabled)
                Assert.False(home.DirectCommandsToolStripMenuItem.Enabled)
                Assert.True(Forms.frmRC.bFW.Enabled)
                Assert.Equal(1, home.tsBConnect.ImageIndex)
            End Sub)
    End Sub

End Class
