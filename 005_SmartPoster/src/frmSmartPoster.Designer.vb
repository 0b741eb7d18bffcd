<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSmartPoster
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSmartPoster))
        Me.cbReader = New System.Windows.Forms.ComboBox()
        Me.tbData = New System.Windows.Forms.TextBox()
        Me.btnClose = New System.Windows.Forms.Label()
        Me.ImgPoster = New System.Windows.Forms.PictureBox()
        Me.rbPoster = New System.Windows.Forms.RadioButton()
        Me.rbCinema = New System.Windows.Forms.RadioButton()
        Me.rbOutput = New System.Windows.Forms.RichTextBox()
        Me.btnActivate = New System.Windows.Forms.PictureBox()
        Me.btnLogs = New System.Windows.Forms.PictureBox()
        Me.BtnClearLogs = New System.Windows.Forms.PictureBox()
        Me.btnSaveLogs = New System.Windows.Forms.PictureBox()
        Me.btnResetApp = New System.Windows.Forms.PictureBox()
        Me.btnErase = New System.Windows.Forms.PictureBox()
        CType(Me.ImgPoster, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnActivate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnClearLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSaveLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnResetApp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnErase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cbReader
        '
        Me.cbReader.FormattingEnabled = True
        Me.cbReader.Location = New System.Drawing.Point(751, 9)
        Me.cbReader.Name = "cbReader"
        Me.cbReader.Size = New System.Drawing.Size(10, 21)
        Me.cbReader.TabIndex = 1
        Me.cbReader.Visible = False
        '
        'tbData
        '
        Me.tbData.BackColor = System.Drawing.Color.LightBlue
        Me.tbData.Location = New System.Drawing.Point(168, 155)
        Me.tbData.MaxLength = 100
        Me.tbData.Multiline = True
        Me.tbData.Name = "tbData"
        Me.tbData.Size = New System.Drawing.Size(195, 144)
        Me.tbData.TabIndex = 19
        '
        'btnClose
        '
        Me.btnClose.AutoSize = True
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Location = New System.Drawing.Point(777, 12)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(13, 13)
        Me.btnClose.TabIndex = 23
        Me.btnClose.Text = "  "
        '
        'ImgPoster
        '
        Me.ImgPoster.BackgroundImage = My.Resources.Resources.smartad
        Me.ImgPoster.Location = New System.Drawing.Point(128, 66)
        Me.ImgPoster.Name = "ImgPoster"
        Me.ImgPoster.Size = New System.Drawing.Size(660, 518)
        Me.ImgPoster.TabIndex = 24
        Me.ImgPoster.TabStop = False
        '
        'rbPoster
        '
        Me.rbPoster.AutoSize = True
        Me.rbPoster.BackColor = System.Drawing.Color.Transparent
        Me.rbPoster.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPoster.ForeColor = System.Drawing.Color.Silver
        Me.rbPoster.Location = New System.Drawing.Point(366, 15)
        Me.rbPoster.Name = "rbPoster"
        Me.rbPoster.Size = New System.Drawing.Size(93, 20)
        Me.rbPoster.TabIndex = 25
        Me.rbPoster.TabStop = True
        Me.rbPoster.Text = "Smart Ad"
        Me.rbPoster.UseVisualStyleBackColor = False
        '
        'rbCinema
        '
        Me.rbCinema.AutoSize = True
        Me.rbCinema.BackColor = System.Drawing.Color.Transparent
        Me.rbCinema.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbCinema.ForeColor = System.Drawing.Color.Silver
        Me.rbCinema.Location = New System.Drawing.Point(507, 15)
        Me.rbCinema.Name = "rbCinema"
        Me.rbCinema.Size = New System.Drawing.Size(104, 20)
        Me.rbCinema.TabIndex = 26
        Me.rbCinema.TabStop = True
        Me.rbCinema.Text = "Cinema Ad"
        Me.rbCinema.UseVisualStyleBackColor = False
        '
        'rbOutput
        '
        Me.rbOutput.Location = New System.Drawing.Point(441, 83)
        Me.rbOutput.Name = "rbOutput"
        Me.rbOutput.Size = New System.Drawing.Size(335, 203)
        Me.rbOutput.TabIndex = 2
        Me.rbOutput.Text = ""
        '
        'btnActivate
        '
        Me.btnActivate.BackColor = System.Drawing.Color.Transparent
        Me.btnActivate.BackgroundImage = My.Resources.Resources.activatedown
        Me.btnActivate.Location = New System.Drawing.Point(12, 66)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(110, 110)
        Me.btnActivate.TabIndex = 28
        Me.btnActivate.TabStop = False
        '
        'btnLogs
        '
        Me.btnLogs.BackColor = System.Drawing.Color.Transparent
        Me.btnLogs.BackgroundImage = My.Resources.Resources.showdown
        Me.btnLogs.Location = New System.Drawing.Point(34, 182)
        Me.btnLogs.Name = "btnLogs"
        Me.btnLogs.Size = New System.Drawing.Size(70, 70)
        Me.btnLogs.TabIndex = 30
        Me.btnLogs.TabStop = False
        '
        'BtnClearLogs
        '
        Me.BtnClearLogs.BackColor = System.Drawing.Color.Transparent
        Me.BtnClearLogs.BackgroundImage = My.Resources.Resources.cleardown
        Me.BtnClearLogs.Location = New System.Drawing.Point(34, 258)
        Me.BtnClearLogs.Name = "BtnClearLogs"
        Me.BtnClearLogs.Size = New System.Drawing.Size(70, 70)
        Me.BtnClearLogs.TabIndex = 31
        Me.BtnClearLogs.TabStop = False
        '
        'btnSaveLogs
        '
        Me.btnSaveLogs.BackColor = System.Drawing.Color.Transparent
        Me.btnSaveLogs.BackgroundImage = My.Resources.Resources.savedown
        Me.btnSaveLogs.Location = New System.Drawing.Point(34, 334)
        Me.btnSaveLogs.Name = "btnSaveLogs"
        Me.btnSaveLogs.Size = New System.Drawing.Size(70, 70)
        Me.btnSaveLogs.TabIndex = 32
        Me.btnSaveLogs.TabStop = False
        '
        'btnResetApp
        '
        Me.btnResetApp.BackColor = System.Drawing.Color.Transparent
        Me.btnResetApp.BackgroundImage = My.Resources.Resources.resetdown
        Me.btnResetApp.Location = New System.Drawing.Point(34, 410)
        Me.btnResetApp.Name = "btnResetApp"
        Me.btnResetApp.Size = New System.Drawing.Size(70, 70)
        Me.btnResetApp.TabIndex = 33
        Me.btnResetApp.TabStop = False
        '
        'btnErase
        '
        Me.btnErase.BackgroundImage = My.Resources.Resources.clearbutton
        Me.btnErase.Location = New System.Drawing.Point(242, 317)
        Me.btnErase.Name = "btnErase"
        Me.btnErase.Size = New System.Drawing.Size(53, 18)
        Me.btnErase.TabIndex = 34
        Me.btnErase.TabStop = False
        '
        'frmSmartPoster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.smartposterinterface
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.btnErase)
        Me.Controls.Add(Me.btnResetApp)
        Me.Controls.Add(Me.btnSaveLogs)
        Me.Controls.Add(Me.BtnClearLogs)
        Me.Controls.Add(Me.btnLogs)
        Me.Controls.Add(Me.btnActivate)
        Me.Controls.Add(Me.rbCinema)
        Me.Controls.Add(Me.rbPoster)
        Me.Controls.Add(Me.ImgPoster)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.tbData)
        Me.Controls.Add(Me.rbOutput)
        Me.Controls.Add(Me.cbReader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSmartPoster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Smart Poster"
        CType(Me.ImgPoster, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnActivate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnClearLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSaveLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnResetApp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnErase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbReader As System.Windows.Forms.ComboBox
    Friend WithEvents tbData As System.Windows.Forms.TextBox
    Friend WithEvents btnClose As System.Windows.Forms.Label
    Friend WithEvents ImgPoster As System.Windows.Forms.PictureBox
    Friend WithEvents rbPoster As System.Windows.Forms.RadioButton
    Friend WithEvents rbCinema As System.Windows.Forms.RadioButton
    Friend WithEvents rbOutput As System.Windows.Forms.RichTextBox
    Friend WithEvents btnActivate As System.Windows.Forms.PictureBox
    Friend WithEvents btnLogs As System.Windows.Forms.PictureBox
    Friend WithEvents BtnClearLogs As System.Windows.Forms.PictureBox
    Friend WithEvents btnSaveLogs As System.Windows.Forms.PictureBox
    Friend WithEvents btnResetApp As System.Windows.Forms.PictureBox
    Friend WithEvents btnErase As System.Windows.Forms.PictureBox

End Class
