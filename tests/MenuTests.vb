Imports TP = MathExercises.TestProgram

''' <summary>
''' The start, the main menu and the lesson screen.
''' </summary>
<TestFixture>
Public Class MenuTests
    ''' <summary>
    ''' Runs before every test in this fixture, so each test starts from whatever state TP.ToMenu
    ''' leaves, not from the screen the previous test ended on.
    ''' </summary>
    <SetUp>
    Public Sub BackToMenu()
        TP.ToMenu()
    End Sub

    <Test>
    Public Sub StartsMaximisedOnTheMenu()
        ' The window manager has maximised the window: it covers the whole screen.
        Assert.That(MainForm.Bounds, [Is].EqualTo(Screen.PrimaryScreen.WorkingArea))
        Assert.That(lt(1).Text, [Is].EqualTo("3rd GRADE MATHEMATICS (Part One)"))
        ' Collects the distinct Top values of the 60 lesson buttons: six distinct values means the
        ' buttons are laid out on exactly six rows.
        Dim rows As New HashSet(Of Integer)
        For n = 1 To 60
            ' The message names the failing button, so a missing or mislabelled button is reported
            ' by its number.
            Assert.That(ct(n).Visible And ct(n).Text = CStr(n), [Is].True, "lesson button " & n)
            rows.Add(ct(n).Top)
        Next
        Assert.That(rows.Count, [Is].EqualTo(6))
        ' Buttons 61 to 64 are the menu's other commands, compared in this exact order.
        Assert.That({ct(61).Text, ct(62).Text, ct(63).Text, ct(64).Text},
                    [Is].EqualTo({"Explanations", "Goals", "Results of the exercises", "Close"}))
    End Sub

    <Test>
    Public Sub RightButtonShowsTheLessonDescription()
        ' Holding the right button shows the description in lt(4), and releasing it hides it
        ' again, so both the down and the up event are needed.
        TP.MouseDown(ct(8), MouseButtons.Right)
        Assert.That(lt(4).Visible, [Is].True)
        Assert.That(lt(4).Text, [Is].EqualTo("Calculus - Times Table of 6 and 7 in Sequence"))
        TP.MouseUp(ct(8), MouseButtons.Right)
        Assert.That(lt(4).Visible, [Is].False)
    End Sub

    <Test>
    Public Sub ExplanationsShowTheTextAndSlideTheHintIn()
        Cont1 = 0
        TP.Click(ct(61))
        Assert.That(MainForm.rtb.Visible, [Is].True)
        Assert.That(MainForm.rtb.Text, Does.Contain("lesson"))
        ' The hint starts off the left edge. The loop ticks the timer by hand until it disables
        ' itself, with a cap of 200 ticks so a timer that never stops cannot hang the test.
        Assert.That(lt(3).Left, [Is].LessThan(0))
        For i = 1 To 200
            If Not MainForm.timer.Enabled Then Exit For
            TP.Tick(MainForm.timer)
        Next
        ' The resting place is 43 sheet units scaled by rs and rounded by CInt.
        Assert.That(lt(3).Left, [Is].EqualTo(CInt(43 * rs)))
        ' A second click on Explanations toggles the text off.
        TP.Click(ct(61))
        Assert.That(MainForm.rtb.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub LessonButtonOpensTheLessonScreenAndReturnGoesBack()
        TP.Click(ct(3))
        ' n_intervento reads 0 on the lesson screen and -1 back on the menu; the next test shows
        ' it equal to the lesson number (8) once the exercise frame is open.
        Assert.That(n_intervento, [Is].EqualTo(0))
        Assert.That(lt(1).Text, [Is].EqualTo("Exercise No. 3"))
        Assert.That({ct(1).Text, ct(2).Text, ct(3).Text}, [Is].EqualTo({"Exercise", "Cards", "Return"}))
        TP.Click(ct(3))
        Assert.That(n_intervento, [Is].EqualTo(-1))
        Assert.That(lt(1).Text, [Is].EqualTo("3rd GRADE MATHEMATICS (Part One)"))
    End Sub

    <Test>
    Public Sub ExerciseOpensTheLessonFrame()
        TP.Click(ct(8))
        TP.Click(ct(1))
        Assert.That(n_intervento, [Is].EqualTo(8))
        Assert.That(MainForm.inizio.Visible And MainForm.inizio.Text = "Start", [Is].True)
        Assert.That(MainForm.rit.Visible And MainForm.rit.Text = "Return", [Is].True)
        Assert.That(MainForm.punti.Text, [Is].EqualTo("100"))
        Assert.That(MainForm.esercit.Text, [Is].EqualTo("8"))
        Assert.That(MainForm.conta_es.Text, [Is].EqualTo("1"))
    End Sub

    <Test>
    Public Sub LessonBeyondTenAsksForTheCode()
        ' With codice.dll removed, lesson 11 leads to state -5 instead of the lesson screen (0).
        If IO.File.Exists("codice.dll") Then IO.File.Delete("codice.dll")
        TP.ToMenu()
        TP.Click(ct(11))
        Assert.That(n_intervento, [Is].EqualTo(-5))
    End Sub

    <Test>
    Public Sub CloseEndsTheProgram()
        ' End stops the whole process, so the program runs apart and is clicked through X.
        Dim exe = GetType(MenuTests).Assembly.Location
        ' Runs the test assembly itself under mono as a separate process, so End stops only that
        ' process; UseShellExecute False starts mono directly.
        Using p = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Dim window As String = ""
            ' Polls up to 60 times at half-second intervals, about 30 seconds, for a window of
            ' that process named rtb; the last line of xdotool's output is taken, and none means
            ' no window yet.
            For i = 1 To 60
                Threading.Thread.Sleep(500)
                window = Run("xdotool", "search --pid " & p.Id & " --name rtb").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).LastOrDefault()
                If window <> "" Then Exit For
            Next
            Assert.That(window, [Is].Not.Empty, "the program's window")
            ' The window fills the screen; Close is 99 x 28 at (700, 571) on the 800 x 600 grid. The
            ' click is tried again while the menu may still be building.
            For i = 1 To 10
                ' The point is the centre of Close: 700 + 99 / 2 ≈ 750 and 571 + 28 / 2 = 585,
                ' scaled by rs across and rsh down. Each try then waits up to 2 seconds for the
                ' process to exit.
                Run("xdotool", "mousemove --sync " & CInt(750 * rs) & " " & CInt(585 * rsh) & " click 1")
                If p.WaitForExit(2000) Then Exit For
            Next
            Assert.That(p.HasExited, [Is].True)
        End Using
    End Sub

    Private Shared Function Run(file As String, args As String) As String
        ' Standard output is read to the end before WaitForExit, so a child that fills the pipe
        ' cannot block while the caller waits.
        Using p = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function
End Class
