<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Me.RTB1 = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'RTB1
        '
        Me.RTB1.EnableAutoDragDrop = True
        Me.RTB1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RTB1.ForeColor = System.Drawing.Color.Black
        Me.RTB1.HideSelection = False
        Me.RTB1.Location = New System.Drawing.Point(12, 13)
        Me.RTB1.Name = "RTB1"
        Me.RTB1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RTB1.Size = New System.Drawing.Size(565, 564)
        Me.RTB1.TabIndex = 0
        Me.RTB1.Text = ""
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(466, 456)
        Me.ControlBox = False
        Me.Controls.Add(Me.RTB1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "  Log"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RTB1 As System.Windows.Forms.RichTextBox
End Class
