''' <summary>
''' One cell of a map editor: a plain TextBox that the editors and 3D views create in code and
''' add to their group boxes.
''' </summary>
Public Class sites
    Inherits System.Windows.Forms.TextBox
End Class
