''' <summary>
''' Drives a sequence of seven guided arithmetic exercises. Each exercise is split into two phases,
''' chosen by the shared variable ne, and into sub-steps, chosen by sotto_es. prep_int seeds the
''' shared counters and the per-exercise eserc table, and ritorno then reads esercx and calls the
''' matching esercizioNN routine. On the first sub-step of a phase, a routine calls memorizza; only
''' when that returns "inizio" does it build the instructions, images and text fields before
''' registering the expected answer, while later sub-steps only re-register the answer. Exercises 1
''' to 4 ask for a number and then the addition that gives it, and exercises 5 to 7 ask for a
''' diagram click and then the addition.
''' </summary>
Module ExerciseController2
    ''' <summary>
    ''' Phase 1 expects the number 13 in the first text field. Phase 2 reveals the second field and
    ''' accepts either addend order, "7+6=13" or "6+7=13".
    ''' </summary>
    Private Sub esercizio01()
        ' ne selects the phase; any value other than 1 or 2 matches no case and the routine does
        ' nothing.
        Select Case ne
            Case 1
                ' sotto_es 1 is the setup step and any value above 1 only re-registers the answer;
                ' 0 or a negative value matches no case.
                Select Case sotto_es
                    Case 1
                        ' Both memorizza calls run on every first sub-step, but only li decides
                        ' the branch: if it is anything other than "inizio", this sub-step
                        ' registers no answer at all.
                        Dim li As Object = memorizza(, , , , , , , , , , , True)
                        Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "How many leaves are there in the rectangular set? Write it in the blank card where the cursor is."
                            Dim cons1 As Object = "After completing the timecard, press 'Enter'"
                            prep_cons.p_cons8(cons, 90, 18, 12, 5, True, cons1, 3)
                            ' Parallel image arrays with one entry each: x 50, y 420, size 1 and
                            ' code 131. im_cod is a one-element array left at its default value.
                            Dim im_cod As Object = New Integer(0) {}, im_x As Object = New Integer() {50}, im_y As Object = New Integer() {420}, im_dim As Object = New Integer() {1}, im_a As Object = New Integer() {131}
                            prep_imm.p_im2(im_x, im_y, im_a, im_dim, im_cod)
                            ' Parallel text-field arrays, one element per field. Index 0 is at x
                            ' 57, y 27, green-yellow, size 14; index 1 is at x 150, y 45, white,
                            ' size 24.
                            Dim t_x As Object = New Integer() {57, 150}, t_y As Object = New Integer() {27, 45}, t_scr As Object = New Integer() {243, 200}, t_scr1 As Object = New Integer() {393, 441}
                            Dim t_col As Object = New Color() {Color.GreenYellow, Color.White}, t_txt As Object = New String() {"", ""}, t_grand As Object = New Integer() {14, 24}
                            ' p_t3_7 takes t_y before t_x, the reverse of the order in which they
                            ' are declared above.
                            prep_tx.p_t3_7(t_y, t_x, t_txt, t_scr, t_scr1, t_col, t_grand)
                            ' The second field stays hidden through phase 1 and is made visible at
                            ' the start of phase 2, where the equation is typed.
                            t3_t(2).Visible = False
                            ' Registers 13 as the only accepted value for field 1.
                            att_scrivi_etich_mult_t3_2({13}, 1)
                        End If
                    ' Later sub-steps repeat only this registration, with the same value and field
                    ' index as the setup call, so the two calls must be changed together.
                    Case Is > 1
                        att_scrivi_etich_mult_t3_2({13}, 1)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        ' Phase 2 creates no new fields; it reuses the ones built in phase 1 and
                        ' relies on t3_t(2) already existing.
                        Dim li As Object = memorizza(, , , , , , , , , , , True)
                        Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "Write in the white label the operation you had to do to find the result, i.e. 13."
                            prep_cons.p_cons1(cons) : t3_t(2).Visible = True
                            ' Two accepted strings cover both addend orders. They go to field 2,
                            ' the one just made visible.
                            att_scrivi_etich_mult_t3_2({"7+6=13", "6+7=13"}, 2)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t3_2({"7+6=13", "6+7=13"}, 2)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Follows the same flow as esercizio01, with image code 132 and 15 as the answer, written as
    ''' 8+7 or 7+8.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim li As Object = memorizza(, , , , , , , , , , , True)
                        Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "How many flowers are there in the rectangular set? Write it in the blank card where the cursor is."
                            Dim cons1 As Object = "After completing the timecard, press 'Enter'"
                            prep_cons.p_cons8(cons, 90, 18, 12, 5, True, cons1, 3)
                            Dim im_cod As Object = New Integer(0) {}, im_x As Object = New Integer() {50}, im_y As Object = New Integer() {420}, im_dim As Object = New Integer() {1}, im_a As Object = New Integer() {132}
                            prep_imm.p_im2(im_x, im_y, im_a, im_dim, im_cod)
                            Dim t_x As Object = New Integer() {57, 150}, t_y As Object = New Integer() {27, 45}, t_scr As Object = New Integer() {243, 200}, t_scr1 As Object = New Integer() {393, 441}
                            Dim t_col As Object = New Color() {Color.GreenYellow, Color.White}, t_txt As Object = New String() {"", ""}, t_grand As Object = New Integer() {14, 24}
                            prep_tx.p_t3_7(t_y, t_x, t_txt, t_scr, t_scr1, t_col, t_grand)
                            t3_t(2).Visible = False
                            att_scrivi_etich_mult_t3_2({15}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t3_2({15}, 1)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim li As Object = memorizza(, , , , , , , , , , , True)
                        Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "Write in the white label the operation you had to do to find the result, i.e. 15."
                            prep_cons.p_cons1(cons) : t3_t(2).Visible = True
                            att_scrivi_etich_mult_t3_2({"8+7=15", "7+8=15"}, 2)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t3_2({"8+7=15", "7+8=15"}, 2)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Follows the same two phases, but the diagram carries a quantity tag instead of drawn items.
    ''' The answer is 80, and the second field sits further right at x 200.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim li As Object = memorizza(, , , , , , , , , , , True)
                        Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "This diagram doesn't show the elements, but there's a tag indicating their quantity. Fill in the blank tag and then press 'Enter'."
                            Dim cons1 As Object = "After completing the timecard, press 'Enter'"
                            prep_cons.p_cons8(cons, 120, 18, 12, 5, True, cons1, 3)
                            Dim im_cod As Object = New Integer(0) {}, im_x As Object = New Integer() {50}, im_y As Object = New Integer() {420}, im_dim As Object = New Integer() {1}, im_a As Object = New Integer() {133}
                            prep_imm.p_im2(im_x, im_y, im_a, im_dim, im_cod)
                            Dim t_x As Object = New Integer() {57, 200}, t_y As Object = New Integer() {27, 45}, t_scr As Object = New Integer() {243, 200}, t_scr1 As Object = New Integer() {393, 441}
                            Dim t_col As Object = New Color() {Color.GreenYellow, Color.White}, t_txt As Object = New String() {"", ""}, t_grand As Object = New Integer() {14, 24}
                            prep_tx.p_t3_7(t_y, t_x, t_txt, t_scr, t_scr1, t_col, t_grand)
                            t3_t(2).Visible = False
                            att_scrivi_etich_mult_t3_2({80}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t3_2({80}, 1)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim li As Object = memorizza(, , , , , , , , , , , True)
                        Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "Write in the white label the operation you had to do to find the result."
                            prep_cons.p_cons1(cons) : t3_t(2).Visible = True
                            ' Accepts 50+30 or 30+50. This must stay consistent with the 80
                            ' registered in phase 1.
                            att_scrivi_etich_mult_t3_2({"50+30=80", "30+50=80"}, 2)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t3_2({"50+30=80", "30+50=80"}, 2)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Uses the same layout as esercizio03 with image code 134. Phase 1 expects 160, and phase 2
    ''' accepts "100+60=160" or "60+100=160".
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim li As Object = memorizza(, , , , , , , , , , , True)
                        Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "Fill in the blank card and then hit 'Enter'."
                            Dim cons1 As Object = "After completing the timecard, press 'Enter'"
                            prep_cons.p_cons8(cons, 90, 18, 12, 5, True, cons1, 3)
                            Dim im_cod As Object = New Integer(0) {}, im_x As Object = New Integer() {50}, im_y As Object = New Integer() {420}, im_dim As Object = New Integer() {1}, im_a As Object = New Integer() {134}
                            prep_imm.p_im2(im_x, im_y, im_a, im_dim, im_cod)
                            Dim t_x As Object = New Integer() {57, 200}, t_y As Object = New Integer() {27, 45}, t_scr As Object = New Integer() {243, 200}, t_scr1 As Object = New Integer() {393, 441}
                            Dim t_col As Object = New Color() {Color.GreenYellow, Color.White}, t_txt As Object = New String() {"", ""}, t_grand As Object = New Integer() {14, 24}
                            prep_tx.p_t3_7(t_y, t_x, t_txt, t_scr, t_scr1, t_col, t_grand)
                            t3_t(2).Visible = False
                            att_scrivi_etich_mult_t3_2({160}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t3_2({160}, 1)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim li As Object = memorizza(, , , , , , , , , , , True)
                        Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "Write in the white label the operation you had to do to find the result."
                            prep_cons.p_cons1(cons) : t3_t(2).Visible = True
                            att_scrivi_etich_mult_t3_2({"100+60=160", "60+100=160"}, 2)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t3_2({"100+60=160", "60+100=160"}, 2)
                End Select
        End Select

    End Sub
    ''' <summary>
    ''' Phase 1 shows a written problem beside two candidate diagrams and waits for a click. Phase 2
    ''' asks for the addition that solves it, 12+5=17 in either order.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim li As Object = memorizza(, , , , , , , , , , , True)
                        Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "Read the problem and then click on the diagram that represents it exactly."
                            Dim cons1 As Object = "Click on the correct diagram."
                            prep_cons.p_cons8(cons, 90, 18, 12, 5, True, cons1, 3)
                            ' p_rtb receives the problem key "probl_10" and the marker
                            ' "f.i.n.e.13"; exercises 6 and 7 each pass their own pair.
                            prep_rtbox.p_rtb(120, 560, 0, 80, Color.Yellow, "probl_10", "f.i.n.e.13")
                            ' Places two images side by side at x 5 and x 300, both at y 420.
                            ' im_dim is a Double array holding 0.5 here, where exercises 1 to 4
                            ' pass Integer 1.
                            Dim im_cod As Object = New Integer(0) {}, im_x As Object = New Integer() {5, 300}, im_y As Object = New Integer() {420, 420}, im_dim As Object = New Double() {0.5}, im_a As Object = New Integer() {135, 136}
                            prep_imm.p_im2(im_x, im_y, im_a, im_dim, im_cod)
                            ' Creates only one text field, at x 200, y 45, white, size 24; it
                            ' receives the phase 2 equation.
                            Dim t_x As Object = New Integer() {200}, t_y As Object = New Integer() {45}, t_scr As Object = New Integer() {200}, t_scr1 As Object = New Integer() {441}
                            Dim t_col As Object = New Color() {Color.White}, t_txt As Object = New String() {""}, t_grand As Object = New Integer() {24}
                            prep_tx.p_t3_7(t_y, t_x, t_txt, t_scr, t_scr1, t_col, t_grand)
                            ' Hides the field while the learner chooses a diagram. att_risposta_im
                            ' gets 1 and False on this setup step.
                            t3_t(1).Visible = False : att_risposta_im(1, False)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass True instead of False, and the first argument stays
                        ' 1 as in setup.
                        att_risposta_im(1, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim li As Object = memorizza(, , , , , , , , , , , True) : Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "Write in the white label the operation that must be done to solve the problem."
                            ' Clears MainForm.t_spieg and reveals field 1, the single field
                            ' created in phase 1, so the equation can be typed there.
                            prep_cons.p_cons1(cons) : MainForm.t_spieg.Text = "" : t3_t(1).Visible = True
                            att_scrivi_etich_mult_t3_2({"12+5=17", "5+12=17"}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t3_2({"12+5=17", "5+12=17"}, 1)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same as esercizio05 with problem key "probl_11", image codes 137 and 138, and the answer
    ''' 15+6=21 in either order.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim li As Object = memorizza(, , , , , , , , , , , True) : Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "Read the problem and then click on the diagram that represents it exactly."
                            Dim cons1 As Object = "Click on the correct diagram."
                            prep_cons.p_cons8(cons, 90, 18, 12, 5, True, cons1, 3)
                            prep_rtbox.p_rtb(120, 560, 0, 80, Color.Yellow, "probl_11", "f.i.n.e.14")
                            Dim im_cod As Object = New Integer(0) {}, im_x As Object = New Integer() {5, 300}, im_y As Object = New Integer() {420, 420}, im_dim As Object = New Double() {0.5}, im_a As Object = New Integer() {137, 138}
                            prep_imm.p_im2(im_x, im_y, im_a, im_dim, im_cod)
                            Dim t_x As Object = New Integer() {200}, t_y As Object = New Integer() {45}, t_scr As Object = New Integer() {200}, t_scr1 As Object = New Integer() {441}
                            Dim t_col As Object = New Color() {Color.White}, t_txt As Object = New String() {""}, t_grand As Object = New Integer() {24}
                            prep_tx.p_t3_7(t_y, t_x, t_txt, t_scr, t_scr1, t_col, t_grand)
                            t3_t(1).Visible = False : att_risposta_im(1, False)
                        End If
                    Case Is > 1
                        att_risposta_im(1, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim li As Object = memorizza(, , , , , , , , , , , True) : Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "Write in the white label the operation that must be done to solve the problem."
                            prep_cons.p_cons1(cons) : MainForm.t_spieg.Text = "" : t3_t(1).Visible = True
                            att_scrivi_etich_mult_t3_2({"15+6=21", "6+15=21"}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t3_2({"15+6=21", "6+15=21"}, 1)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same as esercizio05, except the image codes are listed as 140 then 139 and att_risposta_im
    ''' receives 2 rather than 1. The answer is 11+9=20 in either order.
    ''' </summary>
    Private Sub esercizio07()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim li As Object = memorizza(, , , , , , , , , , , True) : Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "Read the problem and then click on the diagram that represents it exactly."
                            Dim cons1 As Object = "Click on the correct diagram."
                            prep_cons.p_cons8(cons, 90, 18, 12, 5, True, cons1, 3)
                            prep_rtbox.p_rtb(120, 560, 0, 80, Color.Yellow, "probl_12", "f.i.n.e.15")
                            Dim im_cod As Object = New Integer(0) {}, im_x As Object = New Integer() {5, 300}, im_y As Object = New Integer() {420, 420}, im_dim As Object = New Double() {0.5}, im_a As Object = New Integer() {140, 139}
                            prep_imm.p_im2(im_x, im_y, im_a, im_dim, im_cod)
                            Dim t_x As Object = New Integer() {200}, t_y As Object = New Integer() {45}, t_scr As Object = New Integer() {200}, t_scr1 As Object = New Integer() {441}
                            Dim t_col As Object = New Color() {Color.White}, t_txt As Object = New String() {""}, t_grand As Object = New Integer() {24}
                            prep_tx.p_t3_7(t_y, t_x, t_txt, t_scr, t_scr1, t_col, t_grand)
                            ' The first argument 2 is repeated on the later sub-steps below, so
                            ' both calls must be changed together.
                            t3_t(1).Visible = False : att_risposta_im(2, False)
                        End If
                    Case Is > 1
                        att_risposta_im(2, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim li As Object = memorizza(, , , , , , , , , , , True) : Dim li1 As Object = memorizza(, , , , , , , , , , , , , True)
                        If li = "inizio" Then
                            Dim cons As Object = "Write in the white label the operation that must be done to solve the problem."
                            prep_cons.p_cons1(cons) : MainForm.t_spieg.Text = "" : t3_t(1).Visible = True
                            att_scrivi_etich_mult_t3_2({"11+9=20", "9+11=20"}, 1)
                        End If
                    Case Is > 1
                        att_scrivi_etich_mult_t3_2({"11+9=20", "9+11=20"}, 1)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' ritorno does not call esercizio08 through esercizio12; for esercx 8 to 12 it exits without
    ''' running any routine.
    ''' </summary>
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
    ''' When MainForm.rit is hidden, only ScreenSetup.p_schermo runs. When it is visible,
    ''' n_intervento is reset to 0 and scarica_tutto runs first, and then ritorno runs the exercise
    ''' currently held in esercx.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case False : ScreenSetup.p_schermo()
            Case True
                n_intervento = 0 : scarica_tutto() : ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Seeds the shared state for a fresh run. eserc gets 2 for exercises 1 to 7, matching the two
    ''' ne phases each of those routines handles, and 0 or 1 for exercises 8 to 12. ult_eserc is 7,
    ''' esercx, ne, sotto_es and sotto_sotto_es start at 1, and numi starts at 0.
    ''' ScreenSetup.prep_intervento is called only after all of these are set.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 2 : eserc(2) = 2 : eserc(3) = 2 : eserc(4) = 2 : eserc(5) = 2 : eserc(6) = 2 : eserc(7) = 2 : eserc(8) = 0 : eserc(9) = 1 : eserc(10) = 1 : eserc(11) = 0 : eserc(12) = 0
        ult_eserc = 7 : esercx = 1 : ne = 1 : sotto_es = 1 : sotto_sotto_es = 1 : numi = 0
        ScreenSetup.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that lets code outside the module reach the private ritorno dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Runs the routine for the current esercx. Each routine branches again on ne and sotto_es, so
    ''' those must be set before this is called.
    ''' </summary>
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one; with ult_eserc 7, esercx 1 gives
        ' 6 and esercx 7 gives 0. The Integer result is converted to text on assignment.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
            ' esercx values 8 to 12 exit without running anything, and any value outside 1 to 12
            ' matches no case and likewise does nothing.
            Case 8 : Exit Sub
            Case 9 : Exit Sub
            Case 10 : Exit Sub
            Case 11 : Exit Sub
            Case 12 : Exit Sub
        End Select
    End Sub
End Module
