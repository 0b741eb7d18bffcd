<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCC))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.bLoadAuth = New System.Windows.Forms.Button
        Me.bCopy = New System.Windows.Forms.Button
        Me.bDec = New System.Windows.Forms.Button
        Me.bInc = New System.Windows.Forms.Button
        Me.bWriteVal = New System.Windows.Forms.Button
        Me.bReadVal = New System.Windows.Forms.Button
        Me.bWrite = New System.Windows.Forms.Button
        Me.bRead = New System.Windows.Forms.Button
        Me.bAuthenticate = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.bLoadAuth)
        Me.GroupBox1.Controls.Add(Me.bCopy)
        Me.GroupBox1.Controls.Add(Me.bDec)
        Me.GroupBox1.Controls.Add(Me.bInc)
        Me.GroupBox1.Controls.Add(Me.bWriteVal)
        Me.GroupBox1.Controls.Add(Me.bReadVal)
        Me.GroupBox1.Controls.Add(Me.bWrite)
        Me.GroupBox1.Controls.Add(Me.bRead)
        Me.GroupBox1.Controls.Add(Me.bAuthenticate)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(136, 353)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'bLoadAuth
        '
        Me.bLoadAuth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bLoadAuth.Location = New System.Drawing.Point(13, 13)
        Me.bLoadAuth.Name = "bLoadAuth"
        Me.bLoadAuth.Size = New System.Drawing.Size(111, 36)
        Me.bLoadAuth.TabIndex = 1
        Me.bLoadAuth.Text = "Load Authentication Keys"
        Me.bLoadAuth.UseVisualStyleBackColor = True
        '
        'bCopy
        '
        Me.bCopy.Location = New System.Drawing.Point(13, 309)
        Me.bCopy.Name = "bCopy"
        Me.bCopy.Size = New System.Drawing.Size(111, 36)
        Me.bCopy.TabIndex = 9
        Me.bCopy.Text = "Copy"
        Me.bCopy.UseVisualStyleBackColor = True
        '
        'bDec
        '
        Me.bDec.Location = New System.Drawing.Point(13, 272)
        Me.bDec.Name = "bDec"
        Me.bDec.Size = New System.Drawing.Size(111, 36)
        Me.bDec.TabIndex = 8
        Me.bDec.Text = "Decrement"
        Me.bDec.UseVisualStyleBackColor = True
        '
        'bInc
        '
        Me.bInc.Location = New System.Drawing.Point(13, 235)
        Me.bInc.Name = "bInc"
        Me.bInc.Size = New System.Drawing.Size(111, 36)
        Me.bInc.TabIndex = 7
        Me.bInc.Text = "Increment"
        Me.bInc.UseVisualStyleBackColor = True
        '
        'bWriteVal
        '
        Me.bWriteVal.Location = New System.Drawing.Point(13, 198)
        Me.bWriteVal.Name = "bWriteVal"
        Me.bWriteVal.Size = New System.Drawing.Size(111, 36)
        Me.bWriteVal.TabIndex = 6
        Me.bWriteVal.Text = "Write Value"
        Me.bWriteVal.UseVisualStyleBackColor = True
        '
        'bReadVal
        '
        Me.bReadVal.Location = New System.Drawing.Point(13, 161)
        Me.bReadVal.Name = "bReadVal"
        Me.bReadVal.Size = New System.Drawing.Size(111, 36)
        Me.bReadVal.TabIndex = 5
        Me.bReadVal.Text = "Read Value"
        Me.bReadVal.UseVisualStyleBackColor = True
        '
        'bWrite
        '
        Me.bWrite.Location = New System.Drawing.Point(13, 124)
        Me.bWrite.Name = "bWrite"
        Me.bWrite.Size = New System.Drawing.Size(111, 36)
        Me.bWrite.TabIndex = 4
        Me.bWrite.Text = "Write"
        Me.bWrite.UseVisualStyleBackColor = True
        '
        'bRead
        '
        Me.bRead.Location = New System.Drawing.Point(13, 87)
        Me.bRead.Name = "bRead"
        Me.bRead.Size = New System.Drawing.Size(111, 36)
        Me.bRead.TabIndex = 3
        Me.bRead.Text = "Read "
        Me.bRead.UseVisualStyleBackColor = True
        '
        'bAuthenticate
        '
        Me.bAuthenticate.Location = New System.Drawing.Point(13, 50)
        Me.bAuthenticate.Name = "bAuthenticate"
        Me.bAuthenticate.Size = New System.Drawing.Size(111, 36)
        Me.bAuthenticate.TabIndex = 2
        Me.bAuthenticate.Text = "Authenticate"
        Me.bAuthenticate.UseVisualStyleBackColor = True
        '
        'frmCC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(148, 358)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "  Card Commands"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents bAuthenticate As System.Windows.Forms.Button
    Friend WithEvents bRead As System.Windows.Forms.Button
    Friend WithEvents bCopy As System.Windows.Forms.Button
    Friend WithEvents bDec As System.Windows.Forms.Button
    Friend WithEvents bInc As System.Windows.Forms.Button
    Friend WithEvents bWriteVal As System.Windows.Forms.Button
    Friend WithEvents bReadVal As System.Windows.Forms.Button
    Friend WithEvents bWrite As System.Windows.Forms.Button
    Friend WithEvents bLoadAuth As System.Windows.Forms.Button
End Class
