<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form5
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        RaiseEvent ClosedIt()

        If disposing Then

            If Not (components Is Nothing) Then
                components.Dispose()

            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ITClock As System.Windows.Forms.PictureBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form5))
        Me.ITClock = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'ITClock
        '
        Me.ITClock.Location = New System.Drawing.Point(16, 16)
        Me.ITClock.Name = "ITClock"
        Me.ITClock.Size = New System.Drawing.Size(200, 200)
        Me.ITClock.TabIndex = 0
        Me.ITClock.TabStop = False
        '
        'Form5
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(232, 229)
        Me.Controls.Add(Me.ITClock)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form5"
        Me.Text = "Injection Timing"
        Me.ResumeLayout(False)

    End Sub
End Class
