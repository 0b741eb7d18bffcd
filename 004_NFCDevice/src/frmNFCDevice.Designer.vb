<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNFCDevice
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNFCDevice))
        Me.rbOutput = New System.Windows.Forms.RichTextBox
        Me.cbReader = New System.Windows.Forms.ComboBox
        Me.tbData = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CloseLabel = New System.Windows.Forms.Label
        Me.BtnActivate = New System.Windows.Forms.PictureBox
        Me.btnRestart = New System.Windows.Forms.PictureBox
        Me.btnLogs = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.PictureBox
        Me.btnSaveLogs = New System.Windows.Forms.PictureBox
        Me.BuyTickets = New System.Windows.Forms.PictureBox
        Me.tbUser = New System.Windows.Forms.TextBox
        Me.tbPwd = New System.Windows.Forms.TextBox
        Me.cbTickNum = New System.Windows.Forms.ComboBox
        Me.btnOK = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ImgThanks = New System.Windows.Forms.PictureBox
        CType(Me.BtnActivate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRestart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClear, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSaveLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BuyTickets, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgThanks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rbOutput
        '
        Me.rbOutput.Location = New System.Drawing.Point(83, 273)
        Me.rbOutput.Name = "rbOutput"
        Me.rbOutput.Size = New System.Drawing.Size(232, 117)
        Me.rbOutput.TabIndex = 9
        Me.rbOutput.Text = ""
        '
        'cbReader
        '
        Me.cbReader.FormattingEnabled = True
        Me.cbReader.Location = New System.Drawing.Point(378, 249)
        Me.cbReader.Name = "cbReader"
        Me.cbReader.Size = New System.Drawing.Size(10, 21)
        Me.cbReader.TabIndex = 8
        Me.cbReader.Visible = False
        '
        'tbData
        '
        Me.tbData.BackColor = System.Drawing.Color.LightSkyBlue
        Me.tbData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tbData.ForeColor = System.Drawing.Color.Maroon
        Me.tbData.Location = New System.Drawing.Point(83, 111)
        Me.tbData.Multiline = True
        Me.tbData.Name = "tbData"
        Me.tbData.Size = New System.Drawing.Size(232, 138)
        Me.tbData.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(80, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Data Received :"
        '
        'CloseLabel
        '
        Me.CloseLabel.AutoSize = True
        Me.CloseLabel.BackColor = System.Drawing.Color.Transparent
        Me.CloseLabel.Location = New System.Drawing.Point(186, 20)
        Me.CloseLabel.Name = "CloseLabel"
        Me.CloseLabel.Size = New System.Drawing.Size(25, 13)
        Me.CloseLabel.TabIndex = 21
        Me.CloseLabel.Text = "      "
        '
        'BtnActivate
        '
        Me.BtnActivate.BackColor = System.Drawing.Color.Transparent
        Me.BtnActivate.BackgroundImage = My.Resources.Resources.activateup
        Me.BtnActivate.Location = New System.Drawing.Point(165, 504)
        Me.BtnActivate.Name = "BtnActivate"
        Me.BtnActivate.Size = New System.Drawing.Size(69, 66)
        Me.BtnActivate.TabIndex = 22
        Me.BtnActivate.TabStop = False
        '
        'btnRestart
        '
        Me.btnRestart.BackColor = System.Drawing.Color.Transparent
        Me.btnRestart.BackgroundImage = My.Resources.Resources.resetup
        Me.btnRestart.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnRestart.Location = New System.Drawing.Point(249, 532)
        Me.btnRestart.Name = "btnRestart"
        Me.btnRestart.Size = New System.Drawing.Size(93, 34)
        Me.btnRestart.TabIndex = 23
        Me.btnRestart.TabStop = False
        '
        'btnLogs
        '
        Me.btnLogs.BackColor = System.Drawing.Color.Transparent
        Me.btnLogs.BackgroundImage = My.Resources.Resources.showup
        Me.btnLogs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLogs.Location = New System.Drawing.Point(249, 490)
        Me.btnLogs.Name = "btnLogs"
        Me.btnLogs.Size = New System.Drawing.Size(103, 36)
        Me.btnLogs.TabIndex = 24
        Me.btnLogs.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(80, 257)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Logs :"
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.Transparent
        Me.btnClear.BackgroundImage = My.Resources.Resources.clearup
        Me.btnClear.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClear.Location = New System.Drawing.Point(52, 490)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(103, 36)
        Me.btnClear.TabIndex = 26
        Me.btnClear.TabStop = False
        '
        'btnSaveLogs
        '
        Me.btnSaveLogs.BackColor = System.Drawing.Color.Transparent
        Me.btnSaveLogs.BackgroundImage = My.Resources.Resources.saveup
        Me.btnSaveLogs.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSaveLogs.Location = New System.Drawing.Point(62, 532)
        Me.btnSaveLogs.Name = "btnSaveLogs"
        Me.btnSaveLogs.Size = New System.Drawing.Size(93, 34)
        Me.btnSaveLogs.TabIndex = 27
        Me.btnSaveLogs.TabStop = False
        '
        'BuyTickets
        '
        Me.BuyTickets.BackgroundImage = My.Resources.Resources.buyticketsinterface
        Me.BuyTickets.Location = New System.Drawing.Point(73, 83)
        Me.BuyTickets.Name = "BuyTickets"
        Me.BuyTickets.Size = New System.Drawing.Size(252, 316)
        Me.BuyTickets.TabIndex = 28
        Me.BuyTickets.TabStop = False
        '
        'tbUser
        '
        Me.tbUser.Location = New System.Drawing.Point(171, 254)
        Me.tbUser.Name = "tbUser"
        Me.tbUser.Size = New System.Drawing.Size(121, 20)
        Me.tbUser.TabIndex = 29
        '
        'tbPwd
        '
        Me.tbPwd.Location = New System.Drawing.Point(171, 280)
        Me.tbPwd.Name = "tbPwd"
        Me.tbPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.tbPwd.Size = New System.Drawing.Size(121, 20)
        Me.tbPwd.TabIndex = 30
        '
        'cbTickNum
        '
        Me.cbTickNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTickNum.FormattingEnabled = True
        Me.cbTickNum.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15"})
        Me.cbTickNum.Location = New System.Drawing.Point(174, 321)
        Me.cbTickNum.Name = "cbTickNum"
        Me.cbTickNum.Size = New System.Drawing.Size(46, 21)
        Me.cbTickNum.TabIndex = 32
        '
        'btnOK
        '
        Me.btnOK.AutoSize = True
        Me.btnOK.BackColor = System.Drawing.Color.Transparent
        Me.btnOK.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.Lime
        Me.btnOK.Location = New System.Drawing.Point(80, 399)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(38, 23)
        Me.btnOK.TabIndex = 33
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Red
        Me.btnCancel.Location = New System.Drawing.Point(248, 399)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 23)
        Me.btnCancel.TabIndex = 34
        Me.btnCancel.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Silver
        Me.Label1.Location = New System.Drawing.Point(78, 404)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 16)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Please reset before starting a new operation"
        '
        'ImgThanks
        '
        Me.ImgThanks.BackgroundImage = My.Resources.Resources.thankyou
        Me.ImgThanks.Location = New System.Drawing.Point(72, 83)
        Me.ImgThanks.Name = "ImgThanks"
        Me.ImgThanks.Size = New System.Drawing.Size(254, 341)
        Me.ImgThanks.TabIndex = 36
        Me.ImgThanks.TabStop = False
        '
        'frmNFCDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.nfcdeviceinterface
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(400, 600)
        Me.Controls.Add(Me.ImgThanks)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.cbTickNum)
        Me.Controls.Add(Me.tbPwd)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.BuyTickets)
        Me.Controls.Add(Me.btnSaveLogs)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnLogs)
        Me.Controls.Add(Me.btnRestart)
        Me.Controls.Add(Me.BtnActivate)
        Me.Controls.Add(Me.CloseLabel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tbData)
        Me.Controls.Add(Me.rbOutput)
        Me.Controls.Add(Me.cbReader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmNFCDevice"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NFC Device"
        CType(Me.BtnActivate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRestart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClear, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSaveLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BuyTickets, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgThanks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbOutput As System.Windows.Forms.RichTextBox
    Friend WithEvents cbReader As System.Windows.Forms.ComboBox
    Friend WithEvents tbData As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CloseLabel As System.Windows.Forms.Label
    Friend WithEvents BtnActivate As System.Windows.Forms.PictureBox
    Friend WithEvents btnRestart As System.Windows.Forms.PictureBox
    Friend WithEvents btnLogs As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.PictureBox
    Friend WithEvents btnSaveLogs As System.Windows.Forms.PictureBox
    Friend WithEvents BuyTickets As System.Windows.Forms.PictureBox
    Friend WithEvents tbUser As System.Windows.Forms.TextBox
    Friend WithEvents tbPwd As System.Windows.Forms.TextBox
    Friend WithEvents cbTickNum As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImgThanks As System.Windows.Forms.PictureBox

End Class
