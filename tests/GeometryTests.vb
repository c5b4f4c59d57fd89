Imports TP = MathExercises.TestProgram

''' <summary>
''' The drawing sheet and the lessons on angles and polygons (39, 49, 59), and the geometry of the
''' clicked points.
''' </summary>
<TestFixture>
Public Class GeometryTests
    ''' <summary>
    ''' A click on the drawing sheet at x, y in sheet units.
    ''' </summary>
    Private Shared Sub ClickSheet(x As Double, y As Double)
        TP.MouseDown(MainForm.p, MouseButtons.Left, CInt(x * rsh), CInt(y * rsh))
    End Sub

    ''' <summary>
    ''' Opens the lesson on exercise es (past the ones before it) and presses Start.
    ''' </summary>
    Private Shared Sub StartExercise(n As Integer, es As Integer)
        TP.OpenLesson(n)
        esercx = es
        MainForm.inizio.PerformClick()
    End Sub

    ''' <summary>
    ''' Draws the closed line through the points, back on the first one, and presses Enter.
    ''' </summary>
    Private Shared Sub DrawPolygon(xs As Integer(), ys As Integer())
        For i = 0 To xs.Length
            ClickSheet(xs(i Mod xs.Length), ys(i Mod xs.Length))
        Next
        TP.KeyDown(MainForm.p, Keys.Enter)
    End Sub

    <Test>
    Public Sub Lesson39AngleDrawnWithTheSpaceBarIsColouredByAClickInsideIt()
        TP.OpenLesson(39)
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("On the page you see 3 numbered dots."))
        Assert.That(MainForm.p.Visible, [Is].True)
        ' Only the space bar draws the line.
        TP.KeyDown(MainForm.p, Keys.A)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("99"))
        TP.KeyDown(MainForm.p, Keys.Space)
        TP.KeyDown(MainForm.p, Keys.Space)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("What you have drawn is an angle"))
        ' Left of the vertex, dot 2 at (100, 200): outside the angle.
        ClickSheet(60, 200)
        Assert.That(MainForm.punti.Text, [Is].EqualTo("98"))
        Assert.That(sotto_es, [Is].EqualTo(4))
        ClickSheet(250, 200)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Proceed"))
        MainForm.inizio.PerformClick()
        Assert.That(esercx, [Is].EqualTo(2))
    End Sub

    <Test>
    Public Sub EveryRightAngleAndNoOtherIsToBeColoured()
        StartExercise(39, 6)
        Assert.That(MainForm.porta_cons.Text, [Is].EqualTo("Color only the right angles."))
        ' Inside the angle of 60 degrees at (420, 230), then inside the two right angles.
        ClickSheet(410, 171)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        ClickSheet(160, 190)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        ClickSheet(200, 330)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
    End Sub

    <Test>
    Public Sub Lesson49ClosedFiguresAreUnderlinedGreenAndTheOthersRed()
        TP.OpenLesson(49)
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, [Is].EqualTo("Look at these figures. Click on the closed figures."))
        TP.MouseDown(pt(3))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("99"))
        Assert.That(lt(1).BackColor, [Is].EqualTo(Color.Red))
        For Each i In {1, 2, 4, 5, 6, 7, 8, 9, 10}
            TP.MouseDown(pt(i))
        Next
        Assert.That(lt(2).BackColor, [Is].EqualTo(Color.Green))
        Assert.That(MainForm.val.Text, [Is].Not.EqualTo("Right"))
        TP.MouseDown(pt(12))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("99"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Proceed"))
    End Sub

    <Test>
    Public Sub Lesson59EveryAngleOfTheConvexPolygonIsClicked()
        TP.OpenLesson(59)
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("A polygon is CONVEX"))
        ' Outside the polygon, then inside it but far from any angle.
        ClickSheet(20, 20)
        ClickSheet(250, 200)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("94"))
        Dim xs = {100, 250, 420, 380, 140}, ys = {200, 60, 160, 330, 340}
        For i = 0 To 4
            ' A little way from each vertex towards the middle of the polygon.
            ClickSheet(xs(i) + (250 - xs(i)) / 8, ys(i) + (210 - ys(i)) / 8)
        Next
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("94"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Proceed"))
    End Sub

    <Test>
    Public Sub TheInsideOfAnAngleLargerThanAStraightAngleIsOnThePolygonsSide()
        StartExercise(59, 2)
        ' The notch at (250, 200) points up into the polygon: below it is outside.
        ClickSheet(250, 215)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        ClickSheet(250, 185)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
    End Sub

    <Test>
    Public Sub AnglesAreMeasuredAnticlockwiseFromTheFirstSide()
        ' Vertex (100, 300); (100, 100) is straight up and (300, 300) to the right on the screen.
        Assert.That(calc_ang_ass(100, 100, 100, 300), [Is].EqualTo(90))
        Assert.That(calcola_ang(300, 100, 100, 300, 300, 100), [Is].EqualTo(90))
        Assert.That(calcola_ang(100, 100, 300, 100, 300, 300), [Is].EqualTo(270))
        Assert.That(calcola_ang(300, 100, 300, 100, 200, 300), [Is].EqualTo(306.87).Within(0.01))
    End Sub

    <Test>
    Public Sub AClickIsInsideTheConvexAngleOnly()
        ' The angle of lesson 39's first exercise: vertex (100, 200), sides to (300, 100) and
        ' (300, 300); the same in both orders of the sides.
        Assert.That(val_p_int_ang(300, 100, 300, 100, 200, 300, 250, 200), [Is].True)
        Assert.That(val_p_int_ang(300, 100, 300, 300, 200, 100, 250, 200), [Is].True)
        Assert.That(val_p_int_ang(300, 100, 300, 100, 200, 300, 50, 200), [Is].False)
        Assert.That(val_p_int_ang(300, 100, 300, 300, 200, 100, 250, 50), [Is].False)
        ' On a side, or on the vertex, is not inside.
        Assert.That(val_p_int_ang(300, 100, 300, 100, 200, 300, 200, 150), [Is].False)
        Assert.That(val_p_int_ang(300, 100, 300, 100, 200, 300, 100, 200), [Is].False)
    End Sub

    <Test>
    Public Sub OnlyAConcavePolygonWithTheSidesAskedIsAccepted()
        StartExercise(59, 7)
        Assert.That(MainForm.porta_cons.Text, [Is].EqualTo("Draw a concave polygon with 5 sides."))
        ' A convex pentagon.
        DrawPolygon({100, 300, 340, 200, 60}, {100, 100, 240, 320, 240})
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        ' Sides that cross are no polygon.
        For i = 1 To 6
            TP.KeyDown(MainForm.p, Keys.Space)
        Next
        Assert.That(N_PUNTI, [Is].EqualTo(0))
        DrawPolygon({100, 300, 100, 300, 200}, {100, 300, 300, 100, 40})
        Assert.That(MainForm.punti.Text, [Is].EqualTo("94"))
        ' A concave one, its points clicked near the corners of the squares.
        For i = 1 To 6
            TP.KeyDown(MainForm.p, Keys.Space)
        Next
        DrawPolygon({103, 298, 200, 301, 98}, {98, 103, 200, 297, 302})
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("End"))
        Assert.That(IO.File.ReadAllLines("voti.txt")(58), [Is].EqualTo("94"))
    End Sub
End Class
