''' <summary>
''' Connects the form's controls to game routines defined elsewhere. Clicks, mouse presses, key
''' presses and one timer tick are each passed to memorizza with the name of the source control and
''' an event kind. Most of these handlers then call ritorno, always after memorizza. The esatto and
''' conta_es buttons instead adjust punti, call p_inizio and end with fine. Timers animate
''' porta_cons, blink t_spieg and refresh esatto, and the print handlers choose what to draw from
''' n_intervento.
''' </summary>
Public Class MainForm

    ''' <summary>
    ''' The print button that the worksheet screen places: the same button as stampa.
    ''' </summary>
    Friend ReadOnly Property c As Button
        Get
            ' Callers that take c get stampa, so a click on it goes through stampa_Click and opens
            ' the print dialog.
            Return stampa
        End Get
    End Property

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        partenza()
    End Sub
    Private Sub rit_Click(sender As Object, e As EventArgs) Handles rit.Click
        chiudi()

    End Sub

    Private Sub PrintButton_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' A click on esercit and a tick of timer take the same path, so the timer running out acts
    ''' like pressing the button; "timer" is passed as both the control name and the event kind.
    ''' </summary>
    Private Sub esercit_Click(sender As Object, e As EventArgs) Handles esercit.Click, timer.Tick
        memorizza(True, , "timer", , , , , , , , , , "timer")
        ritorno()
    End Sub
    Private Sub inizio_Click(sender As Object, e As EventArgs) Handles inizio.Click
        memorizza(True, , "inizio")
        ritorno()
    End Sub


    ''' <summary>
    ''' Enter on the focused Start/Continue button presses it, as Windows does (Mono does not).
    ''' </summary>
    Private Sub inizio_KeyDown(sender As Object, e As KeyEventArgs) Handles inizio.KeyDown
        If e.KeyCode = Keys.Enter Then inizio.PerformClick()
    End Sub

    Private Sub esatto_Click(sender As Object, e As EventArgs) Handles esatto.Click
        memorizza(True, , "inizio")
        ' Text is converted to a number for the test and the subtraction; for example, with 3 in
        ' conta_es and 100 in punti, punti becomes 95.
        If conta_es.Text <> 0 Then
            punti.Text = punti.Text - 5
        End If

        p_inizio(0, False)
        fine()

    End Sub


    Private Sub ok_Click(sender As Object, e As EventArgs) Handles ok.Click
        memorizza(True, , "ok")
        ritorno()
    End Sub
    Private Sub conta_es_Click(sender As Object, e As EventArgs) Handles conta_es.Click
        memorizza(True, , "inizio")
        ' Zero means ne takes the current value of eserc(esercx) and the button reads End; any
        ' other value means Proceed and a 20-point deduction, so 50 becomes 30. Both cases then
        ' call fine.
        If conta_es.Text = 0 Then
            ne = eserc(esercx)
            inizio.Text = "End"
            p_inizio(0, False)
        End If

        If conta_es.Text <> 0 Then
            inizio.Text = "Proceed"
            punti.Text = punti.Text - 20

        End If

        fine()

    End Sub

    Private Sub MainForm_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        Dim x As Integer
        ' Middle and extra buttons leave x at 0.
        If e.Button = MouseButtons.Left Then x = 1
        If e.Button = MouseButtons.Right Then x = 2
        ' MousePosition gives screen coordinates, unlike MainForm_MouseDown, which passes the
        ' form's own Left and Top, and p_MouseDown, which passes coordinates relative to p.
        memorizza(True, x, "form", , MousePosition.X, MousePosition.Y, , , , , , , "mouseup")
        ritorno()
    End Sub

    Private Sub temporizz_Tick(sender As Object, e As EventArgs) Handles temporizz.Tick

        ' Each tick moves porta_cons right by a thirtieth of its width; a width of 600 gives 20
        ' pixels a tick. Once Left reaches -30 * rs, the timer stops and the panel snaps to 0.
        porta_cons.Left += (porta_cons.Width / 30)
        If porta_cons.Left >= -30 * rs Then
            temporizz.Enabled = False
            porta_cons.Left = 0
        End If

    End Sub

    Private Sub temporizz2_Tick(sender As Object, e As EventArgs) Handles temporizz2.Tick
        temporizz2.Enabled = False
        ' Runs once per enabling and shows how far eserc(esercx) has moved since ne was stored in
        ' conta_es_Click.
        esatto.Text = eserc(esercx) - ne
    End Sub

    Private Sub t_KeyPress(sender As Object, e As KeyPressEventArgs) Handles t.KeyPress
        Dim x = Asc(e.KeyChar)
        ' Unlike p_KeyPress, this passes 1 as the fourth argument. The character is cleared only
        ' after its code has been read into x.
        memorizza(True, , "t", 1, , , , , , , , , "keypress", , , , x)
        e.KeyChar = ""
        ritorno()
    End Sub


    Private Sub MainForm_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        Dim x As Integer = 0
        If e.Button = MouseButtons.Left Then x = 1
        If e.Button = MouseButtons.Right Then x = 2
        memorizza(True, x, "form", , sender.left, sender.top, , , , , , , "mousedown")
        ritorno()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Cont1 = Cont1 + 1
        ' Ticks 1, 3 and 5 turn t_spieg yellow and ticks 2, 4 and 6 clear it, giving three blinks.
        ' Tick 7 stops the timer.
        Select Case Cont1

            Case 1, 3, 5
                t_spieg.BackColor = Color.Yellow
            Case 2, 4, 6
                t_spieg.BackColor = Color.Transparent
            Case 7
                Timer1.Enabled = False
        End Select
    End Sub


    ''' <summary>
    ''' End stops the whole program at once, without the normal form closing events.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        End
    End Sub

    Private Sub PrintButton_MouseUp(sender As Object, e As MouseEventArgs) Handles PrintButton.MouseUp
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub p_MouseDown(sender As Object, e As MouseEventArgs) Handles p.MouseDown
        Dim x As Integer = 0
        If e.Button = MouseButtons.Left Then x = 1
        If e.Button = MouseButtons.Right Then x = 2
        memorizza(True, x, "p", , e.X, e.Y, , , , , , , "mousedown")
        ritorno()
    End Sub

    Private Sub p_MouseHover(sender As Object, e As EventArgs) Handles p.MouseHover

    End Sub

    Private Sub p_KeyPress(sender As Object, e As KeyPressEventArgs) Handles p.KeyPress
        Dim x = Asc(e.KeyChar)
        memorizza(True, , "p", , , , , , , , , , "keypress", , , , x)
        e.KeyChar = ""
        ritorno()
    End Sub

    Private Sub p_KeyDown(sender As Object, e As KeyEventArgs) Handles p.KeyDown
        Dim x As Keys = e.KeyCode
        memorizza(True, , "p", , , , , , , , , , "keydown", , x)
        ritorno()
    End Sub

    Private Sub ok_KeyDown(sender As Object, e As KeyEventArgs) Handles ok.KeyDown
        Dim x As Keys = e.KeyCode
        memorizza(True, , "ok", , , , , , , , , , "keydown", , x)
        ritorno()
    End Sub


    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' n_intervento picks the content: -7 draws pt(1)'s image at the page's top-left corner, -2
        ' draws rtb's text, and any other value prints a blank page. HasMorePages is never set, so
        ' one page prints.
        If n_intervento = -7 Then
            e.Graphics.DrawImage(pt(1).Image, 0, 0)
        End If

        If n_intervento = -2 Then

            ' Wrapped within the margins: the goals' paragraphs are wider than the page.
            e.Graphics.DrawString(rtb.Text, rtb.Font, Brushes.Black, e.MarginBounds)
        End If
    End Sub


    Private Sub PrintButton_Click_1(sender As Object, e As EventArgs) Handles PrintButton.Click
    End Sub

    Private Sub l_GotFocus(sender As Object, e As EventArgs) Handles l.GotFocus

    End Sub

    Private Sub l_MouseDown(sender As Object, e As MouseEventArgs) Handles l.MouseDown
    End Sub

    Private Sub punti_MouseDown(sender As Object, e As MouseEventArgs) Handles punti.MouseDown
    End Sub

    Private Sub l_MouseUp(sender As Object, e As MouseEventArgs) Handles l.MouseUp

    End Sub

    Private Sub stampa_MouseUp(sender As Object, e As MouseEventArgs) Handles stampa.MouseUp

    End Sub


    Private Sub stampa_Click(sender As Object, e As EventArgs) Handles stampa.Click

        ' Works the same way as PrintButton_MouseUp: nothing prints unless the dialog returns OK.
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub

    Private Sub anteprima_Click(sender As Object, e As EventArgs) Handles anteprima.Click

        PrintPreviewDialog1.ShowDialog()

    End Sub

    Private Sub Button1_MouseDown(sender As Object, e As MouseEventArgs) Handles Button1.MouseDown
    End Sub

    Private Sub rtb_Click(sender As Object, e As EventArgs) Handles rtb.Click

    End Sub
End Class
