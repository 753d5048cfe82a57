''' <summary>
''' Shows three check boxes bound to entries 97, 98 and 99 of page5. Loading the form copies each
''' entry into its box, and Button3 writes the boxes back as 1 or 0 before raising Burn.
''' </summary>
Public Class adcchannels
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region


    Public Event closedform()

    ''' <summary>
    ''' Only a stored value of exactly 1 checks a box, so a 2, for example, shows unchecked and is
    ''' saved back as 0.
    ''' </summary>
    Private Sub adcchannels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set up check boxes
        If page5(97) = 1 Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If

        If page5(98) = 1 Then
            CheckBox2.Checked = True
        Else
            CheckBox2.Checked = False
        End If

        If page5(99) = 1 Then
            CheckBox3.Checked = True
        Else
            CheckBox3.Checked = False
        End If

    End Sub

    Public Event Write()

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Try
            If CheckBox1.Checked Then
                page5(97) = 1
            Else
                page5(97) = 0
            End If
            If CheckBox2.Checked Then
                page5(98) = 1
            Else
                page5(98) = 0
            End If
            If CheckBox3.Checked Then
                page5(99) = 1
            Else
                page5(99) = 0
            End If

            ' Burn follows all three writes, and any exception is caught and dropped, so Burn is
            ' then not raised.
            RaiseEvent Burn()
        Catch ex As Exception

        End Try
    End Sub

    Public Event Burn()

End Class
