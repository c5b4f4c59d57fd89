Imports TP = MathExercises.TestProgram

''' <summary>
''' Pictures, rich-text cards and label answers: lessons 7, 10, 11, 15, 19, 32 and 50.
''' </summary>
<TestFixture>
Public Class PicturesTests
    ''' <summary>
    ''' Opens the lesson, moves to exercise es as the counter would, and presses Start.
    ''' </summary>
    Private Shared Sub StartExercise(lesson As Integer, es As Integer)
        ' OpenLesson comes before esercx is written and Start comes after. The tests that use this
        ' helper read exercise es's card right after Start, so they rely on Start honouring the
        ' value set in between.
        TP.OpenLesson(lesson)
        esercx = es
        MainForm.inizio.PerformClick()
    End Sub

    ''' <summary>
    ''' Drags picture p with the left button by dx, dy pixels.
    ''' </summary>
    Private Shared Sub Drag(p As Control, dx As Integer, dy As Integer)
        ' Both events use the grab point 5, 5, and the release is offset from it by dx, dy. A
        ' picture that follows the pointer therefore ends dx, dy from where it began: a picture at
        ' 40, 60 dragged by 100, 20 ends at 140, 80.
        TP.MouseDown(p, , 5, 5)
        TP.MouseUp(p, , 5 + dx, 5 + dy)
    End Sub

    <Test>
    Public Sub Lesson10DeskIsMeasuredWithPencilsClickedThenDragged()
        TP.OpenLesson(10)
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("This is Luca's desk"))
        ' A wrong click costs two points in this lesson, giving 98. The right click that follows
        ' ends the first step, and the second Start leads to the desk card in tt(1), whose gap is
        ' shown as two dots.
        TP.Click(ct(2))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("98"))
        TP.Click(ct(1))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        MainForm.inizio.PerformClick()
        Assert.That(tt(1).Text, [Is].EqualTo("The desk is wide .. pencils."))
        ' Both coordinates are saved before the drag so that the checks can compare against left +
        ' 100 and top + 20 exactly.
        Dim left = pt(2).Left, top = pt(2).Top
        Drag(pt(2), 100, 20)
        Assert.That(pt(2).Left, [Is].EqualTo(left + 100))
        Assert.That(pt(2).Top, [Is].EqualTo(top + 20))
        ' The desk is not one of the pictures to drag.
        Dim desk = pt(1).Left
        Drag(pt(1), 100, 0)
        Assert.That(pt(1).Left, [Is].EqualTo(desk))
        ' A wrong digit costs two more points, from 98 to 96, and the gap goes back to two dots,
        ' so the card never keeps a wrong answer.
        TP.Type(tt(1), "6")
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("96"))
        Assert.That(tt(1).Text, [Is].EqualTo("The desk is wide .. pencils."))
        ' Only the right digit followed by vbCr fills the gap inside the sentence. It closes the
        ' exercise, and Start then reads Proceed.
        TP.Type(tt(1), "5" & vbCr)
        Assert.That(tt(1).Text, [Is].EqualTo("The desk is wide 5 pencils."))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Proceed"))
    End Sub

    <Test>
    Public Sub Lesson11CountingCardTakesTheNumberThenTheOperation()
        TP.OpenLesson(11)
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("How many leaves"))
        ' Before the count is given, only the first box is shown. The operation box appears only
        ' after Continue.
        Assert.That(t3_t(1).Visible, [Is].True)
        Assert.That(t3_t(2).Visible, [Is].False)
        ' A wrong count costs three points here (97), and the box is emptied. The operation box
        ' behaves differently: after a wrong answer it keeps its text.
        TP.Type(t3_t(1), "3")
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        Assert.That(t3_t(1).Text, [Is].EqualTo(""))
        TP.Type(t3_t(1), "13" & vbCr)
        Assert.That(t3_t(1).Text, [Is].EqualTo("13"))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        ' In these tests, Continue stays within the exercise and leads to its next step, while
        ' Proceed follows the last step of an exercise.
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Continue"))
        MainForm.inizio.PerformClick()
        Assert.That(t3_t(2).Visible, [Is].True)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Write in the white label"))
    End Sub

    <Test>
    Public Sub Lesson11OperationTakesEitherOrderOfTheAddendsAndNotAHalfOne()
        TP.OpenLesson(11)
        MainForm.inizio.PerformClick()
        TP.Type(t3_t(1), "13" & vbCr)
        MainForm.inizio.PerformClick()
        ' "6+7=1" is a half-written result and is judged Wrong, costing three points.
        TP.Type(t3_t(2), "6+7=1" & vbCr)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        ' Only "3" is typed here. The box kept "6+7=1", so together they read "6+7=13", with the
        ' addends in the opposite order to the "7+6=13" used in the full run below.
        TP.Type(t3_t(2), "3" & vbCr)
        Assert.That(t3_t(2).Text, [Is].EqualTo("6+7=13"))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Proceed"))
    End Sub

    ''' <summary>
    ''' The problem of lesson 7's exercise 3 comes right after exercise 2's: each shows its own text.
    ''' </summary>
    <Test>
    Public Sub Lesson7ProblemCardsShowTheirTextOneAfterTheOther()
        StartExercise(7, 2)
        ' Trim drops the blank lines around the text. The two sentences are joined by vbLf, the
        ' line break that a RichTextBox's Text uses.
        Assert.That(MainForm.rtb.Text.Trim(), [Is].EqualTo("Luca has 78 football stickers. He gives 24 of them to his cousin." &
                                                           vbLf & "How many football stickers is Luca left with?"))
        ' Clicking conta_es must move esercx from 2 to 3 and replace the card's text rather than
        ' add to it.
        TP.Click(MainForm.conta_es)
        Assert.That(esercx, [Is].EqualTo(3))
        Assert.That(MainForm.rtb.Text.Trim(), [Is].EqualTo("In a basket there are 15 apples. Grandma puts in 8 more apples." &
                                                           vbLf & "How many apples are there in the basket now?"))
    End Sub

    <Test>
    Public Sub Lesson11ProblemCardAndTheRightDiagram()
        StartExercise(11, 5)
        Assert.That(MainForm.rtb.Visible, [Is].True)
        Assert.That(MainForm.rtb.Text.Trim(), [Is].EqualTo("Marco has 12 marbles in his bag. His friend Luca gives him 5 more marbles." &
                                                           vbLf & "How many marbles does Marco have now?"))
        ' Two diagrams side by side at half their size.
        Assert.That(pt(2).Left, [Is].EqualTo(CInt(300 * rs)))
        ' Both expected values go through CInt, which rounds halves to even. For example, rs =
        ' 1.25 makes 50 * rs = 62.5, which becomes 62.
        Assert.That(pt(1).Width, [Is].EqualTo(CInt(50 * rs)))
        ' A press on pt(2) is the wrong diagram and costs three points. The press on pt(1) is
        ' Right, and the operation box t3_t(1) appears only after Start.
        TP.MouseDown(pt(2))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        TP.MouseDown(pt(1))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        MainForm.inizio.PerformClick()
        Assert.That(t3_t(1).Visible, [Is].True)
        ' The problem gives 12 first, but "5+12=17" is accepted, so this box also takes either
        ' order of the addends.
        TP.Type(t3_t(1), "5+12=17" & vbCr)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
    End Sub

    <Test>
    Public Sub AClickOnAPictureLyingOverTheRightOneCounts()
        StartExercise(11, 6)
        ' Once the screen is drawn, a picture lying over the right diagram's area stands for it.
        pt(2).Location = New Point(pt(1).Left + 10, pt(1).Top + 10)
        ' BringToFront puts pt(2) above pt(1), so the press lands on pt(2). The check expects that
        ' press to count for the right diagram beneath it.
        pt(2).BringToFront()
        TP.MouseDown(pt(2))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
    End Sub

    <Test>
    Public Sub Lesson11DoneToTheEndIsTheGrade()
        ' The grade file is removed first, so the read at the end sees only what this run writes.
        If IO.File.Exists("voti.txt") Then IO.File.Delete("voti.txt")
        TP.OpenLesson(11)
        MainForm.inizio.PerformClick()
        ' The answers come in pairs, a count and then its operation: 13 then 7+6=13, 15 then
        ' 8+7=15, and so on for four steps. Start after each answer moves on, leaving esercx at 5
        ' for the diagram loop.
        For Each answer In {"13", "7+6=13", "15", "8+7=15", "80", "50+30=80", "160", "100+60=160"}
            TP.Type(t3_t(ne), answer & vbCr)
            MainForm.inizio.PerformClick()
        Next
        ' Exercises 5 to 7 each take a press on the right diagram (pt(1), pt(1), then pt(2)) and
        ' then an operation. Choose(esercx - 4, ...) picks the operation: esercx = 6 gives index
        ' 2, "15+6=21".
        For Each diagram In {1, 1, 2}
            TP.MouseDown(pt(diagram))
            MainForm.inizio.PerformClick()
            TP.Type(t3_t(1), Choose(esercx - 4, "12+5=17", "15+6=21", "11+9=20") & vbCr)
            Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
            MainForm.inizio.PerformClick()
        Next
        ' After the last exercise Start reads End. Lesson n's grade sits at index n - 1 of
        ' voti.txt, so index 10 holds lesson 11's 100 for a run with no wrong answers.
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("End"))
        Assert.That(IO.File.ReadAllLines("voti.txt")(10), [Is].EqualTo("100"))
    End Sub

    <Test>
    Public Sub Lesson15CarTableIsReadIntoTheCards()
        TP.OpenLesson(15)
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("The IIIA teacher asked"))
        ' "9" typed without vbCr is already judged wrong, and it costs one point in this lesson
        ' (99).
        TP.Type(tt(1), "9")
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("99"))
        For Each box In {1, 2, 3, 4}
            ' Choose(box, ...) gives each card its answer by index; box 3, for example, takes
            ' "Fiat". Each answer ends with vbCr, and the check comes after the fourth.
            TP.Type(tt(box), Choose(box, "8", "5", "Fiat", "Alfa Romeo") & vbCr)
        Next
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Proceed"))
    End Sub

    <Test>
    Public Sub Lesson19TextOnTheCardAndTheUnitsOfLength()
        TP.OpenLesson(19)
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.rtb.Visible, [Is].True)
        Assert.That(MainForm.rtb.Text, Does.StartWith("To measure lengths we use the meter (m)"))
        ' A wrong letter costs three points in this lesson (97).
        TP.Type(tt(1), "d")
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        For Each box In {1, 2, 3}
            ' Each card takes a unit name: 1 meter, 2 decimeter, 3 centimeter.
            TP.Type(tt(box), Choose(box, "meter", "decimeter", "centimeter") & vbCr)
        Next
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Proceed"))
    End Sub

    <Test>
    Public Sub Lesson19SecondCardShowsItsOwnInstruction()
        TP.OpenLesson(19)
        ' As in StartExercise, esercx is written after OpenLesson and before Start, so Start opens
        ' exercise 6.
        esercx = 6
        MainForm.inizio.PerformClick()
        TP.Type(tt(1), "8" & vbCr)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        MainForm.inizio.PerformClick()
        ' The check is exact equality, so Start must replace the first card's instruction
        ' entirely.
        Assert.That(MainForm.porta_cons.Text, [Is].EqualTo("Measure the length of the candy and complete the second card."))
    End Sub

    <Test>
    Public Sub Lesson50KilometerTextAndItsCards()
        TP.OpenLesson(50)
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.rtb.Text, Does.StartWith("To measure long distances"))
        ' A wrong number costs one point in this lesson (99).
        TP.Type(tt(1), "2")
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("99"))
        For Each box In {1, 2, 3}
            ' The three cards take 10, 100 and 1000 in that order.
            TP.Type(tt(box), Choose(box, "10", "100", "1000") & vbCr)
        Next
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Proceed"))
    End Sub

    <Test>
    Public Sub Lesson19CardsAreOpenedOneAtATime()
        StartExercise(19, 4)
        ' Only tt(1) is enabled at first. A bare vbCr, an empty answer, counts as wrong and costs
        ' three points.
        Assert.That(tt(1).Enabled, [Is].True)
        Assert.That(tt(2).Enabled, [Is].False)
        TP.Type(tt(1), vbCr)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        ' The digit fills the gap inside the sentence. A right card is disabled, and only Start
        ' enables tt(2).
        TP.Type(tt(1), "5" & vbCr)
        Assert.That(tt(1).Text, [Is].EqualTo("The trumpet is 5 decimeters long."))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(tt(1).Enabled, [Is].False)
        MainForm.inizio.PerformClick()
        Assert.That(tt(2).Enabled, [Is].True)
        TP.Type(tt(2), "6" & vbCr)
        Assert.That(tt(2).Text, [Is].EqualTo("The clarinet is 6 decimeters long."))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
    End Sub

    <Test>
    Public Sub Lesson32TowerGrowsOneBrickATickAndIsCheckedOnEnter()
        TP.OpenLesson(32)
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("The two towers"))
        ' The right tower is pt(11) to pt(22), built upwards, with 6 bricks of 12.
        Assert.That(pt(12).Top, [Is].LessThan(pt(11).Top))
        ' With 6 bricks of 12 counted from pt(11), pt(16) is the top brick and pt(17) the first
        ' empty place.
        Assert.That(pt(16).Image, [Is].Not.Null)
        Assert.That(pt(17).Image, [Is].Null)
        ' Enter on ok with the tower still at 6 bricks is judged wrong (97).
        TP.KeyDown(MainForm.ok, Keys.Enter)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        ' Pressing pt(18) sets the height, but the bricks appear one per timer tick. The first
        ' tick fills only pt(17), and the second fills pt(18), making 8 bricks.
        TP.MouseDown(pt(18))
        TP.Tick(MainForm.timer)
        Assert.That(pt(17).Image, [Is].Not.Null)
        Assert.That(pt(18).Image, [Is].Null)
        TP.Tick(MainForm.timer)
        Assert.That(pt(18).Image, [Is].Not.Null)
        ' The check runs after both ticks, once the tower has reached pt(18).
        TP.KeyDown(MainForm.ok, Keys.Enter)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Continue"))
    End Sub

    <Test>
    Public Sub TowerIsLoweredByClickingABrickAndTheOtherTowerStays()
        TP.OpenLesson(32)
        MainForm.inizio.PerformClick()
        ' Answering the first item at pt(18) and pressing Start leads to the lowering item.
        TP.MouseDown(pt(18))
        TP.KeyDown(MainForm.ok, Keys.Enter)
        MainForm.inizio.PerformClick()
        ' Ten bricks on each tower: the right one must come down to 7.
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Lower the right tower"))
        ' After a press on pt(5) of the other tower, pt(10) is still filled after a tick, so that
        ' tower does not change.
        TP.MouseDown(pt(5))
        TP.Tick(MainForm.timer)
        Assert.That(pt(10).Image, [Is].Not.Null)
        ' The right tower holds pt(11) to pt(20). Pressing pt(18) empties it down to pt(17), one
        ' brick per tick: pt(20) first, then pt(19), then pt(18), so three ticks leave 7 bricks.
        TP.MouseDown(pt(18))
        TP.Tick(MainForm.timer)
        Assert.That(pt(20).Image, [Is].Null)
        Assert.That(pt(19).Image, [Is].Not.Null)
        TP.Tick(MainForm.timer)
        TP.Tick(MainForm.timer)
        Assert.That(pt(17).Image, [Is].Not.Null)
        Assert.That(pt(18).Image, [Is].Null)
        ' Clicking ok is accepted here, in place of the Enter key used in the previous test.
        MainForm.ok.PerformClick()
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
    End Sub
End Class
