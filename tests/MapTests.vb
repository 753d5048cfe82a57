''' <summary>
''' The five map editors: each opens from its menu with the ECU's values, writes a typed cell on
''' Enter, steps a cell with PageUp, refuses a value out of range with its own message, burns on
''' save, opens its 3D view that follows the cursor, and marks the live cell; the adjust windows
''' set, add to and subtract from a drag selection.
''' </summary>
Public Class MapTests
    Private Shared Function Cell(ByVal editor As Form, ByVal index As Integer) As sites
        For Each c As Control In editor.Controls.Find("GroupBox1", True)(0).Controls
            If TypeOf c Is sites AndAlso CInt(c.Tag) = index Then Return CType(c, sites)
        Next
        Return Nothing
    End Function

    Private Shared Sub Keys(ByVal editor As Form, ByVal key As Keys)
        editor.GetType().GetMethod("catchkeys").Invoke(editor, New Object() {editor, New KeyEventArgs(key)})
    End Sub

    ''' <summary>
    ''' Presses on the cell, drags one cell to the right and lets go: the editor's own mouse
    ''' handlers select the two cells and open the adjust window.
    ''' </summary>
    Private Shared Sub DragRight(ByVal editor As Object, ByVal index As Integer)
        Dim start As sites = Cell(CType(editor, Form), index)
        editor.pressdown(start, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        editor.moveover(start, New MouseEventArgs(MouseButtons.Left, 0, 50, 5, 0))
        editor.pressup(start, New MouseEventArgs(MouseButtons.Left, 1, 50, 5, 0))
    End Sub

    ''' <summary>
    ''' On cell 20 (row 1, column 2) of page n: the ECU's value shown, a typed value and Enter,
    ''' PageUp, a value out of range, save, the 3D view following the cursor and the live marker;
    ''' a step while another cell is blank is not sent, and the next one is.
    ''' </summary>
    Private Shared Sub EditorJob(Of T As Form, V As Form)(ByVal menu As Func(Of Rig, MenuItem), ByVal n As Integer, ByVal shown As Func(Of Integer, String), ByVal typed As String, ByVal stored As Integer, ByVal stepped As Integer, ByVal bad As String, ByVal message As String)
        Using rig As New Rig()
            Dim editor As T = rig.Open(Of T)(menu(rig))
            Dim page() As Byte = rig.ecu.pages(n)
            Assert.Equal(shown(page(5)), Cell(editor, 5).Text)

            keysitex = 2
            keysitey = 1
            Cell(editor, 20).Text = typed
            Keys(editor, Windows.Forms.Keys.Enter)
            rig.Served()
            Assert.Equal(stored, CInt(page(20)))

            Keys(editor, Windows.Forms.Keys.PageUp)
            rig.Until(Function() page(20) = stepped)

            Dim before As Byte = page(21)
            Cell(editor, 21).Text = bad
            rig.Answer("OK")
            Keys(editor, Windows.Forms.Keys.Enter)
            Assert.Equal(message, rig.Said(0))
            rig.Wait(0.5)
            Assert.Equal(before, page(21))
            Cell(editor, 21).Text = shown(before)

            CType(editor.Controls.Find("Button1456", True)(0), Button).PerformClick()
            rig.Served()
            Assert.Equal(stepped, CInt(rig.ecu.burned(n)(20)))

            CType(editor.Controls.Find("Button1", True)(0), Button).PerformClick()
            rig.Until(Function() rig.Window(Of V)() IsNot Nothing)
            Keys(editor, Windows.Forms.Keys.Right)
            rig.Until(Function() rig.Window(Of V)().Controls.Find("Label3", True)(0).Text.StartsWith("Selected: (" & rig.ecu.pages(5)(144) * 50 & "rpm"))

            Dim marker As Control = editor.Controls.Find("Panel3", True)(0)
            rig.Until(Function() marker.Left = 90 + rpmbin * 42 And rpmbin > 1, 20)

            Cell(editor, 22).Text = ""
            Keys(editor, Windows.Forms.Keys.PageUp)
            Cell(editor, 22).Text = shown(page(22))
            Keys(editor, Windows.Forms.Keys.PageUp)
            rig.Until(Function() page(21) <> before)
        End Using
    End Sub

    <Fact>
    Public Sub PrimaryFuelMap()
        EditorJob(Of Form2, Fuel13d)(Function(r) r.main.MenuItem8, 0, Function(b) b.ToString, "77", 77, 78, "300", "Incremental fuel value must be 0 - 255")
    End Sub

    <Fact>
    Public Sub SecondaryFuelMap()
        EditorJob(Of fuel2form, Fuel23d)(Function(r) r.main.MenuItem9, 7, Function(b) b.ToString, "77", 77, 78, "300", "Incremental fuel value must be 0 - 255")
    End Sub

    <Fact>
    Public Sub PrimaryIgnitionMap()
        EditorJob(Of Form4, spark13d)(Function(r) r.main.MenuItem11, 1, Function(b) ((b - 40) / 2).ToString("n1"), "12.5", 65, 66, "60", "Advance value must be -20 to 49 degrees")
    End Sub

    <Fact>
    Public Sub SecondaryIgnitionMap()
        EditorJob(Of spark2form, spark23d)(Function(r) r.main.MenuItem12, 6, Function(b) ((b - 40) / 2).ToString("n1"), "12.5", 65, 66, "60", "Advance value must be -20 to 49 degrees")
    End Sub

    <Fact>
    Public Sub TargetAfrMap()
        EditorJob(Of afrtargetmap, targetafr3d)(Function(r) r.main.MenuItem43, 8, Function(b) (10 + b * 0.0392).ToString("n1"), "13.2", 82, 84, "25", "Target AFR must be 10.0 to 20.0")
    End Sub

    ''' <summary>
    ''' The fuel maps' time and duty-cycle views show rounded values; a save from them burns the
    ''' steps as they were.
    ''' </summary>
    <Fact>
    Public Sub RoundedViewsSaveTheStoredSteps()
        Using rig As New Rig()
            Dim primary As Form2 = rig.Open(Of Form2)(rig.main.MenuItem8)
            Dim secondary As fuel2form = rig.Open(Of fuel2form)(rig.main.MenuItem9)
            Dim before() As Byte = CType(rig.ecu.pages(0).Clone(), Byte())
            Dim before7() As Byte = CType(rig.ecu.pages(7).Clone(), Byte())
            For Each editor As Form In New Form() {primary, secondary}
                For view As Integer = 1 To 2
                    CType(editor.Controls.Find("ComboBox1", True)(0), ComboBox).SelectedIndex = view
                    CType(editor.Controls.Find("Button1456", True)(0), Button).PerformClick()
                    rig.Served()
                Next
            Next
            Assert.Equal(before, rig.ecu.burned(0))
            Assert.Equal(before7, rig.ecu.burned(7))
        End Using
    End Sub

    ''' <summary>
    ''' A drag over cells 20 and 21 opens the adjust window; Add 5 and Subtract 2 apply to both
    ''' and are written; closing it clears the selection.
    ''' </summary>
    <Fact>
    Public Sub AdjustWindowChangesTheDraggedCells()
        Using rig As New Rig()
            Dim editor As Form2 = rig.Open(Of Form2)(rig.main.MenuItem8)
            Dim page() As Byte = rig.ecu.pages(0)
            Dim first As Integer = page(20)
            Dim second As Integer = page(21)
            DragRight(editor, 20)
            Dim adjust As mapadjust1 = rig.Window(Of mapadjust1)()
            adjust.RadioButton2.Checked = True
            adjust.NumericUpDown1.Text = "5"
            adjust.Button1.PerformClick()
            rig.Served()
            Assert.Equal(first + 5, CInt(page(20)))
            Assert.Equal(second + 5, CInt(page(21)))
            adjust.RadioButton3.Checked = True
            adjust.NumericUpDown1.Text = "2"
            adjust.Button1.PerformClick()
            rig.Served()
            Assert.Equal(second + 3, CInt(page(21)))
            adjust.Close()
            Assert.Equal(Color.FromArgb(152, 251, 152), Cell(editor, 21).BackColor)
        End Using
    End Sub

    ''' <summary>
    ''' The ignition adjust window sets in half degrees.
    ''' </summary>
    <Fact>
    Public Sub IgnitionAdjustSetsHalfDegrees()
        Using rig As New Rig()
            Dim spark As Form4 = rig.Open(Of Form4)(rig.main.MenuItem11)
            DragRight(spark, 40)
            Dim adjust As mapadjusts2 = rig.Window(Of mapadjusts2)()
            adjust.NumericUpDown1.Text = "7.5"
            adjust.Button1.PerformClick()
            rig.Served()
            Assert.Equal(55, CInt(rig.ecu.pages(1)(41)))
        End Using
    End Sub

    ''' <summary>
    ''' On the target AFR map a set below 10 is held at 10.0, and the write leaves every other
    ''' cell's byte as it was, though the cells show only one decimal.
    ''' </summary>
    <Fact>
    Public Sub AfrAdjustChangesOnlyTheSelectedCells()
        Using rig As New Rig()
            Dim afr As afrtargetmap = rig.Open(Of afrtargetmap)(rig.main.MenuItem43)
            Dim before() As Byte = CType(rig.ecu.pages(8).Clone(), Byte())
            DragRight(afr, 40)
            Dim adjust As mapadjusts2 = rig.Window(Of mapadjusts2)()
            adjust.NumericUpDown1.Text = "5"
            adjust.Button1.PerformClick()
            rig.Served()
            Assert.Equal("10.0", Cell(afr, 41).Text)
            before(40) = 0
            before(41) = 0
            Assert.Equal(before, rig.ecu.pages(8))
        End Using
    End Sub
End Class
