''' <summary>
''' The rules of the event recorder and of the grid positions that every screen rests on.
''' </summary>
<TestFixture>
Public Class HelperTests
    <Test>
    Public Sub MemorizzaRecordsOneEventAndReadsEachField()
        memorizza(True, 2, "c", 7, 30, 40, , , , , , , "mousedown", , 13, , 53)
        Assert.That(memorizza(, , , , , , , True), [Is].EqualTo(2))
        Assert.That(memorizza(, , , , , , , , True), [Is].EqualTo(7))
        Assert.That(memorizza(, , , , , , , , , True), [Is].EqualTo(30))
        Assert.That(memorizza(, , , , , , , , , , True), [Is].EqualTo(40))
        Assert.That(memorizza(OK:=True), [Is].EqualTo("c"))
        Assert.That(memorizza(, , , , , , , , , , , , , True), [Is].EqualTo("mousedown"))
        Assert.That(memorizza(, , , , , , , , , , , , , , , True), [Is].EqualTo(13))
        Assert.That(memorizza(, , , , , , , , , , , , , , , , , True), [Is].EqualTo(53))
    End Sub

    <Test>
    Public Sub MemorizzaNewEventReplacesEveryField()
        memorizza(True, 1, "c", 7, 30, 40, , , , , , , "mousedown")
        memorizza(True, , "inizio")
        Assert.That(memorizza(OK:=True), [Is].EqualTo("inizio"))
        Assert.That(memorizza(, , , , , , , , True), [Is].Null)
        Assert.That(memorizza(, , , , , , , True), [Is].Null)
        ' Reading changes nothing: a read with Nothing in the first place records no event.
        memorizza(Nothing, 2, "x", 1, , , , , , , , True)
        Assert.That(memorizza(OK:=True), [Is].EqualTo("inizio"))
    End Sub

    <Test>
    Public Sub CalcPosGivesAGridRowByRow()
        Assert.That(calc_posx(43, 70, 2, 3), [Is].EqualTo({43, 113, 183, 43, 113, 183}))
        Assert.That(calc_posy(179, 60, 2, 3), [Is].EqualTo({179, 179, 179, 239, 239, 239}))
    End Sub
End Class
