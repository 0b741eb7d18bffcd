<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmCinemaEntrance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCinemaEntrance))
        Me.rbOutput = New System.Windows.Forms.RichTextBox
        Me.cbReader = New System.Windows.Forms.ComboBox
        Me.btnClose = New System.Windows.Forms.Label
        Me.btnActivate = New System.Windows.Forms.PictureBox
        Me.ImgCurtain = New System.Windows.Forms.PictureBox
        Me.btnShowLogs = New System.Windows.Forms.PictureBox
        Me.btnClearLogs = New System.Windows.Forms.PictureBox
        Me.btnSaveLogs = New System.Windows.Forms.PictureBox
        Me.btnRestart = New System.Windows.Forms.PictureBox
        CType(Me.btnActivate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImgCurtain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnShowLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnClearLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnSaveLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRestart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'rbOutput
        '
        Me.rbOutput.Location = New System.Drawing.Point(493, 82)
        Me.rbOutput.Name = "rbOutput"
        Me.rbOutput.Size = New System.Drawing.Size(270, 215)
        Me.rbOutput.TabIndex = 12
        Me.rbOutput.Text = ""
        '
        'cbReader
        '
        Me.cbReader.FormattingEnabled = True
        Me.cbReader.Location = New System.Drawing.Point(753, 11)
        Me.cbReader.Name = "cbReader"
        Me.cbReader.Size = New System.Drawing.Size(10, 21)
        Me.cbReader.TabIndex = 11
        Me.cbReader.Visible = False
        '
        'btnClose
        '
        Me.btnClose.AutoSize = True
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Location = New System.Drawing.Point(776, 11)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(19, 13)
        Me.btnClose.TabIndex = 26
        Me.btnClose.Text = "    "
        '
        'btnActivate
        '
        Me.btnActivate.BackColor = System.Drawing.Color.Transparent
        Me.btnActivate.BackgroundImage = My.Resources.Resources.activatedown
        Me.btnActivate.Location = New System.Drawing.Point(10, 62)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(110, 110)
        Me.btnActivate.TabIndex = 27
        Me.btnActivate.TabStop = False
        '
        'ImgCurtain
        '
        Me.ImgCurtain.BackColor = System.Drawing.Color.Transparent
        Me.ImgCurtain.BackgroundImage = My.Resources.Resources.curtain
        Me.ImgCurtain.Location = New System.Drawing.Point(137, 68)
        Me.ImgCurtain.Name = "ImgCurtain"
        Me.ImgCurtain.Size = New System.Drawing.Size(641, 514)
        Me.ImgCurtain.TabIndex = 28
        Me.ImgCurtain.TabStop = False
        '
        'btnShowLogs
        '
        Me.btnShowLogs.BackColor = System.Drawing.Color.Transparent
        Me.btnShowLogs.BackgroundImage = My.Resources.Resources.showdown
        Me.btnShowLogs.Location = New System.Drawing.Point(32, 178)
        Me.btnShowLogs.Name = "btnShowLogs"
        Me.btnShowLogs.Size = New System.Drawing.Size(70, 70)
        Me.btnShowLogs.TabIndex = 29
        Me.btnShowLogs.TabStop = False
        '
        'btnClearLogs
        '
        Me.btnClearLogs.BackColor = System.Drawing.Color.Transparent
        Me.btnClearLogs.BackgroundImage = My.Resources.Resources.cleardown
        Me.btnClearLogs.Location = New System.Drawing.Point(32, 254)
        Me.btnClearLogs.Name = "btnClearLogs"
        Me.btnClearLogs.Size = New System.Drawing.Size(70, 70)
        Me.btnClearLogs.TabIndex = 30
        Me.btnClearLogs.TabStop = False
        '
        'btnSaveLogs
        '
        Me.btnSaveLogs.BackColor = System.Drawing.Color.Transparent
        Me.btnSaveLogs.BackgroundImage = My.Resources.Resources.savedown
        Me.btnSaveLogs.Location = New System.Drawing.Point(32, 330)
        Me.btnSaveLogs.Name = "btnSaveLogs"
        Me.btnSaveLogs.Size = New System.Drawing.Size(70, 70)
        Me.btnSaveLogs.TabIndex = 31
        Me.btnSaveLogs.TabStop = False
        '
        'btnRestart
        '
        Me.btnRestart.BackColor = System.Drawing.Color.Transparent
        Me.btnRestart.BackgroundImage = My.Resources.Resources.resetdown
        Me.btnRestart.Location = New System.Drawing.Point(32, 406)
        Me.btnRestart.Name = "btnRestart"
        Me.btnRestart.Size = New System.Drawing.Size(70, 70)
        Me.btnRestart.TabIndex = 32
        Me.btnRestart.TabStop = False
        '
        'frmCinemaEntrance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.moviehouseinterface
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.btnRestart)
        Me.Controls.Add(Me.btnSaveLogs)
        Me.Controls.Add(Me.btnClearLogs)
        Me.Controls.Add(Me.btnShowLogs)
        Me.Controls.Add(Me.ImgCurtain)
        Me.Controls.Add(Me.btnActivate)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.rbOutput)
        Me.Controls.Add(Me.cbReader)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCinemaEntrance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cinema Entrance"
        CType(Me.btnActivate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImgCurtain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnShowLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnClearLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnSaveLogs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRestart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rbOutput As System.Windows.Forms.RichTextBox
    Friend WithEvents cbReader As System.Windows.Forms.ComboBox
    Friend WithEvents btnClose As System.Windows.Forms.Label
    Friend WithEvents btnActivate As System.Windows.Forms.PictureBox
    Friend WithEvents ImgCurtain As System.Windows.Forms.PictureBox
    Friend WithEvents btnShowLogs As System.Windows.Forms.PictureBox
    Friend WithEvents btnClearLogs As System.Windows.Forms.PictureBox
    Friend WithEvents btnSaveLogs As System.Windows.Forms.PictureBox
    Friend WithEvents btnRestart As System.Windows.Forms.PictureBox

End Class
