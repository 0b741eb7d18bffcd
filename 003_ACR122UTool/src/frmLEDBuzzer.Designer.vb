<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLEDBuzzer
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbrednotBlink = New System.Windows.Forms.RadioButton()
        Me.rbredBlink = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbLEDredStateNochange = New System.Windows.Forms.RadioButton()
        Me.rbLEDredStateUpdate = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rbIredOff = New System.Windows.Forms.RadioButton()
        Me.rbIredOn = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbFredOff = New System.Windows.Forms.RadioButton()
        Me.rbFredOn = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.rbgreennotBlink = New System.Windows.Forms.RadioButton()
        Me.rbgreenBlink = New System.Windows.Forms.RadioButton()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.rbLEDgreenStateNochange = New System.Windows.Forms.RadioButton()
        Me.rbLEDgreenStateUpdate = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.rbIgreenOff = New System.Windows.Forms.RadioButton()
        Me.rbIgreenOn = New System.Windows.Forms.RadioButton()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.rbFGreenOff = New System.Windows.Forms.RadioButton()
        Me.rbFGreenOn = New System.Windows.Forms.RadioButton()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtT2 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.rbBothT1T2 = New System.Windows.Forms.RadioButton()
        Me.rbT2 = New System.Windows.Forms.RadioButton()
        Me.rbT1 = New System.Windows.Forms.RadioButton()
        Me.rbBuzzOff = New System.Windows.Forms.RadioButton()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.txtnoRep = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtT1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bApply = New System.Windows.Forms.Button()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.Red
        Me.GroupBox1.Location = New System.Drawing.Point(9, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(182, 287)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Red LED"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbrednotBlink)
        Me.GroupBox4.Controls.Add(Me.rbredBlink)
        Me.GroupBox4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.ForeColor = System.Drawing.Color.Black
        Me.GroupBox4.Location = New System.Drawing.Point(8, 216)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(166, 59)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Red LED Blinking Mask"
        '
        'rbrednotBlink
        '
        Me.rbrednotBlink.AutoSize = True
        Me.rbrednotBlink.Checked = True
        Me.rbrednotBlink.Location = New System.Drawing.Point(18, 34)
        Me.rbrednotBlink.Name = "rbrednotBlink"
        Me.rbrednotBlink.Size = New System.Drawing.Size(66, 18)
        Me.rbrednotBlink.TabIndex = 7
        Me.rbrednotBlink.TabStop = True
        Me.rbrednotBlink.Text = "Not Blink"
        Me.rbrednotBlink.UseVisualStyleBackColor = True
        '
        'rbredBlink
        '
        Me.rbredBlink.AutoSize = True
        Me.rbredBlink.Location = New System.Drawing.Point(18, 17)
        Me.rbredBlink.Name = "rbredBlink"
        Me.rbredBlink.Size = New System.Drawing.Size(47, 18)
        Me.rbredBlink.TabIndex = 6
        Me.rbredBlink.Text = "Blink"
        Me.rbredBlink.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbLEDredStateNochange)
        Me.GroupBox3.Controls.Add(Me.rbLEDredStateUpdate)
        Me.GroupBox3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.ForeColor = System.Drawing.Color.Black
        Me.GroupBox3.Location = New System.Drawing.Point(8, 86)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(166, 59)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Red LED State Mask"
        '
        'rbLEDredStateNochange
        '
        Me.rbLEDredStateNochange.AutoSize = True
        Me.rbLEDredStateNochange.Checked = True
        Me.rbLEDredStateNochange.Location = New System.Drawing.Point(18, 34)
        Me.rbLEDredStateNochange.Name = "rbLEDredStateNochange"
        Me.rbLEDredStateNochange.Size = New System.Drawing.Size(77, 18)
        Me.rbLEDredStateNochange.TabIndex = 3
        Me.rbLEDredStateNochange.TabStop = True
        Me.rbLEDredStateNochange.Text = "No change"
        Me.rbLEDredStateNochange.UseVisualStyleBackColor = True
        '
        'rbLEDredStateUpdate
        '
        Me.rbLEDredStateUpdate.AutoSize = True
        Me.rbLEDredStateUpdate.Location = New System.Drawing.Point(18, 17)
        Me.rbLEDredStateUpdate.Name = "rbLEDredStateUpdate"
        Me.rbLEDredStateUpdate.Size = New System.Drawing.Size(105, 18)
        Me.rbLEDredStateUpdate.TabIndex = 2
        Me.rbLEDredStateUpdate.Text = "Update the State"
        Me.rbLEDredStateUpdate.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rbIredOff)
        Me.GroupBox5.Controls.Add(Me.rbIredOn)
        Me.GroupBox5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.Black
        Me.GroupBox5.Location = New System.Drawing.Point(8, 151)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(166, 59)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Initial Red LED Blinking State"
        '
        'rbIredOff
        '
        Me.rbIredOff.AutoSize = True
        Me.rbIredOff.Checked = True
        Me.rbIredOff.Location = New System.Drawing.Point(18, 34)
        Me.rbIredOff.Name = "rbIredOff"
        Me.rbIredOff.Size = New System.Drawing.Size(41, 18)
        Me.rbIredOff.TabIndex = 5
        Me.rbIredOff.TabStop = True
        Me.rbIredOff.Text = "Off"
        Me.rbIredOff.UseVisualStyleBackColor = True
        '
        'rbIredOn
        '
        Me.rbIredOn.AutoSize = True
        Me.rbIredOn.Location = New System.Drawing.Point(18, 17)
        Me.rbIredOn.Name = "rbIredOn"
        Me.rbIredOn.Size = New System.Drawing.Size(39, 18)
        Me.rbIredOn.TabIndex = 4
        Me.rbIredOn.Text = "On"
        Me.rbIredOn.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbFredOff)
        Me.GroupBox2.Controls.Add(Me.rbFredOn)
        Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.Color.Black
        Me.GroupBox2.Location = New System.Drawing.Point(8, 21)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(166, 59)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Final Red LED State"
        '
        'rbFredOff
        '
        Me.rbFredOff.AutoSize = True
        Me.rbFredOff.Checked = True
        Me.rbFredOff.Location = New System.Drawing.Point(18, 34)
        Me.rbFredOff.Name = "rbFredOff"
        Me.rbFredOff.Size = New System.Drawing.Size(41, 18)
        Me.rbFredOff.TabIndex = 1
        Me.rbFredOff.TabStop = True
        Me.rbFredOff.Text = "Off"
        Me.rbFredOff.UseVisualStyleBackColor = True
        '
        'rbFredOn
        '
        Me.rbFredOn.AutoSize = True
        Me.rbFredOn.Location = New System.Drawing.Point(18, 17)
        Me.rbFredOn.Name = "rbFredOn"
        Me.rbFredOn.Size = New System.Drawing.Size(39, 18)
        Me.rbFredOn.TabIndex = 0
        Me.rbFredOn.Text = "On"
        Me.rbFredOn.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.GroupBox7)
        Me.GroupBox6.Controls.Add(Me.GroupBox8)
        Me.GroupBox6.Controls.Add(Me.GroupBox9)
        Me.GroupBox6.Controls.Add(Me.GroupBox10)
        Me.GroupBox6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.ForeColor = System.Drawing.Color.Green
        Me.GroupBox6.Location = New System.Drawing.Point(197, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(182, 287)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Green LED"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.rbgreennotBlink)
        Me.GroupBox7.Controls.Add(Me.rbgreenBlink)
        Me.GroupBox7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.ForeColor = System.Drawing.Color.Black
        Me.GroupBox7.Location = New System.Drawing.Point(8, 216)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(166, 59)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Green LED Blinking Mask"
        '
        'rbgreennotBlink
        '
        Me.rbgreennotBlink.AutoSize = True
        Me.rbgreennotBlink.Checked = True
        Me.rbgreennotBlink.Location = New System.Drawing.Point(18, 34)
        Me.rbgreennotBlink.Name = "rbgreennotBlink"
        Me.rbgreennotBlink.Size = New System.Drawing.Size(66, 18)
        Me.rbgreennotBlink.TabIndex = 15
        Me.rbgreennotBlink.TabStop = True
        Me.rbgreennotBlink.Text = "Not Blink"
        Me.rbgreennotBlink.UseVisualStyleBackColor = True
        '
        'rbgreenBlink
        '
        Me.rbgreenBlink.AutoSize = True
        Me.rbgreenBlink.Location = New System.Drawing.Point(18, 17)
        Me.rbgreenBlink.Name = "rbgreenBlink"
        Me.rbgreenBlink.Size = New System.Drawing.Size(47, 18)
        Me.rbgreenBlink.TabIndex = 14
        Me.rbgreenBlink.Text = "Blink"
        Me.rbgreenBlink.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.rbLEDgreenStateNochange)
        Me.GroupBox8.Controls.Add(Me.rbLEDgreenStateUpdate)
        Me.GroupBox8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.ForeColor = System.Drawing.Color.Black
        Me.GroupBox8.Location = New System.Drawing.Point(8, 86)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(166, 59)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Green LED State Mask"
        '
        'rbLEDgreenStateNochange
        '
        Me.rbLEDgreenStateNochange.AutoSize = True
        Me.rbLEDgreenStateNochange.Checked = True
        Me.rbLEDgreenStateNochange.Location = New System.Drawing.Point(18, 34)
        Me.rbLEDgreenStateNochange.Name = "rbLEDgreenStateNochange"
        Me.rbLEDgreenStateNochange.Size = New System.Drawing.Size(77, 18)
        Me.rbLEDgreenStateNochange.TabIndex = 11
        Me.rbLEDgreenStateNochange.TabStop = True
        Me.rbLEDgreenStateNochange.Text = "No change"
        Me.rbLEDgreenStateNochange.UseVisualStyleBackColor = True
        '
        'rbLEDgreenStateUpdate
        '
        Me.rbLEDgreenStateUpdate.AutoSize = True
        Me.rbLEDgreenStateUpdate.Location = New System.Drawing.Point(18, 17)
        Me.rbLEDgreenStateUpdate.Name = "rbLEDgreenStateUpdate"
        Me.rbLEDgreenStateUpdate.Size = New System.Drawing.Size(105, 18)
        Me.rbLEDgreenStateUpdate.TabIndex = 10
        Me.rbLEDgreenStateUpdate.Text = "Update the State"
        Me.rbLEDgreenStateUpdate.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.rbIgreenOff)
        Me.GroupBox9.Controls.Add(Me.rbIgreenOn)
        Me.GroupBox9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.ForeColor = System.Drawing.Color.Black
        Me.GroupBox9.Location = New System.Drawing.Point(8, 151)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(166, 59)
        Me.GroupBox9.TabIndex = 3
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Initial Green LED Blinking State"
        '
        'rbIgreenOff
        '
        Me.rbIgreenOff.AutoSize = True
        Me.rbIgreenOff.Checked = True
        Me.rbIgreenOff.Location = New System.Drawing.Point(18, 34)
        Me.rbIgreenOff.Name = "rbIgreenOff"
        Me.rbIgreenOff.Size = New System.Drawing.Size(41, 18)
        Me.rbIgreenOff.TabIndex = 13
        Me.rbIgreenOff.TabStop = True
        Me.rbIgreenOff.Text = "Off"
        Me.rbIgreenOff.UseVisualStyleBackColor = True
        '
        'rbIgreenOn
        '
        Me.rbIgreenOn.AutoSize = True
        Me.rbIgreenOn.Location = New System.Drawing.Point(18, 17)
        Me.rbIgreenOn.Name = "rbIgreenOn"
        Me.rbIgreenOn.Size = New System.Drawing.Size(39, 18)
        Me.rbIgreenOn.TabIndex = 12
        Me.rbIgreenOn.Text = "On"
        Me.rbIgreenOn.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.rbFGreenOff)
        Me.GroupBox10.Controls.Add(Me.rbFGreenOn)
        Me.GroupBox10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox10.ForeColor = System.Drawing.Color.Black
        Me.GroupBox10.Location = New System.Drawing.Point(8, 21)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(166, 59)
        Me.GroupBox10.TabIndex = 0
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Final Green LED State"
        '
        'rbFGreenOff
        '
        Me.rbFGreenOff.AutoSize = True
        Me.rbFGreenOff.Checked = True
        Me.rbFGreenOff.Location = New System.Drawing.Point(18, 34)
        Me.rbFGreenOff.Name = "rbFGreenOff"
        Me.rbFGreenOff.Size = New System.Drawing.Size(41, 18)
        Me.rbFGreenOff.TabIndex = 9
        Me.rbFGreenOff.TabStop = True
        Me.rbFGreenOff.Text = "Off"
        Me.rbFGreenOff.UseVisualStyleBackColor = True
        '
        'rbFGreenOn
        '
        Me.rbFGreenOn.AutoSize = True
        Me.rbFGreenOn.Location = New System.Drawing.Point(18, 17)
        Me.rbFGreenOn.Name = "rbFGreenOn"
        Me.rbFGreenOn.Size = New System.Drawing.Size(39, 18)
        Me.rbFGreenOn.TabIndex = 8
        Me.rbFGreenOn.Text = "On"
        Me.rbFGreenOn.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.GroupBox13)
        Me.GroupBox11.Controls.Add(Me.GroupBox12)
        Me.GroupBox11.Controls.Add(Me.GroupBox14)
        Me.GroupBox11.Controls.Add(Me.GroupBox15)
        Me.GroupBox11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.ForeColor = System.Drawing.Color.Black
        Me.GroupBox11.Location = New System.Drawing.Point(385, 6)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(241, 287)
        Me.GroupBox11.TabIndex = 6
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "LED Blinking Duration Control"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label2)
        Me.GroupBox13.Controls.Add(Me.txtT2)
        Me.GroupBox13.Controls.Add(Me.Label5)
        Me.GroupBox13.Controls.Add(Me.Label6)
        Me.GroupBox13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox13.ForeColor = System.Drawing.Color.Black
        Me.GroupBox13.Location = New System.Drawing.Point(8, 86)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(220, 59)
        Me.GroupBox13.TabIndex = 4
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "T2 Duration"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(164, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "x 100 ms"
        '
        'txtT2
        '
        Me.txtT2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtT2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtT2.Location = New System.Drawing.Point(114, 22)
        Me.txtT2.MaxLength = 2
        Me.txtT2.Name = "txtT2"
        Me.txtT2.Size = New System.Drawing.Size(48, 20)
        Me.txtT2.TabIndex = 17
        Me.txtT2.Text = "00"
        Me.txtT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 14)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "(00 to FF)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 14)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Toggle Blinking State"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.rbBothT1T2)
        Me.GroupBox12.Controls.Add(Me.rbT2)
        Me.GroupBox12.Controls.Add(Me.rbT1)
        Me.GroupBox12.Controls.Add(Me.rbBuzzOff)
        Me.GroupBox12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox12.ForeColor = System.Drawing.Color.Black
        Me.GroupBox12.Location = New System.Drawing.Point(8, 216)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(220, 59)
        Me.GroupBox12.TabIndex = 4
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Link to Buzzer"
        '
        'rbBothT1T2
        '
        Me.rbBothT1T2.AutoSize = True
        Me.rbBothT1T2.Location = New System.Drawing.Point(99, 34)
        Me.rbBothT1T2.Name = "rbBothT1T2"
        Me.rbBothT1T2.Size = New System.Drawing.Size(116, 18)
        Me.rbBothT1T2.TabIndex = 22
        Me.rbBothT1T2.Text = "T1 and T2 Duration"
        Me.rbBothT1T2.UseVisualStyleBackColor = True
        '
        'rbT2
        '
        Me.rbT2.AutoSize = True
        Me.rbT2.Location = New System.Drawing.Point(99, 17)
        Me.rbT2.Name = "rbT2"
        Me.rbT2.Size = New System.Drawing.Size(80, 18)
        Me.rbT2.TabIndex = 21
        Me.rbT2.Text = "T2 Duration"
        Me.rbT2.UseVisualStyleBackColor = True
        '
        'rbT1
        '
        Me.rbT1.AutoSize = True
        Me.rbT1.Location = New System.Drawing.Point(9, 34)
        Me.rbT1.Name = "rbT1"
        Me.rbT1.Size = New System.Drawing.Size(80, 18)
        Me.rbT1.TabIndex = 20
        Me.rbT1.Text = "T1 Duration"
        Me.rbT1.UseVisualStyleBackColor = True
        '
        'rbBuzzOff
        '
        Me.rbBuzzOff.AutoSize = True
        Me.rbBuzzOff.Checked = True
        Me.rbBuzzOff.Location = New System.Drawing.Point(9, 17)
        Me.rbBuzzOff.Name = "rbBuzzOff"
        Me.rbBuzzOff.Size = New System.Drawing.Size(79, 18)
        Me.rbBuzzOff.TabIndex = 19
        Me.rbBuzzOff.TabStop = True
        Me.rbBuzzOff.Text = "Buzzer Off"
        Me.rbBuzzOff.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.txtnoRep)
        Me.GroupBox14.Controls.Add(Me.Label7)
        Me.GroupBox14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox14.ForeColor = System.Drawing.Color.Black
        Me.GroupBox14.Location = New System.Drawing.Point(8, 151)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(220, 59)
        Me.GroupBox14.TabIndex = 3
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Number of Repitition"
        '
        'txtnoRep
        '
        Me.txtnoRep.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtnoRep.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtnoRep.Location = New System.Drawing.Point(114, 22)
        Me.txtnoRep.MaxLength = 2
        Me.txtnoRep.Name = "txtnoRep"
        Me.txtnoRep.Size = New System.Drawing.Size(48, 20)
        Me.txtnoRep.TabIndex = 18
        Me.txtnoRep.Text = "00"
        Me.txtnoRep.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 15)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "(00 to FF)"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.Label4)
        Me.GroupBox15.Controls.Add(Me.txtT1)
        Me.GroupBox15.Controls.Add(Me.Label3)
        Me.GroupBox15.Controls.Add(Me.Label1)
        Me.GroupBox15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox15.ForeColor = System.Drawing.Color.Black
        Me.GroupBox15.Location = New System.Drawing.Point(8, 21)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(220, 59)
        Me.GroupBox15.TabIndex = 0
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "T1 Duration"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(164, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "x 100 ms"
        '
        'txtT1
        '
        Me.txtT1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtT1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtT1.Location = New System.Drawing.Point(114, 21)
        Me.txtT1.MaxLength = 2
        Me.txtT1.Name = "txtT1"
        Me.txtT1.Size = New System.Drawing.Size(48, 20)
        Me.txtT1.TabIndex = 16
        Me.txtT1.Text = "00"
        Me.txtT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 14)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "(00 to FF)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Initial Blinking State"
        '
        'bApply
        '
        Me.bApply.Location = New System.Drawing.Point(470, 299)
        Me.bApply.Name = "bApply"
        Me.bApply.Size = New System.Drawing.Size(75, 23)
        Me.bApply.TabIndex = 23
        Me.bApply.Text = "Apply"
        Me.bApply.UseVisualStyleBackColor = True
        '
        'bCancel
        '
        Me.bCancel.Location = New System.Drawing.Point(551, 299)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(75, 23)
        Me.bCancel.TabIndex = 24
        Me.bCancel.Text = "Close"
        Me.bCancel.UseVisualStyleBackColor = True
        '
        'frmLEDBuzzer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(635, 328)
        Me.ControlBox = False
        Me.Controls.Add(Me.bApply)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmLEDBuzzer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "   LED and Buzzer Control"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbFredOn As System.Windows.Forms.RadioButton
    Friend WithEvents rbFredOff As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbLEDredStateNochange As System.Windows.Forms.RadioButton
    Friend WithEvents rbLEDredStateUpdate As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbrednotBlink As System.Windows.Forms.RadioButton
    Friend WithEvents rbredBlink As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rbIredOff As System.Windows.Forms.RadioButton
    Friend WithEvents rbIredOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents rbgreennotBlink As System.Windows.Forms.RadioButton
    Friend WithEvents rbgreenBlink As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents rbLEDgreenStateNochange As System.Windows.Forms.RadioButton
    Friend WithEvents rbLEDgreenStateUpdate As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents rbIgreenOff As System.Windows.Forms.RadioButton
    Friend WithEvents rbIgreenOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents rbFGreenOff As System.Windows.Forms.RadioButton
    Friend WithEvents rbFGreenOn As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents rbT1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbBuzzOff As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    Friend WithEvents rbBothT1T2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbT2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtT1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtT2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtnoRep As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents bApply As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button
End Class
