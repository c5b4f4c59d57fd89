''' <summary>
''' The abacus and the arithmetic blocks that the child changes with the mouse, and their lessons
''' (1, 2, 14, 24, 41, 43, 44, 53).
''' </summary>
<TestFixture>
Public Class AbacusBlocksTests
    Private Shared Sub StartLesson(n As Integer)
        TestProgram.OpenLesson(n)
        MainForm.inizio.PerformClick()
    End Sub

    ''' <summary>
    ''' A click on the exercise counter, which skips to the next exercise.
    ''' </summary>
    Private Shared Sub SkipExercise()
        ' OnClick is protected on Control, so it is found with the NonPublic and Instance flags
        ' and invoked on conta_es; the counter tests show a skip costs twenty points, so tests
        ' that skip read Points() first instead of assuming 100.
        GetType(Control).GetMethod("OnClick", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).Invoke(MainForm.conta_es, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Clicks the white card of the abacus rod whose beads count 10 ^ place, times times.
    ''' </summary>
    Private Shared Sub Beads(place As Integer, times As Integer, Optional button As MouseButtons = MouseButtons.Left)
        ' The rods' cards run from the highest place at lt(abaco_lt) down to the units at
        ' lt(abaco_lt + abaco_aste - 1); with abaco_aste = 4, place 0 is lt(abaco_lt + 3) and
        ' place 3 is lt(abaco_lt).
        Dim card = lt(abaco_lt + abaco_aste - 1 - place)
        For i = 1 To times
            ' A full press and release is one bead: the left button adds it, the right takes it
            ' away, as lesson 41 shows going from 45 to 38 with seven right clicks.
            TestProgram.MouseDown(card, button)
            TestProgram.MouseUp(card, button)
        Next
    End Sub

    ''' <summary>
    ''' Clicks the first place of the blocks that count 10 ^ place, times times.
    ''' </summary>
    Private Shared Sub Blocks(place As Integer, times As Integer, Optional button As MouseButtons = MouseButtons.Left)
        ' Each kind of block takes nine consecutive slots of pt, the highest kind first; with
        ' blocchi_tipi = 4, place 0 is pt(blocchi_pt + 27) and place 3 is pt(blocchi_pt).
        Dim p = pt(blocchi_pt + (blocchi_tipi - 1 - place) * 9)
        For i = 1 To times
            TestProgram.MouseDown(p, button)
            TestProgram.MouseUp(p, button)
        Next
    End Sub

    Private Shared Sub Enter()
        TestProgram.KeyDown(MainForm.ok, Keys.Enter)
    End Sub

    ''' <summary>
    ''' Types in a card of t1_t as the keyboard does: each key is reported, then goes into the box;
    ''' 'Enter' last.
    ''' </summary>
    Private Shared Sub TypeInCard(box As TextBox, text As String)
        ' Type only reports the key, so the character is appended by hand as the box would show
        ' it; with empty text only 'Enter' is sent, which is how an empty card is checked.
        For Each ch In text
            TestProgram.Type(box, ch)
            box.Text &= ch
        Next
        TestProgram.Type(box, vbCr)
    End Sub

    Private Shared Function Points() As Integer
        Return CInt(MainForm.punti.Text)
    End Function

    ''' <summary>
    ''' A wrong answer is said and costs points; the right answer each test gives next shows that
    ''' the item was still waiting for it.
    ''' </summary>
    Private Shared Sub AssertRefused(before As Integer)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(Points(), [Is].LessThan(before))
    End Sub

    Private Shared Sub AssertAccepted(caption As String)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo(caption))
    End Sub

    <Test>
    Public Sub Lesson1UnitsAreInTheThirdArea()
        StartLesson(1)
        Assert.That(MainForm.porta_cons.Text, [Is].EqualTo("Which arithmetic blocks represent units?"))
        TestProgram.Click(pt(28))
        ' No error has been made yet, so the score to beat is the starting 100.
        AssertRefused(100)
        TestProgram.Click(pt(30))
        AssertAccepted("Continue")
    End Sub

    <Test>
    Public Sub Lesson2ATenIsTenUnits()
        StartLesson(2)
        Assert.That(lt(abaco_lt + 3).Text, [Is].EqualTo("11"))
        TestProgram.Click(ct(2))
        AssertRefused(100)
        TestProgram.Click(ct(1))
        AssertAccepted("Continue")
    End Sub

    <Test>
    Public Sub Lesson14AddsTwentyThreeWithAnExchange()
        StartLesson(14)
        Assert.That(blocchi_val, [Is].EqualTo(39))
        Enter()
        AssertRefused(100)
        Blocks(0, 3)
        ' The three units make 42 from 39, with ten units changed for a ten; two tens more make
        ' 62, which is 39 + 23.
        Assert.That(blocchi_val, [Is].EqualTo(42))
        Blocks(1, 2)
        Enter()
        AssertAccepted("Continue")
    End Sub

    <Test>
    Public Sub Lesson24AddsTwentyThreeOnes()
        StartLesson(24)
        Assert.That(blocchi_val, [Is].EqualTo(30))
        Blocks(0, 22)
        Enter()
        ' 30 + 22 = 52 is one short of 53, so the answer is refused until one more unit is added.
        AssertRefused(100)
        Blocks(0, 1)
        Enter()
        AssertAccepted("Continue")
    End Sub

    <Test>
    Public Sub Lesson41TakesSevenUnitsFromFortyFive()
        StartLesson(41)
        Enter()
        AssertRefused(100)
        Beads(0, 7, MouseButtons.Right)
        Assert.That(lt(abaco_lt + 3).Text, [Is].EqualTo("38"))
        Enter()
        AssertAccepted("Continue")
    End Sub

    <Test>
    Public Sub Lesson43OnesAreInTheLastArea()
        StartLesson(43)
        TestProgram.Click(pt(37))
        AssertRefused(100)
        TestProgram.Click(pt(40))
        AssertAccepted("Continue")
    End Sub

    <Test>
    Public Sub Lesson44AHundredIsTenTens()
        StartLesson(44)
        Assert.That(abaco_aste, [Is].EqualTo(4))
        Assert.That(lt(abaco_lt + 4).Text, [Is].EqualTo("110"))
        TestProgram.Click(ct(2))
        AssertRefused(100)
        TestProgram.Click(ct(1))
        AssertAccepted("Continue")
    End Sub

    <Test>
    Public Sub Lesson53OneUnitFromFourHundredIsADoubleExchange()
        StartLesson(53)
        Enter()
        AssertRefused(100)
        ' Taking one unit from 400 needs a bead borrowed from the hundreds rod through the tens,
        ' giving 399.
        Beads(0, 1, MouseButtons.Right)
        Assert.That(lt(abaco_lt + 3).Text, [Is].EqualTo("399"))
        Enter()
        AssertAccepted("Continue")
    End Sub

    <Test>
    Public Sub AbacusWithoutExchangeHoldsNineBeadsARodAndTakesNoneFromAnEmptyOne()
        StartLesson(44)
        SkipExercise()
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Place a bead on the units rod"))
        ' Twelve left clicks stop at nine beads, and the right click on the empty tens rod leaves
        ' the value at 9.
        Beads(0, 12)
        Assert.That(abaco_val, [Is].EqualTo(9))
        Beads(1, 1, MouseButtons.Right)
        Assert.That(abaco_val, [Is].EqualTo(9))
        Dim before = Points()
        Enter()
        AssertRefused(before)
        ' The rod itself takes the clicks as its card does.
        TestProgram.MouseDown(pt(abaco_pt), MouseButtons.Right, pt(abaco_pt).Width - 5)
        Assert.That(abaco_val, [Is].EqualTo(8))
        Beads(0, 7, MouseButtons.Right)
        Enter()
        AssertAccepted("Continue")
    End Sub

    <Test>
    Public Sub CardUnderTheAbacusTakesTheNumberItShows()
        StartLesson(2)
        SkipExercise()
        SkipExercise()
        Assert.That(lt(abaco_lt + 3).Visible, [Is].False)
        Dim before = Points()
        TypeInCard(t1_t(1), "")
        AssertRefused(before)
        TypeInCard(t1_t(1), "72")
        ' The score must fall below before - 2 after the second refusal.
        AssertRefused(before - 2)
        ' A wrong card is wiped, as att_scrivi_etich_t_3 does on a refused 'Enter'.
        Assert.That(t1_t(1).Text, [Is].EqualTo(""))
        TypeInCard(t1_t(1), "27")
        AssertAccepted("Continue")
    End Sub

    <Test>
    Public Sub BlocksChangeTenUnitsForATenAndThenTheNumberIsWrittenOnTheCard()
        StartLesson(1)
        For i = 1 To 4
            SkipExercise()
        Next
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Add a UNIT"))
        Blocks(0, 1)
        ' Adding one unit to nine units gives ten, so the blocks show 10 once the units are
        ' changed for a ten.
        Assert.That(blocchi_val, [Is].EqualTo(10))
        Enter()
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Dim before = Points()
        TypeInCard(t1_t(1), "11")
        AssertRefused(before)
        TypeInCard(t1_t(1), "10")
        AssertAccepted("Continue")
    End Sub

    <Test>
    Public Sub ThousandsBlocksChangeABlockTakenFromAnEmptyKind()
        StartLesson(43)
        For i = 1 To 3
            SkipExercise()
        Next
        Assert.That(lt(1).Text, [Is].EqualTo("46"))
        Blocks(3, 1)
        Blocks(0, 1, MouseButtons.Right)
        ' A thousand added to an empty set, then one unit taken away, gives 999 through exchanges
        ' down every kind; 999 - 900 - 50 - 3 = 46, the number lt(1) asks for.
        Assert.That(blocchi_val, [Is].EqualTo(999))
        Blocks(2, 9, MouseButtons.Right)
        Blocks(1, 5, MouseButtons.Right)
        Blocks(0, 3, MouseButtons.Right)
        Enter()
        AssertAccepted("Continue")
    End Sub

    <Test>
    Public Sub TableUnderTheAbacusTakesOnlyTheKeysOfTheAnswers()
        StartLesson(53)
        SkipExercise()
        SkipExercise()
        Dim question = t5_t(1).Text
        Dim before = Points()
        TestProgram.Type(t5_t(1), "8")
        AssertRefused(before)
        ' The wrong key is refused and leaves the question as it was; the right key is written
        ' after a space.
        Assert.That(t5_t(1).Text, [Is].EqualTo(question))
        TestProgram.Type(t5_t(1), "7")
        Assert.That(t5_t(1).Text, [Is].EqualTo(question & " 7"))
        TestProgram.Type(t5_t(2), "9")
        TestProgram.Type(t5_t(3), "2")
        AssertAccepted("Proceed")
    End Sub

    <Test>
    Public Sub YellowCardIsCompletedWithTheResult()
        StartLesson(24)
        Blocks(0, 23)
        Enter()
        ' Start moves past the accepted blocks item to the yellow card that waits for the result.
        MainForm.inizio.PerformClick()
        Assert.That(tt(1).Enabled, [Is].True)
        Dim before = Points()
        TestProgram.Type(tt(1), "54" & vbCr)
        AssertRefused(before)
        ' The refused key leaves the card without any typed answer after '='.
        Assert.That(tt(1).Text, [Is].EqualTo("3T+23O="))
        TestProgram.Type(tt(1), "53" & vbCr)
        Assert.That(tt(1).Text, [Is].EqualTo("3T+23O=53"))
        AssertAccepted("Proceed")
    End Sub

    <Test>
    Public Sub Lesson24MentalAdditionsAreWrittenInTheirCards()
        StartLesson(24)
        For i = 1 To 10
            SkipExercise()
        Next
        Assert.That(tt(1).Text, [Is].EqualTo("3T + 6O ="))
        Assert.That(tt(1).Enabled, [Is].True)
        Dim before = Points()
        TestProgram.Type(tt(1), "4")
        ' 4 cannot begin 36, so it is refused and not written; then 36 and 'Enter' complete the
        ' card, which turns GreenYellow.
        AssertRefused(before)
        TestProgram.Type(tt(1), "36" & vbCr)
        Assert.That(tt(1).Text, [Is].EqualTo("3T + 6O =36"))
        Assert.That(tt(1).BackColor, [Is].EqualTo(Color.GreenYellow))
    End Sub
End Class
