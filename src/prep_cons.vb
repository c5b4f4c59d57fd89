''' <summary>
''' The instruction bar (porta_cons) at the top of a lesson and the explanation (t_spieg) at its side.
''' </summary>
Module prep_cons
    ' The instruction in the bar, without the text p_cons2 adds after it.
    Private consegna_attuale As Object = ""

    ''' <summary>
    ''' Shows an instruction: consegna in the bar, alt high, in a font of car points, indented by
    ''' rientro; with scorri it slides in from the left. spieg is the explanation, in a font of
    ''' car_spieg points, and blinks three times. punti_err is what each wrong answer of this
    ''' exercise costs.
    ''' </summary>
    Public Sub p_cons8(ByVal consegna, ByVal alt, ByVal car, ByVal car_spieg, Optional ByVal rientro = 0,
                       Optional ByVal scorri = True, Optional ByVal spieg = "", Optional ByVal punti_err = 1)
        MainForm.porta_cons.Height = alt * rsh
        MainForm.porta_cons.Font = New Font("arial", car * rsh, FontStyle.Bold)
        MainForm.porta_cons.Padding = New Padding(rientro * rs, 0, 0, 0)
        MainForm.porta_cons.Text = consegna
        consegna_attuale = consegna
        MainForm.porta_cons.Visible = True
        MainForm.porta_cons.BringToFront()
        If scorri = True Then
            MainForm.porta_cons.Left = -MainForm.porta_cons.Width
            MainForm.temporizz.Enabled = True
        End If
        MainForm.t_spieg.Font = New Font("arial", car_spieg * rsh, FontStyle.Bold)
        mostra_spieg(spieg)
        GeneralHelpers.punti_errore = punti_err
    End Sub

    ''' <summary>
    ''' Changes only the text of the instruction bar.
    ''' </summary>
    Public Sub p_cons1(ByVal consegna)
        MainForm.porta_cons.Text = consegna
        consegna_attuale = consegna
        MainForm.porta_cons.Visible = True
    End Sub

    ''' <summary>
    ''' modo 1 puts testo in the bar in place of the instruction, modo 2 puts it after the
    ''' instruction, in place of what an earlier call put there.
    ''' </summary>
    Public Sub p_cons2(ByVal testo, ByVal modo)
        If modo = 2 Then
            MainForm.porta_cons.Text = consegna_attuale & " " & testo
        Else
            MainForm.porta_cons.Text = testo
        End If
        MainForm.porta_cons.Visible = True
    End Sub

    ''' <summary>
    ''' A new instruction and explanation within the same screen; punti_err as in p_cons8.
    ''' </summary>
    Public Sub p_cons3(ByVal consegna, ByVal spieg, ByVal punti_err)
        p_cons1(consegna)
        mostra_spieg(spieg)
        GeneralHelpers.punti_errore = punti_err
    End Sub

    ''' <summary>
    ''' A new instruction alt high in a font of car points, the explanation left as it is.
    ''' </summary>
    Public Sub p_cons3_2(ByVal consegna, ByVal alt, ByVal car)
        MainForm.porta_cons.Height = alt * rsh
        MainForm.porta_cons.Font = New Font("arial", car * rsh, FontStyle.Bold)
        p_cons1(consegna)
    End Sub

    Private Sub mostra_spieg(ByVal spieg)
        MainForm.t_spieg.Text = spieg
        MainForm.t_spieg.Visible = True
        ' Timer1 blinks the explanation from Cont1 = 0.
        Cont1 = 0
        MainForm.Timer1.Enabled = True
    End Sub
End Module
