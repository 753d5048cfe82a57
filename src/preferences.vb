''' <summary>
''' View > Software preferences: the temperature unit and the keys that step a map cell up and
''' down, saved in localsettings.cfg in the layout Form1_Load reads: "C" or "F" on line 2, the up
''' and down key codes on lines 4 and 6. changedtemp is raised when the unit changed.
''' </summary>
Public Class preferences
    Public Event closedform()
    Public Event changedtemp()
    Dim newupkey As Integer = upkey
    Dim newdownkey As Integer = downkey

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub preferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RadioButton1.Checked = celsius
        RadioButton2.Checked = Not celsius
        TextBox1.Text = CType(upkey, Keys).ToString
        TextBox2.Text = CType(downkey, Keys).ToString
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        newupkey = e.KeyCode
        TextBox1.Text = e.KeyCode.ToString
        e.SuppressKeyPress = True
    End Sub

    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        newdownkey = e.KeyCode
        TextBox2.Text = e.KeyCode.ToString
        e.SuppressKeyPress = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim unit As String = "F"
        If RadioButton1.Checked Then unit = "C"
        Try
            Dim sw As New System.IO.StreamWriter(AppDomain.CurrentDomain.BaseDirectory & "/localsettings.cfg")
            sw.WriteLine("Temperature unit (C or F)")
            sw.WriteLine(unit)
            sw.WriteLine("Map cell up key")
            sw.WriteLine(newupkey)
            sw.WriteLine("Map cell down key")
            sw.WriteLine(newdownkey)
            sw.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try
        upkey = newupkey
        downkey = newdownkey
        If celsius <> RadioButton1.Checked Then
            celsius = RadioButton1.Checked
            RaiseEvent changedtemp()
        End If
    End Sub
End Class
