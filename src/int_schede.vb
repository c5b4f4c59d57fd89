''' <summary>
''' Shows a paged viewer of sheet images. prep_int sets the exercise counters and then calls
''' prep_intervento, which lays out the Return, Explanations, Print and Print preview controls and
''' the navigation buttons and labels, then opens the first page through pag_succ. Later mouse-downs
''' reach esercizio01 through ritorno, which steps pages back or forward with pag_succ. pag_succ
''' reads the group in salva_int and the page in Cont1, finds the global sheet index from the num
''' table and shows that image in pt(1). ScaleControls enlarges or restores st(1) and pt(1)
''' together.
''' </summary>
Module int_schede
    Private Sub esercizio01()
        ' Only exercise ne = 1 with sub-exercise sotto_es = 1 is handled, the values prep_int
        ' sets.
        Select Case ne
            Case 1
                Dim t1 As Object = GeneralHelpers.memorizza(,,,,,,,,,,,True,,,,,,,)
                Dim t2 As Object = GeneralHelpers.memorizza(,,,,,,,,,,,,,True,,,,,)
                Dim t3 As Object = GeneralHelpers.memorizza(,,,,,,,,True,,,,,,,,,,)
                Dim t4 As Object = GeneralHelpers.memorizza(,,,,,,,True,,,,,,,,,,,)

                Select Case sotto_es

                    Case 1

                        ' A mouse-down on control "c" with index 2 goes to the next sheet and with
                        ' index 1 to the previous one; any other event is ignored (the mouse-up of
                        ' the Cards button, ct(2) too, that opened this screen among them).
                        If t1 = "c" And t2 = "mousedown" And t3 = 2 Then pag_succ(True)
                        If t1 = "c" And t2 = "mousedown" And t3 = 1 Then pag_succ(False)

                End Select
        End Select
    End Sub

    Public Sub inizio()
        Dim t2 As Boolean = True
        ' Case t2 stands for True: a hidden Return button sends the screen back to setup; a
        ' visible one clears the current state and re-dispatches through ritorno.
        Select Case MainForm.rit.Visible
            Case False
                ScreenSetup.p_schermo()
            Case t2
                n_intervento = 0
                GeneralHelpers.scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Moves Cont1 one page within the current group, clamped to 1 up to that group's page count,
    ''' and shows that sheet.
    ''' </summary>
    Private Sub pag_succ(succ)
        Dim tot
        Dim num() = {0, 3, 5, 1, 1, 1, 1, 1, 1, 2, 1, 2, 2, 2, 1, 1, 1, 1, 1, 2, _
           3, 1, 2, 1, 2, 1, 2, 1, 1, 1, 2, 3, 3, 1, 1, 2, 1, 1, 1, 1, 2, _
           4, 1, 5, 6, 2, 1, 1, 1, 1, 2, 2, 2, 4, 1, 1, 1, 1, 1, 1, 1}

        ' tot becomes the number of sheets in all earlier groups; an untyped Nothing adds as zero.
        ' For salva_int = 2, tot = 0 + 3 = 3.
        For a = 0 To salva_int - 1
            tot += num(a)
        Next

        ' pagine1 - tot is num(salva_int), the page count of this group; for salva_int = 2 that is
        ' 5, covering global sheets 4 to 8.
        Dim pagine1 = tot + num(salva_int)

        ' The forward step also moves Cont1 from 0 to 1, which is how the first page appears when
        ' Cont1 starts at 0.
        If succ = True Then
            If Cont1 < pagine1 - tot Then Cont1 += 1
        End If
        If succ = False Then
            If Cont1 > 1 Then Cont1 -= 1

        End If

        Dim esercitazione

        ' Global sheets up to 70 use their index directly; later ones continue from 101, so global
        ' sheet 72 reads sch_ar_picturebox(102).
        If tot + Cont1 <= 70 Then esercitazione = sch_ar_picturebox(tot + Cont1)
        If tot + Cont1 > 70 Then esercitazione = sch_ar_picturebox((tot + Cont1 - 70) + 100)

        ' lt(2) shows the group's page count and lt(1) the current page, replacing the placeholder
        ' texts set in prep_intervento.
        lt(2).text = pagine1 - tot
        lt(1).text = Cont1
        Dim wl As Object = esercitazione.image.width / 29700
        Dim hl As Object = esercitazione.image.height / 29700


        ' The picture is placed at the top-left corner and scaled by rsh only, in both width and
        ' height.
        Dim lw As Object = 424.24242424242425 * rsh
        Dim lh As Object = 600 * rsh
        Dim lx As Object = 0
        Dim ly As Object = 0
        pt(1).Bounds = New Rectangle(lx, ly, lw, lh)
        pt(1).image = esercitazione.image
        pt(1).BringToFront()
    End Sub

    Public Sub prep_int()
        ' ult_eserc - esercx gives the counter that ritorno writes, 10 - 1 = 9.
        eserc(1) = 1
        eserc(2) = 3
        eserc(3) = 8
        eserc(4) = 8
        eserc(5) = 4
        eserc(6) = 4
        eserc(7) = 4
        eserc(8) = 4
        eserc(9) = 4
        eserc(10) = 4
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 10


        ' esercizio01 acts only when ne and sotto_es are 1, so these must be set before
        ' prep_intervento runs.
        esercx = 1
        ne = 1

        '*******setto sottoesercizi ************
        sotto_es = 1
        sotto_sotto_es = 1


        numi = 0
        prep_intervento()


    End Sub
    ''' <summary>
    ''' Design coordinates are multiplied by rs horizontally and rsh vertically to fit the current
    ''' screen.
    ''' </summary>
    Private Sub prep_intervento()
        MainForm.Show()
        MainForm.rit.Height = 30 * rsh
        MainForm.rit.Width = 80 * rs
        MainForm.rit.Left = 720 * rs
        MainForm.rit.Top = 570 * rsh
        MainForm.rit.Font = New Font("arial", 12 * rsh, FontStyle.Bold)
        MainForm.rit.Text = "Return"
        MainForm.rit.Visible = True
        MainForm.rit.Enabled = True

        MainForm.spieg.Height = 20 * rsh
        MainForm.spieg.Width = 220 * rs
        MainForm.spieg.Left = 580 * rs
        MainForm.spieg.Top = 0 * rsh
        MainForm.spieg.Font = New Font("arial", 10 * rsh, FontStyle.Bold)

        MainForm.spieg.Text = "Explanations"
        MainForm.spieg.Visible = True
        MainForm.spieg.Enabled = True

        MainForm.t_spieg.Height = 330 * rsh
        MainForm.t_spieg.Width = 220 * rs
        MainForm.t_spieg.Left = 580 * rs
        MainForm.t_spieg.Top = 20 * rsh
        MainForm.t_spieg.Font = New Font("arial", 12 * rsh, FontStyle.Bold)

        MainForm.t_spieg.Text = prep_testo.spieg_stampa
        MainForm.t_spieg.Visible = True
        MainForm.t_spieg.Enabled = True


        Dim ft = {New Font("arial", 12 * rsh, FontStyle.Bold)}
        ' The buttons are listed as previous then next, the same order as esercizio01's indices 1
        ' (back) and 2 (forward).
        prep_cb.p_c({30}, {215, 215}, {"previous", "next"}, {580, 580}, {420, 450}, {Color.LightGray}, ft)
        MainForm.c.Left = 580 * rs
        MainForm.c.Top = 480 * rsh
        MainForm.c.Width = 215 * rs
        MainForm.c.Height = 30 * rsh
        MainForm.c.Font = New Font("arial", 12 * rsh, FontStyle.Bold)
        MainForm.c.Text = "Print"
        MainForm.c.Visible = True
        MainForm.c.Enabled = True
        MainForm.c.BringToFront()
        ' The print preview of the same sheet, under the print button.
        MainForm.anteprima.Bounds = New Rectangle(580 * rs, 515 * rsh, 215 * rs, 30 * rsh)
        MainForm.anteprima.Font = MainForm.c.Font
        MainForm.anteprima.Text = "Print preview"
        MainForm.anteprima.Visible = True
        MainForm.anteprima.Enabled = True
        MainForm.anteprima.BringToFront()


        ft = {New Font("arial", 18 * rsh, FontStyle.Bold)}
        prep_la.p_l({30}, {50}, {"2", "4"}, {620, 700}, {390}, {Color.GreenYellow, Color.Yellow}, ft, {2}, {1}, {Color.Black})

        ' The image of sheet 1 is only a starting picture; the pag_succ call below replaces it
        ' with the current group's page.
        prep_imm.p_im({600}, {400}, {0}, {0}, {sch_ar_picturebox(1).image}, {PictureBoxSizeMode.StretchImage}, {0})
        pt(1).Enabled = True

        pag_succ(True)
    End Sub
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' The counter shows how many exercises remain after esercx.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
            Case 1
                esercizio01()
        End Select
    End Sub

    Public Sub ScaleControls()
        st(1).visible = False
        pt(1).visible = False

        Dim m

        ' Each call toggles the size: at or below 500 * rs both controls grow by 1.35, above it they
        ' shrink back by the same factor.
        If st(1).width <= 500 * rs Then
            m = 1.35
        End If
        If st(1).width > 500 * rs Then
            m = 1 / 1.35
        End If

        ' For a width of 400 * rs, m is 1.35 and the width becomes 540 * rs; the next call finds
        ' it above 500 * rs and returns it to 400 * rs.
        st(1).height = st(1).height * m 'modifico le dimensioni
        st(1).width = st(1).width * m 'modifico le dimensioni

        pt(1).height = pt(1).height * m 'modifico le dimensioni
        pt(1).width = pt(1).width * m 'modifico le dimensioni

        ' Both controls are hidden while they are resized and shown again only after all four
        ' sizes change.
        st(1).visible = True
        pt(1).visible = True
    End Sub
End Module
