Partial Class preferences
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

    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'RadioButton1
        '
        Me.RadioButton1.Location = New System.Drawing.Point(16, 12)
        Me.RadioButton1.Size = New System.Drawing.Size(120, 24)
        Me.RadioButton1.Text = "Celsius"
        '
        'RadioButton2
        '
        Me.RadioButton2.Location = New System.Drawing.Point(144, 12)
        Me.RadioButton2.Size = New System.Drawing.Size(120, 24)
        Me.RadioButton2.Text = "Fahrenheit"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 47)
        Me.Label1.Size = New System.Drawing.Size(150, 20)
        Me.Label1.Text = "Map cell up key"
        '
        'TextBox1
        '
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Location = New System.Drawing.Point(168, 44)
        Me.TextBox1.Size = New System.Drawing.Size(112, 20)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 75)
        Me.Label2.Size = New System.Drawing.Size(150, 20)
        Me.Label2.Text = "Map cell down key"
        '
        'TextBox2
        '
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Location = New System.Drawing.Point(168, 72)
        Me.TextBox2.Size = New System.Drawing.Size(112, 20)
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(184, 104)
        Me.Button1.Size = New System.Drawing.Size(96, 23)
        Me.Button1.Text = "Save settings"
        '
        'preferences
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 138)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Button1)
        Me.Text = "Software preferences"
        Me.ResumeLayout(False)

    End Sub

End Class
