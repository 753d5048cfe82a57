Partial Class passwordsetup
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

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Size = New System.Drawing.Size(264, 20)
        Me.Label1.Text = "ECU password, six digits (000000 for none):"
        '
        'TextBox1
        '
        Me.TextBox1.MaxLength = 6
        Me.TextBox1.Location = New System.Drawing.Point(16, 40)
        Me.TextBox1.Size = New System.Drawing.Size(96, 20)
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(184, 38)
        Me.Button1.Size = New System.Drawing.Size(96, 23)
        Me.Button1.Text = "Save settings"
        '
        'passwordsetup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(296, 76)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button1)
        Me.Text = "Password control"
        Me.ResumeLayout(False)

    End Sub

End Class
