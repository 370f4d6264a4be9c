Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.RadioButton13 = New System.Windows.Forms.RadioButton()
        Me.RadioButton14 = New System.Windows.Forms.RadioButton()
        Me.RadioButton15 = New System.Windows.Forms.RadioButton()
        Me.RadioButton16 = New System.Windows.Forms.RadioButton()
        Me.RadioButton17 = New System.Windows.Forms.RadioButton()
        Me.RadioButton18 = New System.Windows.Forms.RadioButton()
        Me.RadioButton19 = New System.Windows.Forms.RadioButton()
        Me.RadioButton20 = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(12, 12)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(150, 95)
        Me.ListBox1.TabIndex = 0
        '
        'Button29
        '
        Me.Button29.Location = New System.Drawing.Point(12, 113)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(150, 30)
        Me.Button29.TabIndex = 1
        Me.Button29.Text = "Connect"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button16)
        Me.GroupBox1.Controls.Add(Me.Button15)
        Me.GroupBox1.Controls.Add(Me.Button13)
        Me.GroupBox1.Controls.Add(Me.Button14)
        Me.GroupBox1.Location = New System.Drawing.Point(175, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 155)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.Text = "Stage"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(10, 22)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(85, 28)
        Me.Button4.TabIndex = 0
        Me.Button4.Text = "X -"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(105, 22)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(85, 28)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "X +"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(10, 54)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(85, 28)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Y -"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(105, 54)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(85, 28)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Y +"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(10, 86)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(85, 28)
        Me.Button16.TabIndex = 4
        Me.Button16.Text = "Z -"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(105, 86)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(85, 28)
        Me.Button15.TabIndex = 5
        Me.Button15.Text = "Z +"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(10, 118)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(85, 28)
        Me.Button13.TabIndex = 6
        Me.Button13.Text = "F -"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(105, 118)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(85, 28)
        Me.Button14.TabIndex = 7
        Me.Button14.Text = "F +"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Button10)
        Me.GroupBox2.Controls.Add(Me.Button9)
        Me.GroupBox2.Controls.Add(Me.Button11)
        Me.GroupBox2.Controls.Add(Me.Button12)
        Me.GroupBox2.Location = New System.Drawing.Point(385, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(250, 100)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.Text = "Light sources"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Source 1"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(80, 20)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(36, 28)
        Me.Button5.TabIndex = 1
        Me.Button5.Text = "1"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(120, 20)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(36, 28)
        Me.Button8.TabIndex = 2
        Me.Button8.Text = "2"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(160, 20)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(36, 28)
        Me.Button7.TabIndex = 3
        Me.Button7.Text = "3"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(200, 20)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(36, 28)
        Me.Button6.TabIndex = 4
        Me.Button6.Text = "4"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Source 2"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(80, 56)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(36, 28)
        Me.Button10.TabIndex = 6
        Me.Button10.Text = "1"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(120, 56)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(36, 28)
        Me.Button9.TabIndex = 7
        Me.Button9.Text = "2"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(160, 56)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(36, 28)
        Me.Button11.TabIndex = 8
        Me.Button11.Text = "3"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(200, 56)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(36, 28)
        Me.Button12.TabIndex = 9
        Me.Button12.Text = "4"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Button17)
        Me.GroupBox3.Controls.Add(Me.Button18)
        Me.GroupBox3.Controls.Add(Me.Button19)
        Me.GroupBox3.Controls.Add(Me.Button20)
        Me.GroupBox3.Controls.Add(Me.Button21)
        Me.GroupBox3.Controls.Add(Me.Button22)
        Me.GroupBox3.Location = New System.Drawing.Point(645, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(200, 155)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.Text = "Objective turret and lamp"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 20)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Objective"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(10, 42)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(85, 28)
        Me.Button17.TabIndex = 1
        Me.Button17.Text = "+ 1"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(105, 42)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(85, 28)
        Me.Button18.TabIndex = 2
        Me.Button18.Text = "- 1"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(10, 74)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(85, 28)
        Me.Button19.TabIndex = 3
        Me.Button19.Text = "+ 2"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(105, 74)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(85, 28)
        Me.Button20.TabIndex = 4
        Me.Button20.Text = "- 2"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(10, 115)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(85, 28)
        Me.Button21.TabIndex = 5
        Me.Button21.Text = "Lamp ON"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(105, 115)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(85, 28)
        Me.Button22.TabIndex = 6
        Me.Button22.Text = "Lamp OFF"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.RadioButton1)
        Me.GroupBox5.Controls.Add(Me.RadioButton2)
        Me.GroupBox5.Controls.Add(Me.RadioButton3)
        Me.GroupBox5.Controls.Add(Me.RadioButton4)
        Me.GroupBox5.Controls.Add(Me.RadioButton5)
        Me.GroupBox5.Controls.Add(Me.RadioButton6)
        Me.GroupBox5.Controls.Add(Me.Button23)
        Me.GroupBox5.Controls.Add(Me.Button24)
        Me.GroupBox5.Controls.Add(Me.Button30)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 180)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(255, 225)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.Text = "Nosepiece"
        '
        'RadioButton1
        '
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Location = New System.Drawing.Point(10, 22)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(235, 22)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "POSITION 1"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Location = New System.Drawing.Point(10, 48)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(235, 22)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "POSITION 2"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Location = New System.Drawing.Point(10, 74)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(235, 22)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "POSITION 3"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Location = New System.Drawing.Point(10, 100)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(235, 22)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "POSITION 4"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Location = New System.Drawing.Point(10, 126)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(235, 22)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.Text = "POSITION 5"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Location = New System.Drawing.Point(10, 152)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(235, 22)
        Me.RadioButton6.TabIndex = 5
        Me.RadioButton6.Text = "POSITION 6"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(10, 185)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(75, 28)
        Me.Button23.TabIndex = 6
        Me.Button23.Text = "Load last"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(90, 185)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(75, 28)
        Me.Button24.TabIndex = 7
        Me.Button24.Text = "Save setup"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Location = New System.Drawing.Point(170, 185)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(75, 28)
        Me.Button30.TabIndex = 8
        Me.Button30.Text = "Rename"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RadioButton7)
        Me.GroupBox4.Controls.Add(Me.RadioButton8)
        Me.GroupBox4.Controls.Add(Me.RadioButton10)
        Me.GroupBox4.Controls.Add(Me.RadioButton9)
        Me.GroupBox4.Enabled = False
        Me.GroupBox4.Location = New System.Drawing.Point(280, 180)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(120, 135)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.Text = "Light mode"
        '
        'RadioButton7
        '
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Location = New System.Drawing.Point(10, 22)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(100, 22)
        Me.RadioButton7.TabIndex = 0
        Me.RadioButton7.Text = "90%"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Location = New System.Drawing.Point(10, 48)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(100, 22)
        Me.RadioButton8.TabIndex = 1
        Me.RadioButton8.Text = "75%"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.TabStop = True
        Me.RadioButton10.Location = New System.Drawing.Point(10, 74)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(100, 22)
        Me.RadioButton10.TabIndex = 2
        Me.RadioButton10.Text = "50%"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.Location = New System.Drawing.Point(10, 100)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(100, 22)
        Me.RadioButton9.TabIndex = 3
        Me.RadioButton9.Text = "10%"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RadioButton11)
        Me.GroupBox6.Controls.Add(Me.RadioButton12)
        Me.GroupBox6.Controls.Add(Me.RadioButton13)
        Me.GroupBox6.Controls.Add(Me.RadioButton14)
        Me.GroupBox6.Controls.Add(Me.RadioButton15)
        Me.GroupBox6.Controls.Add(Me.RadioButton16)
        Me.GroupBox6.Controls.Add(Me.RadioButton17)
        Me.GroupBox6.Controls.Add(Me.RadioButton18)
        Me.GroupBox6.Controls.Add(Me.RadioButton19)
        Me.GroupBox6.Controls.Add(Me.RadioButton20)
        Me.GroupBox6.Enabled = False
        Me.GroupBox6.Location = New System.Drawing.Point(410, 180)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(200, 160)
        Me.GroupBox6.TabIndex = 7
        Me.GroupBox6.Text = "Objective"
        '
        'RadioButton11
        '
        Me.RadioButton11.TabStop = True
        Me.RadioButton11.Location = New System.Drawing.Point(10, 22)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton11.TabIndex = 0
        Me.RadioButton11.Text = "4x"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.TabStop = True
        Me.RadioButton12.Location = New System.Drawing.Point(10, 48)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton12.TabIndex = 1
        Me.RadioButton12.Text = "10x"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'RadioButton13
        '
        Me.RadioButton13.TabStop = True
        Me.RadioButton13.Location = New System.Drawing.Point(10, 74)
        Me.RadioButton13.Name = "RadioButton13"
        Me.RadioButton13.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton13.TabIndex = 2
        Me.RadioButton13.Text = "20x"
        Me.RadioButton13.UseVisualStyleBackColor = True
        '
        'RadioButton14
        '
        Me.RadioButton14.TabStop = True
        Me.RadioButton14.Location = New System.Drawing.Point(10, 100)
        Me.RadioButton14.Name = "RadioButton14"
        Me.RadioButton14.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton14.TabIndex = 3
        Me.RadioButton14.Text = "40x"
        Me.RadioButton14.UseVisualStyleBackColor = True
        '
        'RadioButton15
        '
        Me.RadioButton15.TabStop = True
        Me.RadioButton15.Location = New System.Drawing.Point(10, 126)
        Me.RadioButton15.Name = "RadioButton15"
        Me.RadioButton15.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton15.TabIndex = 4
        Me.RadioButton15.Text = "100x"
        Me.RadioButton15.UseVisualStyleBackColor = True
        '
        'RadioButton16
        '
        Me.RadioButton16.TabStop = True
        Me.RadioButton16.Location = New System.Drawing.Point(105, 22)
        Me.RadioButton16.Name = "RadioButton16"
        Me.RadioButton16.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton16.TabIndex = 5
        Me.RadioButton16.Text = "4x"
        Me.RadioButton16.UseVisualStyleBackColor = True
        '
        'RadioButton17
        '
        Me.RadioButton17.TabStop = True
        Me.RadioButton17.Location = New System.Drawing.Point(105, 48)
        Me.RadioButton17.Name = "RadioButton17"
        Me.RadioButton17.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton17.TabIndex = 6
        Me.RadioButton17.Text = "10x"
        Me.RadioButton17.UseVisualStyleBackColor = True
        '
        'RadioButton18
        '
        Me.RadioButton18.TabStop = True
        Me.RadioButton18.Location = New System.Drawing.Point(105, 74)
        Me.RadioButton18.Name = "RadioButton18"
        Me.RadioButton18.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton18.TabIndex = 7
        Me.RadioButton18.Text = "20x"
        Me.RadioButton18.UseVisualStyleBackColor = True
        '
        'RadioButton19
        '
        Me.RadioButton19.TabStop = True
        Me.RadioButton19.Location = New System.Drawing.Point(105, 100)
        Me.RadioButton19.Name = "RadioButton19"
        Me.RadioButton19.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton19.TabIndex = 8
        Me.RadioButton19.Text = "40x"
        Me.RadioButton19.UseVisualStyleBackColor = True
        '
        'RadioButton20
        '
        Me.RadioButton20.TabStop = True
        Me.RadioButton20.Location = New System.Drawing.Point(105, 126)
        Me.RadioButton20.Name = "RadioButton20"
        Me.RadioButton20.Size = New System.Drawing.Size(85, 22)
        Me.RadioButton20.TabIndex = 9
        Me.RadioButton20.Text = "100x"
        Me.RadioButton20.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button32)
        Me.GroupBox7.Controls.Add(Me.Button33)
        Me.GroupBox7.Controls.Add(Me.Button34)
        Me.GroupBox7.Controls.Add(Me.Button35)
        Me.GroupBox7.Controls.Add(Me.Button36)
        Me.GroupBox7.Controls.Add(Me.TextBox1)
        Me.GroupBox7.Controls.Add(Me.TextBox2)
        Me.GroupBox7.Location = New System.Drawing.Point(620, 180)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(225, 160)
        Me.GroupBox7.TabIndex = 8
        Me.GroupBox7.Text = "Filter cubes"
        '
        'Button32
        '
        Me.Button32.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Button32.Location = New System.Drawing.Point(10, 22)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(100, 28)
        Me.Button32.TabIndex = 0
        Me.Button32.Text = "Cube 1"
        '
        'Button33
        '
        Me.Button33.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Button33.Location = New System.Drawing.Point(115, 22)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(100, 28)
        Me.Button33.TabIndex = 1
        Me.Button33.Text = "Cube 2"
        '
        'Button34
        '
        Me.Button34.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Button34.Location = New System.Drawing.Point(10, 56)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(100, 28)
        Me.Button34.TabIndex = 2
        Me.Button34.Text = "Cube 3"
        '
        'Button35
        '
        Me.Button35.BackColor = System.Drawing.Color.LightSkyBlue
        Me.Button35.Location = New System.Drawing.Point(115, 56)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(100, 28)
        Me.Button35.TabIndex = 3
        Me.Button35.Text = "Cube 4"
        '
        'Button36
        '
        Me.Button36.Location = New System.Drawing.Point(10, 90)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(205, 28)
        Me.Button36.TabIndex = 4
        Me.Button36.Text = "Name cube"
        Me.Button36.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(10, 126)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 20)
        Me.TextBox1.TabIndex = 5
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(115, 126)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(100, 20)
        Me.TextBox2.TabIndex = 6
        '
        'Button25
        '
        Me.Button25.Location = New System.Drawing.Point(12, 420)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(130, 30)
        Me.Button25.TabIndex = 9
        Me.Button25.Text = "Reset position"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Location = New System.Drawing.Point(152, 420)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(130, 30)
        Me.Button26.TabIndex = 10
        Me.Button26.Text = "Store light level"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Location = New System.Drawing.Point(292, 420)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(130, 30)
        Me.Button27.TabIndex = 11
        Me.Button27.Text = "Button27"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.Location = New System.Drawing.Point(432, 420)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(130, 30)
        Me.Button28.TabIndex = 12
        Me.Button28.Text = "Manual light ON"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.Enabled = False
        Me.Button31.Location = New System.Drawing.Point(572, 420)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(130, 30)
        Me.Button31.TabIndex = 13
        Me.Button31.Text = "Manual light OFF"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(12, 462)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(130, 24)
        Me.CheckBox1.TabIndex = 14
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(152, 462)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(130, 24)
        Me.CheckBox2.TabIndex = 15
        Me.CheckBox2.Text = "ALC"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(857, 498)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Button29)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.Button25)
        Me.Controls.Add(Me.Button26)
        Me.Controls.Add(Me.Button27)
        Me.Controls.Add(Me.Button28)
        Me.Controls.Add(Me.Button31)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckBox2)
        Me.Name = "Form1"
        Me.Text = "OptikApp"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents RadioButton20 As RadioButton
    Friend WithEvents RadioButton19 As RadioButton
    Friend WithEvents RadioButton18 As RadioButton
    Friend WithEvents RadioButton17 As RadioButton
    Friend WithEvents RadioButton16 As RadioButton
    Friend WithEvents RadioButton15 As RadioButton
    Friend WithEvents RadioButton14 As RadioButton
    Friend WithEvents RadioButton13 As RadioButton
    Friend WithEvents RadioButton12 As RadioButton
    Friend WithEvents RadioButton11 As RadioButton
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents Button35 As Button
    Friend WithEvents Button34 As Button
    Friend WithEvents Button33 As Button
    Friend WithEvents Button32 As Button
    Friend WithEvents Button36 As Button
End Class
