<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRC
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.bGetATR = New System.Windows.Forms.Button
        Me.bGetData = New System.Windows.Forms.Button
        Me.bGetOP = New System.Windows.Forms.Button
        Me.bSetOP = New System.Windows.Forms.Button
        Me.bStatus = New System.Windows.Forms.Button
        Me.bAntennaOFF = New System.Windows.Forms.Button
        Me.bAntennaON = New System.Windows.Forms.Button
        Me.bLEDbuzz = New System.Windows.Forms.Button
        Me.bFW = New System.Windows.Forms.Button
        Me.bRCConnect = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.bGetATR)
        Me.GroupBox1.Controls.Add(Me.bGetData)
        Me.GroupBox1.Controls.Add(Me.bGetOP)
        Me.GroupBox1.Controls.Add(Me.bSetOP)
        Me.GroupBox1.Controls.Add(Me.bStatus)
        Me.GroupBox1.Controls.Add(Me.bAntennaOFF)
        Me.GroupBox1.Controls.Add(Me.bAntennaON)
        Me.GroupBox1.Controls.Add(Me.bLEDbuzz)
        Me.GroupBox1.Controls.Add(Me.bFW)
        Me.GroupBox1.Controls.Add(Me.bRCConnect)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(129, 376)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'bGetATR
        '
        Me.bGetATR.Enabled = False
        Me.bGetATR.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bGetATR.Location = New System.Drawing.Point(10, 262)
        Me.bGetATR.Name = "bGetATR"
        Me.bGetATR.Size = New System.Drawing.Size(108, 36)
        Me.bGetATR.TabIndex = 10
        Me.bGetATR.Text = "Get ATR"
        Me.bGetATR.UseVisualStyleBackColor = True
        '
        'bGetData
        '
        Me.bGetData.Enabled = False
        Me.bGetData.Location = New System.Drawing.Point(10, 226)
        Me.bGetData.Name = "bGetData"
        Me.bGetData.Size = New System.Drawing.Size(108, 36)
        Me.bGetData.TabIndex = 9
        Me.bGetData.Text = "Get Data"
        Me.bGetData.UseVisualStyleBackColor = True
        '
        'bGetOP
        '
        Me.bGetOP.Enabled = False
        Me.bGetOP.Location = New System.Drawing.Point(10, 334)
        Me.bGetOP.Name = "bGetOP"
        Me.bGetOP.Size = New System.Drawing.Size(108, 36)
        Me.bGetOP.TabIndex = 7
        Me.bGetOP.Text = "Get PICC Operating Parameter"
        Me.bGetOP.UseVisualStyleBackColor = True
        '
        'bSetOP
        '
        Me.bSetOP.Enabled = False
        Me.bSetOP.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bSetOP.Location = New System.Drawing.Point(10, 298)
        Me.bSetOP.Name = "bSetOP"
        Me.bSetOP.Size = New System.Drawing.Size(108, 36)
        Me.bSetOP.TabIndex = 6
        Me.bSetOP.Text = "Set PICC Operating Parameter"
        Me.bSetOP.UseVisualStyleBackColor = True
        '
        'bStatus
        '
        Me.bStatus.Enabled = False
        Me.bStatus.Location = New System.Drawing.Point(10, 190)
        Me.bStatus.Name = "bStatus"
        Me.bStatus.Size = New System.Drawing.Size(108, 36)
        Me.bStatus.TabIndex = 8
        Me.bStatus.Text = "Status"
        Me.bStatus.UseVisualStyleBackColor = True
        '
        'bAntennaOFF
        '
        Me.bAntennaOFF.Enabled = False
        Me.bAntennaOFF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bAntennaOFF.Location = New System.Drawing.Point(10, 154)
        Me.bAntennaOFF.Name = "bAntennaOFF"
        Me.bAntennaOFF.Size = New System.Drawing.Size(108, 36)
        Me.bAntennaOFF.TabIndex = 5
        Me.bAntennaOFF.Text = "Antenna OFF"
        Me.bAntennaOFF.UseVisualStyleBackColor = True
        '
        'bAntennaON
        '
        Me.bAntennaON.Enabled = False
        Me.bAntennaON.Location = New System.Drawing.Point(10, 118)
        Me.bAntennaON.Name = "bAntennaON"
        Me.bAntennaON.Size = New System.Drawing.Size(108, 36)
        Me.bAntennaON.TabIndex = 4
        Me.bAntennaON.Text = "Antenna ON"
        Me.bAntennaON.UseVisualStyleBackColor = True
        '
        'bLEDbuzz
        '
        Me.bLEDbuzz.Enabled = False
        Me.bLEDbuzz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bLEDbuzz.Location = New System.Drawing.Point(10, 82)
        Me.bLEDbuzz.Name = "bLEDbuzz"
        Me.bLEDbuzz.Size = New System.Drawing.Size(108, 36)
        Me.bLEDbuzz.TabIndex = 3
        Me.bLEDbuzz.Text = "LED and Buzzer"
        Me.bLEDbuzz.UseVisualStyleBackColor = True
        '
        'bFW
        '
        Me.bFW.Enabled = False
        Me.bFW.Location = New System.Drawing.Point(10, 46)
        Me.bFW.Name = "bFW"
        Me.bFW.Size = New System.Drawing.Size(108, 36)
        Me.bFW.TabIndex = 2
        Me.bFW.Text = "Firmware Version"
        Me.bFW.UseVisualStyleBackColor = True
        '
        'bRCConnect
        '
        Me.bRCConnect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bRCConnect.Location = New System.Drawing.Point(10, 10)
        Me.bRCConnect.Name = "bRCConnect"
        Me.bRCConnect.Size = New System.Drawing.Size(108, 36)
        Me.bRCConnect.TabIndex = 1
        Me.bRCConnect.Text = "Connect"
        Me.bRCConnect.UseVisualStyleBackColor = True
        '
        'frmRC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(145, 382)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Reader Commands"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents bFW As System.Windows.Forms.Button
    Friend WithEvents bRCConnect As System.Windows.Forms.Button
    Friend WithEvents bStatus As System.Windows.Forms.Button
    Friend WithEvents bAntennaOFF As System.Windows.Forms.Button
    Friend WithEvents bAntennaON As System.Windows.Forms.Button
    Friend WithEvents bLEDbuzz As System.Windows.Forms.Button
    Friend WithEvents bGetOP As System.Windows.Forms.Button
    Friend WithEvents bSetOP As System.Windows.Forms.Button
    Friend WithEvents bGetATR As System.Windows.Forms.Button
    Friend WithEvents bGetData As System.Windows.Forms.Button

End Class
