<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUltralight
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUltralight))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.bReadPage = New System.Windows.Forms.Button
        Me.bWritePage = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.bReadPage)
        Me.GroupBox1.Controls.Add(Me.bWritePage)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(135, 102)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'bReadPage
        '
        Me.bReadPage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bReadPage.Location = New System.Drawing.Point(12, 14)
        Me.bReadPage.Name = "bReadPage"
        Me.bReadPage.Size = New System.Drawing.Size(111, 39)
        Me.bReadPage.TabIndex = 1
        Me.bReadPage.Text = "Read Page"
        Me.bReadPage.UseVisualStyleBackColor = True
        '
        'bWritePage
        '
        Me.bWritePage.Location = New System.Drawing.Point(12, 54)
        Me.bWritePage.Name = "bWritePage"
        Me.bWritePage.Size = New System.Drawing.Size(111, 39)
        Me.bWritePage.TabIndex = 2
        Me.bWritePage.Text = "Write Page"
        Me.bWritePage.UseVisualStyleBackColor = True
        '
        'frmUltralight
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(148, 108)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUltralight"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "  Card Commands"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents bReadPage As System.Windows.Forms.Button
    Friend WithEvents bWritePage As System.Windows.Forms.Button
End Class
