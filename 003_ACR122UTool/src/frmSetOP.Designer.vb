<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetOP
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
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.rbTypeAskip = New System.Windows.Forms.RadioButton
        Me.rbTypeAdetect = New System.Windows.Forms.RadioButton
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.rbTypeBskip = New System.Windows.Forms.RadioButton
        Me.rbTypeBdetect = New System.Windows.Forms.RadioButton
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.rbTopazskip = New System.Windows.Forms.RadioButton
        Me.rbTopazdetect = New System.Windows.Forms.RadioButton
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.rbFelica212skip = New System.Windows.Forms.RadioButton
        Me.rbFelica212detect = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.rbFelica424skip = New System.Windows.Forms.RadioButton
        Me.rbFelica424detect = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.rb500 = New System.Windows.Forms.RadioButton
        Me.rb250 = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.rbATSDisable = New System.Windows.Forms.RadioButton
        Me.rbATSEnable = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rbAutoPollDisable = New System.Windows.Forms.RadioButton
        Me.rbAutoPollEnable = New System.Windows.Forms.RadioButton
        Me.bApply = New System.Windows.Forms.Button
        Me.bCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox9)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        Me.GroupBox1.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Red
        Me.GroupBox1.Location = New System.Drawing.Point(9, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(296, 273)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.rbTypeAskip)
        Me.GroupBox9.Controls.Add(Me.rbTypeAdetect)
        Me.GroupBox9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.ForeColor = System.Drawing.Color.Black
        Me.GroupBox9.Location = New System.Drawing.Point(151, 206)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(137, 59)
        Me.GroupBox9.TabIndex = 8
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "ISO 14443 Type A"
        '
        'rbTypeAskip
        '
        Me.rbTypeAskip.AutoSize = True
        Me.rbTypeAskip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTypeAskip.Location = New System.Drawing.Point(18, 34)
        Me.rbTypeAskip.Name = "rbTypeAskip"
        Me.rbTypeAskip.Size = New System.Drawing.Size(55, 18)
        Me.rbTypeAskip.TabIndex = 16
        Me.rbTypeAskip.Text = "Ignore"
        Me.rbTypeAskip.UseVisualStyleBackColor = True
        '
        'rbTypeAdetect
        '
        Me.rbTypeAdetect.AutoSize = True
        Me.rbTypeAdetect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTypeAdetect.Location = New System.Drawing.Point(18, 17)
        Me.rbTypeAdetect.Name = "rbTypeAdetect"
        Me.rbTypeAdetect.Size = New System.Drawing.Size(56, 18)
        Me.rbTypeAdetect.TabIndex = 15
        Me.rbTypeAdetect.Text = "Detect"
        Me.rbTypeAdetect.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.rbTypeBskip)
        Me.GroupBox8.Controls.Add(Me.rbTypeBdetect)
        Me.GroupBox8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.ForeColor = System.Drawing.Color.Black
        Me.GroupBox8.Location = New System.Drawing.Point(151, 141)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(137, 59)
        Me.GroupBox8.TabIndex = 7
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "ISO 14443 Type B"
        '
        'rbTypeBskip
        '
        Me.rbTypeBskip.AutoSize = True
        Me.rbTypeBskip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTypeBskip.Location = New System.Drawing.Point(18, 34)
        Me.rbTypeBskip.Name = "rbTypeBskip"
        Me.rbTypeBskip.Size = New System.Drawing.Size(55, 18)
        Me.rbTypeBskip.TabIndex = 14
        Me.rbTypeBskip.Text = "Ignore"
        Me.rbTypeBskip.UseVisualStyleBackColor = True
        '
        'rbTypeBdetect
        '
        Me.rbTypeBdetect.AutoSize = True
        Me.rbTypeBdetect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTypeBdetect.Location = New System.Drawing.Point(18, 17)
        Me.rbTypeBdetect.Name = "rbTypeBdetect"
        Me.rbTypeBdetect.Size = New System.Drawing.Size(56, 18)
        Me.rbTypeBdetect.TabIndex = 13
        Me.rbTypeBdetect.Text = "Detect"
        Me.rbTypeBdetect.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.rbTopazskip)
        Me.GroupBox7.Controls.Add(Me.rbTopazdetect)
        Me.GroupBox7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.Black
        Me.GroupBox7.Location = New System.Drawing.Point(151, 76)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(137, 59)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Topaz"
        '
        'rbTopazskip
        '
        Me.rbTopazskip.AutoSize = True
        Me.rbTopazskip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTopazskip.Location = New System.Drawing.Point(18, 34)
        Me.rbTopazskip.Name = "rbTopazskip"
        Me.rbTopazskip.Size = New System.Drawing.Size(55, 18)
        Me.rbTopazskip.TabIndex = 12
        Me.rbTopazskip.Text = "Ignore"
        Me.rbTopazskip.UseVisualStyleBackColor = True
        '
        'rbTopazdetect
        '
        Me.rbTopazdetect.AutoSize = True
        Me.rbTopazdetect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbTopazdetect.Location = New System.Drawing.Point(18, 17)
        Me.rbTopazdetect.Name = "rbTopazdetect"
        Me.rbTopazdetect.Size = New System.Drawing.Size(56, 18)
        Me.rbTopazdetect.TabIndex = 11
        Me.rbTopazdetect.Text = "Detect"
        Me.rbTopazdetect.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rbFelica212skip)
        Me.GroupBox6.Controls.Add(Me.rbFelica212detect)
        Me.GroupBox6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.Black
        Me.GroupBox6.Location = New System.Drawing.Point(151, 11)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(137, 59)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Felica 212K"
        '
        'rbFelica212skip
        '
        Me.rbFelica212skip.AutoSize = True
        Me.rbFelica212skip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFelica212skip.Location = New System.Drawing.Point(18, 34)
        Me.rbFelica212skip.Name = "rbFelica212skip"
        Me.rbFelica212skip.Size = New System.Drawing.Size(55, 18)
        Me.rbFelica212skip.TabIndex = 10
        Me.rbFelica212skip.Text = "Ignore"
        Me.rbFelica212skip.UseVisualStyleBackColor = True
        '
        'rbFelica212detect
        '
        Me.rbFelica212detect.AutoSize = True
        Me.rbFelica212detect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFelica212detect.Location = New System.Drawing.Point(18, 17)
        Me.rbFelica212detect.Name = "rbFelica212detect"
        Me.rbFelica212detect.Size = New System.Drawing.Size(56, 18)
        Me.rbFelica212detect.TabIndex = 9
        Me.rbFelica212detect.Text = "Detect"
        Me.rbFelica212detect.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rbFelica424skip)
        Me.GroupBox5.Controls.Add(Me.rbFelica424detect)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.Black
        Me.GroupBox5.Location = New System.Drawing.Point(8, 206)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(137, 59)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Felica 424K"
        '
        'rbFelica424skip
        '
        Me.rbFelica424skip.AutoSize = True
        Me.rbFelica424skip.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFelica424skip.Location = New System.Drawing.Point(18, 34)
        Me.rbFelica424skip.Name = "rbFelica424skip"
        Me.rbFelica424skip.Size = New System.Drawing.Size(55, 18)
        Me.rbFelica424skip.TabIndex = 8
        Me.rbFelica424skip.Text = "Ignore"
        Me.rbFelica424skip.UseVisualStyleBackColor = True
        '
        'rbFelica424detect
        '
        Me.rbFelica424detect.AutoSize = True
        Me.rbFelica424detect.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFelica424detect.Location = New System.Drawing.Point(18, 17)
        Me.rbFelica424detect.Name = "rbFelica424detect"
        Me.rbFelica424detect.Size = New System.Drawing.Size(56, 18)
        Me.rbFelica424detect.TabIndex = 7
        Me.rbFelica424detect.Text = "Detect"
        Me.rbFelica424detect.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rb500)
        Me.GroupBox4.Controls.Add(Me.rb250)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(8, 141)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(137, 59)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Polling Interval"
        '
        'rb500
        '
        Me.rb500.AutoSize = True
        Me.rb500.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb500.Location = New System.Drawing.Point(18, 34)
        Me.rb500.Name = "rb500"
        Me.rb500.Size = New System.Drawing.Size(60, 18)
        Me.rb500.TabIndex = 6
        Me.rb500.Text = "500 ms"
        Me.rb500.UseVisualStyleBackColor = True
        '
        'rb250
        '
        Me.rb250.AutoSize = True
        Me.rb250.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rb250.Location = New System.Drawing.Point(18, 17)
        Me.rb250.Name = "rb250"
        Me.rb250.Size = New System.Drawing.Size(60, 18)
        Me.rb250.TabIndex = 5
        Me.rb250.Text = "250 ms"
        Me.rb250.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbATSDisable)
        Me.GroupBox3.Controls.Add(Me.rbATSEnable)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(8, 76)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(137, 59)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Auto ATS Generation"
        '
        'rbATSDisable
        '
        Me.rbATSDisable.AutoSize = True
        Me.rbATSDisable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbATSDisable.Location = New System.Drawing.Point(18, 34)
        Me.rbATSDisable.Name = "rbATSDisable"
        Me.rbATSDisable.Size = New System.Drawing.Size(60, 18)
        Me.rbATSDisable.TabIndex = 4
        Me.rbATSDisable.Text = "Disable"
        Me.rbATSDisable.UseVisualStyleBackColor = True
        '
        'rbATSEnable
        '
        Me.rbATSEnable.AutoSize = True
        Me.rbATSEnable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbATSEnable.Location = New System.Drawing.Point(18, 17)
        Me.rbATSEnable.Name = "rbATSEnable"
        Me.rbATSEnable.Size = New System.Drawing.Size(57, 18)
        Me.rbATSEnable.TabIndex = 3
        Me.rbATSEnable.Text = "Enable"
        Me.rbATSEnable.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbAutoPollDisable)
        Me.GroupBox2.Controls.Add(Me.rbAutoPollEnable)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(8, 11)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(137, 59)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Auto PICC Polling"
        '
        'rbAutoPollDisable
        '
        Me.rbAutoPollDisable.AutoSize = True
        Me.rbAutoPollDisable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAutoPollDisable.Location = New System.Drawing.Point(18, 34)
        Me.rbAutoPollDisable.Name = "rbAutoPollDisable"
        Me.rbAutoPollDisable.Size = New System.Drawing.Size(60, 18)
        Me.rbAutoPollDisable.TabIndex = 2
        Me.rbAutoPollDisable.Text = "Disable"
        Me.rbAutoPollDisable.UseVisualStyleBackColor = True
        '
        'rbAutoPollEnable
        '
        Me.rbAutoPollEnable.AutoSize = True
        Me.rbAutoPollEnable.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbAutoPollEnable.Location = New System.Drawing.Point(18, 17)
        Me.rbAutoPollEnable.Name = "rbAutoPollEnable"
        Me.rbAutoPollEnable.Size = New System.Drawing.Size(57, 18)
        Me.rbAutoPollEnable.TabIndex = 1
        Me.rbAutoPollEnable.Text = "Enable"
        Me.rbAutoPollEnable.UseVisualStyleBackColor = True
        '
        'bApply
        '
        Me.bApply.Location = New System.Drawing.Point(149, 281)
        Me.bApply.Name = "bApply"
        Me.bApply.Size = New System.Drawing.Size(75, 23)
        Me.bApply.TabIndex = 17
        Me.bApply.Text = "Set"
        Me.bApply.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.Location = New System.Drawing.Point(230, 281)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(75, 23)
        Me.bCancel.TabIndex = 18
        Me.bCancel.Text = "Close"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'frmSetOP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(314, 309)
        Me.ControlBox = False
        Me.Controls.Add(Me.bApply)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSetOP"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   PICC Operating Parameter"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbAutoPollDisable As System.Windows.Forms.RadioButton
    Friend WithEvents rbAutoPollEnable As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rb500 As System.Windows.Forms.RadioButton
    Friend WithEvents rb250 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbATSDisable As System.Windows.Forms.RadioButton
    Friend WithEvents rbATSEnable As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rbFelica424skip As System.Windows.Forms.RadioButton
    Friend WithEvents rbFelica424detect As System.Windows.Forms.RadioButton
    Friend WithEvents bApply As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents rbFelica212skip As System.Windows.Forms.RadioButton
    Friend WithEvents rbFelica212detect As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents rbTypeAskip As System.Windows.Forms.RadioButton
    Friend WithEvents rbTypeAdetect As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents rbTypeBskip As System.Windows.Forms.RadioButton
    Friend WithEvents rbTypeBdetect As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents rbTopazskip As System.Windows.Forms.RadioButton
    Friend WithEvents rbTopazdetect As System.Windows.Forms.RadioButton
End Class
