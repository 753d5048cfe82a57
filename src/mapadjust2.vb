''' <summary>
''' The same adjust window for the secondary fuel map.
''' </summary>
Public Class mapadjust2
    Inherits mapadjust1
End Class
