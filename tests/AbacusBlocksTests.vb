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
        GetType(Control).GetMethod("OnClick", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic).Invoke(MainForm.conta_es, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Clicks the white card of the abacus rod whose beads count 10 ^ place, times times.
    ''' </summary>
    Private Shared Sub Beads(place As Integer, times As Integer, Optional button As MouseButtons = MouseButtons.Left)
        Dim card = lt(abaco_lt + abaco_aste - 1 - place)
        For i = 1 To times
            TestProgram.MouseDown(card, button)
            TestProgram.MouseUp(card, button)
        Next
    End Sub

    ''' <summary>
    ''' Clicks the first place of the blocks that count 10 ^ place, times times.
    ''' </summary>
    Private Shared Sub Blocks(place As Integer, times As Integer, Optional button As MouseButtons = MouseButtons.Left)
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
        For Each ch In text
            TestProgram.Type(box, ch)
            box.Text &= ch
        Next
        TestProgram.Type(box, vbCr)
    End Sub

    Private Shared Sub Pump()
        For i = 1 To 40
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Next
    End Sub

    <Test>
    Public Sub Scratch()
        TestProgram.OpenLesson(43)
        esercx = 5
        MainForm.inizio.PerformClick()
        Pump()
        Shell("import -window root /tmp/i11/l43.png", AppWinStyle.Hide, True)
        Dim q = pt(blocchi_pt + 27)
        Console.WriteLine("DBG " & blocchi_pt & " " & q.Visible & " " & q.Bounds.ToString() & " idx " & MainForm.Controls.GetChildIndex(q) & " area idx " & MainForm.Controls.GetChildIndex(pt(blocchi_pt + 39)) & " img " & (q.Image IsNot Nothing))
        pt(blocchi_pt + 39).Visible = False
        Pump()
        Shell("import -window root /tmp/i11/l43c.png", AppWinStyle.Hide, True)
        pt(blocchi_pt + 39).Visible = True
        Blocks(0, 1)
        Pump()
        Shell("import -window root /tmp/i11/l43b.png", AppWinStyle.Hide, True)
        Enter()
        Assert.That(MainForm.val.Text, [Is].EqualTo("Right"))
        TypeInCard(t1_t(1), "10")
        Assert.That(MainForm.inizio.Text, [Is].EqualTo("Continue"))
    End Sub
End Class
