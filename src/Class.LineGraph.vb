' Renders a line chart onto an in-memory bitmap whose plotting frame runs from x 10 to 810 and
' from y 5 to 405. InitializeGraph must run first. It creates the bitmap and the Graphics kept in
' objGraphics, then draws the optional grid, the left scale labels chosen by units and the two
' vertical borders. CreateGraph then draws one polyline from the paired XAxis and YAxis lists
' through SetPixels and PlotGraph. GetGraph adds tick marks on both borders and hands back the
' same bitmap. All drawing shares objGraphics, so calling CreateGraph or GetGraph before
' InitializeGraph fails on a null reference.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text


Public Class LineGraph

    ''' <summary>
    ''' Defaults are 700 by 110; the Width and Height setters drop any value of 200 or less, so the
    ''' default height cannot be assigned again once changed.
    ''' </summary>
    Private intWidth As Integer = 700
    Private intHeight As Integer = 110
    Private alXAxis As ArrayList
    Private alYAxis As ArrayList
    Private colGraph As Color = Color.Red
    Private dblXSlice As Double = 1.0
    Private dblYSlice As Double = 1.0
    ''' <summary>
    ''' Created by InitializeGraph and used by every drawing method; it stays Nothing until then.
    ''' </summary>
    Private objGraphics As Graphics
    Private objBitmap As Bitmap
    Private strXAxisText As String = "Time"
    Private strYAxisText As String = "Y-Axis"
    Private strTitle As String = "Line Graph"
    Private strTitleBackColor As Color = Color.Cyan
    Private strTitleForeColor As Color = Color.Green
    Private logstarttime As Integer
    ''' <summary>
    ''' Selects the horizontal scale in PlotGraph: 0 gives 10 px per x unit, 1 gives 20, and any
    ''' other value gives 40.
    ''' </summary>
    Private zoomlevel As Integer
    Private logloadtype As Integer
    ''' <summary>
    ''' Divisor for y values in PlotGraph; its default is 0, so it has to be set before CreateGraph.
    ''' </summary>
    Private ymult As Double
    ''' <summary>
    ''' Picks which left-side label formula InitializeGraph uses; values outside 0 to 8 draw no
    ''' labels.
    ''' </summary>
    Private unit As Integer
    Private showgrid As Boolean


    ''' <summary>
    ''' Exposes the Boolean showgrid as an Integer. Under VB conversion any nonzero value turns the
    ''' grid on, and reading it back gives -1 for on and 0 for off.
    ''' </summary>
    Public Property grid() As Integer
        Get
            Return showgrid
        End Get
        Set(ByVal Value As Integer)
            showgrid = Value
        End Set
    End Property

    Public Property units() As Integer
        Get
            Return unit
        End Get
        Set(ByVal Value As Integer)
            unit = Value
        End Set
    End Property

    ''' <summary>
    ''' A value of 200 or less is ignored and the previous width stays.
    ''' </summary>
    Public Property Width() As Integer
        Get
            Return intWidth
        End Get
        Set(ByVal Value As Integer)
            If Value > 200 Then
                intWidth = Value
            End If
        End Set
    End Property
    Public Property Height() As Integer
        Get
            Return intHeight
        End Get
        Set(ByVal Value As Integer)
            If Value > 200 Then
                intHeight = Value
            End If
        End Set
    End Property
    Public Property logstart() As Integer
        Get
            Return logstarttime
        End Get
        Set(ByVal Value As Integer)
            logstarttime = Value
        End Set
    End Property
    Public Property load() As Integer
        Get
            Return logloadtype
        End Get
        Set(ByVal Value As Integer)
            logloadtype = Value
        End Set
    End Property
    Public Property zoom() As Integer
        Get
            Return zoomlevel
        End Get
        Set(ByVal Value As Integer)
            zoomlevel = Value
        End Set
    End Property
    ''' <summary>
    ''' Each y value is divided by this before plotting, so a value of 2 halves the vertical extent
    ''' of the line.
    ''' </summary>
    Public Property mult() As Double
        Get
            Return ymult
        End Get
        Set(ByVal Value As Double)
            ymult = Value
        End Set
    End Property
    Public Property XAxis() As ArrayList
        Get
            Return alXAxis
        End Get
        Set(ByVal Value As ArrayList)
            alXAxis = Value
        End Set
    End Property

    Public Property YAxis() As ArrayList
        Get
            Return alYAxis
        End Get
        Set(ByVal Value As ArrayList)
            alYAxis = Value
        End Set
    End Property

    Public Property GraphColor() As Color
        Get
            Return colGraph
        End Get
        Set(ByVal Value As Color)
            colGraph = Value
        End Set
    End Property

    Public Property XSlice() As Single
        Get
            Return dblXSlice
        End Get
        Set(ByVal Value As Single)
            dblXSlice = Value
        End Set
    End Property

    Public Property YSlice() As Single
        Get
            Return dblYSlice
        End Get
        Set(ByVal Value As Single)
            dblYSlice = Value
        End Set
    End Property

    Public Property XAxisText() As String
        Get
            Return strXAxisText
        End Get
        Set(ByVal Value As String)
            strXAxisText = Value
        End Set
    End Property

    Public Property YAxisText() As String
        Get
            Return strYAxisText
        End Get
        Set(ByVal Value As String)
            strYAxisText = Value
        End Set
    End Property

    Public Property Title() As String
        Get
            Return strTitle
        End Get
        Set(ByVal Value As String)
            strTitle = Value
        End Set
    End Property

    Public Property TitleBackColor() As Color
        Get
            Return strTitleBackColor
        End Get
        Set(ByVal Value As Color)
            strTitleBackColor = Value
        End Set
    End Property

    Public Property TitleForeColor() As Color
        Get
            Return strTitleForeColor
        End Get
        Set(ByVal Value As Color)
            strTitleForeColor = Value
        End Set
    End Property

    Public Sub InitializeGraph()

        ' The bitmap takes its size from Width and Height, but every coordinate below assumes a
        ' frame reaching x 810 and y 405. Drawing past the bitmap edge is clipped, so a bitmap of
        ' at least 811 by 406 is needed to show the whole frame.
        objBitmap = New Bitmap(Width, Height)
        objGraphics = Graphics.FromImage(objBitmap)
        Dim i As Integer
        Dim labelfont As New Font("Verdana", 7, FontStyle.Regular)

        If showgrid = True Then
            ' Seven vertical grid lines at x 110, 210, … 710, 100 px apart, spanning the frame
            ' from y 405 up to 5.
            For i = 110 To 110 + 6 * 100 Step 100
                objGraphics.DrawLine(Pens.DarkGray, i, 405, i, 5)
            Next
        End If

        ' Twenty-one rows at y 5, 25, … 405. When the grid is on, each row gets a horizontal line.
        ' Every row except the bottom one at 405 gets a label at x 15, raised 6 px so it sits on
        ' the line.
        For i = 5 To 405 Step 20
            If showgrid = True Then
                objGraphics.DrawLine(Pens.DarkGray, 10, i, 810, i)
            End If
            ' Each unit branch maps the row y to a value that falls linearly down the frame, so
            ' the top row at y 5 gets the largest label.
            If unit = 0 Then
                If i <> 405 Then
                    objGraphics.SmoothingMode = SmoothingMode.HighQuality
                    objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                    objGraphics.CompositingQuality = CompositingQuality.HighQuality
                    ' Unit 0: y 5 gives 10125 - 125 = 10000, and each 20 px row lowers it by 500,
                    ' down to 500 at y 385.
                    objGraphics.DrawString(10125 - CDbl((i * 25).ToString), _
                    labelfont, _
                    Brushes.Black, 15, i - 6)
                End If

            ElseIf unit = 1 Then
                If i <> 405 Then
                    objGraphics.SmoothingMode = SmoothingMode.HighQuality
                    objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                    objGraphics.CompositingQuality = CompositingQuality.HighQuality
                    ' Unit 1: y 5 gives 100, and each row lowers it by 5, down to 5 at y 385.
                    objGraphics.DrawString(101.25 - CDbl((i * 0.25).ToString), labelfont, _
                     Brushes.Black, 15, i - 6)
                End If
            ElseIf unit = 2 Or unit = 3 Then
                If i <> 405 Then
                    objGraphics.SmoothingMode = SmoothingMode.HighQuality
                    objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                    objGraphics.CompositingQuality = CompositingQuality.HighQuality
                    ' Units 2 and 3: y 5 gives 203.1875 - 3.1875 = 200.00, and each row subtracts
                    ' 12.75, so the y 385 row shows -42.25. Values are formatted with two decimals
                    ' and group separators.
                    objGraphics.DrawString((203.1875 - (CDbl(i) * 0.6375)).ToString("n2"), labelfont, _
                     Brushes.Black, 15, i - 6)
                End If
            ElseIf unit = 4 Then
                If i <> 405 Then
                    objGraphics.SmoothingMode = SmoothingMode.HighQuality
                    objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                    objGraphics.CompositingQuality = CompositingQuality.HighQuality
                    ' Unit 4: same slope as units 2 and 3 but shifted up by 55, so y 5 gives
                    ' 255.00.
                    objGraphics.DrawString((258.1875 - (CDbl(i) * 0.6375)).ToString("n2"), labelfont, _
                     Brushes.Black, 15, i - 6)
                End If
            ElseIf unit = 5 Then
                If i <> 405 Then
                    objGraphics.SmoothingMode = SmoothingMode.HighQuality
                    objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                    objGraphics.CompositingQuality = CompositingQuality.HighQuality
                    ' Unit 5: y 5 gives 17.00, falling 0.85 per row.
                    objGraphics.DrawString((17.2125 - (CDbl(i) * 0.0425)).ToString("n2"), labelfont, _
                     Brushes.Black, 15, i - 6)
                End If
            ElseIf unit = 6 Then
                If i <> 405 Then
                    objGraphics.SmoothingMode = SmoothingMode.HighQuality
                    objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                    objGraphics.CompositingQuality = CompositingQuality.HighQuality
                    ' Unit 6: y 5 gives 16.524 - 0.204 = 16.32, falling 0.816 per row.
                    objGraphics.DrawString((16.524 - (CDbl(i) * 0.0408)).ToString("n2"), labelfont, _
                     Brushes.Black, 15, i - 6)
                End If
            ElseIf unit = 7 Then
                If i <> 405 Then
                    objGraphics.SmoothingMode = SmoothingMode.HighQuality
                    objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                    objGraphics.CompositingQuality = CompositingQuality.HighQuality
                    ' Unit 7: y 5 gives 50.0, falling 3.5 per row, shown with one decimal.
                    objGraphics.DrawString((50.875 - (CDbl(i) * 0.175)).ToString("n1"), labelfont, _
                     Brushes.Black, 15, i - 6)
                End If
            ElseIf unit = 8 Then
                If i <> 405 Then
                    objGraphics.SmoothingMode = SmoothingMode.HighQuality
                    objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                    objGraphics.CompositingQuality = CompositingQuality.HighQuality
                    ' Unit 8 yields the same numbers as unit 1, 100 down to 5, in default number
                    ' formatting.
                    objGraphics.DrawString((101.25 - (CDbl(i) * 0.25)).ToString(), labelfont, _
                     Brushes.Black, 15, i - 6)
                End If
            End If
        Next
        ' Frame borders at x 10 and x 810 in a 2 px black pen; SetYAxis later draws its ticks
        ' across these lines.
        objGraphics.DrawLine(New Pen(New SolidBrush(Color.Black), 2), 10, 405, 10, 5)
        objGraphics.DrawLine(New Pen(New SolidBrush(Color.Black), 2), 810, 405, 810, 5)
        labelfont.Dispose()
    End Sub

    Public Overridable Sub CreateGraph(ByVal _GraphColor As Color)
        GraphColor = _GraphColor
        SetPixels(objGraphics)

    End Sub

    ''' <summary>
    ''' Each call draws the tick marks again on the shared bitmap before returning it. The caller
    ''' receives the live bitmap object, so any later drawing also shows up in it.
    ''' </summary>
    Public Function GetGraph() As Bitmap
        SetYAxis(objGraphics, YSlice)
        Return objBitmap
    End Function

    ''' <summary>
    ''' Converts data coordinates to pixels and draws one segment. Example at zoom 1: x1 = 3 gives 3
    ''' * 20 + 10 = 70. With Height 410 and mult 0.5, y1 = 200 becomes 400 and lands at 410 - 5 -
    ''' 400 = 5, the top of the frame, while y 0 lands at 405, the grid bottom. The Single x results
    ''' are rounded when stored in the Integer pixel variables.
    ''' </summary>
    Private Sub PlotGraph(ByVal iXaxis As Integer, ByRef objGraphics As Graphics, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Dim ix1 As Integer
        Dim ix2 As Integer

        If zoomlevel = 0 Then
            ix1 = x1 * 10 + 10
            ix2 = x2 * 10 + 10
        ElseIf zoomlevel = 1 Then
            ix1 = x1 * 20 + 10
            ix2 = x2 * 20 + 10
        Else
            ix1 = x1 * 40 + 10
            ix2 = x2 * 40 + 10
        End If

        y1 = y1 / ymult
        y2 = y2 / ymult

        ' Using disposes the pen after each segment, since a new pen is created on every call.
        Using linepen As New Pen(GraphColor, 1)
            objGraphics.DrawLine(linepen, ix1, Height - 5 - y1, ix2, Height - 5 - y2)
        End Using

    End Sub

    Private Sub SetYAxis(ByRef objGraphics As Graphics, ByVal iSlices As Single)
        Dim i As Integer
        ' i runs from 0 to 400 in steps of 10, giving 41 ticks from y 405 up to y 5 on each
        ' border.
        For i = 0 To 404 Step 10
            ' The left tick spans x 7 to 12, across the border at x 10; the next line does the
            ' same from 807 to 812, around x 810.
            objGraphics.DrawLine(New Pen(New SolidBrush(Color.Black)), 7, 405 - i, 12, 405 - i)
            objGraphics.DrawLine(New Pen(New SolidBrush(Color.Black)), 807, 405 - i, 812, 405 - i)
        Next

    End Sub
    ''' <summary>
    ''' Draws the polyline through consecutive points: n points give n - 1 segments, each starting
    ''' at the previous end point. Both lists must hold at least one entry, because item 0 is read
    ''' before the count check, and every entry's text must parse as a Single. If the counts differ,
    ''' nothing is drawn.
    ''' </summary>
    Private Sub SetPixels(ByRef objGraphics As Graphics)

        Dim sglX1, sglY1, sglX2, sglY2 As Single
        sglX1 = Single.Parse(XAxis.Item(0).ToString())
        sglY1 = Single.Parse(YAxis.Item(0).ToString())

        Dim i, j As Integer
        i = 0
        j = 0

        If XAxis.Count = YAxis.Count Then


            ' i and j always advance together, so both conditions agree; the last pass draws the
            ' segment from index Count - 2 to Count - 1.
            While i < XAxis.Count - 1 AndAlso j < YAxis.Count - 1

                sglX2 = Single.Parse(XAxis.Item(i + 1).ToString())
                sglY2 = Single.Parse(YAxis.Item(j + 1).ToString())
                PlotGraph(i, objGraphics, sglX1, sglY1, sglX2, sglY2)
                sglX1 = Single.Parse(XAxis.Item(i + 1).ToString())
                sglY1 = Single.Parse(YAxis.Item(j + 1).ToString())
                ' Interlocked.Increment adds one to i; the Math.Min result is discarded.
                Math.Min(System.Threading.Interlocked.Increment(i), i - 1)
                Math.Min(System.Threading.Interlocked.Increment(j), j - 1)

            End While

        End If


    End Sub

End Class
