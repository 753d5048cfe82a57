Partial Class afr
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

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents afr1gauge As System.Windows.Forms.PictureBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(afr))
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.afr1gauge = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(88, 240)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(56, 29)
        Me.TextBox1.TabIndex = 66
        Me.TextBox1.Text = "20.0"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(72, 216)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 16)
        Me.Label1.TabIndex = 67
        Me.Label1.Text = "AFR"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'afr1gauge
        '
        Me.afr1gauge.Location = New System.Drawing.Point(12, 8)
        Me.afr1gauge.Name = "afr1gauge"
        Me.afr1gauge.Size = New System.Drawing.Size(200, 200)
        Me.afr1gauge.TabIndex = 70
        Me.afr1gauge.TabStop = False
        '
        'afr
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(224, 285)
        Me.Controls.Add(Me.afr1gauge)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "afr"
        Me.Text = "Air fuel ratio"
        Me.ResumeLayout(False)

    End Sub

End Class
