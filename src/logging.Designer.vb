Partial Class logging
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        RaiseEvent closedform()
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

Friend WithEvents Button6 As System.Windows.Forms.Button
Friend WithEvents Button13 As System.Windows.Forms.Button
Friend WithEvents Button14 As System.Windows.Forms.Button
Friend WithEvents Button8 As System.Windows.Forms.Button
Friend WithEvents Button9 As System.Windows.Forms.Button
Friend WithEvents Button11 As System.Windows.Forms.Button
Friend WithEvents Button10 As System.Windows.Forms.Button
Friend WithEvents Button12 As System.Windows.Forms.Button
Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
Friend WithEvents Panel6 As System.Windows.Forms.Panel
Friend WithEvents Panel2 As System.Windows.Forms.Panel
Friend WithEvents Label1 As System.Windows.Forms.Label
Friend WithEvents Panel11 As System.Windows.Forms.Panel
Friend WithEvents Panel12 As System.Windows.Forms.Panel
Friend WithEvents Panel16 As System.Windows.Forms.Panel
Friend WithEvents Label5 As System.Windows.Forms.Label
Friend WithEvents Label6 As System.Windows.Forms.Label
Friend WithEvents Label7 As System.Windows.Forms.Label
Friend WithEvents Label11 As System.Windows.Forms.Label
Friend WithEvents Label13 As System.Windows.Forms.Label
Friend WithEvents Label17 As System.Windows.Forms.Label
Friend WithEvents Label19 As System.Windows.Forms.Label
Friend WithEvents Label21 As System.Windows.Forms.Label
Friend WithEvents Panel1 As System.Windows.Forms.Panel
Friend WithEvents Panel3 As System.Windows.Forms.Panel
Friend WithEvents Panel4 As System.Windows.Forms.Panel
Friend WithEvents Panel5 As System.Windows.Forms.Panel
Friend WithEvents Panel7 As System.Windows.Forms.Panel
Friend WithEvents Panel8 As System.Windows.Forms.Panel
Friend WithEvents Panel9 As System.Windows.Forms.Panel
Friend WithEvents Panel10 As System.Windows.Forms.Panel
Friend WithEvents Panel13 As System.Windows.Forms.Panel
Friend WithEvents Panel14 As System.Windows.Forms.Panel
Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
Friend WithEvents Label2 As System.Windows.Forms.Label
Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
Friend WithEvents Label3 As System.Windows.Forms.Label
Friend WithEvents Button1 As System.Windows.Forms.Button
Friend WithEvents Button2 As System.Windows.Forms.Button
Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
Friend WithEvents Label4 As System.Windows.Forms.Label
Friend WithEvents Button3 As System.Windows.Forms.Button
Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
<System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
    Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(logging))
    Me.Button6 = New System.Windows.Forms.Button
    Me.Button13 = New System.Windows.Forms.Button
    Me.Button14 = New System.Windows.Forms.Button
    Me.Button8 = New System.Windows.Forms.Button
    Me.Button9 = New System.Windows.Forms.Button
    Me.Button11 = New System.Windows.Forms.Button
    Me.Button10 = New System.Windows.Forms.Button
    Me.Button12 = New System.Windows.Forms.Button
    Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog
    Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog
    Me.Panel6 = New System.Windows.Forms.Panel
    Me.Panel14 = New System.Windows.Forms.Panel
    Me.Panel2 = New System.Windows.Forms.Panel
    Me.Label19 = New System.Windows.Forms.Label
    Me.Label21 = New System.Windows.Forms.Label
    Me.Label13 = New System.Windows.Forms.Label
    Me.Label17 = New System.Windows.Forms.Label
    Me.Label7 = New System.Windows.Forms.Label
    Me.Label11 = New System.Windows.Forms.Label
    Me.Label6 = New System.Windows.Forms.Label
    Me.Label5 = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.Panel16 = New System.Windows.Forms.Panel
    Me.Panel12 = New System.Windows.Forms.Panel
    Me.Panel1 = New System.Windows.Forms.Panel
    Me.Panel11 = New System.Windows.Forms.Panel
    Me.Panel3 = New System.Windows.Forms.Panel
    Me.Panel7 = New System.Windows.Forms.Panel
    Me.Panel4 = New System.Windows.Forms.Panel
    Me.Panel5 = New System.Windows.Forms.Panel
    Me.Panel8 = New System.Windows.Forms.Panel
    Me.Panel9 = New System.Windows.Forms.Panel
    Me.Panel10 = New System.Windows.Forms.Panel
    Me.Panel13 = New System.Windows.Forms.Panel
    Me.RadioButton1 = New System.Windows.Forms.RadioButton
    Me.RadioButton2 = New System.Windows.Forms.RadioButton
    Me.RadioButton3 = New System.Windows.Forms.RadioButton
    Me.RadioButton4 = New System.Windows.Forms.RadioButton
    Me.RadioButton5 = New System.Windows.Forms.RadioButton
    Me.RadioButton6 = New System.Windows.Forms.RadioButton
    Me.RadioButton7 = New System.Windows.Forms.RadioButton
    Me.RadioButton8 = New System.Windows.Forms.RadioButton
    Me.RadioButton9 = New System.Windows.Forms.RadioButton
    Me.TextBox1 = New System.Windows.Forms.TextBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.CheckBox1 = New System.Windows.Forms.CheckBox
    Me.TextBox2 = New System.Windows.Forms.TextBox
    Me.Label3 = New System.Windows.Forms.Label
    Me.Button1 = New System.Windows.Forms.Button
    Me.Button2 = New System.Windows.Forms.Button
    Me.TextBox3 = New System.Windows.Forms.TextBox
    Me.Label4 = New System.Windows.Forms.Label
    Me.Button3 = New System.Windows.Forms.Button
    Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
    Me.Panel6.SuspendLayout()
    Me.Panel12.SuspendLayout()
    Me.Panel3.SuspendLayout()
    Me.Panel4.SuspendLayout()
    Me.SuspendLayout()
    '
    'Button6
    '
    Me.Button6.BackColor = System.Drawing.Color.Silver
    Me.Button6.ForeColor = System.Drawing.Color.Black
    Me.Button6.Location = New System.Drawing.Point(600, 8)
    Me.Button6.Name = "Button6"
    Me.Button6.Size = New System.Drawing.Size(115, 23)
    Me.Button6.TabIndex = 127
    Me.Button6.Text = "Start logging to PC"
    '
    'Button13
    '
    Me.Button13.BackColor = System.Drawing.Color.Silver
    Me.Button13.Enabled = False
    Me.Button13.ForeColor = System.Drawing.Color.Black
    Me.Button13.Location = New System.Drawing.Point(440, 8)
    Me.Button13.Name = "Button13"
    Me.Button13.TabIndex = 134
    Me.Button13.Text = "Zoom In"
    '
    'Button14
    '
    Me.Button14.BackColor = System.Drawing.Color.Silver
    Me.Button14.Enabled = False
    Me.Button14.ForeColor = System.Drawing.Color.Black
    Me.Button14.Location = New System.Drawing.Point(515, 8)
    Me.Button14.Name = "Button14"
    Me.Button14.TabIndex = 135
    Me.Button14.Text = "Zoom Out"
    '
    'Button8
    '
    Me.Button8.BackColor = System.Drawing.Color.Silver
    Me.Button8.ForeColor = System.Drawing.Color.Black
    Me.Button8.Location = New System.Drawing.Point(10, 8)
    Me.Button8.Name = "Button8"
    Me.Button8.Size = New System.Drawing.Size(80, 23)
    Me.Button8.TabIndex = 129
    Me.Button8.Text = "Open log file"
    '
    'Button9
    '
    Me.Button9.BackColor = System.Drawing.Color.Silver
    Me.Button9.Enabled = False
    Me.Button9.ForeColor = System.Drawing.Color.Black
    Me.Button9.Location = New System.Drawing.Point(175, 8)
    Me.Button9.Name = "Button9"
    Me.Button9.TabIndex = 130
    Me.Button9.Text = "Back 30s"
    '
    'Button11
    '
    Me.Button11.BackColor = System.Drawing.Color.Silver
    Me.Button11.Enabled = False
    Me.Button11.ForeColor = System.Drawing.Color.Black
    Me.Button11.Location = New System.Drawing.Point(100, 8)
    Me.Button11.Name = "Button11"
    Me.Button11.TabIndex = 132
    Me.Button11.Text = "Back 5min"
    '
    'Button10
    '
    Me.Button10.BackColor = System.Drawing.Color.Silver
    Me.Button10.Enabled = False
    Me.Button10.ForeColor = System.Drawing.Color.Black
    Me.Button10.Location = New System.Drawing.Point(260, 8)
    Me.Button10.Name = "Button10"
    Me.Button10.Size = New System.Drawing.Size(85, 23)
    Me.Button10.TabIndex = 131
    Me.Button10.Text = "Forward 30s"
    '
    'Button12
    '
    Me.Button12.BackColor = System.Drawing.Color.Silver
    Me.Button12.Enabled = False
    Me.Button12.ForeColor = System.Drawing.Color.Black
    Me.Button12.Location = New System.Drawing.Point(345, 8)
    Me.Button12.Name = "Button12"
    Me.Button12.Size = New System.Drawing.Size(85, 23)
    Me.Button12.TabIndex = 133
    Me.Button12.Text = "Forward 5min"
    '
    'Panel6
    '
    Me.Panel6.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.Panel6.Controls.Add(Me.Panel14)
    Me.Panel6.Controls.Add(Me.Panel2)
    Me.Panel6.Location = New System.Drawing.Point(8, 40)
    Me.Panel6.Name = "Panel6"
    Me.Panel6.Size = New System.Drawing.Size(837, 466)
    Me.Panel6.TabIndex = 143
    '
    'Panel14
    '
    Me.Panel14.Location = New System.Drawing.Point(8, 414)
    Me.Panel14.Name = "Panel14"
    Me.Panel14.Size = New System.Drawing.Size(820, 41)
    Me.Panel14.TabIndex = 137
    '
    'Panel2
    '
    Me.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
    Me.Panel2.Location = New System.Drawing.Point(8, 8)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Size = New System.Drawing.Size(820, 410)
    Me.Panel2.TabIndex = 136
    '
    'Label19
    '
    Me.Label19.BackColor = System.Drawing.SystemColors.ControlDark
    Me.Label19.Cursor = System.Windows.Forms.Cursors.Hand
    Me.Label19.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label19.Location = New System.Drawing.Point(870, 280)
    Me.Label19.Name = "Label19"
    Me.Label19.Size = New System.Drawing.Size(65, 16)
    Me.Label19.TabIndex = 163
    Me.Label19.Text = "Oxygen raw"
    Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Label21
    '
    Me.Label21.BackColor = System.Drawing.SystemColors.ControlDark
    Me.Label21.Cursor = System.Windows.Forms.Cursors.Hand
    Me.Label21.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label21.Location = New System.Drawing.Point(870, 376)
    Me.Label21.Name = "Label21"
    Me.Label21.Size = New System.Drawing.Size(65, 16)
    Me.Label21.TabIndex = 161
    Me.Label21.Text = "Idle duty"
    Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Label13
    '
    Me.Label13.BackColor = System.Drawing.SystemColors.ControlDark
    Me.Label13.Cursor = System.Windows.Forms.Cursors.Hand
    Me.Label13.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label13.Location = New System.Drawing.Point(870, 232)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(65, 16)
    Me.Label13.TabIndex = 157
    Me.Label13.Text = "Engine temp"
    Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Label17
    '
    Me.Label17.BackColor = System.Drawing.SystemColors.ControlDark
    Me.Label17.Cursor = System.Windows.Forms.Cursors.Hand
    Me.Label17.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label17.Location = New System.Drawing.Point(870, 256)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(65, 16)
    Me.Label17.TabIndex = 153
    Me.Label17.Text = "Air temp"
    Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Label7
    '
    Me.Label7.BackColor = System.Drawing.SystemColors.ControlDark
    Me.Label7.Cursor = System.Windows.Forms.Cursors.Hand
    Me.Label7.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label7.Location = New System.Drawing.Point(870, 352)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(65, 16)
    Me.Label7.TabIndex = 151
    Me.Label7.Text = "Advance"
    Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Label11
    '
    Me.Label11.BackColor = System.Drawing.SystemColors.ControlDark
    Me.Label11.Cursor = System.Windows.Forms.Cursors.Hand
    Me.Label11.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label11.Location = New System.Drawing.Point(870, 328)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(65, 16)
    Me.Label11.TabIndex = 147
    Me.Label11.Text = "Pulsewidth"
    Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Label6
    '
    Me.Label6.BackColor = System.Drawing.SystemColors.ControlDark
    Me.Label6.Cursor = System.Windows.Forms.Cursors.Hand
    Me.Label6.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label6.Location = New System.Drawing.Point(870, 184)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(65, 16)
    Me.Label6.TabIndex = 145
    Me.Label6.Text = "RPM"
    Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Label5
    '
    Me.Label5.BackColor = System.Drawing.SystemColors.ControlDark
    Me.Label5.Cursor = System.Windows.Forms.Cursors.Hand
    Me.Label5.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label5.Location = New System.Drawing.Point(870, 208)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(65, 16)
    Me.Label5.TabIndex = 144
    Me.Label5.Text = "Load"
    Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Label1
    '
    Me.Label1.BackColor = System.Drawing.SystemColors.ControlDark
    Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
    Me.Label1.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label1.Location = New System.Drawing.Point(870, 304)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(65, 15)
    Me.Label1.TabIndex = 140
    Me.Label1.Text = "Voltage"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Panel16
    '
    Me.Panel16.BackColor = System.Drawing.Color.Red
    Me.Panel16.Location = New System.Drawing.Point(855, 184)
    Me.Panel16.Name = "Panel16"
    Me.Panel16.Size = New System.Drawing.Size(10, 16)
    Me.Panel16.TabIndex = 147
    '
    'Panel12
    '
    Me.Panel12.BackColor = System.Drawing.Color.Orange
    Me.Panel12.Controls.Add(Me.Panel1)
    Me.Panel12.Location = New System.Drawing.Point(855, 256)
    Me.Panel12.Name = "Panel12"
    Me.Panel12.Size = New System.Drawing.Size(10, 16)
    Me.Panel12.TabIndex = 143
    '
    'Panel1
    '
    Me.Panel1.BackColor = System.Drawing.Color.Orange
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(18, 1)
    Me.Panel1.TabIndex = 144
    '
    'Panel11
    '
    Me.Panel11.BackColor = System.Drawing.Color.Black
    Me.Panel11.Location = New System.Drawing.Point(855, 232)
    Me.Panel11.Name = "Panel11"
    Me.Panel11.Size = New System.Drawing.Size(10, 16)
    Me.Panel11.TabIndex = 142
    '
    'Panel3
    '
    Me.Panel3.BackColor = System.Drawing.Color.Green
    Me.Panel3.Controls.Add(Me.Panel7)
    Me.Panel3.Location = New System.Drawing.Point(855, 208)
    Me.Panel3.Name = "Panel3"
    Me.Panel3.Size = New System.Drawing.Size(10, 16)
    Me.Panel3.TabIndex = 164
    '
    'Panel7
    '
    Me.Panel7.BackColor = System.Drawing.Color.Green
    Me.Panel7.Location = New System.Drawing.Point(0, 0)
    Me.Panel7.Name = "Panel7"
    Me.Panel7.Size = New System.Drawing.Size(18, 1)
    Me.Panel7.TabIndex = 165
    '
    'Panel4
    '
    Me.Panel4.BackColor = System.Drawing.Color.Purple
    Me.Panel4.Controls.Add(Me.Panel5)
    Me.Panel4.Location = New System.Drawing.Point(855, 280)
    Me.Panel4.Name = "Panel4"
    Me.Panel4.Size = New System.Drawing.Size(10, 16)
    Me.Panel4.TabIndex = 165
    '
    'Panel5
    '
    Me.Panel5.BackColor = System.Drawing.Color.Purple
    Me.Panel5.Location = New System.Drawing.Point(0, 0)
    Me.Panel5.Name = "Panel5"
    Me.Panel5.Size = New System.Drawing.Size(180, 180)
    Me.Panel5.TabIndex = 166
    '
    'Panel8
    '
    Me.Panel8.BackColor = System.Drawing.Color.Blue
    Me.Panel8.Location = New System.Drawing.Point(855, 304)
    Me.Panel8.Name = "Panel8"
    Me.Panel8.Size = New System.Drawing.Size(10, 16)
    Me.Panel8.TabIndex = 166
    '
    'Panel9
    '
    Me.Panel9.BackColor = System.Drawing.Color.Tomato
    Me.Panel9.Location = New System.Drawing.Point(855, 328)
    Me.Panel9.Name = "Panel9"
    Me.Panel9.Size = New System.Drawing.Size(10, 16)
    Me.Panel9.TabIndex = 167
    '
    'Panel10
    '
    Me.Panel10.BackColor = System.Drawing.Color.Magenta
    Me.Panel10.Location = New System.Drawing.Point(855, 352)
    Me.Panel10.Name = "Panel10"
    Me.Panel10.Size = New System.Drawing.Size(10, 16)
    Me.Panel10.TabIndex = 168
    '
    'Panel13
    '
    Me.Panel13.BackColor = System.Drawing.Color.DimGray
    Me.Panel13.Location = New System.Drawing.Point(855, 376)
    Me.Panel13.Name = "Panel13"
    Me.Panel13.Size = New System.Drawing.Size(10, 16)
    Me.Panel13.TabIndex = 169
    '
    'RadioButton1
    '
    Me.RadioButton1.Checked = True
    Me.RadioButton1.Location = New System.Drawing.Point(940, 184)
    Me.RadioButton1.Name = "RadioButton1"
    Me.RadioButton1.Size = New System.Drawing.Size(15, 16)
    Me.RadioButton1.TabIndex = 170
    Me.RadioButton1.TabStop = True
    '
    'RadioButton2
    '
    Me.RadioButton2.Location = New System.Drawing.Point(940, 208)
    Me.RadioButton2.Name = "RadioButton2"
    Me.RadioButton2.Size = New System.Drawing.Size(15, 16)
    Me.RadioButton2.TabIndex = 171
    '
    'RadioButton3
    '
    Me.RadioButton3.Location = New System.Drawing.Point(940, 232)
    Me.RadioButton3.Name = "RadioButton3"
    Me.RadioButton3.Size = New System.Drawing.Size(15, 16)
    Me.RadioButton3.TabIndex = 172
    '
    'RadioButton4
    '
    Me.RadioButton4.Location = New System.Drawing.Point(940, 256)
    Me.RadioButton4.Name = "RadioButton4"
    Me.RadioButton4.Size = New System.Drawing.Size(15, 16)
    Me.RadioButton4.TabIndex = 173
    '
    'RadioButton5
    '
    Me.RadioButton5.Location = New System.Drawing.Point(940, 280)
    Me.RadioButton5.Name = "RadioButton5"
    Me.RadioButton5.Size = New System.Drawing.Size(15, 16)
    Me.RadioButton5.TabIndex = 174
    '
    'RadioButton6
    '
    Me.RadioButton6.Location = New System.Drawing.Point(940, 304)
    Me.RadioButton6.Name = "RadioButton6"
    Me.RadioButton6.Size = New System.Drawing.Size(15, 16)
    Me.RadioButton6.TabIndex = 175
    '
    'RadioButton7
    '
    Me.RadioButton7.Location = New System.Drawing.Point(940, 328)
    Me.RadioButton7.Name = "RadioButton7"
    Me.RadioButton7.Size = New System.Drawing.Size(15, 16)
    Me.RadioButton7.TabIndex = 176
    '
    'RadioButton8
    '
    Me.RadioButton8.Location = New System.Drawing.Point(940, 352)
    Me.RadioButton8.Name = "RadioButton8"
    Me.RadioButton8.Size = New System.Drawing.Size(15, 16)
    Me.RadioButton8.TabIndex = 177
    '
    'RadioButton9
    '
    Me.RadioButton9.Location = New System.Drawing.Point(940, 376)
    Me.RadioButton9.Name = "RadioButton9"
    Me.RadioButton9.Size = New System.Drawing.Size(15, 16)
    Me.RadioButton9.TabIndex = 178
    '
    'TextBox1
    '
    Me.TextBox1.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TextBox1.Location = New System.Drawing.Point(860, 486)
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.ReadOnly = True
    Me.TextBox1.Size = New System.Drawing.Size(85, 18)
    Me.TextBox1.TabIndex = 179
    Me.TextBox1.Text = "Rev/min"
    Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'Label2
    '
    Me.Label2.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label2.Location = New System.Drawing.Point(860, 470)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(85, 16)
    Me.Label2.TabIndex = 180
    Me.Label2.Text = "Y Axis units:"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'CheckBox1
    '
    Me.CheckBox1.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.CheckBox1.Location = New System.Drawing.Point(870, 154)
    Me.CheckBox1.Name = "CheckBox1"
    Me.CheckBox1.Size = New System.Drawing.Size(70, 24)
    Me.CheckBox1.TabIndex = 181
    Me.CheckBox1.Text = "Show grid?"
    '
    'TextBox2
    '
    Me.TextBox2.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TextBox2.Location = New System.Drawing.Point(860, 26)
    Me.TextBox2.Name = "TextBox2"
    Me.TextBox2.ReadOnly = True
    Me.TextBox2.Size = New System.Drawing.Size(85, 18)
    Me.TextBox2.TabIndex = 182
    Me.TextBox2.Text = "0"
    Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'Label3
    '
    Me.Label3.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label3.Location = New System.Drawing.Point(855, 8)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(95, 16)
    Me.Label3.TabIndex = 183
    Me.Label3.Text = "Number of logs in file:"
    Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Button1
    '
    Me.Button1.BackColor = System.Drawing.Color.Silver
    Me.Button1.Location = New System.Drawing.Point(860, 52)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(85, 23)
    Me.Button1.TabIndex = 184
    Me.Button1.Text = "Next log"
    '
    'Button2
    '
    Me.Button2.BackColor = System.Drawing.Color.Silver
    Me.Button2.Location = New System.Drawing.Point(860, 80)
    Me.Button2.Name = "Button2"
    Me.Button2.Size = New System.Drawing.Size(85, 23)
    Me.Button2.TabIndex = 185
    Me.Button2.Text = "Previous log"
    '
    'TextBox3
    '
    Me.TextBox3.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.TextBox3.Location = New System.Drawing.Point(860, 128)
    Me.TextBox3.Name = "TextBox3"
    Me.TextBox3.ReadOnly = True
    Me.TextBox3.Size = New System.Drawing.Size(85, 18)
    Me.TextBox3.TabIndex = 186
    Me.TextBox3.Text = "0"
    Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'Label4
    '
    Me.Label4.Font = New System.Drawing.Font("Arial", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Label4.Location = New System.Drawing.Point(855, 110)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(95, 16)
    Me.Label4.TabIndex = 187
    Me.Label4.Text = "Now showing log no:"
    Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'Button3
    '
    Me.Button3.BackColor = System.Drawing.Color.Silver
    Me.Button3.Location = New System.Drawing.Point(725, 8)
    Me.Button3.Name = "Button3"
    Me.Button3.Size = New System.Drawing.Size(115, 23)
    Me.Button3.TabIndex = 188
    Me.Button3.Text = "Export Screenshot"
    '
    'logging
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.AutoScroll = True
    Me.ClientSize = New System.Drawing.Size(962, 514)
    Me.Controls.Add(Me.Button3)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.TextBox3)
    Me.Controls.Add(Me.Button2)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.TextBox2)
    Me.Controls.Add(Me.CheckBox1)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.TextBox1)
    Me.Controls.Add(Me.RadioButton9)
    Me.Controls.Add(Me.RadioButton8)
    Me.Controls.Add(Me.RadioButton7)
    Me.Controls.Add(Me.RadioButton6)
    Me.Controls.Add(Me.RadioButton5)
    Me.Controls.Add(Me.RadioButton4)
    Me.Controls.Add(Me.RadioButton3)
    Me.Controls.Add(Me.RadioButton2)
    Me.Controls.Add(Me.RadioButton1)
    Me.Controls.Add(Me.Panel13)
    Me.Controls.Add(Me.Panel10)
    Me.Controls.Add(Me.Panel9)
    Me.Controls.Add(Me.Panel8)
    Me.Controls.Add(Me.Panel4)
    Me.Controls.Add(Me.Panel3)
    Me.Controls.Add(Me.Button10)
    Me.Controls.Add(Me.Button8)
    Me.Controls.Add(Me.Button12)
    Me.Controls.Add(Me.Button9)
    Me.Controls.Add(Me.Button11)
    Me.Controls.Add(Me.Button13)
    Me.Controls.Add(Me.Button14)
    Me.Controls.Add(Me.Button6)
    Me.Controls.Add(Me.Label21)
    Me.Controls.Add(Me.Label19)
    Me.Controls.Add(Me.Label17)
    Me.Controls.Add(Me.Label13)
    Me.Controls.Add(Me.Label11)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.Panel16)
    Me.Controls.Add(Me.Panel12)
    Me.Controls.Add(Me.Panel11)
    Me.Controls.Add(Me.Panel6)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "logging"
    Me.Text = "Data log viewer"
    Me.Panel6.ResumeLayout(False)
    Me.Panel12.ResumeLayout(False)
    Me.Panel3.ResumeLayout(False)
    Me.Panel4.ResumeLayout(False)
    Me.ResumeLayout(False)

End Sub

End Class
