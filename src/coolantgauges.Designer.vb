<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class coolantgauges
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

    Friend WithEvents coolantgauge As System.Windows.Forms.PictureBox
    Friend WithEvents airgauge As System.Windows.Forms.PictureBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(coolantgauges))
        Me.coolantgauge = New System.Windows.Forms.PictureBox
        Me.airgauge = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'coolantgauge
        '
        Me.coolantgauge.Location = New System.Drawing.Point(12, 8)
        Me.coolantgauge.Name = "coolantgauge"
        Me.coolantgauge.Size = New System.Drawing.Size(200, 200)
        Me.coolantgauge.TabIndex = 70
        Me.coolantgauge.TabStop = False
        '
        'airgauge
        '
        Me.airgauge.Location = New System.Drawing.Point(232, 8)
        Me.airgauge.Name = "airgauge"
        Me.airgauge.Size = New System.Drawing.Size(200, 200)
        Me.airgauge.TabIndex = 71
        Me.airgauge.TabStop = False
        '
        'coolantgauges
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(444, 221)
        Me.Controls.Add(Me.airgauge)
        Me.Controls.Add(Me.coolantgauge)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "coolantgauges"
        Me.Text = "Temperature gauges"
        Me.ResumeLayout(False)

    End Sub

End Class
