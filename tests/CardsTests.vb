Imports TP = MathExercises.TestProgram

''' <summary>
''' The playing cards of the probability lesson (45): dealt, shuffled with Enter and turned over.
''' </summary>
<TestFixture>
Public Class CardsTests
    Private Shared Sub StartLesson45()
        TP.OpenLesson(45)
        MainForm.inizio.PerformClick()
    End Sub

    <Test>
    Public Sub Lesson45ShuffleThenSayWhetherTheAceOfHeartsIsPossible()
        StartLesson45()
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Observe how many spade aces and heart aces"))
        For k = 1 To 4
            Assert.That(pt(k).Visible And pt(k).Image Is mag_imm_picturebox(81 + k).Image, [Is].True, "card " & k)
        Next
        TP.KeyDown(MainForm.ok, Keys.Enter)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, Does.Contain("will you find the ace of hearts?"))
        Assert.That({ct(1).Text, ct(2).Text, ct(3).Text}, [Is].EqualTo({"It is possible", "It is impossible", "It is certain"}))
        TP.Click(ct(3))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo("97"))
        TP.Click(ct(1))
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Continue"))
    End Sub

    ''' <summary>
    ''' Enter (under Mono the click of the focused ok button) moves each card to its new place and
    ''' deals it face down; another key is an error and moves nothing.
    ''' </summary>
    <Test>
    Public Sub EnterShufflesTheCardsFaceDown()
        StartLesson45()
        Dim lefts = {pt(1).Left, pt(2).Left, pt(3).Left, pt(4).Left}
        TP.KeyDown(MainForm.ok, Keys.A)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(pt(1).Left, [Is].EqualTo(lefts(0)))
        MainForm.ok.PerformClick()
        ' Places 1, 2, 3, 4 go to 4, 3, 2, 1.
        Assert.That({pt(1).Left, pt(2).Left, pt(3).Left, pt(4).Left}, [Is].EqualTo({lefts(3), lefts(2), lefts(1), lefts(0)}))
        Assert.That(pt(1).Image, [Is].Null)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
    End Sub

    ''' <summary>
    ''' Each card clicked turns face up once; when all are turned the item is done.
    ''' </summary>
    <Test>
    Public Sub ClickingTurnsEveryCardFaceUp()
        StartLesson45()
        TP.KeyDown(MainForm.ok, Keys.Enter)
        MainForm.inizio.PerformClick()
        TP.Click(ct(1))
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Now turn all the cards over"))
        TP.Click(pt(2))
        Assert.That(pt(2).Image, [Is].SameAs(mag_imm_picturebox(83).Image))
        TP.Click(pt(2))
        Assert.That(MainForm.val.Text, [Is].Not.EqualTo("Right"))
        For Each k In {1, 3, 4}
            TP.Click(pt(k))
        Next
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Proceed"))
    End Sub
End Class
