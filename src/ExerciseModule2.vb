''' <summary>
''' Builds and re-arms two logic-block screens, chosen by variabili_public.esercx, for the
''' variabili_public.ne values 1 to 4. prep_int seeds the shared state in variabili_public and then
''' calls ScreenSetup.prep_intervento. inizio either calls ScreenSetup.p_schermo or, when
''' MainForm.rit is visible, resets and goes through ritorno, which updates MainForm.conta_es and
''' dispatches to esercizio01 or esercizio02. Each of those reads sotto_es: on 1, once memorizza
''' returns "inizio", it passes per-ne layout values to the prep_cons, prep_ins and prep_tx helpers
''' and then calls a check routine in vecchie or attiva. On higher sub-steps it only repeats that
''' check call.
''' </summary>
Module ExerciseModule2

    Private Sub esercizio01()
        Dim x As Object
        x = variabili_public.ne
        ' Leaves at once unless ne is 1, 2, 3 or 4. In VB comparison binds tighter than Not, so
        ' each term reads Not (x = n). Every later ne-keyed If below relies on this range.
        If Not x = 1 And Not x = 2 And Not x = 3 And Not x = 4 Then
            Exit Sub
        End If
        Dim xx As Object
        xx = variabili_public.sotto_es
        ' sotto_es 1 builds the full screen and any value above 1 takes the shorter branch. A
        ' value of 0 or less matches no Case and does nothing.
        Select Case xx
            Case 1
                Dim c As Object
                c = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                Dim d As Object
                d = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                ' The screen is built only when memorizza, called with its twelfth argument True,
                ' returns "inizio". Any other result leaves this sub-step without effect.
                If c = "inizio" Then
                    GeneralHelpers.scarica_es()

                    Dim testo As String = ""
                    ' Prompt and side text depend on ne: ne 1 gets the long prompt and 2 to 4 the
                    ' short one. The side text lists colours only for ne 2.
                    If variabili_public.ne = 1 Then testo = "Subset B was formed from the set of yellow logic blocks. How can we define it? Complete the sentence below (see the explanations on the side)."
                    If variabili_public.ne > 1 Then testo = "Define subset B by completing the yellow card sentence."
                    Dim spieg As Object = "Logic blocks can be of different sizes (large and small), different shapes (rectangular, square, circular, triangular), and different thicknesses (thick, thin). Write the characteristic of the subset in the tag and then press Enter."
                    If variabili_public.ne = 2 Then spieg = "Logic blocks can be of different sizes (large and small), different shapes (rectangular, square, circular, triangular), different thicknesses (thick, thin), and different colors (yellow, red, blue). Write the characteristic of the subset in the tag and then press Enter."
                    prep_cons.p_cons8(testo, 80, 12, 12, 0, True, spieg, 3)

                    Dim larg_schermo As Object = 10
                    Dim alt_schermo As Object = 90
                    Dim larg_lav As Object = 100
                    Dim posy_lav As Integer = 0
                    ' Vertical offset for p_2elliss is 300 for ne 1, 284 for 2 and 3, and 370 for
                    ' 4. For ne 4 larg_el1 also drops from 180 to 100 below.
                    If variabili_public.ne = 1 Then posy_lav = 300
                    If variabili_public.ne = 2 Then posy_lav = 284
                    If variabili_public.ne = 3 Then posy_lav = 284
                    If variabili_public.ne = 4 Then posy_lav = 370
                    Dim posx_el1 As Object = 445
                    Dim larg_el1 As Integer = 0
                    If variabili_public.ne = 1 Then larg_el1 = 180
                    If variabili_public.ne = 2 Then larg_el1 = 180
                    If variabili_public.ne = 3 Then larg_el1 = 180
                    If variabili_public.ne = 4 Then larg_el1 = 100
                    Dim posy_el1 As Object = 530
                    Dim alt_el1 As Object = 355
                    Dim color_el1 As Object = Color.Red
                    Dim color_bordo1 As Object = Color.Black
                    Dim par_bordo1 As Object = 4
                    prep_ins.p_2elliss(larg_schermo, alt_schermo, larg_lav, posy_lav, posx_el1, larg_el1, posy_el1, alt_el1, color_el1, color_bordo1, par_bordo1)
                    ' posy_lav is reused as the offset for p_nome_ins: 350 for ne 1 to 3 and 420
                    ' for ne 4.
                    If variabili_public.ne < 4 Then posy_lav = 350
                    If variabili_public.ne = 4 Then posy_lav = 420
                    prep_ins.p_nome_ins(60, 150, 90, posy_lav, Color.Magenta)
                    Dim num_col As Object = New Integer() {0}
                    Dim num_rig As Object = New Integer() {0}
                    Dim posx As Object = GeneralHelpers.calc_posx(150, 68, 4, 4)
                    Dim posy As Object = GeneralHelpers.calc_posy(170, 90, 4, 4)
                    Dim dim_dis As Object = New Double() {0.75}
                    Dim case_att As Object
                    ' Each ne has its own list of 16 codes for p_blocc_log, the same count as 4 by
                    ' 4 from the last two arguments of calc_posx and calc_posy above.
                    If variabili_public.ne = 1 Then case_att = New Integer() {31, 32, 33, 34, 35, 36, 37, 38, 55, 56, 57, 58, 59, 60, 61, 62}
                    If variabili_public.ne = 2 Then case_att = New Integer() {31, 32, 37, 38, 55, 56, 61, 62, 39, 40, 45, 46, 63, 64, 69, 70}
                    If variabili_public.ne = 3 Then case_att = New Integer() {31, 32, 39, 40, 55, 56, 63, 64, 37, 38, 45, 46, 61, 62, 69, 70}
                    If variabili_public.ne = 4 Then case_att = New Integer() {32, 33, 34, 40, 41, 42, 56, 57, 58, 64, 65, 66, 35, 39, 55, 67}
                    prep_ins.p_blocc_log(num_col, num_rig, posx, posy, dim_dis, case_att)

                    Dim minimo As Object = New Color() {Color.Black}
                    ' Font size is scaled by rsh, so at rsh 1 the text is 18-point bold Arial.
                    Dim fontx As Object = New Font() {New Font("arial", 18 * variabili_public.rsh, FontStyle.Bold)}
                    Dim posy_tx As Object = New Integer() {540}
                    Dim posx_tx As Object = New Integer() {40}
                    ' posx and posy are replaced by one-element arrays for p_t after their grid
                    ' values were already handed to p_blocc_log.
                    posx = New Integer() {5}
                    posy = New Integer() {550}
                    Dim color_tx As Object = New Color() {Color.Yellow}
                    Dim testi As Object = New String() {" B is the subset of logical blocks ........"}
                    prep_tx.p_t(posx_tx, posy_tx, testi, posx, posy, color_tx, minimo, fontx)
                    ' Selects zero characters at position 0 of tt(1), the same control handed to
                    ' att_scrivi_etich_mezzo_t just below.
                    variabili_public.tt(1).select(0, 0)

                    Dim oggetto As String = ""
                    ' The expected word depends on ne: 1 gives small, 2 red, 3 thin and 4 squares.
                    ' It is passed together with "." as testo2 and the value 7.
                    If variabili_public.ne = 1 Then oggetto = "small"
                    If variabili_public.ne = 2 Then oggetto = "red"
                    If variabili_public.ne = 3 Then oggetto = "thin"
                    If variabili_public.ne = 4 Then oggetto = "squares"
                    Dim testo2 As Object = "."
                    vecchie.att_scrivi_etich_mezzo_t(oggetto, variabili_public.tt(1), testo2, 7, False)
                End If

            ' On later sub-steps the screen is not rebuilt. Only the tag check on tt(1) is armed
            ' again, with the same expected word as sub-step 1.
            Case Is > 1
                Dim testo2 As Object = "."
                ' Choose is 1-based, so ne 3 yields "thin" and ne 4 "squares", in step with the If
                ' mapping in sub-step 1. A change to either list has to be made in both places.
                vecchie.att_scrivi_etich_mezzo_t(Choose(variabili_public.ne, "small", "red", "thin", "squares"), variabili_public.tt(1), testo2, 7, False)
        End Select
    End Sub

    Private Sub esercizio02()
        Dim x As Object
        x = variabili_public.ne
        ' Same 1-to-4 guard on ne as in esercizio01, so the ne-keyed assignments below always
        ' match one case.
        If Not x = 1 And Not x = 2 And Not x = 3 And Not x = 4 Then
            Exit Sub
        End If
        Dim xx As Object
        xx = variabili_public.sotto_es
        Select Case xx
            Case 1
                Dim c As Object
                c = GeneralHelpers.memorizza(, , , , , , , , , , , True)
                Dim d As Object
                d = GeneralHelpers.memorizza(, , , , , , , , , , , , , True)
                If c = "inizio" Then
                    GeneralHelpers.scarica_es()
                    Dim testo As Object
                    ' ne picks the prompt, asking for the small, red, thin or triangular blocks
                    ' for ne 1 to 4.
                    If variabili_public.ne = 1 Then testo = "Form the subset of small blocks."
                    If variabili_public.ne = 2 Then testo = "Form the subset of red blocks."
                    If variabili_public.ne = 3 Then testo = "Form the subset of thin blocks."
                    If variabili_public.ne = 4 Then testo = "Form the subset of triangular blocks."
                    prep_cons.p_cons8(testo, 80, 18, 12, 2, True, prep_testo.spieg_spost_im_ins1_ok, 3)

                    Dim larg_schermo As Object = 10
                    Dim alt_schermo As Object = 125
                    Dim larg_lav As Object = 100
                    Dim posy_lav As Object = 365
                    Dim posx_el1 As Object = 485
                    Dim larg_el1 As Object = 175
                    Dim posy_el1 As Object = 545
                    Dim alt_el1 As Object = 300
                    Dim color_el1 As Object = Color.Red
                    Dim color_bordo1 As Object = Color.Black
                    Dim par_bordo1 As Object = 4
                    prep_ins.p_2elliss(larg_schermo, alt_schermo, larg_lav, posy_lav, posx_el1, larg_el1, posy_el1, alt_el1, color_el1, color_bordo1, par_bordo1)
                    posy_lav = 420
                    prep_ins.p_nome_ins(80, 150, 100, posy_lav, Color.Magenta)

                    Dim num_col As Object
                    Dim num_rig As Object
                    Dim posx As Object
                    Dim posy As Object
                    Dim dim_dis As Object
                    ' case_att(7) has eight slots, 0 to 7, the same count as 2 times 4 from the
                    ' last two arguments of calc_posx and calc_posy below.
                    Dim case_att(7) As Object

                    num_col = New Integer() {0}
                    num_rig = New Integer() {0}
                    posx = GeneralHelpers.calc_posx(150, 70, 2, 4)
                    posy = GeneralHelpers.calc_posy(190, 65, 2, 4)
                    ' Fills case_att with 31 + 2a, giving 31, 33, ..., 45. The counter is the
                    ' shared variabili_public.a, which is left at 8 after the loop.
                    For variabili_public.a = 0 To UBound(case_att, 1)
                        case_att(variabili_public.a) = 31 + (variabili_public.a * 2)
                    Next
                    dim_dis = New Double() {0.65}
                    prep_ins.p_blocc_log(num_col, num_rig, posx, posy, dim_dis, case_att)

                    Dim case_att_b(15) As Object
                    num_col = New Integer() {0}
                    num_rig = New Integer() {0}
                    posx = GeneralHelpers.calc_posx(30, 65, 2, 8)
                    posy = GeneralHelpers.calc_posy(310, 50, 2, 8)
                    ' Sixteen codes 47, 49, ..., 77, matching the 2 by 8 arguments above.
                    ' variabili_public.a ends at 16.
                    For variabili_public.a = 0 To UBound(case_att_b, 1)
                        case_att_b(variabili_public.a) = 47 + (variabili_public.a * 2)
                    Next
                    dim_dis = New Double() {0.65}
                    prep_ins.p_blocc_log(num_col, num_rig, posx, posy, dim_dis, case_att_b)

                    ' Solution codes per ne all lie between 1 and 24, the value passed as lx_sol.
                    ' ne 2 lists 8 codes and the others list 12.
                    Dim case_att_sol As Object = Nothing
                    Dim lx_sol As Object = 24
                    If variabili_public.ne = 1 Then case_att_sol = New Integer() {13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}
                    If variabili_public.ne = 2 Then case_att_sol = New Integer() {5, 6, 7, 8, 17, 18, 19, 20}
                    If variabili_public.ne = 3 Then case_att_sol = New Integer() {3, 4, 7, 8, 11, 12, 15, 16, 19, 20, 23, 24}
                    If variabili_public.ne = 4 Then case_att_sol = New Integer() {2, 4, 6, 8, 10, 12, 14, 16, 18, 20, 22, 24}
                    attiva.att_spost_im_ins1_ok(case_att_sol, lx_sol)
                End If

            ' Later sub-steps build nothing and only repeat the att_spost_im_ins1_ok call. These
            ' arrays duplicate those of sub-step 1 and have to be kept identical to them.
            Case Is > 1
                Dim case_att_sol As Object = Nothing
                Dim lx_sol As Object = 24
                If variabili_public.ne = 1 Then case_att_sol = New Integer() {13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}
                If variabili_public.ne = 2 Then case_att_sol = New Integer() {5, 6, 7, 8, 17, 18, 19, 20}
                If variabili_public.ne = 3 Then case_att_sol = New Integer() {3, 4, 7, 8, 11, 12, 15, 16, 19, 20, 23, 24}
                If variabili_public.ne = 4 Then case_att_sol = New Integer() {2, 4, 6, 8, 10, 12, 14, 16, 18, 20, 22, 24}
                attiva.att_spost_im_ins1_ok(case_att_sol, lx_sol)
        End Select
    End Sub

    Private Sub esercizio03()

    End Sub

    Private Sub esercizio04()

    End Sub

    Private Sub esercizio05()

    End Sub

    Private Sub esercizio06()

    End Sub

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

    Public Sub inizio()
        ' a is True, so the second Case runs exactly when MainForm.rit is visible. When it is
        ' hidden, only ScreenSetup.p_schermo is called.
        Dim a As Boolean = True
        Dim b As Boolean = MainForm.rit.Visible
        Select Case (b)
            Case Is = False
                ScreenSetup.p_schermo()
            Case Is = a

                ' Before ritorno re-enters the current esercx, n_intervento is reset to 0 and
                ' scarica_tutto is called.
                variabili_public.n_intervento = 0
                GeneralHelpers.scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int()
        ' Only entries 1 and 2 are nonzero, each set to 4, the same count as the ne values 1 to 4
        ' that esercizio01 and esercizio02 accept. ult_eserc 2 and esercx 1 start at the first of
        ' the two.
        variabili_public.eserc(1) = 4
        variabili_public.eserc(2) = 4
        variabili_public.eserc(3) = 0
        variabili_public.eserc(4) = 0
        variabili_public.eserc(5) = 0
        variabili_public.eserc(6) = 0
        variabili_public.eserc(7) = 0
        variabili_public.eserc(8) = 0
        variabili_public.eserc(9) = 0
        variabili_public.eserc(10) = 0
        variabili_public.eserc(11) = 0
        variabili_public.eserc(12) = 0
        variabili_public.ult_eserc = 2
        variabili_public.esercx = 1
        variabili_public.ne = 1
        variabili_public.sotto_es = 1
        variabili_public.sotto_sotto_es = 1
        variabili_public.numi = 0
        ' Called only after every shared value above is set, so it runs with ne, sotto_es and the
        ' others at their starting values.
        ScreenSetup.prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ' Public entry to the private ritorno. Unlike inizio, it checks nothing about MainForm.rit
        ' and resets nothing first.
        ritorno()
    End Sub
    Private Sub ritorno()
        ' conta_es shows ult_eserc minus esercx: after prep_int that is 2 - 1 = 1, and it becomes
        ' 0 once esercx is 2.
        MainForm.conta_es.text = variabili_public.ult_eserc - variabili_public.esercx
        ' Only esercx 1 and 2 reach a routine. Values 3 to 12, and any other value, return without
        ' further action.
        Select Case variabili_public.esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                Exit Sub
            Case 4
                Exit Sub
            Case 5
                Exit Sub
            Case 6
                Exit Sub
            Case 7
                Exit Sub
            Case 8
                Exit Sub
            Case 9
                Exit Sub
            Case 10
                Exit Sub
            Case 11
                Exit Sub
            Case 12
        End Select
    End Sub

End Module
