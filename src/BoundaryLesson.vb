' Runs a geometry lesson on boundaries, inner regions and outer regions as a series of on-screen
' exercises. prep_int fills eserc, sets ult_eserc to 6, resets the position counters esercx, ne
' and sotto_es, and then calls ScreenSetup.prep_intervento. ritorno picks one exercise routine
' from esercx, and each routine branches on ne and sotto_es. At sotto_es = 1, and only when
' memorizza returns "inizio", a routine builds its prompt, image and answer controls and then arms
' answer checking. At sotto_es > 1 it only re-arms checking with the same expected answers,
' reusing the controls already on screen.
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Module BoundaryLesson
    ''' <summary>
    ''' Handles three steps chosen by ne, each with the same three colour choices, and passes ne's
    ''' own value as the first argument to att_risposta_c.
    ''' </summary>
    Private Sub esercizio01()
        If ne = 1 Then
            If sotto_es = 1 Then
                ' memorizza is called with only its twelfth argument set to True; the screen is
                ' built only when it returns "inizio", and any other result leaves it unchanged.
                If GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                    prep_cons.p_cons8("The curved line drawn inside the yellow rectangle is called the BOUNDARY in geometry because it is a closed line." & vbLf & "What color is the boundary? Choose the correct answer.", 120, 16, 10, 9, True, "", 3)
                    prep_imm.p_im2({2}, {520}, {161}, {1.06}, {0})
                    ' The same size and position arguments are repeated in steps 2 and 3, so the
                    ' three colour choices keep identical places across steps.
                    prep_cb.p_c_6({60}, {180}, GeneralHelpers.calc_posx(5, 180, 1, 3), GeneralHelpers.calc_posy(530, 60, 1, 3), 18, {"green", "red", "yellow"})

                    att_risp.att_risposta_c(1, False)
                End If
            ElseIf sotto_es > 1 Then
                ' Later sub-steps skip all building and only re-arm checking, so they depend on
                ' the controls created at sotto_es = 1.
                att_risp.att_risposta_c(1, False)
            End If

        ElseIf ne = 2 Then
            If sotto_es = 1 Then
                If GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    ' Hides ct(1) through ct(80) using the shared variable a. Do…Loop While runs
                    ' the body before testing, so ct(1) is hidden first and the loop ends when a
                    ' reaches 81.
                    a = 1
                    Do
                        ct(a).visible = False
                        a = a + 1
                    Loop While a <= 80
                    prep_cons.p_cons8("The part of space inside the boundary is called the INNER REGION." & vbLf & "What color is the inner region? Choose the correct answer.", 120, 16, 10, 9, True, "", 5)
                    prep_cb.p_c_6({60}, {180}, GeneralHelpers.calc_posx(5, 180, 1, 3), GeneralHelpers.calc_posy(530, 60, 1, 3), 18, {"green", "red", "yellow"})

                    att_risp.att_risposta_c(2, False)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposta_c(2, False)
            End If
        ElseIf ne = 3 Then
            If sotto_es = 1 Then
                If GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    ' Same hiding pass as step 2, so controls from the previous step among
                    ' ct(1)–ct(80) are not left visible in step 3.
                    a = 1
                    Do
                        ct(a).visible = False
                        a = a + 1
                    Loop While a <= 80
                    prep_cons.p_cons8("The part of space outside the boundary is called the OUTER REGION." & vbLf & "What color is the outer region? Choose the correct answer.", 120, 16, 10, 9, True, "", 5)
                    prep_cb.p_c_6({60}, {180}, GeneralHelpers.calc_posx(5, 180, 1, 3), GeneralHelpers.calc_posy(530, 60, 1, 3), 18, {"green", "red", "yellow"})

                    att_risp.att_risposta_c(3, False)
                End If
            ElseIf sotto_es > 1 Then
                att_risp.att_risposta_c(3, False)
            End If


        End If
    End Sub
    ''' <summary>
    ''' Card-matching exercise; it is the only routine here that calls scarica_es before building
    ''' its screen.
    ''' </summary>
    Private Sub esercizio02()
        If ne = 1 Then
            If sotto_es = 1 Then
                If GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then


                    GeneralHelpers.scarica_es()
                    prep_cons.p_cons8("Match the cards on the right with those on the left appropriately.", 80, 18, 10, 1, True, spieg_ass_vert_l2_12, 3)
                    ' Left cards are the three terms and right cards their descriptions, in a
                    ' different order; both colour arrays hold a single colour.
                    prep_ass.p_ass_vert_l2_12(10, 130, 100, 200, 60, 330, 150, 14, {vbLf & "Boundary", "Inner region", "Outer region"}, {"Space inside the boundary", "Space outside the boundary", vbLf & "Closed line"}, {Color.Yellow}, {Color.Magenta})
                    ' The expected array fits one number per right-hand card, naming its left-hand
                    ' partner: "Space inside" → 2 (Inner region), "Space outside" → 3 (Outer
                    ' region), "Closed line" → 1 (Boundary).
                    attiva.att_ass_l2({2, 3, 1})

                End If
            ElseIf sotto_es > 1 Then
                attiva.att_ass_l2({2, 3, 1})
            End If

        End If
    End Sub
    ''' <summary>
    ''' Counting exercise: answers are typed as text into three fields set beside the questions by
    ''' p_t_7.
    ''' </summary>
    Private Sub esercizio03()
        If ne = 1 Then
            If sotto_es = 1 Then
                If GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("When a curved line intertwines, it can create more than one inner region. Answer with a number to the questions written at the bottom.", 80, 16, 10, 9, True, "", 3)
                    prep_imm.p_im2({2}, {450}, {162}, {1.06}, {0})
                    prep_tx.p_t_7({30}, {400}, GeneralHelpers.calc_posx(100, 68, 3, 1), GeneralHelpers.calc_posy(460, 40, 3, 1), {"How many inner regions are there?   ", "How many outer regions are there?   ", "How many boundaries are there?      "}, 14, {Color.Yellow})
                    ' Expected answers are the strings "3", "1", "1" for fields 1 to 3, passed
                    ' with tt, so they are compared as text rather than as numbers.
                    attiva_scrivi.att_scrivi_tab_t_3({"3", "1", "1"}, {1, 2, 3}, tt, True)

                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_t_3({"3", "1", "1"}, {1, 2, 3}, tt, True)

            End If

        End If
    End Sub
    Private Sub esercizio04()
        If ne = 1 Then
            If sotto_es = 1 Then
                If GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then


                    prep_cons.p_cons8("Answer the questions written at the bottom.", 80, 16, 10, 9, True, spieg_scrivi_tab_t_3, 3)
                    ' Uses image 163 at scale 0.75; exercises 5 and 6 reuse this same image with
                    ' different questions.
                    prep_imm.p_im2({2}, {350}, {163}, {0.75}, {0})
                    prep_tx.p_t_7({30}, {400}, GeneralHelpers.calc_posx(100, 68, 3, 1), GeneralHelpers.calc_posy(460, 40, 3, 1), {"How many inner regions are there?   ", "How many outer regions are there?   ", "How many boundaries are there?      "}, 14, {Color.Yellow})
                    ' Same question layout as exercise 3, but with the expected answers "8", "1",
                    ' "5".
                    attiva_scrivi.att_scrivi_tab_t_3({"8", "1", "5"}, {1, 2, 3}, tt, True)

                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_t_3({"8", "1", "5"}, {1, 2, 3}, tt, True)
            End If

        End If
    End Sub

    Private Sub esercizio05()
        If ne = 1 Then
            If sotto_es = 1 Then
                If GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("Complete the sentences written at the bottom by choosing the correct word among: 'boundary', 'outer region', 'inner region'.", 80, 14, 10, 9, True, spieg_scrivi_tab_mezzo_t_6, 1)
                    prep_imm.p_im2({2}, {350}, {163}, {0.75}, {0})

                    ' Four sentence stems laid out in one column through calc_posx/calc_posy with
                    ' counts 4 and 1, one more row than in exercises 3 and 4.
                    prep_tx.p_t_7({30}, {420}, GeneralHelpers.calc_posx(80, 68, 4, 1), GeneralHelpers.calc_posy(420, 40, 4, 1), {"Point A is located in the ...", "Point B is located in the ...", "Point C is located on the ...", "Point D is located in the ..."}, 14, {Color.Yellow})
                    ' Each blank expects a full phrase such as "outer region", and each is paired
                    ' with a "." entry and a 2 in the parallel arrays, one per sentence.
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6({"outer region", "inner region", "boundary", "outer region"}, {1, 2, 3, 4}, tt, {".", ".", ".", "."}, {2, 2, 2, 2}, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_mezzo_t_6({"outer region", "inner region", "boundary", "outer region"}, {1, 2, 3, 4}, tt, {".", ".", ".", "."}, {2, 2, 2, 2}, True)
            End If

        End If
    End Sub
    Private Sub esercizio06()
        If ne = 1 Then
            If sotto_es = 1 Then
                If GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    prep_cons.p_cons8("When a boundary contains only one region, it is a SIMPLE boundary. Answer the questions at the bottom.", 80, 16, 10, 9, True, spieg_scrivi_tab_t_3, 3)
                    prep_imm.p_im2({2}, {350}, {163}, {0.75}, {0})
                    prep_tx.p_t_7({30}, {420}, GeneralHelpers.calc_posx(100, 68, 3, 1), GeneralHelpers.calc_posy(460, 40, 3, 1), {
                         "How many simple boundaries are there?       ",
                         "How many non‑simple boundaries are there?   ",
                         "How many lines are not boundaries?          "
                     }, 14, {Color.Yellow})
                    ' The expected counts "3", "2", "1" line up with the simple, non-simple and
                    ' non-boundary questions in that order.
                    attiva_scrivi.att_scrivi_tab_t_3({"3", "2", "1"}, {1, 2, 3}, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_t_3({"3", "2", "1"}, {1, 2, 3}, tt, True)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Exercises 7 to 12 are empty; prep_int gives them eserc 0 and stops ult_eserc at 6, so the
    ''' exercise counter never reaches them.
    ''' </summary>
    Private Sub esercizio07()

    End Sub
    Private Sub esercizio08()

    End Sub
    Private Sub esercizio09()

    End Sub
    Private Sub esercizio10()

    End Sub
    Private Sub esercizio11()

    End Sub
    Private Sub esercizio12()

    End Sub
    ''' <summary>
    ''' When rit is hidden, only the screen is set up. Otherwise n_intervento is reset and
    ''' everything is unloaded before ritorno rebuilds the exercise at the current esercx.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = False Then
            ScreenSetup.p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            n_intervento = 0
            GeneralHelpers.scarica_tutto()
            ritorno()

        End If
    End Sub
    Public Sub prep_int()
        ' eserc(1) = 3 matches the three ne branches in esercizio01; exercises 2 to 6 each handle
        ' only ne = 1.
        eserc(1) = 3
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 6

        ' Every position counter starts at 1 so that ritorno opens exercise 1, step 1, in its
        ' building branch.
        esercx = 1
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ScreenSetup.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that lets other modules call the private ritorno dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: esercx = 1 shows 5 and esercx = 6
        ' shows 0, with the Integer result implicitly converted to text.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
                esercizio04()
            Case 5
                esercizio05()
            Case 6
                esercizio06()
            ' Cases 7 to 12 have no body, so a value of esercx in that range leaves the screen
            ' unchanged apart from the counter.
            Case 7

            Case 8

            Case 9

            Case 10

            Case 11

            Case 12

        End Select
    End Sub

End Module
