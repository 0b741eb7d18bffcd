<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Init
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
        Me.btnInit = New System.Windows.Forms.PictureBox
        Me.cbReader = New System.Windows.Forms.ComboBox
        Me.btnClose = New System.Windows.Forms.Label
        CType(Me.btnInit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnInit
        '
        Me.btnInit.BackColor = System.Drawing.Color.Transparent
        Me.btnInit.BackgroundImage = My.Resources.Resources.initialize_down
        Me.btnInit.Location = New System.Drawing.Point(95, 116)
        Me.btnInit.Name = "btnInit"
        Me.btnInit.Size = New System.Drawing.Size(113, 27)
        Me.btnInit.TabIndex = 5
        Me.btnInit.TabStop = False
        '
        'cbReader
        '
        Me.cbReader.FormattingEnabled = True
        Me.cbReader.Location = New System.Drawing.Point(36, 64)
        Me.cbReader.Name = "cbReader"
        Me.cbReader.Size = New System.Drawing.Size(235, 21)
        Me.cbReader.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.AutoSize = True
        Me.btnClose.BackColor = System.Drawing.Color.Transparent
        Me.btnClose.Location = New System.Drawing.Point(280, 5)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(16, 13)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "   "
        '
        'Init
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.login_copy
        Me.ClientSize = New System.Drawing.Size(300, 200)
        Me.Controls.Add(Me.btnInit)
        Me.Controls.Add(Me.cbReader)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Init"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Init"
        CType(Me.btnInit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnInit As System.Windows.Forms.PictureBox
    Friend WithEvents cbReader As System.Windows.Forms.ComboBox
    Friend WithEvents btnClose As System.Windows.Forms.Label
End Class
