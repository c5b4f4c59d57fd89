Imports TP = MathExercises.TestProgram

''' <summary>
''' Tables to fill in and answers chosen with buttons: lessons 3, 13, 22, 23, 34, 51 and 55.
''' </summary>
<TestFixture>
Public Class TablesTests
    ' The cells to fill of the 5 x 5 counting tables of lessons 3 and 51: not the example row, not
    ' the first column.
    Private Shared ReadOnly Righe As Integer() = {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}

    ''' <summary>
    ''' OpenLesson returns to the menu and opens the lesson's frame, and the click on inizio then
    ''' starts its first exercise, so every test begins from the same state.
    ''' </summary>
    Private Shared Sub StartLesson(n As Integer)
        TP.OpenLesson(n)
        MainForm.inizio.PerformClick()
    End Sub

    ''' <summary>
    ''' Types each answer in its box and presses Enter, as the child does.
    ''' </summary>
    Private Shared Sub Fill(boxes As Object, cells As Integer(), answers As String())
        ' Each answer is paired with the cell at the same index, so answers must be at least as
        ' long as cells. The trailing vbCr is Enter, which confirms the box before the next one
        ' can take keys. boxes is Object so that both tt and t4_t can be indexed late-bound.
        For i = 0 To cells.Length - 1
            TP.Type(boxes(cells(i)), answers(i) & vbCr)
        Next
    End Sub

    ''' <summary>
    ''' points is the score text expected after the mistake, and it varies by lesson: 99 in lesson 3
    ''' but 98 for a first wrong click in lesson 55.
    ''' </summary>
    Private Shared Sub AssertWrong(points As String)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo(points))
    End Sub

    <Test>
    Public Sub Lesson3CountingOnByOneAcceptsTheRowsAndRefusesAWrongDigit()
        StartLesson(3)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Complete the rows by always adding 1"))
        Assert.That(MainForm.t_spieg.Text, [Is].EqualTo(prep_testo.spieg_scrivi))
        ' tt(6) is the first column of the second row, so the row to fill counts on from 25.
        Assert.That(tt(6).Text, [Is].EqualTo("25"))
        ' Only "2" is kept, as the start of 26. The "5" is refused and costs one point, so the
        ' first answer given to Fill below is just "6", which completes "26".
        TP.Type(tt(7), "25")
        Assert.That(tt(7).Text, [Is].EqualTo("2"))
        AssertWrong("99")
        Fill(tt, Righe, {"6", "27", "28", "29", "39", "40", "41", "42", "99", "100", "101", "102", "200", "201", "202", "203"})
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Proceed"))
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Complete the rows by always subtracting 1"))
        ' After Proceed the table is reloaded for the subtraction exercise, and the boxes to fill
        ' start empty again.
        Assert.That({tt(1).Text, tt(6).Text, tt(7).Text}, [Is].EqualTo({"23", "203", ""}))
    End Sub

    <Test>
    Public Sub Lesson13AssociativePropertyTableThenTheRightButton()
        StartLesson(13)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Put the result of the operations in the left column"))
        ' A box given a plain number shows it appended to its expression, as the next assertion
        ' checks with tt(3): typing "14" there shows "7+4+3=14".
        Fill(tt, {3, 4, 5, 6, 7, 8, 9, 10}, {"14", "14", "13", "10+3=13", "19", "15+4=19", "20", "17+3=20"})
        Assert.That({tt(3).Text, tt(6).Text}, [Is].EqualTo({"7+4+3=14", "10+3=13"}))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Continue"))
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Are the results in the left column different"))
        ' The table stays visible under the Yes/No buttons, so the child can compare the results.
        Assert.That({ct(1).Text, ct(2).Text, tt(3).Visible}, [Is].EqualTo({"Sì", "No", True}))
        TP.Click(ct(1))
        AssertWrong("97")
        TP.Click(ct(2))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Proceed"))
    End Sub

    <Test>
    Public Sub Lesson22PlaceValueCardsTakeLettersAndEnter()
        StartLesson(22)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Break down the following numbers"))
        Assert.That({l1_t(2).Text, t4_t(1).Text, t4_t(6).Visible, t4_t(4).Visible}, [Is].EqualTo({"3 3 3", "1H", True, False}))
        ' A lowercase letter is written in uppercase.
        TP.Type(t4_t(6), "3h")
        Assert.That(t4_t(6).Text, [Is].EqualTo("3H"))
        TP.Type(t4_t(6), "4")
        AssertWrong("99")
        ' The refused "4" left "3H" unchanged, so Enter alone confirms it.
        TP.Type(t4_t(6), vbCr)
        Fill(t4_t, {7, 8, 11, 12, 13, 14, 15, 18, 19, 20, 23, 24, 25, 26, 27, 30, 31, 32, 35, 36},
             {"3T", "3O", "5T", "4O", "4H", "0T", "6O", "2H", "3T", "0O", "6T", "3O", "2H", "4T", "4O", "8H", "0T", "0O", "6T", "0O"})
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        MainForm.inizio.PerformClick()
        Assert.That({l1_t(1).Text, t4_t(1).Text, t4_t(6).Text}, [Is].EqualTo({"1 3 4", "100", ""}))
    End Sub

    <Test>
    Public Sub Lesson23TheMissingTermGoesInThePlaceOfTheDots()
        StartLesson(23)
        Assert.That(lt(1).Text, [Is].EqualTo("Find the sum"))
        ' The dots mark where the missing term goes. tt(1) must be answered first, because keys
        ' reach only the box being filled.
        Assert.That(tt(2).Text, [Is].EqualTo(" 5+..=5"))
        TP.Type(tt(1), "11" & vbCr)
        ' A wrong digit leaves the dots in place instead of replacing them.
        TP.Type(tt(2), "5")
        Assert.That(tt(2).Text, [Is].EqualTo(" 5+..=5"))
        AssertWrong("99")
        TP.Type(tt(2), "0")
        Assert.That(tt(2).Text, [Is].EqualTo(" 5+0=5"))
        TP.Type(tt(2), vbCr)
        Fill(tt, {3, 4, 5, 6, 7, 8, 9}, {"2", "8", "2", "1", "17", "2", "1"})
        Assert.That(tt(3).Text, [Is].EqualTo(" 2+4=6"))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("After thinking carefully"))
        ' Several statements are true here. A wrong click costs a point, and val reads Right only
        ' after all four true ones (1, 2, 4, 6) are clicked.
        TP.Click(ct(3))
        AssertWrong("98")
        For Each k In {1, 2, 4, 6}
            TP.Click(ct(k))
        Next
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
    End Sub

    <Test>
    Public Sub Lesson34SubtractionsTakeTheLetterNWhereTheyCannotBeDone()
        StartLesson(34)
        ' tt(3) already shows its answer n, so it is left out of the cells passed to Fill.
        Assert.That(tt(3).Text, [Is].EqualTo("7-8=n"))
        Fill(tt, {1, 2, 4, 5, 6}, {"2", "1", "0", "7", "0"})
        TP.Type(tt(7), "1")
        AssertWrong("98")
        ' The letter is taken in either case and written as the answer has it.
        TP.Type(tt(7), "N")
        Assert.That(tt(7).Text, [Is].EqualTo("12-13=n"))
        TP.Type(tt(7), vbCr)
        Fill(tt, {8, 9, 10, 11, 12}, {"n", "0", "15", "n", "0"})
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, [Is].EqualTo("Click on the statements that are true."))
    End Sub

    <Test>
    Public Sub Lesson51CountingPastAThousandRefusesAnEmptyBox()
        StartLesson(51)
        ' tt(16) starts the fourth row, so that row's answers run 5999 to 6002.
        Assert.That(tt(16).Text, [Is].EqualTo("5998"))
        ' Enter on an empty box counts as a wrong answer.
        TP.Type(tt(7), vbCr)
        AssertWrong("99")
        Fill(tt, Righe, {"200", "201", "202", "203", "998", "999", "1000", "1001", "5999", "6000", "6001", "6002", "100", "101", "102", "103"})
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        ' tt(25) is the last cell, and it is coloured once its row is right.
        Assert.That(tt(25).BackColor, [Is].EqualTo(Color.GreenYellow))
    End Sub

    <Test>
    Public Sub Lesson55AndOrAnswersAreYesOrNoPairs()
        StartLesson(55)
        Assert.That(l1_t(2).Text, Does.Contain("Rome AND to Paris"))
        TP.Click(ct(1))
        AssertWrong("98")
        ' Answering a pair disables its other button, so it cannot be clicked again.
        TP.Click(ct(2))
        ' The pair is answered: its Yes is closed.
        Assert.That({ct(1).Enabled, ct(2).BackColor}, [Is].EqualTo({False, Color.GreenYellow}))
        For Each k In {4, 5, 7, 9}
            TP.Click(ct(k))
        Next
        ' The answers clicked so far are not yet enough for the exercise to be marked Right.
        Assert.That(MainForm.val.Text, [Is].Not.EqualTo("Right"))
        TP.Click(ct(11))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
    End Sub

    ''' <summary>
    ''' A key typed in a box other than the one being filled is not written and costs nothing.
    ''' </summary>
    <Test>
    Public Sub KeysGoOnlyToTheBoxBeingFilled()
        StartLesson(3)
        ' tt(7) has not been answered yet, so tt(8) takes no key and the score stays at 100.
        TP.Type(tt(8), "2")
        Assert.That(tt(8).Text, [Is].EqualTo(""))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("100"))
        TP.Type(tt(7), "26" & vbCr)
        TP.Type(tt(8), "27")
        Assert.That({tt(7).Text, tt(8).Text}, [Is].EqualTo({"26", "27"}))
    End Sub

    ''' <summary>
    ''' The right buttons are counted from the first of the buttons placed last, even when earlier
    ''' buttons of the same exercise are still in their slots.
    ''' </summary>
    <Test>
    Public Sub AnswersCountFromTheButtonsPlacedLast()
        TP.OpenLesson(13)
        ' esercx is set before inizio is clicked, so the lesson starts at exercise 2.
        esercx = 2
        MainForm.inizio.PerformClick()
        Fill(tt, {3, 4, 5, 6, 7, 8, 9, 10}, {"14", "14", "13", "8+5=13", "19", "12+7=19", "20", "12+8=20"})
        MainForm.inizio.PerformClick()
        TP.Click(ct(2))
        MainForm.inizio.PerformClick()
        ' New buttons are placed while the earlier ones keep their slots. ct(3) is the first of
        ' those placed last, and it is the right answer.
        Assert.That(ct(3).Text, Does.StartWith("Instead of two addends, I can write"))
        TP.Click(ct(4))
        AssertWrong("97")
        TP.Click(ct(3))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
    End Sub

    ''' <summary>
    ''' At the end of the last exercise the score is the lesson's grade in voti.txt.
    ''' </summary>
    <Test>
    Public Sub TheLastAnswerWritesTheGrade()
        StartLesson(55)
        For e = 1 To 3
            ' Only the first exercise gets the wrong click, so the final score 98 matches one
            ' mistake, as in the lesson 55 test.
            If e = 1 Then TP.Click(ct(1))
            For Each k In {2, 4, 5, 7, 9, 11}
                TP.Click(ct(k))
            Next
            If e < 3 Then MainForm.inizio.PerformClick()
        Next
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("End"))
        ' Index 54 of the zero-based lines is lesson 55's line. voti.txt is deleted at set-up, so
        ' the file holds only this run's grades.
        Assert.That(IO.File.ReadAllLines("voti.txt")(54), [Is].EqualTo("98"))
    End Sub
End Class
