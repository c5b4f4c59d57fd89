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
    ''' Types the results of the table's rows, one row after the other, as the child does.
    ''' </summary>
    Private Shared Sub TypeTable(results As String())
        For r = 0 To results.Length - 1
            TP.Type(tt(r + 1), results(r))
        Next
    End Sub

    <Test>
    Public Sub Lesson8TableOfSixAcceptsRightDigitsAndRefusesWrongOnes()
        StartLesson(8)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Do the 6 times table within 50 seconds"))
        Assert.That(MainForm.t_spieg.Text, [Is].EqualTo(prep_testo.spieg_cal_vel))
        Assert.That(tt(1).Text, [Is].EqualTo("6x1="))
        TP.Type(tt(1), "6")
        Assert.That(tt(1).Text, [Is].EqualTo("6x1=6"))
        TP.Type(tt(2), "3")
        Assert.That(tt(2).Text, [Is].EqualTo("6x2="))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("95"))
    End Sub
End Class
