' Draws a horizontal time axis on an in-memory bitmap. InitializeGraph creates the bitmap and its
' Graphics, draws a 2 px line at y 10 from x 10 to 810, and writes "Time (s)" below it. GetGraph
' then adds major and minor ticks with numeric labels whose values depend on XSlice, logstart and
' zoom, and returns the same bitmap. CreateLineTitle writes a colored caption into a grid of slots
' near the bottom, after replacing the stored Graphics. All drawing goes through objGraphics, so
' InitializeGraph has to be called before any other drawing method.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Public Class LineGraph5

    Private intWidth As Integer = 700
    ''' <summary>
    ''' Default bitmap size is 700 by 400; the setters keep these unless given a value above 200.
    ''' </summary>
    Private intHeight As Integer = 400
    Private alXAxis As ArrayList
    Private alYAxis As ArrayList
    Private colGraph As Color = Color.Red
    Private dblXSlice As Double = 1.0
    Private dblYSlice As Double = 1.0
    ''' <summary>
    ''' Nothing until InitializeGraph runs; CreateLineTitle replaces it with a fresh Graphics on the
    ''' same bitmap.
    ''' </summary>
    Private objGraphics As Graphics
    Private objBitmap As Bitmap
    Private strXAxisText As String = "Time"
    Private strYAxisText As String = "Y-Axis"
    Private strTitle As String = "Line Graph"
    Private strTitleBackColor As Color = Color.Cyan
    Private strTitleForeColor As Color = Color.Green
    ''' <summary>
    ''' Value of the first major label; SetXAxis adds multiples of XSlice to it.
    ''' </summary>
    Private logstarttime As Integer
    ''' <summary>
    ''' Divides the label step in SetXAxis: 0 keeps it, 1 halves it, and any other value quarters
    ''' it.
    ''' </summary>
    Private zoomlevel As Integer
    Private logloadtype As Integer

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

        objBitmap = New Bitmap(Width, Height)
        objGraphics = Graphics.FromImage(objBitmap)

        ' The axis line sits at y 10; the ticks drawn later by SetXAxis span y 5 to 14 around it,
        ' and the labels start at y 15.
        objGraphics.DrawLine(New Pen(New SolidBrush(Color.Black), 2), 10, 10, 810, 10)


        SetAxisText(objGraphics)
    End Sub

    Public Overridable Sub CreateGraph(ByVal _GraphColor As Color)
        GraphColor = _GraphColor
        SetPixels(objGraphics)

    End Sub

    ''' <summary>
    ''' Each call draws the ticks and labels again on the shared bitmap, so a second call draws the
    ''' same text over itself. The returned object is the live bitmap.
    ''' </summary>
    Public Function GetGraph() As Bitmap
        SetXAxis(objGraphics, XSlice)
        Return objBitmap
    End Function

    ''' <summary>
    ''' j counts the steps since the last major tick. It starts at 10, so i = 0 is major; it is
    ''' reset to 0 there and then incremented. Every tenth step, each 100 px, is therefore major,
    ''' giving 9 major and 72 minor ticks over the 81 steps.
    ''' </summary>
    Private Sub SetXAxis(ByRef objGraphics As Graphics, ByVal iSlices As Single)

        Dim j As Integer = 10
        Dim i As Integer
        Dim count As Integer = 0
        Dim labelfont As New Font("verdana", 7)

        For i = 0 To 800 Step 10
            If j = 10 Then
                ' Ticks are placed from the right at x = 810 - i, while labels use x = i. Label
                ' count 0 therefore sits at x 0, and each label lies 10 px left of a major tick at
                ' 10, 110, … 810.
                objGraphics.DrawLine(Pens.Black, 810 - i, 5, 810 - i, 14)
                If zoomlevel = 0 Then
                    objGraphics.SmoothingMode = SmoothingMode.HighQuality
                    objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                    objGraphics.CompositingQuality = CompositingQuality.HighQuality
                    ' Zoom 0 label is XSlice * count + logstart. With XSlice 10 and logstart 30
                    ' the nine labels read 30, 40, … 110, which matches LineGraph.PlotGraph's 10
                    ' px per x unit at zoom 0.
                    objGraphics.DrawString(Convert.ToString(iSlices * count + logstarttime), _
                    labelfont, _
                    Brushes.Black, 10 + i - 10, 15)

                ElseIf zoomlevel = 1 Then
                    objGraphics.SmoothingMode = SmoothingMode.HighQuality
                    objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                    objGraphics.CompositingQuality = CompositingQuality.HighQuality
                    ' Zoom 1 label is (XSlice * count + 2 * logstart) / 2. The same inputs give
                    ' 30, 35, … 70: the same start with half the step.
                    objGraphics.DrawString((CDbl(Convert.ToString(iSlices * count + logstarttime * 2)) / 2), _
                    labelfont, _
                    Brushes.Black, 10 + i - 10, 15)
                Else
                    objGraphics.SmoothingMode = SmoothingMode.HighQuality
                    objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                    objGraphics.CompositingQuality = CompositingQuality.HighQuality
                    ' Any other zoom divides by 4, giving 30, 32.5, … 50 for the same inputs.
                    objGraphics.DrawString((CDbl(Convert.ToString(iSlices * count + logstarttime * 4)) / 4), _
                    labelfont, _
                    Brushes.Black, 10 + i - 10, 15)

                End If
                j = 0
                ' Adds one to count after each label; the Math.Min result is discarded.
                Math.Min(System.Threading.Interlocked.Increment(count), count - 1)

            Else
                ' Minor tick, shorter, from y 7 to 12.
                objGraphics.DrawLine(Pens.Black, 810 - i, 7, 810 - i, 12)
            End If
            Math.Min(System.Threading.Interlocked.Increment(j), j - 1)
        Next

        labelfont.Dispose()
    End Sub

    ''' <summary>
    ''' Parses every entry of both lists in step, starting with item 0 of each. An empty list, or an
    ''' entry whose text is not a Single, makes it throw.
    ''' </summary>
    Private Sub SetPixels(ByRef objGraphics As Graphics)
        Dim sglX1, sglY1 As Single
        sglX1 = Single.Parse(XAxis.Item(0).ToString())
        sglY1 = Single.Parse(YAxis.Item(0).ToString())

        Dim i, j As Integer
        i = 0
        j = 0

        If XAxis.Count = YAxis.Count Then


            While i < XAxis.Count - 1 AndAlso j < YAxis.Count - 1

                sglX1 = Single.Parse(XAxis.Item(i + 1).ToString())
                sglY1 = Single.Parse(YAxis.Item(j + 1).ToString())
                Math.Min(System.Threading.Interlocked.Increment(i), i - 1)
                Math.Min(System.Threading.Interlocked.Increment(j), j - 1)

            End While

        End If

    End Sub

    ''' <summary>
    ''' Writes the caption at Width / 2 - 25, which is x 325 at the default width, at y 29, below
    ''' the tick labels that start at y 15.
    ''' </summary>
    Private Sub SetAxisText(ByRef objGraphics As Graphics)

        objGraphics.SmoothingMode = SmoothingMode.HighQuality
        objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
        objGraphics.CompositingQuality = CompositingQuality.HighQuality
        objGraphics.DrawString("Time (s)", New Font("Verdana", 7), New SolidBrush(Color.Black), Width / 2 - 25, 29)

    End Sub

    ''' <summary>
    ''' Fills a 200 by 20 box at (100, 20) in TitleBackColor and writes the Title property at x 150
    ''' inside it.
    ''' </summary>
    Private Sub CreateTitle(ByRef objGraphics As Graphics)
        objGraphics.FillRectangle(New SolidBrush(TitleBackColor), 100, 20, 200, 20)
        objGraphics.SmoothingMode = SmoothingMode.HighQuality
        objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
        objGraphics.CompositingQuality = CompositingQuality.HighQuality
        objGraphics.DrawString(Title, New Font("Verdana", 10), New SolidBrush(TitleForeColor), 150, 20)

    End Sub

    Public Sub CreateLineTitle(ByVal Title As String, ByVal _GraphColor As Color, ByVal row As Integer, ByVal col As Integer)
        ' Needs the bitmap from InitializeGraph. The stored Graphics is disposed and replaced by
        ' this new one on the same bitmap, so later drawing goes through it.
        objGraphics.Dispose()
        objGraphics = Graphics.FromImage(objBitmap)
        objGraphics.SmoothingMode = SmoothingMode.HighQuality
        objGraphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
        objGraphics.CompositingQuality = CompositingQuality.HighQuality
        ' The Title parameter hides the Title property, so the passed text is drawn. row \ 3 picks
        ' the column, 100 px apart starting at x 75. The remainder, row - 3 * (row \ 3), raises
        ' the text 15 px per step from Height - 160. Example: row 4 with Height 400 lands at x
        ' 175, y 225.
        objGraphics.DrawString(Title, New Font("Verdana", 7, FontStyle.Bold), New SolidBrush(_GraphColor), 75 + (row \ 3) * 100, Height - 160 - (row - (3 * (row \ 3))) * 15)
    End Sub

End Class
