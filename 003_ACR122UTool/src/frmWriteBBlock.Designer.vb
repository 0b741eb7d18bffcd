<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWriteBBlock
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
        Me.bOk = New System.Windows.Forms.Button
        Me.bCancel = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtdata = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.rbASC = New System.Windows.Forms.RadioButton
        Me.rbHex = New System.Windows.Forms.RadioButton
        Me.txtNumWrite = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtblockNo = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'bOk
        '
        Me.bOk.Location = New System.Drawing.Point(212, 165)
        Me.bOk.Name = "bOk"
        Me.bOk.Size = New System.Drawing.Size(75, 23)
        Me.bOk.TabIndex = 5
        Me.bOk.Text = "OK"
        Me.bOk.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.Location = New System.Drawing.Point(293, 165)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(75, 23)
        Me.bCancel.TabIndex = 6
        Me.bCancel.Text = "Cancel"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtdata)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.rbASC)
        Me.GroupBox1.Controls.Add(Me.rbHex)
        Me.GroupBox1.Controls.Add(Me.txtNumWrite)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtblockNo)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(363, 158)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(14, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 14)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "(Decimal)"
        '
        'txtdata
        '
        Me.txtdata.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtdata.Location = New System.Drawing.Point(16, 128)
        Me.txtdata.MaxLength = 16
        Me.txtdata.Name = "txtdata"
        Me.txtdata.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtdata.Size = New System.Drawing.Size(332, 20)
        Me.txtdata.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(14, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 15)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "DATA TO WRITE"
        '
        'rbASC
        '
        Me.rbASC.AutoSize = True
        Me.rbASC.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbASC.Location = New System.Drawing.Point(136, 79)
        Me.rbASC.Name = "rbASC"
        Me.rbASC.Size = New System.Drawing.Size(55, 19)
        Me.rbASC.TabIndex = 3
        Me.rbASC.TabStop = True
        Me.rbASC.Text = "ASCII"
        Me.rbASC.UseVisualStyleBackColor = True
        '
        'rbHex
        '
        Me.rbHex.AutoSize = True
        Me.rbHex.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbHex.Location = New System.Drawing.Point(16, 79)
        Me.rbHex.Name = "rbHex"
        Me.rbHex.Size = New System.Drawing.Size(97, 19)
        Me.rbHex.TabIndex = 2
        Me.rbHex.Text = "Hexadecimal"
        Me.rbHex.UseVisualStyleBackColor = True
        '
        'txtNumWrite
        '
        Me.txtNumWrite.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNumWrite.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtNumWrite.Location = New System.Drawing.Point(156, 42)
        Me.txtNumWrite.MaxLength = 3
        Me.txtNumWrite.Name = "txtNumWrite"
        Me.txtNumWrite.ReadOnly = True
        Me.txtNumWrite.Size = New System.Drawing.Size(48, 20)
        Me.txtNumWrite.TabIndex = 2
        Me.txtNumWrite.Text = "16"
        Me.txtNumWrite.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 15)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Number of Bytes to Write:"
        '
        'txtblockNo
        '
        Me.txtblockNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtblockNo.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtblockNo.Location = New System.Drawing.Point(156, 14)
        Me.txtblockNo.MaxLength = 2
        Me.txtblockNo.Name = "txtblockNo"
        Me.txtblockNo.Size = New System.Drawing.Size(48, 20)
        Me.txtblockNo.TabIndex = 1
        Me.txtblockNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(118, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Block Number          :"
        '
        'frmWriteBBlock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(375, 193)
        Me.ControlBox = False
        Me.Controls.Add(Me.bOk)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmWriteBBlock"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "  Write Binary Block"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents bOk As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtdata As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbASC As System.Windows.Forms.RadioButton
    Friend WithEvents rbHex As System.Windows.Forms.RadioButton
    Friend WithEvents txtNumWrite As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtblockNo As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
