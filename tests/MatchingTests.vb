''' <summary>
''' The matching tables (p_ass_vert_l2_12, p_ass_vert_im_11, att_ass_l2, att_ass_im) in lessons 4,
''' 9, 20, 21, 29, 30, 40, 52 and 60.
''' </summary>
<TestFixture>
Public Class MatchingTests
    ''' <summary>
    ''' Opens the lesson and presses Start on exercise esercizio (the first unless told).
    ''' </summary>
    Private Shared Sub StartLesson(n As Integer, Optional esercizio As Integer = 1)
        TestProgram.OpenLesson(n)
        esercx = esercizio
        MainForm.inizio.PerformClick()
    End Sub

    ''' <summary>
    ''' The card on the screen that reads testo.
    ''' </summary>
    Private Shared Function Card(testo As String) As Label
        For i = 1 To UBound(l2_t)
            If l2_t(i) IsNot Nothing AndAlso l2_t(i).Visible AndAlso l2_t(i).Text = testo Then Return l2_t(i)
        Next
        Throw New ArgumentException("No card " & testo)
    End Function

    ''' <summary>
    ''' Clicks the card sx on the left, then the card dx on the right.
    ''' </summary>
    Private Shared Sub Join(sx As String, dx As String)
        TestProgram.Click(Card(sx))
        TestProgram.Click(Card(dx))
    End Sub

    ''' <summary>
    ''' Joins the left cards sx(i) with the right cards dx(i), in order.
    ''' </summary>
    Private Shared Sub JoinAll(sx As String(), dx As String())
        For i = 0 To sx.Length - 1
            Join(sx(i), dx(i))
        Next
    End Sub

    ''' <summary>
    ''' The table has been accepted: "Right", and the Start button moves on.
    ''' </summary>
    Private Shared Sub AssertAccepted(caption As String)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        Assert.That(MainForm.inizio.Text, [Is].EqualTo(caption))
    End Sub

    ''' <summary>
    ''' A wrong pair: "Wrong", the points off, and the table still waiting.
    ''' </summary>
    Private Shared Sub AssertRefused(points As String)
        Assert.That(MainForm.val.Text, [Is].EqualTo("Wrong"))
        Assert.That(MainForm.punti.Text, [Is].EqualTo(points))
        Assert.That(sotto_es, [Is].EqualTo(2))
    End Sub

    <Test>
    Public Sub Lesson4PlacesTheValueCardsBesideTheirPlaces()
        StartLesson(4)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Place the purple cards"))
        Assert.That(MainForm.t_spieg.Text, [Is].EqualTo(prep_testo.spieg_ass))
        Join("ones =", "10")
        AssertRefused("97")
        Assert.That(Card("10").BackColor, [Is].EqualTo(Color.Magenta))
        JoinAll({"tens =", "ones =", "hundreds ="}, {"10", "1", "100"})
        AssertAccepted("Continue")
        Assert.That(Card("10").Top, [Is].EqualTo(Card("tens =").Top))
        Assert.That(Card("1").Top, [Is].EqualTo(Card("ones =").Top))
        Assert.That(Card("10").BackColor, [Is].EqualTo(Color.Yellow))
        MainForm.inizio.PerformClick()
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Arrange these symbols"))
    End Sub

    <Test>
    Public Sub Lesson9PutsThePencilsInTheGraySpaces()
        StartLesson(9)
        Assert.That(MainForm.t_spieg.Text, [Is].EqualTo(prep_testo.spieg_ass_im))
        Dim pictures = Enumerable.Range(1, 5).Select(Function(i) CType(pt(i), PictureBox)).ToArray()
        Assert.That(pictures.All(Function(p) p.Visible And p.Left = 300 * rs))
        ' The key {4, 1, 5, 3, 2}: the first pencil goes beside "4". The explanation has the
        ' picture clicked first.
        TestProgram.Click(pictures(0))
        TestProgram.Click(Card("1"))
        AssertRefused("97")
        Dim places = {4, 1, 5, 3, 2}
        For i = 0 To 4
            TestProgram.Click(pictures(i))
            TestProgram.Click(Card(CStr(places(i))))
        Next
        AssertAccepted("Proceed")
        Assert.That(pictures(0).Top, [Is].EqualTo(Card("4").Top))
        Assert.That(pictures(0).Left, [Is].GreaterThan(Card("4").Right))
        Assert.That(pictures(0).Right, [Is].LessThan(300 * rs))
    End Sub

    ''' <summary>
    ''' Lesson 9's exercise 2: five sentences to complete beside five pencils, one card each.
    ''' </summary>
    <Test>
    Public Sub Lesson9SentencesAreFiveCardsBesideFivePencils()
        StartLesson(9, 2)
        Assert.That(Enumerable.Range(1, UBound(tt)).Count(Function(i) tt(i) IsNot Nothing AndAlso tt(i).Visible), [Is].EqualTo(5))
        Assert.That(Enumerable.Range(1, UBound(pt)).Count(Function(i) pt(i) IsNot Nothing AndAlso pt(i).Visible), [Is].EqualTo(5))
        Assert.That(tt(5).Bottom, [Is].LessThan(MainForm.ClientSize.Height))
    End Sub

    <Test>
    Public Sub Lesson20JoinsTheUnitsWithTheirSymbols()
        StartLesson(20)
        Join("meter =", "dm")
        AssertRefused("97")
        JoinAll({"decimeter =", "centimeter =", "meter ="}, {"dm", "cm", "m"})
        AssertAccepted("Proceed")
    End Sub

    <Test>
    Public Sub Lesson21PutsTheNumbersInAscendingOrder()
        StartLesson(21, 4)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Put these numbers in ASCENDING order."))
        Join("1^", "72")
        AssertRefused("99")
        JoinAll({"1^", "2^", "3^", "4^", "5^", "6^", "7^", "8^"}, {"17", "72", "104", "140", "206", "260", "301", "310"})
        AssertAccepted("Proceed")
        ' The right column now reads from the smallest down.
        Assert.That(Card("17").Top, [Is].LessThan(Card("72").Top))
        Assert.That(Card("301").Top, [Is].LessThan(Card("310").Top))
    End Sub

    <Test>
    Public Sub Lesson29JoinsTheWordsOfBoundaries()
        StartLesson(29, 2)
        Join("Inner region", "Space outside the boundary")
        AssertRefused("97")
        JoinAll({"Inner region", "Outer region", vbLf & "Boundary"}, {"Space inside the boundary", "Space outside the boundary", vbLf & "Closed line"})
        AssertAccepted("Proceed")
    End Sub

    <Test>
    Public Sub Lesson30JoinsDeciAndCentiWithTheirSize()
        StartLesson(30)
        Join("deci    metre =", "100 times smaller than the m")
        AssertRefused("97")
        JoinAll({"centi    metre =", "deci    metre ="}, {"100 times smaller than the m", "10 times smaller than the m"})
        AssertAccepted("Proceed")
    End Sub

    <Test>
    Public Sub Lesson40JoinsTheMultiplesOfTheMeterWithTheirSymbols()
        StartLesson(40, 3)
        Join("hectometer =", "dam")
        AssertRefused("97")
        JoinAll({"decimeter =", "hectometer =", "meter =", "centimeter =", "decameter ="}, {"dm", "hm", "m", "cm", "dam"})
        AssertAccepted("Proceed")
        ' Exercise 5 turns hectometers into meters and says what one hectometer is.
        StartLesson(40, 5)
        Assert.That(MainForm.porta_cons.Text, Does.StartWith("Remembering that one hectometer is equal to 100 m,"))
    End Sub

    <Test>
    Public Sub Lesson52JoinsTheNumbersWithTheirDecompositions()
        StartLesson(52)
        Join("2468", "4000+600+80+2")
        AssertRefused("98")
        JoinAll({"4682", "2846", "6824", "2468", "8246"}, {"4000+600+80+2", "2000+800+40+6", "6000+800+20+4", "2000+400+60+8", "8000+200+40+6"})
        AssertAccepted("Proceed")
    End Sub

    <Test>
    Public Sub Lesson60OrdersTheUnitsOfLength()
        StartLesson(60)
        Join("1", "meter")
        AssertRefused("98")
        JoinAll({"1", "2", "3", "4", "5", "6", "7"}, {"millimeter", "centimeter", "decimeter", "meter", "decameter", "hectometer", "kilometer"})
        AssertAccepted("Proceed")
    End Sub

    <Test>
    Public Sub AJoinedCardCannotBeChosenAgainAndALaterChoiceReplacesTheFirst()
        StartLesson(20)
        Join("decimeter =", "dm")
        ' "decimeter =" and "dm" are taken: clicking them chooses nothing.
        Join("decimeter =", "dm")
        Assert.That(Card("dm").ForeColor, [Is].EqualTo(Color.Black))
        ' "centimeter =" chosen after "meter =" takes its place.
        TestProgram.Click(Card("meter ="))
        Join("centimeter =", "cm")
        Assert.That(MainForm.val.Text, [Is].Empty)
        Assert.That(Card("cm").Top, [Is].EqualTo(Card("centimeter =").Top))
        Join("meter =", "m")
        AssertAccepted("Proceed")
        Assert.That(MainForm.punti.Text, [Is].EqualTo("100"))
    End Sub

    <Test>
    Public Sub TheLastTableOfLesson52EndsTheLessonAndWritesItsGrade()
        StartLesson(52, 8)
        Join("1", "760")
        AssertRefused("98")
        JoinAll({"1", "2", "3", "4", "5"}, {"670", "760", "5070", "6007", "6700"})
        AssertAccepted("End")
        Assert.That(IO.File.ReadAllLines("voti.txt")(51), [Is].EqualTo("98"))
    End Sub
End Class
