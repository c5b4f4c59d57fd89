Imports TP = MathExercises.TestProgram

''' <summary>
''' The exercise frame and the speed-table lessons (8, 18, 28, 38, 48, 58).
''' </summary>
<TestFixture>
Public Class FrameTests
    ''' <summary>
    ''' Opens the lesson and presses Start: the first table is on the screen.
    ''' </summary>
    Private Shared Sub StartLesson(n As Integer)
        TP.OpenLesson(n)
        MainForm.inizio.PerformClick()
    End Sub

    ''' <summary>
    ''' The rows of the table on the screen, "6x4=" and so on, worked out as the child does.
    ''' </summary>
    Private Shared Function Results() As String()
        Dim r As New List(Of String)
        For i = 1 To 10
            Dim f = Split(Replace(tt(i).Text, "=", ""), "x")
            r.Add(CStr(CInt(f(0)) * CInt(f(1))))
        Next
        Return r.ToArray()
    End Function

    Private Shared Sub TypeTable()
        Dim r = Results()
        For i = 0 To 9
            TP.Type(tt(i + 1), r(i))
        Next
    End Sub

    <TestCase(8, "Do the 6 times table within 50 seconds")>
    <TestCase(18, "")>
    <TestCase(28, "")>
    <TestCase(38, "")>
    <TestCase(48, "Complete the skipped 8 times table within 75 seconds")>
    <TestCase(58, "")>
    Public Sub SpeedTableAcceptsARightRowAndRefusesAWrongDigit(lesson As Integer, instruction As String)
        StartLesson(lesson)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith(instruction))
        Assert.That(MainForm.t_spieg.Text, [Is].EqualTo(prep_testo.spieg_cal_vel))
        Dim first = tt(1).Text
        Dim right = Results()(0)
        TP.Type(tt(1), right)
        Assert.That(tt(1).Text, [Is].EqualTo(first & right))
        Assert.That(tt(1).BackColor, [Is].EqualTo(Color.GreenYellow))
        Dim second = tt(2).Text
        Dim wrong = CStr((CInt(Results()(1)(0).ToString()) + 1) Mod 10)
        TP.Type(tt(2), wrong)
        Assert.That(tt(2).Text, [Is].EqualTo(second))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(CInt(MainForm.punti.Text), [Is].LessThan(100))
    End Sub

    <Test>
    Public Sub ScreenKeypadTypesTheDigitItShows()
        StartLesson(8)
        ' The keypad's keys are ct(1) to ct(10), the digits 0 to 9: 6 x 1 = 6.
        TP.Click(ct(7))
        Assert.That(tt(1).Text, [Is].EqualTo("6x1=6"))
    End Sub

    <Test>
    Public Sub TimeRunningOutIsAnErrorAndTheTableStartsAgain()
        StartLesson(8)
        TP.Type(tt(1), "6")
        GetType(attiva).GetField("avvio_vel", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Now.AddSeconds(-51))
        TP.Tick(MainForm.timer)
        Assert.That(MainForm.punti.Text, [Is].EqualTo("95"))
        Assert.That(tt(1).Text, [Is].EqualTo("6x1="))
        TP.Type(tt(1), "6")
        Assert.That(tt(1).Text, [Is].EqualTo("6x1=6"))
    End Sub

    <Test>
    Public Sub AFinishedTableWaitsForContinueOrEnterThenShowsTheNext()
        StartLesson(8)
        TypeTable()
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Continue"))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        ' Enter on the focused button presses it.
        TP.KeyDown(MainForm.inizio, Keys.Enter)
        Assert.That(ne, [Is].EqualTo(2))
        Assert.That(MainForm.porta_cons.Text, [Is].EqualTo("Now try it in 40 seconds."))
        Assert.That(tt(1).Text, [Is].EqualTo("6x1="))
    End Sub

    ''' <summary>
    ''' While an item is answered the button is empty and shut; when it is done it says Continue.
    ''' </summary>
    <Test>
    Public Sub TheButtonIsShutWhileAnItemIsAnswered()
        StartLesson(8)
        Assert.That(MainForm.inizio.Text, [Is].EqualTo(""))
        Assert.That(MainForm.inizio.Enabled, [Is].False)
        TypeTable()
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Continue"))
        Assert.That(MainForm.inizio.Enabled, [Is].True)
        MainForm.inizio.PerformClick()
        Assert.That(ne, [Is].EqualTo(2))
        Assert.That(MainForm.inizio.Enabled, [Is].False)
    End Sub

    <Test>
    Public Sub ExactMovesToTheNextItemForFivePoints()
        StartLesson(8)
        TP.Click(MainForm.esatto)
        Assert.That(MainForm.punti.Text, [Is].EqualTo("95"))
        Assert.That(ne, [Is].EqualTo(2))
        Assert.That(MainForm.porta_cons.Text, [Is].EqualTo("Now try it in 40 seconds."))
    End Sub

    <Test>
    Public Sub CounterSkipsToTheNextExerciseForTwentyPoints()
        StartLesson(8)
        TP.Click(MainForm.conta_es)
        Assert.That(MainForm.punti.Text, [Is].EqualTo("80"))
        Assert.That(esercx, [Is].EqualTo(2))
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Do the 7 times table"))
    End Sub

    <Test>
    Public Sub ReturnGoesBackToTheLessonScreen()
        StartLesson(8)
        MainForm.rit.PerformClick()
        Assert.That(n_intervento, [Is].EqualTo(0))
        Assert.That(ct(1).Text, [Is].EqualTo("Exercise"))
        Assert.That(MainForm.inizio.Visible, [Is].False)
    End Sub

    ''' <summary>
    ''' Return gives the reused controls back: lesson 45's dark-red bordered cards do not colour
    ''' the lesson screen's picture, and a grid left in the middle takes its cursor with it.
    ''' </summary>
    <Test>
    Public Sub ReturnTakesTheLessonsLookAndCursorAway()
        TP.OpenLesson(45)
        MainForm.inizio.PerformClick()
        MainForm.ok.PerformClick()
        Assert.That(pt(1).BackColor, [Is].EqualTo(Color.DarkRed))
        MainForm.rit.PerformClick()
        Assert.That(pt(1).Visible, [Is].True)
        Assert.That(pt(1).BackColor, [Is].EqualTo(MainForm.BackColor))
        Assert.That(pt(1).BorderStyle, [Is].EqualTo(BorderStyle.None))
        TP.OpenLesson(12)
        esercx = 9
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.curs.Visible, [Is].True)
        MainForm.rit.PerformClick()
        Assert.That(MainForm.curs.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub TheScoreAtTheEndIsTheLessonsGrade()
        ' A grade file shorter than the 60 lessons keeps its lines.
        IO.File.WriteAllLines("voti.txt", {"90"})
        StartLesson(8)
        For items = 1 To 6
            TypeTable()
            If MainForm.inizio.Text = "End" Then Exit For
            MainForm.inizio.PerformClick()
        Next
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("End"))
        Assert.That(IO.File.ReadAllLines("voti.txt")(7), [Is].EqualTo("100"))
        Assert.That(IO.File.ReadAllLines("voti.txt")(0), [Is].EqualTo("90"))
        ' The closing message stands once, after the instruction.
        Assert.That(MainForm.porta_cons.Text, Does.EndWith(" The exercise is finished, press the 'Return' button."))
        Assert.That(Split(MainForm.porta_cons.Text, "The exercise is finished").Length, [Is].EqualTo(2))
    End Sub
End Class
