Imports System.Reflection
Imports TP = MathExercises.TestProgram

''' <summary>
''' Sets, Venn diagrams and logic blocks: lessons 5, 25, 31, 33 and 35.
''' </summary>
<TestFixture>
Public Class SetsTests
    Private Shared Sub StartLesson(n As Integer)
        TP.OpenLesson(n)
        MainForm.inizio.PerformClick()
    End Sub

    Private Shared Sub MouseMove(c As Control, x As Integer, y As Integer)
        ' OnMouseMove is protected, so it is reached by reflection to raise the control's own
        ' MouseMove handlers. The left button is reported as held, and x, y are in the control's
        ' coordinates.
        c.GetType().GetMethod("OnMouseMove", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {New MouseEventArgs(MouseButtons.Left, 0, x, y, 0)})
    End Sub

    ''' <summary>
    ''' Drags picture k of pt with the left button until its centre is at x, y of the form.
    ''' </summary>
    Friend Shared Sub Drag(k As Integer, x As Integer, y As Integer)
        Dim p As Control = pt(k)
        TP.MouseDown(p, MouseButtons.Left, 5, 5)
        ' The move is given in p's coordinates from the grab point 5, 5, so a picture that follows
        ' the pointer ends with its centre at x, y of its container. For example, Left 40, Width
        ' 60 and x = 200 give 5 + 200 - 30 - 40 = 135, moving p by 130 to Left 170, centre 200.
        MouseMove(p, 5 + x - p.Width \ 2 - p.Left, 5 + y - p.Top - p.Height \ 2)
        ' MouseUp is reported at 5, 5, the grab point, where the pointer lies once p has followed
        ' the move.
        TP.MouseUp(p, MouseButtons.Left, 5, 5)
    End Sub

    ''' <summary>
    ''' The centre of set n (the ellipse drawn in lin_t(n)).
    ''' </summary>
    Friend Shared Function Centre(n As Integer) As Point
        Dim c As Control = lin_t(n)
        ' Integer division takes the lower pixel for odd sizes: Left 20 and Width 101 give 70.
        Return New Point(c.Left + c.Width \ 2, c.Top + c.Height \ 2)
    End Function

    ''' <summary>
    ''' Where a picture is inside set A only (1), set B only (2) or both (3) of the Venn layout.
    ''' </summary>
    Friend Shared Function Region(n As Integer) As Point
        Dim a As Control = lin_t(1), b As Control = lin_t(2)
        ' Each x is the midpoint of a span: A only from a.Left to b.Left, B only from a.Right to
        ' b.Right, and both from b.Left to a.Right. This needs a left of b and the two
        ' overlapping. With a at 100..300 and b at 200..400, the x values are 150, 350 and 250.
        Dim x = Choose(n, (a.Left + b.Left) \ 2, (a.Right + b.Right) \ 2, (b.Left + a.Right) \ 2)
        Return New Point(x, a.Top + a.Height \ 2)
    End Function

    ''' <summary>
    ''' Opens lesson n at exercise e and presses Start.
    ''' </summary>
    Private Shared Sub StartExercise(n As Integer, e As Integer)
        TP.OpenLesson(n)
        esercx = e
        MainForm.inizio.PerformClick()
    End Sub

    <Test>
    Public Sub Lesson35SortsBlocksIntoTwoSets()
        StartLesson(35)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Form the set of large blocks inside the red boundary"))
        Assert.That(MainForm.t_spieg.Text, [Is].EqualTo(prep_testo.spieg_spost_im_ins1_ok))
        Dim start = CType(pt(9), Control).Location
        ' Block 9 dropped into set 1 is wrong. It costs three points and goes back to its starting
        ' Location.
        Drag(9, Centre(1).X, Centre(1).Y)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        Assert.That(CType(pt(9), Control).Location, [Is].EqualTo(start))
        ' Blocks 1 to 8 go to set 1 and 9 to 16 to set 2. Right is checked once all sixteen are
        ' placed.
        For k = 1 To 16
            Dim c = Centre(If(k <= 8, 1, 2))
            Drag(k, c.X, c.Y)
        Next
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Proceed"))
        ' Proceed leads to exercise 2.
        MainForm.inizio.PerformClick()
        Assert.That(esercx, [Is].EqualTo(2))
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Form the set of thick blocks"))
    End Sub

    <Test>
    Public Sub Lesson25PutsTheBlockThatContinuesThePattern()
        StartLesson(25)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Luca is placing the logic blocks"))
        ' Box 9 takes a large block (1 to 12): block 13 is small.
        TP.Click(pt(13))
        ' The wrong block costs one point (99) and stays enabled, so it can still be picked later.
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("99"))
        Assert.That(CType(pt(13), Control).Enabled, [Is].True)
        ' The right block is moved so that its bounds lie inside s1_t(9), and it is disabled.
        TP.Click(pt(2))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Dim box = CType(s1_t(9), Control).Bounds
        Assert.That(box.Contains(CType(pt(2), Control).Bounds), [Is].True)
        Assert.That(CType(pt(2), Control).Enabled, [Is].False)
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Continue"))
        ' After Continue, ne is 2, and block 3 is wrong there.
        MainForm.inizio.PerformClick()
        Assert.That(ne, [Is].EqualTo(2))
        TP.Click(pt(3))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
    End Sub

    <Test>
    Public Sub VennBlockOfBothSetsGoesInBoth()
        ' Lesson 35, exercise 3: large (1 to 8) and thick (1 to 4, 9 to 12).
        StartExercise(35, 3)
        ' Block 1 is both large and thick, so the A-only region is wrong for it and the shared
        ' region is right.
        Drag(1, Region(1).X, Region(1).Y)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Drag(1, Region(3).X, Region(3).Y)
        ' Block 5 is large but not thick, and block 9 is thick but not large. Only the first wrong
        ' drop cost points, so the score stays 97.
        Drag(5, Region(1).X, Region(1).Y)
        Drag(9, Region(2).X, Region(2).Y)
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        Assert.That(CType(pt(1), Control).Bounds.Contains(Region(3)), [Is].True)
        ' A block let go outside both sets is no error and stays there.
        Drag(16, 300, 450)
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        Assert.That(CType(pt(16), Control).Bounds.Contains(300, 450), [Is].True)
        ' In the remaining drops, 2 to 4 go to both sets, 6 to 8 to A only and 10 to 12 to B only.
        ' Blocks 13 to 16 belong to neither set, and Right comes without them.
        For Each k In {2, 3, 4}
            Drag(k, Region(3).X, Region(3).Y)
        Next
        For Each k In {6, 7, 8}
            Drag(k, Region(1).X, Region(1).Y)
        Next
        For Each k In {10, 11, 12}
            Drag(k, Region(2).X, Region(2).Y)
        Next
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
    End Sub

    <Test>
    Public Sub SubsetRefusesABlockThatIsNotInIt()
        ' Lesson 5, exercise 2, item 2: the red blocks 5 to 8 and 17 to 20 go into B.
        TP.OpenLesson(5)
        esercx = 2
        ' Both esercx and ne are set before Start, so Start opens that item directly.
        ne = 2
        MainForm.inizio.PerformClick()
        ' Block 1 is not red. It costs three points and is not left inside B's ellipse.
        Drag(1, Centre(2).X, Centre(2).Y)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        Assert.That(CType(pt(1), Control).Bounds.Contains(Centre(2)), [Is].False)
        For Each k In {5, 6, 7, 8, 17, 18, 19, 20}
            Drag(k, Centre(2).X, Centre(2).Y)
        Next
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Continue"))
    End Sub

    <Test>
    Public Sub PatternKeepsTheBlocksOfTheItemAndPutsAwayTheRestAtTheEnd()
        ' Lesson 25, exercise 3: box 9 takes one of 1 to 4 or 12 to 16; the later calls of the item
        ' name 9 to 11, which fit no box.
        StartExercise(25, 3)
        TP.Click(pt(9))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        ' Block 1 is already in box 1.
        TP.Click(pt(1))
        ' After the click on block 1 the score is still 99, so that click cost nothing and only
        ' the click on block 9 cost a point.
        Assert.That(MainForm.punti.Text, [Is].EqualTo("99"))
        TP.Click(pt(4))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        ' For n from 2 to 8, even n picks from finestre and odd n from quali, at index n \ 2 - 1.
        ' So n = 2 gives 5, n = 3 gives 12 and n = 8 gives 19. The message names boxes 10 to 16.
        Dim quali = {12, 13, 14, 16}
        Dim finestre = {5, 7, 18, 19}
        For n = 2 To 8
            MainForm.inizio.PerformClick()
            TP.Click(pt(If(n Mod 2 = 0, finestre, quali)(n \ 2 - 1)))
            Assert.That(MainForm.val.Text, [Is].EqualTo("Right"), "box " & (8 + n))
        Next
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Proceed"))
        ' At the end pt(11), named by the item but fitting no box, is hidden, while pt(19), placed
        ' in a box, stays shown.
        Assert.That(CType(pt(11), Control).Visible, [Is].False)
        Assert.That(CType(pt(19), Control).Visible, [Is].True)
    End Sub

    <Test>
    Public Sub Lesson5NamesTheSubsetOfTheBlocks()
        StartLesson(5)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Subset B was formed from the set of yellow logic blocks"))
        Assert.That({l1_t(1).Text, l1_t(2).Text}, [Is].EqualTo({"A", "B"}))
        Assert.That(CType(pt(16), Control).Visible And Not CType(pt(17), Control).Visible, [Is].True)
        ' A wrong letter costs three points (97).
        TP.Type(tt(1), "t")
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        TP.Type(tt(1), "small" & ChrW(13))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        ' The leading space in the expected text belongs to the card's sentence, with the typed
        ' word filling its gap.
        Assert.That(tt(1).Text, [Is].EqualTo(" B is the subset of logical blocks small."))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Continue"))
    End Sub

    <Test>
    Public Sub Lesson31PutsTheMissingNumberOfFlowersInTheCircle()
        StartLesson(31)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Complete the diagram by placing in the red circle"))
        Dim c = Centre(1)
        For Each k In {9, 10, 11, 12}
            Drag(k, c.X, c.Y)
        Next
        ' Four blocks are not enough, and Enter judges them wrong (97). The fifth block, 13, makes
        ' the answer Right.
        TP.KeyDown(MainForm.ok, Keys.Enter)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        Drag(13, c.X, c.Y)
        TP.KeyDown(MainForm.ok, Keys.Enter)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Continue"))
    End Sub

    <Test>
    Public Sub Lesson33WritesTheDifferenceOfTwoSets()
        StartLesson(33)
        Assert.That(CType(lin_t(1), Control).Visible And CType(lin_t(2), Control).Visible, [Is].True)
        ' A lone 5 in tt(4) costs one point (99). The full operation goes in tt(4) and its result
        ' in tt(6).
        TP.Type(tt(4), "5")
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("99"))
        TP.Type(tt(4), "8-5=3" & ChrW(13))
        TP.Type(tt(6), "3" & ChrW(13))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        ' Exercise 2 draws its sets in elliss_t, as the grid takes lin_t, and its cards in tt.
        TP.OpenLesson(33)
        ' Reopening the lesson and setting esercx before Start jumps to exercise 2.
        esercx = 2
        MainForm.inizio.PerformClick()
        Assert.That(CType(elliss_t(2), Control).Visible, [Is].True)
        Assert.That({tt(1).Text, tt(2).Text}, [Is].EqualTo({"42", "46"}))
        ' The card font is 12 scaled by rsh. It is compared within 0.01 because Font.Size is a
        ' Single.
        Assert.That(tt(4).Font.Size, [Is].EqualTo(12 * rsh).Within(0.01))
    End Sub
End Class
