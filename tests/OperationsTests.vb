Imports System.Reflection
Imports TP = MathExercises.TestProgram

''' <summary>
''' Problems and operations in columns (lessons 6, 7, 16, 17, 26, 27, 56 and 12, 36, 37, 42, 46,
''' 47, 54, 57): the white card of the operation, the squared grid and the answer card.
''' </summary>
<TestFixture>
Public Class OperationsTests
    ''' <summary>
    ''' Unlike the other helpers this one leaves esercx as it is, so tests that need a later
    ''' exercise set esercx themselves between OpenLesson and the click.
    ''' </summary>
    Private Shared Sub StartLesson(n As Integer)
        TP.OpenLesson(n)
        MainForm.inizio.PerformClick()
    End Sub

    ''' <summary>
    ''' 'Continue' (or 'Proceed'), pressed as many times as asked.
    ''' </summary>
    Private Shared Sub GoOn(Optional times As Integer = 1)
        ' Continue, Proceed and End are captions of the same button inizio, so GoOn presses inizio
        ' whatever it reads.
        For i = 1 To times
            MainForm.inizio.PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' Types the text in the control, then Enter.
    ''' </summary>
    Private Shared Sub Enter(c As Control, text As String)
        ' vbCr stands for the Enter key at the end of the typed text.
        TP.Type(c, text & vbCr)
    End Sub

    ''' <summary>
    ''' The keys of the grid: they go to the box that holds the focus while the grid waits.
    ''' </summary>
    Private Shared Sub Grid(text As String)
        TP.Type(MainForm.t, text)
    End Sub

    ''' <summary>
    ''' A click on one of the frame's labels (Exact, the exercise counter).
    ''' </summary>
    Private Shared Sub ClickLabel(c As Control)
        ' OnClick is protected, so it is reached by reflection on the instance. This raises the
        ' label's Click event with no mouse event involved.
        c.GetType().GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    Private Shared Function Points() As Integer
        ' CInt throws if punti ever holds something that is not a number.
        Return CInt(MainForm.punti.Text)
    End Function

    ''' <summary>
    ''' The square at column c and row r of a grid cols squares wide.
    ''' </summary>
    Private Shared Function Square(c As Integer, r As Integer, cols As Integer) As Label
        ' Squares are numbered row by row from 1, so Square(3, 4, 5) is op_t((4 - 1) * 5 + 3) =
        ' op_t(18).
        Return op_t((r - 1) * cols + c)
    End Function

    Private Shared Sub AssertRight()
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        ' Any of the three captions is accepted, because a right answer on the last step shows End
        ' instead of Continue or Proceed.
        Assert.That(MainForm.inizio.Text, [Is].AnyOf("Continue", "Proceed", "End"))
    End Sub

    Private Shared Sub AssertWrong(before As Integer)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        ' Checks only that points fell below before, not by how much.
        Assert.That(Points(), [Is].LessThan(before))
    End Sub

    <Test>
    Public Sub Lesson6CardTakesTheOperationWithoutSpaces()
        StartLesson(6)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Solve this problem in one step"))
        GoOn()
        ' 12 + 24 is wanted; the subtraction is refused and stays on the card.
        Enter(t2_t(1), "24-12")
        AssertWrong(100)
        Assert.That(t2_t(1).Text, [Is].EqualTo("24-12"))
        ' The backspace mends the card; the spaces do not count.
        Enter(t2_t(1), New String(ChrW(8), 3) & "+ 12")
        Assert.That(t2_t(1).Text, [Is].EqualTo("24+ 12"))
        AssertRight()
        Assert.That(Points(), [Is].EqualTo(97))
    End Sub

    <Test>
    Public Sub Lesson6ToTheEndStartsEachProblemOnAnEmptyScreenAndKeepsTheGrade()
        StartLesson(6)
        GoOn()
        Enter(t2_t(1), "12+24")
        GoOn()
        ' The grid takes the result from the units: 12 + 24 = 36 is typed "63".
        Grid("63" & vbCr)
        GoOn()
        Enter(tt(1), "36")
        Assert.That(tt(1).Text, [Is].EqualTo("There are 36 candies in the jar in total."))
        ' Two presses lead past the answer to the second problem.
        GoOn(2)
        ' The second problem: its card is the first again, the grid is gone.
        Assert.That(esercx, [Is].EqualTo(2))
        Assert.That(t2_t(1).Visible And t2_t(1).Text = "", [Is].True)
        Assert.That(op_t(1).Visible, [Is].False)
        GoOn()
        ' 25 - 12 = 13, typed on the grid below as "31".
        Enter(t2_t(1), "25-12=")
        GoOn()
        Grid("31" & vbCr)
        GoOn()
        Enter(tt(1), "13")
        Assert.That(tt(1).Text, Does.Contain("Matteo has 13 candies left."))
        GoOn()
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("End"))
        Assert.That(IO.File.ReadAllLines("voti.txt")(5), [Is].EqualTo("100"))
    End Sub

    <Test>
    Public Sub Lesson7GridRefusesAWrongDigitAndAnEarlyEnter()
        StartLesson(7)
        GoOn()
        Enter(t2_t(1), "37+25")
        GoOn()
        Assert.That(MainForm.t_spieg.Text, [Is].EqualTo(prep_testo.spieg_operaz))
        ' The first addend sits on row 2, in columns 2 and 3 of the 5-wide grid.
        Assert.That(Square(2, 2, 5).Text & Square(3, 2, 5).Text, [Is].EqualTo("37"))
        ' 7 + 5 = 12: the units square of the result takes 2, not 3.
        Grid("3")
        AssertWrong(100)
        Assert.That(Square(3, 4, 5).Text, [Is].Empty)
        ' The 2 is taken into the units square, but Enter before the tens is one more mistake:
        ' 100, then 99, then 98.
        Grid("2" & vbCr)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(Points(), [Is].EqualTo(98))
        Assert.That(Square(3, 4, 5).Text, [Is].EqualTo("2"))
        Grid("6" & vbCr)
        AssertRight()
        Assert.That(Square(2, 4, 5).Text, [Is].EqualTo("6"))
    End Sub

    <Test>
    Public Sub Lesson16EmptyCardIsWrongAndEitherOrderOfTheAdditionIsRight()
        StartLesson(16)
        GoOn()
        ' An empty card counts as a wrong answer.
        Enter(t2_t(1), "")
        AssertWrong(100)
        Enter(t2_t(1), "27+35")
        AssertRight()
        GoOn()
        Grid("26" & vbCr)
        AssertRight()
    End Sub

    <Test>
    Public Sub Lesson17LeavesTheUselessDataOutOfTheOperation()
        StartLesson(17)
        GoOn()
        ' The data table belongs to another check: 'Exact' passes it.
        ClickLabel(MainForm.esatto)
        Dim before = Points()
        Enter(t2_t(1), "27+35")
        AssertWrong(before)
        ' Two backspaces leave "27+", giving "27+14=".
        Enter(t2_t(1), New String(ChrW(8), 2) & "14=")
        AssertRight()
        GoOn()
        ' 27 + 14 = 41, typed units first as "14".
        Grid("14" & vbCr)
        AssertRight()
    End Sub

    <Test>
    Public Sub Lesson26GridStartsFromTheUnits()
        StartLesson(26)
        GoOn()
        Enter(t2_t(1), "18+24")
        AssertRight()
        GoOn()
        Grid("4")
        AssertWrong(100)
        ' 18 + 24 = 42: the units digit 2 comes first, so the leading 4 is refused.
        Grid("24" & vbCr)
        AssertRight()
    End Sub

    <Test>
    Public Sub Lesson27SecondOperationGoesOnTheSecondCard()
        StartLesson(27)
        GoOn()
        Enter(t2_t(1), "7+12=19")
        AssertRight()
        GoOn()
        Enter(t2_t(2), "19-5=15")
        AssertWrong(100)
        ' One backspace turns "19-5=15" into "19-5=14". The first card is still checked below.
        Enter(t2_t(2), ChrW(8) & "4")
        AssertRight()
        Assert.That(t2_t(1).Text, [Is].EqualTo("7+12=19"))
        GoOn()
        ' A single key is judged without Enter: 2 cannot begin 19.
        TP.Type(tt(1), "2")
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Enter(tt(1), "19")
        AssertRight()
        Assert.That(tt(1).Text, Does.Contain("Luca bought in total 19 candies."))
    End Sub

    <Test>
    Public Sub Lesson56MoneyProblemKeepsTheAnswersOfTheFirstStep()
        StartLesson(56)
        GoOn()
        Enter(t2_t(1), "160-125")
        AssertWrong(100)
        ' Four backspaces remove "-125" and leave "160". 160 + 125 = 285, typed "582".
        Enter(t2_t(1), New String(ChrW(8), 4) & "+125=")
        AssertRight()
        GoOn()
        Grid("582" & vbCr)
        AssertRight()
    End Sub

    <Test>
    Public Sub Lesson56FourDigitSubtractionIsWrittenWholeOnTheGrid()
        TP.OpenLesson(56)
        esercx = 2
        MainForm.inizio.PerformClick()
        GoOn()
        Enter(t2_t(1), "3800+2450")
        GoOn()
        ' 3800 + 2450 = 6250 is typed "0526". Then 9000 - 6250 = 2750 is written whole, with the
        ' result again from the units: "0572".
        Grid("0526" & vbCr)
        GoOn()
        Enter(t2_t(2), "9000-6250")
        GoOn()
        Grid("9000-6250=0572" & vbCr)
        AssertRight()
        ' The sign and the equals sign are written like the digits, and the line runs under them.
        Assert.That(Square(6, 2, 7).ForeColor, [Is].EqualTo(Square(2, 2, 7).ForeColor))
        Assert.That(Square(6, 3, 7).ForeColor, [Is].EqualTo(Square(2, 3, 7).ForeColor))
        Assert.That(lin_t(1).Right, [Is].EqualTo(Square(6, 3, 7).Right))
    End Sub

    <Test>
    Public Sub Lesson12SecondCheckEmptiesTheWrongSquares()
        TP.OpenLesson(12)
        ' Exercise 9: the addition written again with the addends swapped.
        esercx = 9
        MainForm.inizio.PerformClick()
        ' 32 + 46 = 78. The wrong tens digit 8 is emptied, the right units 8 stays, and the cursor
        ' moves back to the emptied square.
        Grid("46+32=88" & vbCr)
        AssertWrong(100)
        Assert.That(Square(3, 4, 5).Text, [Is].EqualTo("8"))
        Assert.That(Square(2, 4, 5).Text, [Is].Empty)
        Assert.That(MainForm.curs.Left, [Is].EqualTo(Square(2, 4, 5).Left))
        Grid("7" & vbCr)
        AssertRight()
    End Sub

    <Test>
    Public Sub Lesson36AnswerCardRefusesAWrongKey()
        StartLesson(36)
        GoOn()
        Enter(t2_t(1), "15-10=5")
        AssertRight()
        GoOn()
        Dim card = tt(1).Text
        TP.Type(tt(1), "6")
        AssertWrong(100)
        ' The refused 6 is not added to the card.
        Assert.That(tt(1).Text, [Is].EqualTo(card))
        Enter(tt(1), "5")
        AssertRight()
        Assert.That(tt(1).Text, Does.Contain("Paolo must get 5 toy cars."))
    End Sub

    <Test>
    Public Sub Lesson36WholeOperationOnTheGridThenTheAnswerCardByNumber()
        TP.OpenLesson(36)
        ' Exercise 5: 58 + 34, written whole on the empty grid.
        esercx = 5
        MainForm.inizio.PerformClick()
        GoOn()
        Enter(t2_t(1), "58+34")
        GoOn()
        ' 58 + 34 = 92 is typed "29" after the equals sign; row 2 shows the first addend and the
        ' sign together.
        Grid("58+34=29" & vbCr)
        AssertRight()
        Assert.That(Square(2, 2, 5).Text & Square(3, 2, 5).Text & Square(4, 2, 5).Text, [Is].EqualTo("58+"))
        GoOn()
        ' The 3 is refused; the 9 stays, and the 2 completes it.
        Enter(tt(1), "93")
        AssertWrong(100)
        Enter(tt(1), "2")
        AssertRight()
        Assert.That(tt(1).Text, Does.Contain("In total there are 92 flowers."))
    End Sub

    <Test>
    Public Sub Lesson37ResultLineAndDashHintComeOnTheWay()
        TP.OpenLesson(37)
        esercx = 3
        MainForm.inizio.PerformClick()
        GoOn()
        Enter(t2_t(1), "147-121")
        GoOn()
        Assert.That(lin_t(1).Visible, [Is].False)
        ' The result line appears only once the equals sign has been typed.
        Grid("147-121=")
        Assert.That(lin_t(1).Visible, [Is].True)
        Grid("62")
        Assert.That(MainForm.porta_cons.Text, [Is].EqualTo("Put a dash '-'"))
        ' 147 - 121 = 26 has no hundreds, so that square wants a dash; a 0 there is wrong.
        Grid("0" & vbCr)
        AssertWrong(100)
        Grid("-" & vbCr)
        AssertRight()
        GoOn()
        Enter(tt(1), "26")
        Assert.That(tt(1).Text, Does.Contain("Luca is taller by 26 cm."))
    End Sub

    <Test>
    Public Sub Lesson42ExchangeIsWrittenAboveAndTheBackspaceTakesBack()
        StartLesson(42)
        ' 726 - 275: 1, then 12 - 7 = 5, then the 7 exchanged is written 6 above it, then 4.
        Grid("157" & vbCr)
        AssertWrong(100)
        ' The backspace takes the 7 back; the 6 is the exchanged 7 and goes to row 1, column 2,
        ' above it.
        Grid(ChrW(8) & "64")
        Assert.That(Square(2, 1, 6).Text, [Is].EqualTo("6"))
        Grid(vbCr)
        AssertRight()
        Assert.That(Square(2, 4, 6).Text & Square(3, 4, 6).Text & Square(4, 4, 6).Text, [Is].EqualTo("451"))
    End Sub

    <Test>
    Public Sub Lesson41GridOfExercise3HasEveryDigitFitInItsSquare()
        StartLesson(41)
        ' Two clicks on the counter move from exercise 1 to exercise 3.
        TP.Click(MainForm.conta_es)
        TP.Click(MainForm.conta_es)
        Assert.That(Square(2, 2, 5).Text & Square(3, 2, 5).Text & Square(4, 2, 5).Text, [Is].EqualTo("53-"))
        ' Mono draws no text whose line is taller than the square within its border; the empty
        ' squares wait for a typed digit.
        For i = 1 To 25
            Using g = op_t(i).CreateGraphics()
                ' Each square of the 5 x 5 grid is measured at its width less the 2-pixel border,
                ' with an empty square measured as "0".
                Dim alta = g.MeasureString(If(op_t(i).Text = "", "0", op_t(i).Text), op_t(i).Font, op_t(i).Width - 2).Height
                Assert.That(alta, [Is].LessThanOrEqualTo(op_t(i).Height - 2), "square " & i)
            End Using
        Next
    End Sub

    <Test>
    Public Sub Lesson46AnswerCardNeedsTheWholeNumberBeforeEnter()
        StartLesson(46)
        GoOn()
        Enter(t2_t(1), "20-13=8")
        AssertWrong(100)
        ' 20 - 13 = 7: one backspace replaces the 8.
        Enter(t2_t(1), ChrW(8) & "7")
        AssertRight()
        GoOn()
        Dim before = Points()
        Enter(tt(1), "")
        AssertWrong(before)
        Enter(tt(1), "7")
        AssertRight()
        Assert.That(tt(1).Text, Does.Contain("Luca gets back 7 euros."))
    End Sub

    <Test>
    Public Sub Lesson47TwoOperationsOnTwoCards()
        StartLesson(47)
        GoOn()
        Enter(t2_t(1), "3+4=7")
        AssertRight()
        GoOn()
        Enter(t2_t(2), "12-5=7")
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        ' Three backspaces leave "12-", giving "12-7=5".
        Enter(t2_t(2), New String(ChrW(8), 3) & "7=5")
        AssertRight()
    End Sub

    <Test>
    Public Sub Lesson54StrokesOfTheDoubleExchangeAppearInTurn()
        StartLesson(54)
        GoOn()
        ' The strokes of the double exchange appear one at a time: the second after the 8, the
        ' third after the 9.
        Assert.That(lin_t(1).Visible And Not lin_t(2).Visible And Not lin_t(3).Visible, [Is].True)
        Grid("8")
        Assert.That(lin_t(2).Visible And Not lin_t(3).Visible, [Is].True)
        Grid("9")
        Assert.That(lin_t(3).Visible, [Is].True)
        Grid("271" & vbCr)
        AssertWrong(100)
        Grid("1" & vbCr)
        AssertRight()
    End Sub

    <Test>
    Public Sub Lesson57DistanceProblemOnTheGrid()
        StartLesson(57)
        GoOn()
        ' 114 + 37 = 151 is wanted. As 151 reads the same both ways, the grid entry below is
        ' unaffected by the units-first order.
        Enter(t2_t(1), "114-37")
        AssertWrong(100)
        Enter(t2_t(1), New String(ChrW(8), 3) & "+37")
        AssertRight()
        GoOn()
        Grid("151" & vbCr)
        AssertRight()
    End Sub
End Class
