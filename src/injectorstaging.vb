''' <summary>
''' Injector staging: a plain window that only the author's retired menu entries open; it raises closedform
''' when it closes.
''' </summary>
Public Class injectorstaging
    Public Event closedform()
    Public Event burn()

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
End Class
