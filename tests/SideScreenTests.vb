Imports TP = MathExercises.TestProgram

''' <summary>
''' The side screens: goals, results, registration code, instructions and worksheets, with their
''' printing drawn to a preview page instead of a printer.
''' </summary>
<TestFixture>
Public Class SideScreenTests
    <SetUp>
    Public Sub BackToMenu()
        If IO.File.Exists("codice.dll") Then IO.File.Delete("codice.dll")
        TP.ToMenu()
    End Sub

    ''' <summary>
    ''' The page that PrintDocument1 prints, drawn on a white A4 picture in hundredths of an inch
    ''' with one-inch margins, as a printer's page is. Mono's Print asks CUPS for a printer even
    ''' for a preview, so the document's PrintPage is raised here directly.
    ''' </summary>
    Private Shared Function PrintedPage() As Bitmap
        Dim page As New Bitmap(827, 1169)
        page.SetResolution(100, 100)
        Using g = Graphics.FromImage(page)
            g.Clear(Color.White)
            Dim e As New Printing.PrintPageEventArgs(g, New Rectangle(100, 100, 627, 969), New Rectangle(0, 0, 827, 1169), Nothing)
            MainForm.PrintDocument1.GetType().GetMethod("OnPrintPage", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(MainForm.PrintDocument1, New Object() {e})
            Assert.That(e.HasMorePages, [Is].False)
        End Using
        Return page
    End Function

    ''' <summary>
    ''' How many of the page's pixels (every second one each way) inside the rectangle are dark.
    ''' </summary>
    Private Shared Function DarkPixels(page As Bitmap, area As Rectangle) As Integer
        Dim n = 0
        For x = Math.Max(area.Left, 0) To Math.Min(area.Right, page.Width) - 1 Step 2
            For y = Math.Max(area.Top, 0) To Math.Min(area.Bottom, page.Height) - 1 Step 2
                If page.GetPixel(x, y).GetBrightness() < 0.5 Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>
    ''' Types into a text box of the screen: each key goes through the box's KeyPress handlers and,
    ''' unless they keep it out, into the box as the box itself would put it.
    ''' </summary>
    Private Shared Sub TypeInBox(box As TextBox, text As String)
        For Each ch In text
            Dim e As New KeyPressEventArgs(ch)
            box.GetType().GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(box, New Object() {e})
            If Not e.Handled And e.KeyChar <> Chr(0) Then box.AppendText(e.KeyChar)
        Next
    End Sub

    <Test>
    Public Sub GoalsAreShownPrintedWithinTheMarginsAndReturnGoesToTheMenu()
        TP.Click(ct(62))
        Assert.That(n_intervento, [Is].EqualTo(-2))
        Assert.That(MainForm.rtb.Visible, [Is].True)
        Assert.That(MainForm.rtb.Text, Does.StartWith("Goals of the exercises"))
        Assert.That(MainForm.rtb.Text, Does.Contain("Measures: measure lengths").And.Not.Contain("f.i.n.e"))
        Assert.That(MainForm.c.Visible And MainForm.c.Text = "Print", [Is].True)
        Dim page = PrintedPage()
        Dim inside As New Rectangle(100, 100, 627, 969)
        Assert.That(DarkPixels(page, inside), [Is].GreaterThan(500))
        ' The long paragraphs are wrapped: nothing is drawn right of the margin.
        Assert.That(DarkPixels(page, New Rectangle(inside.Right + 2, 0, page.Width, page.Height)), [Is].EqualTo(0))
        MainForm.rit.PerformClick()
        Assert.That(n_intervento, [Is].EqualTo(-1))
        Assert.That(lt(1).Text, [Is].EqualTo("3rd GRADE MATHEMATICS (Part One)"))
    End Sub

    <Test>
    Public Sub ResultsShowEachGradeInItsLessonsSquareAndOpenWithoutVoti()
        If IO.File.Exists("voti.txt") Then IO.File.Delete("voti.txt")
        TP.Click(ct(63))
        Assert.That(n_intervento, [Is].EqualTo(-3))
        Assert.That(lt(8).Visible And lt(8).Text = "", [Is].True)
        TP.ToMenu()
        Dim grades(59) As String
        grades(7) = "97"
        grades(11) = "50"
        IO.File.WriteAllLines("voti.txt", grades)
        Try
            TP.Click(ct(63))
            ' The description's label waits hidden, leaving Return uncovered.
            Assert.That(lt(61).Visible, [Is].False)
            Assert.That({lt(8).Text, lt(12).Text, lt(9).Text}, [Is].EqualTo({"97", "50", ""}))
            Assert.That({lt(8).BackColor, lt(12).BackColor, lt(9).BackColor}, [Is].EqualTo({Color.Yellow, Color.DarkCyan, Color.White}))
            ' The square sits where the lesson's button sits on the menu: the right button shows its
            ' number, the left one its description.
            TP.MouseDown(lt(8), MouseButtons.Right)
            Assert.That(lt(8).Text, [Is].EqualTo("8"))
            TP.MouseUp(lt(8), MouseButtons.Right)
            Assert.That(lt(8).Text, [Is].EqualTo("97"))
            TP.MouseDown(lt(8))
            Assert.That(lt(61).Visible And lt(61).Text = contenuto(8), [Is].True)
            TP.MouseUp(lt(8))
            Assert.That(lt(61).Visible, [Is].False)
            TP.Click(ct(1))
            Assert.That(n_intervento, [Is].EqualTo(-1))
            ' A grade file shorter than the 60 lessons opens too.
            IO.File.WriteAllLines("voti.txt", {"", "", "", "", "", "", "", "88"})
            TP.Click(ct(63))
            Assert.That({lt(8).Text, lt(12).Text}, [Is].EqualTo({"88", ""}))
        Finally
            IO.File.Delete("voti.txt")
        End Try
    End Sub

    <Test>
    Public Sub CodeScreenShowsTheIdentifierAndItsInstructionsLeadThereAndBack()
        TP.Click(ct(11))
        Assert.That(n_intervento, [Is].EqualTo(-5))
        Assert.That(MainForm.rtb.Text, Does.StartWith("Registration"))
        Assert.That(lt(3).Visible And lt(3).Text = CStr(n_identificativo_vero) And n_identificativo_vero > 0, [Is].True)
        Assert.That(t1_t(1).Visible And t1_t(1).Text = "", [Is].True)
        Assert.That(ct(2).Text, [Is].EqualTo("Instructions"))
        Assert.That(MainForm.ClientRectangle.Contains(ct(2).Bounds), [Is].True, "Instructions on the screen")
        TP.Click(ct(2))
        Assert.That(n_intervento, [Is].EqualTo(-6))
        Assert.That(MainForm.rtb.Text, Does.StartWith("How to get the access code"))
        Assert.That(ct(2).Visible And ct(2).Text = "Return", [Is].True)
        TP.Click(ct(2))
        Assert.That(n_intervento, [Is].EqualTo(-5))
        Assert.That(MainForm.rtb.Text, Does.StartWith("Registration"))
        TP.Click(ct(1))
        Assert.That(n_intervento, [Is].EqualTo(-1))
    End Sub

    <Test>
    Public Sub AWrongOrEmptyCodeIsRefusedAndSaidSo()
        TP.Click(ct(11))
        Assert.That(MainForm.AcceptButton, [Is].SameAs(MainForm.ok))
        ' Enter in the box presses the form's accept button, ok. No valid code has one digit.
        For Each code In {"", "7"}
            t1_t(1).Text = ""
            TypeInBox(t1_t(1), code)
            Assert.That(t1_t(1).Text, [Is].EqualTo(code))
            MainForm.AcceptButton.PerformClick()
            Assert.That(MainForm.rtb.Text, Does.StartWith("The code is wrong."), "code '" & code & "'")
            Assert.That(t1_t(1).Enabled And sotto_es = 1 And n_intervento = -5, [Is].True)
            Assert.That(IO.File.Exists("codice.dll"), [Is].False)
        Next
        TP.Click(ct(1))
        TP.Click(ct(11))
        Assert.That(n_intervento, [Is].EqualTo(-5))
    End Sub

    <Test>
    Public Sub WorksheetsShowOneSheetAtATimeAndPrintTheOneShown()
        ' Lesson 2 has five sheets, kept at slots 4 to 8 after lesson 1's three.
        TP.Click(ct(2))
        TP.Click(ct(2))
        Assert.That(n_intervento, [Is].EqualTo(-7))
        Assert.That({lt(1).Text, lt(2).Text}, [Is].EqualTo({"1", "5"}))
        Assert.That(pt(1).Image, [Is].SameAs(sch_ar_picturebox(4).Image))
        TP.Click(ct(2))
        Assert.That(lt(1).Text, [Is].EqualTo("2"))
        Assert.That(pt(1).Image, [Is].SameAs(sch_ar_picturebox(5).Image))
        TP.Click(ct(1))
        TP.Click(ct(1))
        Assert.That(lt(1).Text, [Is].EqualTo("1"))
        For i = 1 To 6
            TP.Click(ct(2))
        Next
        Assert.That(lt(1).Text, [Is].EqualTo("5"))
        Assert.That(pt(1).Image, [Is].SameAs(sch_ar_picturebox(8).Image))
        Assert.That(MainForm.c.Visible And MainForm.c.Text = "Print", [Is].True)
        Assert.That(MainForm.anteprima.Visible And MainForm.PrintPreviewDialog1.Document Is MainForm.PrintDocument1, [Is].True)
        ' The blank sheet shown is marked for a moment, so the print of it can be told apart.
        Using g = Graphics.FromImage(pt(1).Image)
            g.FillRectangle(Brushes.Black, 0, 0, 100, 100)
        End Using
        Try
            Dim page = PrintedPage()
            Assert.That(DarkPixels(page, New Rectangle(0, 0, 20, 20)), [Is].EqualTo(100))
            Assert.That(DarkPixels(page, New Rectangle(page.Width \ 2, page.Height \ 2, 40, 40)), [Is].EqualTo(0))
        Finally
            Using g = Graphics.FromImage(pt(1).Image)
                g.Clear(Color.White)
            End Using
        End Try
        MainForm.rit.PerformClick()
        Assert.That(n_intervento, [Is].EqualTo(0))
        Assert.That(lt(1).Text, [Is].EqualTo("Exercise No. 2"))
    End Sub
End Class
