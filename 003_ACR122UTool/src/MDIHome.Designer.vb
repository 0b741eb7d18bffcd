<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIHome
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIHome))
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveLogsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearLogsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReaderCommandsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewConnectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NFCPeerToPeerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FirmwareVersionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LEDAndBuzzerControlToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AntennaPowerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TurnONToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TurnOFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetATRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PICCOperatingParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GetPICCOperatingParameterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.APDUCommandToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DirectCommandsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.tsStatuslblFW = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsStatuslblConnect = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsStatuslblSettings = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsStatuslblTime = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsStatuslblDate = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsBConnect = New System.Windows.Forms.ToolStripButton()
        Me.tsBSaveLogs = New System.Windows.Forms.ToolStripButton()
        Me.tsBClearLogs = New System.Windows.Forms.ToolStripButton()
        Me.tsBRC = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsBAbout = New System.Windows.Forms.ToolStripButton()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.ViewMenu, Me.ReaderCommandsToolStripMenuItem, Me.ToolsMenu, Me.HelpMenu})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1022, 24)
        Me.MenuStrip.TabIndex = 5
        Me.MenuStrip.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LogsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileMenu.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(35, 20)
        Me.FileMenu.Text = "&File"
        '
        'LogsToolStripMenuItem
        '
        Me.LogsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveLogsToolStripMenuItem, Me.ClearLogsToolStripMenuItem})
        Me.LogsToolStripMenuItem.Image = CType(resources.GetObject("LogsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LogsToolStripMenuItem.Name = "LogsToolStripMenuItem"
        Me.LogsToolStripMenuItem.Size = New System.Drawing.Size(106, 22)
        Me.LogsToolStripMenuItem.Text = "L&ogs"
        '
        'SaveLogsToolStripMenuItem
        '
        Me.SaveLogsToolStripMenuItem.AutoSize = False
        Me.SaveLogsToolStripMenuItem.Image = CType(resources.GetObject("SaveLogsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveLogsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SaveLogsToolStripMenuItem.Name = "SaveLogsToolStripMenuItem"
        Me.SaveLogsToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.SaveLogsToolStripMenuItem.Text = "&Save Logs"
        '
        'ClearLogsToolStripMenuItem
        '
        Me.ClearLogsToolStripMenuItem.Image = CType(resources.GetObject("ClearLogsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ClearLogsToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ClearLogsToolStripMenuItem.Name = "ClearLogsToolStripMenuItem"
        Me.ClearLogsToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.ClearLogsToolStripMenuItem.Text = "&Clear Logs"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(106, 22)
        Me.ExitToolStripMenuItem.Text = "&Exit"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem, Me.LogWindowToolStripMenuItem})
        Me.ViewMenu.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(45, 20)
        Me.ViewMenu.Text = "&View"
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.ToolBarToolStripMenuItem.Text = "&Toolbar"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.StatusBarToolStripMenuItem.Text = "&Status Bar"
        '
        'LogWindowToolStripMenuItem
        '
        Me.LogWindowToolStripMenuItem.Checked = True
        Me.LogWindowToolStripMenuItem.CheckOnClick = True
        Me.LogWindowToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.LogWindowToolStripMenuItem.Name = "LogWindowToolStripMenuItem"
        Me.LogWindowToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.LogWindowToolStripMenuItem.Text = "&Log Window"
        '
        'ReaderCommandsToolStripMenuItem
        '
        Me.ReaderCommandsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewConnectionToolStripMenuItem, Me.NFCPeerToPeerToolStripMenuItem, Me.FirmwareVersionToolStripMenuItem, Me.LEDAndBuzzerControlToolStripMenuItem, Me.AntennaPowerToolStripMenuItem, Me.StatusToolStripMenuItem, Me.GetDataToolStripMenuItem, Me.GetATRToolStripMenuItem, Me.PICCOperatingParameterToolStripMenuItem})
        Me.ReaderCommandsToolStripMenuItem.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReaderCommandsToolStripMenuItem.Name = "ReaderCommandsToolStripMenuItem"
        Me.ReaderCommandsToolStripMenuItem.Size = New System.Drawing.Size(110, 20)
        Me.ReaderCommandsToolStripMenuItem.Text = "&Reader Commands"
        '
        'NewConnectionToolStripMenuItem
        '
        Me.NewConnectionToolStripMenuItem.Name = "NewConnectionToolStripMenuItem"
        Me.NewConnectionToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.NewConnectionToolStripMenuItem.Text = "New Connection"
        '
        'NFCPeerToPeerToolStripMenuItem
        '
        Me.NFCPeerToPeerToolStripMenuItem.Name = "NFCPeerToPeerToolStripMenuItem"
        Me.NFCPeerToPeerToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.NFCPeerToPeerToolStripMenuItem.Text = "NFC Peer to Peer"
        '
        'FirmwareVersionToolStripMenuItem
        '
        Me.FirmwareVersionToolStripMenuItem.Enabled = False
        Me.FirmwareVersionToolStripMenuItem.Name = "FirmwareVersionToolStripMenuItem"
        Me.FirmwareVersionToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.FirmwareVersionToolStripMenuItem.Text = "Firmware Version"
        '
        'LEDAndBuzzerControlToolStripMenuItem
        '
        Me.LEDAndBuzzerControlToolStripMenuItem.Enabled = False
        Me.LEDAndBuzzerControlToolStripMenuItem.Name = "LEDAndBuzzerControlToolStripMenuItem"
        Me.LEDAndBuzzerControlToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.LEDAndBuzzerControlToolStripMenuItem.Text = "LED and Buzzer "
        '
        'AntennaPowerToolStripMenuItem
        '
        Me.AntennaPowerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TurnONToolStripMenuItem, Me.TurnOFFToolStripMenuItem})
        Me.AntennaPowerToolStripMenuItem.Enabled = False
        Me.AntennaPowerToolStripMenuItem.Name = "AntennaPowerToolStripMenuItem"
        Me.AntennaPowerToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.AntennaPowerToolStripMenuItem.Text = "Antenna Power"
        '
        'TurnONToolStripMenuItem
        '
        Me.TurnONToolStripMenuItem.Name = "TurnONToolStripMenuItem"
        Me.TurnONToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.TurnONToolStripMenuItem.Text = "Turn ON"
        '
        'TurnOFFToolStripMenuItem
        '
        Me.TurnOFFToolStripMenuItem.Name = "TurnOFFToolStripMenuItem"
        Me.TurnOFFToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.TurnOFFToolStripMenuItem.Text = "Turn OFF"
        '
        'StatusToolStripMenuItem
        '
        Me.StatusToolStripMenuItem.Enabled = False
        Me.StatusToolStripMenuItem.Name = "StatusToolStripMenuItem"
        Me.StatusToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.StatusToolStripMenuItem.Text = "Status"
        '
        'GetDataToolStripMenuItem
        '
        Me.GetDataToolStripMenuItem.Enabled = False
        Me.GetDataToolStripMenuItem.Name = "GetDataToolStripMenuItem"
        Me.GetDataToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.GetDataToolStripMenuItem.Text = "Get Data"
        '
        'GetATRToolStripMenuItem
        '
        Me.GetATRToolStripMenuItem.Enabled = False
        Me.GetATRToolStripMenuItem.Name = "GetATRToolStripMenuItem"
        Me.GetATRToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.GetATRToolStripMenuItem.Text = "Get ATR"
        '
        'PICCOperatingParameterToolStripMenuItem
        '
        Me.PICCOperatingParameterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetToolStripMenuItem, Me.GetPICCOperatingParameterToolStripMenuItem})
        Me.PICCOperatingParameterToolStripMenuItem.Enabled = False
        Me.PICCOperatingParameterToolStripMenuItem.Name = "PICCOperatingParameterToolStripMenuItem"
        Me.PICCOperatingParameterToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.PICCOperatingParameterToolStripMenuItem.Text = "PICC Operating Parameter"
        '
        'SetToolStripMenuItem
        '
        Me.SetToolStripMenuItem.Name = "SetToolStripMenuItem"
        Me.SetToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.SetToolStripMenuItem.Text = "Set PICC Operating Parameter"
        '
        'GetPICCOperatingParameterToolStripMenuItem
        '
        Me.GetPICCOperatingParameterToolStripMenuItem.Name = "GetPICCOperatingParameterToolStripMenuItem"
        Me.GetPICCOperatingParameterToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.GetPICCOperatingParameterToolStripMenuItem.Text = "Get PICC Operating Parameter"
        '
        'ToolsMenu
        '
        Me.ToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.APDUCommandToolStripMenuItem, Me.DirectCommandsToolStripMenuItem})
        Me.ToolsMenu.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolsMenu.Name = "ToolsMenu"
        Me.ToolsMenu.Size = New System.Drawing.Size(100, 20)
        Me.ToolsMenu.Text = "&Send Commands"
        '
        'APDUCommandToolStripMenuItem
        '
        Me.APDUCommandToolStripMenuItem.Enabled = False
        Me.APDUCommandToolStripMenuItem.Name = "APDUCommandToolStripMenuItem"
        Me.APDUCommandToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.APDUCommandToolStripMenuItem.Text = "APDU Command"
        '
        'DirectCommandsToolStripMenuItem
        '
        Me.DirectCommandsToolStripMenuItem.Enabled = False
        Me.DirectCommandsToolStripMenuItem.Name = "DirectCommandsToolStripMenuItem"
        Me.DirectCommandsToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.DirectCommandsToolStripMenuItem.Text = "Direct Command"
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ContentsToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.HelpMenu.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(40, 20)
        Me.HelpMenu.Text = "&Help"
        '
        'ContentsToolStripMenuItem
        '
        Me.ContentsToolStripMenuItem.Image = CType(resources.GetObject("ContentsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ContentsToolStripMenuItem.Name = "ContentsToolStripMenuItem"
        Me.ContentsToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.ContentsToolStripMenuItem.Text = "&Contents"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Image = CType(resources.GetObject("AboutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AboutToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(125, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsStatuslblFW, Me.tsStatuslblConnect, Me.tsStatuslblSettings, Me.tsStatuslblTime, Me.tsStatuslblDate})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 714)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1022, 22)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'tsStatuslblFW
        '
        Me.tsStatuslblFW.AutoSize = False
        Me.tsStatuslblFW.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsStatuslblFW.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsStatuslblFW.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsStatuslblFW.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tsStatuslblFW.Name = "tsStatuslblFW"
        Me.tsStatuslblFW.Padding = New System.Windows.Forms.Padding(0, 0, 100, 0)
        Me.tsStatuslblFW.Size = New System.Drawing.Size(160, 17)
        Me.tsStatuslblFW.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsStatuslblConnect
        '
        Me.tsStatuslblConnect.AutoSize = False
        Me.tsStatuslblConnect.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsStatuslblConnect.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsStatuslblConnect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsStatuslblConnect.Name = "tsStatuslblConnect"
        Me.tsStatuslblConnect.Padding = New System.Windows.Forms.Padding(0, 0, 150, 0)
        Me.tsStatuslblConnect.Size = New System.Drawing.Size(300, 17)
        Me.tsStatuslblConnect.Text = "Disconnected"
        Me.tsStatuslblConnect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsStatuslblSettings
        '
        Me.tsStatuslblSettings.AutoSize = False
        Me.tsStatuslblSettings.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsStatuslblSettings.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsStatuslblSettings.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsStatuslblSettings.ForeColor = System.Drawing.Color.Black
        Me.tsStatuslblSettings.Name = "tsStatuslblSettings"
        Me.tsStatuslblSettings.Size = New System.Drawing.Size(285, 17)
        Me.tsStatuslblSettings.Text = "STAT"
        Me.tsStatuslblSettings.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsStatuslblTime
        '
        Me.tsStatuslblTime.AutoSize = False
        Me.tsStatuslblTime.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsStatuslblTime.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsStatuslblTime.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsStatuslblTime.Name = "tsStatuslblTime"
        Me.tsStatuslblTime.Size = New System.Drawing.Size(130, 17)
        Me.tsStatuslblTime.Text = " "
        Me.tsStatuslblTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tsStatuslblDate
        '
        Me.tsStatuslblDate.AutoSize = False
        Me.tsStatuslblDate.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.tsStatuslblDate.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.tsStatuslblDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tsStatuslblDate.Name = "tsStatuslblDate"
        Me.tsStatuslblDate.Padding = New System.Windows.Forms.Padding(0, 0, 100, 0)
        Me.tsStatuslblDate.Size = New System.Drawing.Size(130, 17)
        Me.tsStatuslblDate.Text = " "
        Me.tsStatuslblDate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "connect-16x16.png")
        Me.ImageList1.Images.SetKeyName(1, "disconnect-16x16.png")
        Me.ImageList1.Images.SetKeyName(2, "save-16x16.png")
        Me.ImageList1.Images.SetKeyName(3, "delete-16x16.png")
        Me.ImageList1.Images.SetKeyName(4, "reader_command.png")
        Me.ImageList1.Images.SetKeyName(5, "info-16x16.png")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsBConnect, Me.tsBSaveLogs, Me.tsBClearLogs, Me.tsBRC, Me.ToolStripSeparator1, Me.tsBAbout})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1022, 25)
        Me.ToolStrip1.TabIndex = 14
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsBConnect
        '
        Me.tsBConnect.AutoSize = False
        Me.tsBConnect.BackColor = System.Drawing.Color.Transparent
        Me.tsBConnect.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tsBConnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBConnect.Image = CType(resources.GetObject("tsBConnect.Image"), System.Drawing.Image)
        Me.tsBConnect.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tsBConnect.MergeIndex = 0
        Me.tsBConnect.Name = "tsBConnect"
        Me.tsBConnect.Size = New System.Drawing.Size(23, 22)
        Me.tsBConnect.Text = "Connect"
        '
        'tsBSaveLogs
        '
        Me.tsBSaveLogs.AutoSize = False
        Me.tsBSaveLogs.BackColor = System.Drawing.Color.Transparent
        Me.tsBSaveLogs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tsBSaveLogs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBSaveLogs.Image = CType(resources.GetObject("tsBSaveLogs.Image"), System.Drawing.Image)
        Me.tsBSaveLogs.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tsBSaveLogs.MergeIndex = 1
        Me.tsBSaveLogs.Name = "tsBSaveLogs"
        Me.tsBSaveLogs.Size = New System.Drawing.Size(23, 22)
        Me.tsBSaveLogs.Text = "Save Logs"
        '
        'tsBClearLogs
        '
        Me.tsBClearLogs.AutoSize = False
        Me.tsBClearLogs.BackColor = System.Drawing.Color.Transparent
        Me.tsBClearLogs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tsBClearLogs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBClearLogs.Image = CType(resources.GetObject("tsBClearLogs.Image"), System.Drawing.Image)
        Me.tsBClearLogs.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tsBClearLogs.MergeIndex = 3
        Me.tsBClearLogs.Name = "tsBClearLogs"
        Me.tsBClearLogs.Size = New System.Drawing.Size(23, 22)
        Me.tsBClearLogs.Text = "Clear Logs"
        '
        'tsBRC
        '
        Me.tsBRC.AutoSize = False
        Me.tsBRC.BackColor = System.Drawing.Color.Transparent
        Me.tsBRC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tsBRC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBRC.Image = CType(resources.GetObject("tsBRC.Image"), System.Drawing.Image)
        Me.tsBRC.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.tsBRC.MergeIndex = 4
        Me.tsBRC.Name = "tsBRC"
        Me.tsBRC.Size = New System.Drawing.Size(23, 22)
        Me.tsBRC.Text = "Reader Commands"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsBAbout
        '
        Me.tsBAbout.AutoSize = False
        Me.tsBAbout.BackColor = System.Drawing.Color.Transparent
        Me.tsBAbout.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.tsBAbout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBAbout.Image = CType(resources.GetObject("tsBAbout.Image"), System.Drawing.Image)
        Me.tsBAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBAbout.MergeIndex = 5
        Me.tsBAbout.Name = "tsBAbout"
        Me.tsBAbout.Size = New System.Drawing.Size(23, 22)
        Me.tsBAbout.Text = "About"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'MDIHome
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1022, 736)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.StatusStrip)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "MDIHome"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "ACR122U Tool"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveLogsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearLogsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReaderCommandsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NewConnectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsStatuslblFW As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsStatuslblConnect As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsStatuslblSettings As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsStatuslblTime As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsStatuslblDate As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsBConnect As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBSaveLogs As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBClearLogs As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsBRC As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsBAbout As System.Windows.Forms.ToolStripButton
    Friend WithEvents APDUCommandToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DirectCommandsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FirmwareVersionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AntennaPowerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TurnONToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TurnOFFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PICCOperatingParameterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetPICCOperatingParameterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetDataToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GetATRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LEDAndBuzzerControlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents NFCPeerToPeerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
