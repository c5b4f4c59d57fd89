Option Explicit On
Module ExerciseRunner15
    ''' <summary>
    ''' Each exercise sub works this way: sub-step 1 builds the whole screen, and later sub-steps
    ''' only re-create the answer cells. Nothing runs unless ne is 1. Sub-step 1 builds nothing
    ''' unless memorizza returned "inizio". A sotto_es of 0 or below also does nothing.
    ''' </summary>
    Private Sub esercizio01()

        ' These are declared without As, so they are Object and compared late-bound, which needs
        ' Option Strict Off.
        Dim sotto_es, ne
        Dim punteg
        ' Only the twelfth argument of memorizza is passed, as True; the eleven commas leave the
        ' first eleven to their optional defaults. The call sits above the ne check, so it runs on
        ' every entry, including the ones that then return at once.
        punteg = memorizza(,,,,,,,,,,, True)

        Dim txt_1, ua

        ' ne and sotto_es are read fresh from variabili_public on each call rather than passed in,
        ' so the caller must set them before ritorno dispatches here.
        ne = variabili_public.ne

        If ne = 1 Then

            ' sotto_es is read only after the ne check passes, so when ne is not 1 it is never
            ' looked at.
            sotto_es = variabili_public.sotto_es

            If sotto_es = 1 Then
                ' punteg is an Object, so this is a late-bound comparison against the string; any
                ' other return value skips the whole build, with no else branch.
                If punteg = "inizio" Then

                    ' scarica_es is the first call on the build path, ahead of p_cons8 and
                    ' p_operaz. The sotto_es > 1 branch below never calls it.
                    scarica_es()

                    txt_1 = "Perform this subtraction on your own, writing in the boxes where the cursor is and remembering to make the exchange where necessary."

                    ' The arguments after txt_1 are the same in all twelve exercises. Only the
                    ' instruction text changes, with one wording for exercises 1 to 6 and another
                    ' for 7 to 12.
                    p_cons8(txt_1, 100, 16, 12, 1, True, spieg_operaz, 1)

                    ' Variables declared inside this If block are scoped to it, which is why the
                    ' sotto_es > 1 block can declare the same names again without a clash.
                    Dim dif_1, pos, wd, rip, n_carat, wd_carat, n_car_ris

                    Dim ppl, strd, lun_ris

                    ' This is 726 - 275. Minuend digits carry wd 2 and subtrahend digits carry wd
                    ' 3; the "-" and "=" signs take pos 5. pos and wd have one entry per dif_1
                    ' entry, so keep all three the same length.
                    dif_1 = {"7", "2", "6", "-", "2", "7", "5", "="}
                    pos = {2, 3, 4, 5, 2, 3, 4, 5}
                    wd = {2, 2, 2, 2, 3, 3, 3, 3}
                    ' rip, n_carat, wd_carat, n_car_ris, strd, ppl and lun_ris hold these same
                    ' values in every exercise here. Only dif_1, pos and wd describe the actual
                    ' subtraction.
                    rip = {2, 2}
                    n_carat = {4, 1}
                    ' The # suffix makes 4.0 a Double, and 0.65 is a Double too, so the array is
                    ' inferred as Double.
                    wd_carat = {4.0#, 0.65}
                    n_car_ris = 1
                    strd = 22
                    ppl = 6
                    lun_ris = 5

                    ' The four leading numbers are identical in all twelve calls. The arrays here
                    ' have 8 entries because the subtrahend has three digits, and they are 7 long
                    ' when it has two.
                    p_operaz(220, 200, 40, 40, ppl, lun_ris, dif_1, pos, wd, rip, n_carat, wd_carat, strd, n_car_ris)

                    ' This runs after p_operaz, so it replaces whatever position that call gives
                    ' lin_t(2). Left is scaled by rs and Top by rsh, so width and height scale
                    ' separately.
                    variabili_public.lin_t(2).Left = 264 * rs
                    ' Top is 260 scaled by rsh in all twelve exercises, so only Left changes
                    ' between them.
                    variabili_public.lin_t(2).Top = 260 * rsh

                    ' The answer is 451, with cells listed units first. Units 6 - 5 = 1. Tens
                    ' borrow, 12 - 7 = 5. The hundreds 7 becomes the wd-1 "6", then 6 - 2 = 4.
                    ' rip_2 = 2 is the zero-based index of that "6" in dif_1.
                    Dim txt_ris, rip_2, txt_ris_2, n_car_ris_2
                    ' The same hint text is used in all twelve exercises and goes to att_operaz_2
                    ' wrapped in a one-element array.
                    txt_ris = "Put a dash in place of zero."
                    'inserire le celle dove piaziare i valori
                    dif_1 = {"1", "5", "6", "4"}
                    ' Each index pairs dif_1, pos and wd. "1" goes to pos 4 wd 4, "5" to pos 3 wd
                    ' 4, "6" to pos 2 wd 1 and "4" to pos 2 wd 4. The reduced digit and the
                    ' hundreds result share pos 2 but sit on different wd rows.
                    pos = {4, 3, 2, 2}
                    wd = {4, 4, 1, 4}
                    rip_2 = {2}
                    txt_ris_2 = {txt_ris}
                    ' This is a separate array holding 0, while p_operaz above got the scalar
                    ' n_car_ris = 1. The two must not be confused when editing.
                    n_car_ris_2 = {0}
                    ppl = 6
                    lun_ris = 5

                    ' The final argument is 0 in every att_operaz_2 call in this module, from both
                    ' branches of all twelve exercises.
                    att_operaz_2(dif_1, pos, wd, rip_2, txt_ris_2, n_car_ris_2, ppl, lun_ris, 0)

                    Return

                End If

            Else
                ' This branch skips scarica_es, p_cons8 and p_operaz, so it depends on the layout
                ' left by sub-step 1. These arrays must stay identical to the ones in the sub-step
                ' 1 branch.
                If sotto_es > 1 Then

                    ' Here the names are rip and n_car_ris rather than rip_2 and n_car_ris_2, but
                    ' they carry the same values that the sub-step 1 branch passes as rip_2 and
                    ' n_car_ris_2.
                    Dim dif_1, pos, wd, rip, txt_ris, txt_ris_2, n_car_ris, ppl, lun_ris
                    txt_ris = "Put a dash in place of zero."
                    dif_1 = {"1", "5", "6", "4"}
                    pos = {4, 3, 2, 2}
                    wd = {4, 4, 1, 4}
                    rip = {2}
                    txt_ris_2 = {txt_ris}
                    n_car_ris = {0}
                    ppl = 6
                    lun_ris = 5

                    ' Apart from the variable names, this call is identical to the one at the end
                    ' of sub-step 1, so a later sub-step gets the same answer cells without the
                    ' screen being rebuilt.
                    att_operaz_2(dif_1, pos, wd, rip, txt_ris_2, n_car_ris, ppl, lun_ris, 0)

                    Return

                End If
            End If

        Else

            ' Reached when ne is not 1. memorizza has already been called at the top of the sub by
            ' this point.
            Return
        End If
    End Sub
    ''' <summary>
    ''' 454 - 38 = 416. Units borrow, 14 - 8 = 6. The tens 5 becomes the wd-1 "4", then 4 - 3 = 1.
    ''' The hundreds stay 4.
    ''' </summary>
    Private Sub esercizio02()

        Dim sotto_es, ne
        Dim punteg
        punteg = memorizza(,,,,,,,,,,, True)

        Dim txt_1, ua

        ne = variabili_public.ne

        If ne = 1 Then

            sotto_es = variabili_public.sotto_es

            If sotto_es = 1 Then
                If punteg = "inizio" Then

                    scarica_es()

                    txt_1 = "Perform this subtraction on your own, writing in the boxes where the cursor is and remembering to make the exchange where necessary."

                    p_cons8(txt_1, 100, 16, 12, 1, True, spieg_operaz, 1)

                    Dim dif_1, pos, wd, rip, n_carat, wd_carat, n_car_ris

                    Dim ppl, strd, lun_ris

                    ' The two-digit subtrahend starts at pos 3, so its units sit at pos 4 under
                    ' the minuend's units.
                    dif_1 = {"4", "5", "4", "-", "3", "8", "="}
                    ' The minuend still occupies pos 2 to 4 and only the subtrahend shifts, so the
                    ' "-" and "=" signs stay at pos 5 as in exercise 1.
                    pos = {2, 3, 4, 5, 3, 4, 5}
                    wd = {2, 2, 2, 2, 3, 3, 3}
                    rip = {2, 2}
                    n_carat = {4, 1}
                    wd_carat = {4.0#, 0.65}
                    n_car_ris = 1
                    strd = 22
                    ppl = 6
                    lun_ris = 5

                    ' The arrays passed here are 7 long, one shorter than in exercise 1, because
                    ' dif_1 has one fewer subtrahend digit.
                    p_operaz(220, 200, 40, 40, ppl, lun_ris, dif_1, pos, wd, rip, n_carat, wd_carat, strd, n_car_ris)

                    ' 304 is 264 + 40, the same 40 that is passed to p_operaz.
                    variabili_public.lin_t(2).Left = 304 * rs
                    ' Exercises 2, 4 and 5 use 304 and the others use 264. Those three are the
                    ' ones whose wd-1 cell is at pos 3 rather than pos 2.
                    variabili_public.lin_t(2).Top = 260 * rsh

                    Dim txt_ris, rip_2, txt_ris_2, n_car_ris_2
                    txt_ris = "Put a dash in place of zero."
                    'inserire le celle dove piaziare i valori
                    dif_1 = {"6", "4", "1", "4"}
                    pos = {4, 3, 3, 2}
                    ' "6" goes to pos 4 wd 4 and "4" to pos 3 wd 1, then "1" to pos 3 wd 4 and "4"
                    ' to pos 2 wd 4. The reduced tens digit comes just before the tens result, in
                    ' the same column.
                    wd = {4, 1, 4, 4}
                    ' This is the zero-based index of the wd-1 "4" in dif_1.
                    rip_2 = {1}
                    txt_ris_2 = {txt_ris}
                    n_car_ris_2 = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip_2, txt_ris_2, n_car_ris_2, ppl, lun_ris, 0)

                    Return

                End If

            Else
                If sotto_es > 1 Then

                    ' Block scope lets this branch reuse the names declared in the sub-step 1
                    ' block.
                    Dim dif_1, pos, wd, rip, txt_ris, txt_ris_2, n_car_ris, ppl, lun_ris
                    txt_ris = "Put a dash in place of zero."
                    dif_1 = {"6", "4", "1", "4"}
                    pos = {4, 3, 3, 2}
                    wd = {4, 1, 4, 4}
                    ' This is 1, matching rip_2 in sub-step 1, because the wd-1 "4" is still at
                    ' index 1 of dif_1.
                    rip = {1}
                    txt_ris_2 = {txt_ris}
                    n_car_ris = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip, txt_ris_2, n_car_ris, ppl, lun_ris, 0)

                    Return

                End If
            End If

        Else

            Return
        End If
    End Sub
    ''' <summary>
    ''' 565 - 285 = 280. Units 5 - 5 = 0. Tens borrow, 16 - 8 = 8. The hundreds 5 becomes the wd-1
    ''' "4", then 4 - 2 = 2.
    ''' </summary>
    Private Sub esercizio03()

        Dim sotto_es, ne
        Dim punteg
        punteg = memorizza(,,,,,,,,,,, True)

        Dim txt_1, ua

        ne = variabili_public.ne

        If ne = 1 Then

            sotto_es = variabili_public.sotto_es

            If sotto_es = 1 Then
                If punteg = "inizio" Then

                    scarica_es()

                    txt_1 = "Perform this subtraction on your own, writing in the boxes where the cursor is and remembering to make the exchange where necessary."

                    p_cons8(txt_1, 100, 16, 12, 1, True, spieg_operaz, 1)

                    Dim dif_1, pos, wd, rip, n_carat, wd_carat, n_car_ris

                    Dim ppl, strd, lun_ris

                    ' No subtrahend digit is shifted here, so all eight entries use the same pos
                    ' pattern as exercise 1.
                    dif_1 = {"5", "6", "5", "-", "2", "8", "5", "="}
                    pos = {2, 3, 4, 5, 2, 3, 4, 5}
                    wd = {2, 2, 2, 2, 3, 3, 3, 3}
                    rip = {2, 2}
                    n_carat = {4, 1}
                    wd_carat = {4.0#, 0.65}
                    n_car_ris = 1
                    strd = 22
                    ppl = 6
                    lun_ris = 5

                    p_operaz(220, 200, 40, 40, ppl, lun_ris, dif_1, pos, wd, rip, n_carat, wd_carat, strd, n_car_ris)

                    ' 264 is used because the wd-1 cell is at pos 2 in the hundreds, as in
                    ' exercise 1.
                    variabili_public.lin_t(2).Left = 264 * rs
                    variabili_public.lin_t(2).Top = 260 * rsh

                    Dim txt_ris, rip_2, txt_ris_2, n_car_ris_2
                    txt_ris = "Put a dash in place of zero."
                    'inserire le celle dove piaziare i valori
                    dif_1 = {"0", "8", "4", "2"}
                    ' The units zero stays "0". Only a zero leading the result becomes a dash, as
                    ' in exercise 4.
                    pos = {4, 3, 2, 2}
                    ' "0" goes to pos 4 and "8" to pos 3, both wd 4. "4" is the reduced hundreds
                    ' at pos 2 wd 1, and "2" is the hundreds result at pos 2 wd 4.
                    wd = {4, 4, 1, 4}
                    ' Index 2 is the wd-1 "4", the same slot exercise 1 uses for its reduced
                    ' hundreds digit.
                    rip_2 = {2}
                    txt_ris_2 = {txt_ris}
                    n_car_ris_2 = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip_2, txt_ris_2, n_car_ris_2, ppl, lun_ris, 0)

                    Return

                End If

            Else
                If sotto_es > 1 Then

                    Dim dif_1, pos, wd, rip, txt_ris, txt_ris_2, n_car_ris, ppl, lun_ris
                    txt_ris = "Put a dash in place of zero."
                    dif_1 = {"0", "8", "4", "2"}
                    pos = {4, 3, 2, 2}
                    wd = {4, 4, 1, 4}
                    ' This must stay equal to rip_2 in the sub-step 1 branch, since both index the
                    ' same dif_1 contents.
                    rip = {2}
                    txt_ris_2 = {txt_ris}
                    n_car_ris = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip, txt_ris_2, n_car_ris, ppl, lun_ris, 0)

                    Return

                End If
            End If

        Else

            Return
        End If
    End Sub
    ''' <summary>
    ''' 172 - 138 = 34. Units borrow, 12 - 8 = 4. The tens 7 becomes the wd-1 "6", then 6 - 3 = 3.
    ''' The hundreds give 1 - 1 = 0.
    ''' </summary>
    Private Sub esercizio04()

        Dim sotto_es, ne
        Dim punteg
        punteg = memorizza(,,,,,,,,,,, True)

        Dim txt_1, ua

        ne = variabili_public.ne

        If ne = 1 Then

            sotto_es = variabili_public.sotto_es

            If sotto_es = 1 Then
                If punteg = "inizio" Then

                    scarica_es()

                    txt_1 = "Perform this subtraction on your own, writing in the boxes where the cursor is and remembering to make the exchange where necessary."

                    p_cons8(txt_1, 100, 16, 12, 1, True, spieg_operaz, 1)

                    Dim dif_1, pos, wd, rip, n_carat, wd_carat, n_car_ris

                    Dim ppl, strd, lun_ris

                    ' The subtrahend has three digits, so the hundreds column holds a 1 in both
                    ' rows, and that column gives 1 - 1 = 0.
                    dif_1 = {"1", "7", "2", "-", "1", "3", "8", "="}
                    pos = {2, 3, 4, 5, 2, 3, 4, 5}
                    wd = {2, 2, 2, 2, 3, 3, 3, 3}
                    rip = {2, 2}
                    n_carat = {4, 1}
                    wd_carat = {4.0#, 0.65}
                    n_car_ris = 1
                    strd = 22
                    ppl = 6
                    lun_ris = 5

                    p_operaz(220, 200, 40, 40, ppl, lun_ris, dif_1, pos, wd, rip, n_carat, wd_carat, strd, n_car_ris)

                    ' 304 is used here because the reduced digit "6" is in the tens at pos 3, one
                    ' column right of pos 2.
                    variabili_public.lin_t(2).Left = 304 * rs
                    variabili_public.lin_t(2).Top = 260 * rsh

                    Dim txt_ris, rip_2, txt_ris_2, n_car_ris_2
                    txt_ris = "Put a dash in place of zero."
                    'inserire le celle dove piaziare i valori
                    dif_1 = {"4", "6", "3", "-"}
                    ' The leading-zero hundreds cell holds "-" as the instruction asks. rip_2 = 1
                    ' points at the "6".
                    pos = {4, 3, 3, 2}
                    ' Only the second entry is wd 1, which is the reduced tens digit. The "-" at
                    ' index 3 is an ordinary wd-4 result cell at pos 2 and holds a dash instead of
                    ' a digit.
                    wd = {4, 1, 4, 4}
                    rip_2 = {1}
                    txt_ris_2 = {txt_ris}
                    n_car_ris_2 = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip_2, txt_ris_2, n_car_ris_2, ppl, lun_ris, 0)

                    Return

                End If

            Else
                If sotto_es > 1 Then

                    Dim dif_1, pos, wd, rip, txt_ris, txt_ris_2, n_car_ris, ppl, lun_ris
                    txt_ris = "Put a dash in place of zero."
                    ' The "-" is a result value here, unlike the "-" operator sign passed to
                    ' p_operaz in sub-step 1.
                    dif_1 = {"4", "6", "3", "-"}
                    pos = {4, 3, 3, 2}
                    wd = {4, 1, 4, 4}
                    rip = {1}
                    txt_ris_2 = {txt_ris}
                    n_car_ris = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip, txt_ris_2, n_car_ris, ppl, lun_ris, 0)

                    Return

                End If
            End If

        Else

            Return
        End If
    End Sub
    ''' <summary>
    ''' 262 - 54 = 208. Units borrow, 12 - 4 = 8. The tens 6 becomes the wd-1 "5", then 5 - 5 = 0.
    ''' The hundreds stay 2.
    ''' </summary>
    Private Sub esercizio05()

        Dim sotto_es, ne
        Dim punteg
        punteg = memorizza(,,,,,,,,,,, True)

        Dim txt_1, ua

        ne = variabili_public.ne

        If ne = 1 Then

            sotto_es = variabili_public.sotto_es

            If sotto_es = 1 Then
                If punteg = "inizio" Then

                    scarica_es()

                    txt_1 = "Perform this subtraction on your own, writing in the boxes where the cursor is and remembering to make the exchange where necessary."

                    p_cons8(txt_1, 100, 16, 12, 1, True, spieg_operaz, 1)

                    Dim dif_1, pos, wd, rip, n_carat, wd_carat, n_car_ris

                    Dim ppl, strd, lun_ris

                    ' The two-digit subtrahend 54 takes pos 3 and 4, under the minuend's tens and
                    ' units.
                    dif_1 = {"2", "6", "2", "-", "5", "4", "="}
                    pos = {2, 3, 4, 5, 3, 4, 5}
                    wd = {2, 2, 2, 2, 3, 3, 3}
                    rip = {2, 2}
                    n_carat = {4, 1}
                    wd_carat = {4.0#, 0.65}
                    n_car_ris = 1
                    strd = 22
                    ppl = 6
                    lun_ris = 5

                    p_operaz(220, 200, 40, 40, ppl, lun_ris, dif_1, pos, wd, rip, n_carat, wd_carat, strd, n_car_ris)

                    ' 304 matches the wd-1 "5" at pos 3, in the tens column.
                    variabili_public.lin_t(2).Left = 304 * rs
                    variabili_public.lin_t(2).Top = 260 * rsh

                    Dim txt_ris, rip_2, txt_ris_2, n_car_ris_2
                    txt_ris = "Put a dash in place of zero."
                    'inserire le celle dove piaziare i valori
                    dif_1 = {"8", "5", "0", "2"}
                    ' The inner zero in the tens stays "0", because only a leading zero would be a
                    ' dash.
                    pos = {4, 3, 3, 2}
                    ' "8" goes to pos 4 wd 4, "5" to pos 3 wd 1, "0" to pos 3 wd 4 and "2" to pos
                    ' 2 wd 4.
                    wd = {4, 1, 4, 4}
                    rip_2 = {1}
                    txt_ris_2 = {txt_ris}
                    n_car_ris_2 = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip_2, txt_ris_2, n_car_ris_2, ppl, lun_ris, 0)

                    Return

                End If

            Else
                If sotto_es > 1 Then

                    Dim dif_1, pos, wd, rip, txt_ris, txt_ris_2, n_car_ris, ppl, lun_ris
                    txt_ris = "Put a dash in place of zero."
                    'inserire le celle dove piaziare i valori
                    dif_1 = {"8", "5", "0", "2"}
                    pos = {4, 3, 3, 2}
                    wd = {4, 1, 4, 4}
                    ' This is 1 because the wd-1 "5" is at index 1, as in the sub-step 1 branch.
                    rip = {1}
                    txt_ris_2 = {txt_ris}
                    n_car_ris = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip, txt_ris_2, n_car_ris, ppl, lun_ris, 0)

                    Return

                End If
            End If

        Else

            Return
        End If
    End Sub
    ''' <summary>
    ''' 438 - 124 = 314 needs no exchange. There is no wd-1 cell and rip_2 is 0, leaving three
    ''' result cells: 4, 1, 3.
    ''' </summary>
    Private Sub esercizio06()

        Dim sotto_es, ne
        Dim punteg
        punteg = memorizza(,,,,,,,,,,, True)

        Dim txt_1, ua

        ne = variabili_public.ne

        If ne = 1 Then

            sotto_es = variabili_public.sotto_es

            If sotto_es = 1 Then
                If punteg = "inizio" Then

                    scarica_es()

                    txt_1 = "Perform this subtraction on your own, writing in the boxes where the cursor is and remembering to make the exchange where necessary."

                    p_cons8(txt_1, 100, 16, 12, 1, True, spieg_operaz, 1)

                    Dim dif_1, pos, wd, rip, n_carat, wd_carat, n_car_ris

                    Dim ppl, strd, lun_ris

                    ' Every column subtracts without a borrow: 8 - 4 = 4, 3 - 2 = 1 and 4 - 1 = 3.
                    dif_1 = {"4", "3", "8", "-", "1", "2", "4", "="}
                    pos = {2, 3, 4, 5, 2, 3, 4, 5}
                    wd = {2, 2, 2, 2, 3, 3, 3, 3}
                    rip = {2, 2}
                    n_carat = {4, 1}
                    wd_carat = {4.0#, 0.65}
                    n_car_ris = 1
                    strd = 22
                    ppl = 6
                    lun_ris = 5

                    p_operaz(220, 200, 40, 40, ppl, lun_ris, dif_1, pos, wd, rip, n_carat, wd_carat, strd, n_car_ris)

                    variabili_public.lin_t(2).Left = 264 * rs
                    variabili_public.lin_t(2).Top = 260 * rsh

                    Dim txt_ris, rip_2, txt_ris_2, n_car_ris_2
                    txt_ris = "Put a dash in place of zero."
                    'inserire le celle dove piaziare i valori
                    dif_1 = {"4", "1", "3"}
                    pos = {4, 3, 2}
                    ' All three cells are wd 4 because there is no reduced digit to show.
                    wd = {4, 4, 4}
                    ' In exercises 6 to 12 rip_2 is {0}. In exercises 1 to 5 it is the index of
                    ' the wd-1 cell, 2 when that cell is in the hundreds and 1 when it is in the
                    ' tens.
                    rip_2 = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris_2 = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip_2, txt_ris_2, n_car_ris_2, ppl, lun_ris, 0)

                    Return

                End If

            Else
                If sotto_es > 1 Then

                    Dim dif_1, pos, wd, rip, txt_ris, txt_ris_2, n_car_ris, ppl, lun_ris
                    txt_ris = "Put a dash in place of zero."
                    dif_1 = {"4", "1", "3"}
                    pos = {4, 3, 2}
                    wd = {4, 4, 4}
                    ' This stays {0} to match rip_2 in the sub-step 1 branch.
                    rip = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip, txt_ris_2, n_car_ris, ppl, lun_ris, 0)

                    Return

                End If
            End If

        Else

            Return
        End If
    End Sub
    ''' <summary>
    ''' This is the fast method, with the exchange done in the head. 426 - 142 = 284, so only result
    ''' cells 4, 8, 2 are set up and there is no cell for the reduced hundreds.
    ''' </summary>
    Private Sub esercizio07()

        Dim sotto_es, ne
        Dim punteg
        punteg = memorizza(,,,,,,,,,,, True)

        Dim txt_1, ua

        ne = variabili_public.ne

        If ne = 1 Then

            sotto_es = variabili_public.sotto_es

            If sotto_es = 1 Then
                If punteg = "inizio" Then

                    scarica_es()

                    ' From this exercise on, the instruction asks for the mental exchange. The
                    ' display arrays keep the same shape, but the answer has no reduced-digit
                    ' cell.
                    txt_1 = "Perform this subtraction using the fast method, that is by making the exchange mentally."

                    p_cons8(txt_1, 100, 16, 12, 1, True, spieg_operaz, 1)

                    Dim dif_1, pos, wd, rip, n_carat, wd_carat, n_car_ris

                    Dim ppl, strd, lun_ris

                    ' 426 - 142: the units give 6 - 2 = 4, the tens borrow for 12 - 4 = 8, and the
                    ' hundreds give 3 - 1 = 2 after the exchange.
                    dif_1 = {"4", "2", "6", "-", "1", "4", "2", "="}
                    pos = {2, 3, 4, 5, 2, 3, 4, 5}
                    wd = {2, 2, 2, 2, 3, 3, 3, 3}
                    rip = {2, 2}
                    n_carat = {4, 1}
                    wd_carat = {4.0#, 0.65}
                    n_car_ris = 1
                    strd = 22
                    ppl = 6
                    lun_ris = 5

                    p_operaz(220, 200, 40, 40, ppl, lun_ris, dif_1, pos, wd, rip, n_carat, wd_carat, strd, n_car_ris)

                    variabili_public.lin_t(2).Left = 264 * rs
                    variabili_public.lin_t(2).Top = 260 * rsh

                    Dim txt_ris, rip_2, txt_ris_2, n_car_ris_2
                    txt_ris = "Put a dash in place of zero."
                    'inserire le celle dove piaziare i valori
                    dif_1 = {"4", "8", "2"}
                    ' The units, tens and hundreds results go to pos 4, 3 and 2, all on wd 4.
                    pos = {4, 3, 2}
                    wd = {4, 4, 4}
                    ' With no wd-1 cell in dif_1, rip_2 is 0, as in exercise 6.
                    rip_2 = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris_2 = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip_2, txt_ris_2, n_car_ris_2, ppl, lun_ris, 0)

                    Return

                End If

            Else
                If sotto_es > 1 Then

                    Dim dif_1, pos, wd, rip, txt_ris, txt_ris_2, n_car_ris, ppl, lun_ris
                    txt_ris = "Put a dash in place of zero."
                    dif_1 = {"4", "8", "2"}
                    pos = {4, 3, 2}
                    wd = {4, 4, 4}
                    rip = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip, txt_ris_2, n_car_ris, ppl, lun_ris, 0)

                    Return

                End If
            End If

        Else

            Return
        End If
    End Sub
    ''' <summary>
    ''' 432 - 28 = 404. Units borrow, 12 - 8 = 4. Tens 2 - 2 = 0, written "0". The hundreds stay 4.
    ''' </summary>
    Private Sub esercizio08()

        Dim sotto_es, ne
        Dim punteg
        punteg = memorizza(,,,,,,,,,,, True)

        Dim txt_1, ua

        ne = variabili_public.ne

        If ne = 1 Then

            sotto_es = variabili_public.sotto_es

            If sotto_es = 1 Then
                If punteg = "inizio" Then

                    scarica_es()

                    txt_1 = "Perform this subtraction using the fast method, that is by making the exchange mentally."

                    p_cons8(txt_1, 100, 16, 12, 1, True, spieg_operaz, 1)

                    Dim dif_1, pos, wd, rip, n_carat, wd_carat, n_car_ris

                    Dim ppl, strd, lun_ris

                    ' The subtrahend 28 is at pos 3 and 4. The units need a borrow, which the
                    ' answer cells below do not show.
                    dif_1 = {"4", "3", "2", "-", "2", "8", "="}
                    pos = {2, 3, 4, 5, 3, 4, 5}
                    wd = {2, 2, 2, 2, 3, 3, 3}
                    rip = {2, 2}
                    n_carat = {4, 1}
                    wd_carat = {4.0#, 0.65}
                    n_car_ris = 1
                    strd = 22
                    ppl = 6
                    lun_ris = 5

                    p_operaz(220, 200, 40, 40, ppl, lun_ris, dif_1, pos, wd, rip, n_carat, wd_carat, strd, n_car_ris)

                    ' 264 is used here even though the subtrahend has two digits, while exercises
                    ' 2 and 5, with two-digit subtrahends, use 304.
                    variabili_public.lin_t(2).Left = 264 * rs
                    variabili_public.lin_t(2).Top = 260 * rsh

                    Dim txt_ris, rip_2, txt_ris_2, n_car_ris_2
                    txt_ris = "Put a dash in place of zero."
                    'inserire le celle dove piaziare i valori
                    dif_1 = {"4", "0", "4"}
                    ' "4" goes to the units, "0" to the tens and "4" to the hundreds, all wd 4.
                    ' The inner zero stays "0".
                    pos = {4, 3, 2}
                    wd = {4, 4, 4}
                    rip_2 = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris_2 = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip_2, txt_ris_2, n_car_ris_2, ppl, lun_ris, 0)

                    Return

                End If

            Else
                If sotto_es > 1 Then

                    Dim dif_1, pos, wd, rip, txt_ris, txt_ris_2, n_car_ris, ppl, lun_ris
                    txt_ris = "Put a dash in place of zero."
                    dif_1 = {"4", "0", "4"}
                    pos = {4, 3, 2}
                    wd = {4, 4, 4}
                    rip = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip, txt_ris_2, n_car_ris, ppl, lun_ris, 0)

                    Return

                End If
            End If

        Else

            Return
        End If
    End Sub
    ''' <summary>
    ''' 657 - 377 = 280. Units give 0. Tens borrow, 15 - 7 = 8. Hundreds 5 - 3 = 2.
    ''' </summary>
    Private Sub esercizio09()

        Dim sotto_es, ne
        Dim punteg
        punteg = memorizza(,,,,,,,,,,, True)

        Dim txt_1, ua

        ne = variabili_public.ne

        If ne = 1 Then

            sotto_es = variabili_public.sotto_es

            If sotto_es = 1 Then
                If punteg = "inizio" Then

                    scarica_es()

                    txt_1 = "Perform this subtraction using the fast method, that is by making the exchange mentally."

                    p_cons8(txt_1, 100, 16, 12, 1, True, spieg_operaz, 1)

                    Dim dif_1, pos, wd, rip, n_carat, wd_carat, n_car_ris

                    Dim ppl, strd, lun_ris

                    ' 657 - 377 borrows in the tens and not in the units. With the fast method the
                    ' hundreds 6 is reduced to 5 only mentally.
                    dif_1 = {"6", "5", "7", "-", "3", "7", "7", "="}
                    pos = {2, 3, 4, 5, 2, 3, 4, 5}
                    wd = {2, 2, 2, 2, 3, 3, 3, 3}
                    rip = {2, 2}
                    n_carat = {4, 1}
                    wd_carat = {4.0#, 0.65}
                    n_car_ris = 1
                    strd = 22
                    ppl = 6
                    lun_ris = 5

                    p_operaz(220, 200, 40, 40, ppl, lun_ris, dif_1, pos, wd, rip, n_carat, wd_carat, strd, n_car_ris)

                    variabili_public.lin_t(2).Left = 264 * rs
                    variabili_public.lin_t(2).Top = 260 * rsh

                    Dim txt_ris, rip_2, txt_ris_2, n_car_ris_2
                    txt_ris = "Put a dash in place of zero."
                    'inserire le celle dove piaziare i valori
                    dif_1 = {"0", "8", "2"}
                    ' The units result is "0" at pos 4. It is not a leading zero, so it is not
                    ' written as a dash.
                    pos = {4, 3, 2}
                    wd = {4, 4, 4}
                    rip_2 = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris_2 = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip_2, txt_ris_2, n_car_ris_2, ppl, lun_ris, 0)

                    Return

                End If

            Else
                If sotto_es > 1 Then

                    Dim dif_1, pos, wd, rip, txt_ris, txt_ris_2, n_car_ris, ppl, lun_ris
                    txt_ris = "Put a dash in place of zero."
                    ' These must match the sub-step 1 answer arrays above.
                    dif_1 = {"0", "8", "2"}
                    pos = {4, 3, 2}
                    wd = {4, 4, 4}
                    rip = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip, txt_ris_2, n_car_ris, ppl, lun_ris, 0)

                    Return

                End If
            End If

        Else

            Return
        End If
    End Sub
    ''' <summary>
    ''' 162 - 28 = 134. Units borrow, 12 - 8 = 4. Tens 5 - 2 = 3. The hundreds stay 1.
    ''' </summary>
    Private Sub esercizio10()

        Dim sotto_es, ne
        Dim punteg
        punteg = memorizza(,,,,,,,,,,, True)

        Dim txt_1, ua

        ne = variabili_public.ne

        If ne = 1 Then

            sotto_es = variabili_public.sotto_es

            If sotto_es = 1 Then
                If punteg = "inizio" Then

                    scarica_es()

                    txt_1 = "Perform this subtraction using the fast method, that is by making the exchange mentally."

                    p_cons8(txt_1, 100, 16, 12, 1, True, spieg_operaz, 1)

                    Dim dif_1, pos, wd, rip, n_carat, wd_carat, n_car_ris

                    Dim ppl, strd, lun_ris

                    ' 162 - 28 puts the subtrahend at pos 3 and 4. The borrow in the units reduces
                    ' the tens 6 to 5 mentally, giving 5 - 2 = 3.
                    dif_1 = {"1", "6", "2", "-", "2", "8", "="}
                    pos = {2, 3, 4, 5, 3, 4, 5}
                    wd = {2, 2, 2, 2, 3, 3, 3}
                    rip = {2, 2}
                    n_carat = {4, 1}
                    wd_carat = {4.0#, 0.65}
                    n_car_ris = 1
                    strd = 22
                    ppl = 6
                    lun_ris = 5

                    p_operaz(220, 200, 40, 40, ppl, lun_ris, dif_1, pos, wd, rip, n_carat, wd_carat, strd, n_car_ris)

                    ' 264 is used as in exercises 6 to 12, where no wd-1 cell exists.
                    variabili_public.lin_t(2).Left = 264 * rs
                    variabili_public.lin_t(2).Top = 260 * rsh

                    Dim txt_ris, rip_2, txt_ris_2, n_car_ris_2
                    txt_ris = "Put a dash in place of zero."
                    'inserire le celle dove piaziare i valori
                    dif_1 = {"4", "3", "1"}
                    ' Units "4", tens "3" and hundreds "1" go to pos 4, 3 and 2, all wd 4.
                    pos = {4, 3, 2}
                    wd = {4, 4, 4}
                    rip_2 = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris_2 = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip_2, txt_ris_2, n_car_ris_2, ppl, lun_ris, 0)

                    Return

                End If

            Else
                If sotto_es > 1 Then

                    Dim dif_1, pos, wd, rip, txt_ris, txt_ris_2, n_car_ris, ppl, lun_ris
                    txt_ris = "Put a dash in place of zero."
                    dif_1 = {"4", "3", "1"}
                    pos = {4, 3, 2}
                    wd = {4, 4, 4}
                    rip = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip, txt_ris_2, n_car_ris, ppl, lun_ris, 0)

                    Return

                End If
            End If

        Else

            Return
        End If
    End Sub
    ''' <summary>
    ''' 254 - 48 = 206. Units borrow, 14 - 8 = 6. Tens 4 - 4 = 0. The hundreds stay 2.
    ''' </summary>
    Private Sub esercizio11()

        Dim sotto_es, ne
        Dim punteg
        punteg = memorizza(,,,,,,,,,,, True)

        Dim txt_1, ua

        ne = variabili_public.ne

        If ne = 1 Then

            sotto_es = variabili_public.sotto_es

            If sotto_es = 1 Then
                If punteg = "inizio" Then

                    scarica_es()

                    txt_1 = "Perform this subtraction using the fast method, that is by making the exchange mentally."

                    p_cons8(txt_1, 100, 16, 12, 1, True, spieg_operaz, 1)

                    Dim dif_1, pos, wd, rip, n_carat, wd_carat, n_car_ris

                    Dim ppl, strd, lun_ris

                    ' 254 - 48 with the subtrahend at pos 3 and 4. The tens 5 is reduced to 4
                    ' mentally, and 4 - 4 = 0.
                    dif_1 = {"2", "5", "4", "-", "4", "8", "="}
                    pos = {2, 3, 4, 5, 3, 4, 5}
                    wd = {2, 2, 2, 2, 3, 3, 3}
                    rip = {2, 2}
                    n_carat = {4, 1}
                    wd_carat = {4.0#, 0.65}
                    n_car_ris = 1
                    strd = 22
                    ppl = 6
                    lun_ris = 5

                    p_operaz(220, 200, 40, 40, ppl, lun_ris, dif_1, pos, wd, rip, n_carat, wd_carat, strd, n_car_ris)

                    variabili_public.lin_t(2).Left = 264 * rs
                    variabili_public.lin_t(2).Top = 260 * rsh

                    Dim txt_ris, rip_2, txt_ris_2, n_car_ris_2
                    txt_ris = "Put a dash in place of zero."
                    'inserire le celle dove piaziare i valori
                    dif_1 = {"6", "0", "2"}
                    ' "6" goes to pos 4, "0" to pos 3 and "2" to pos 2, all wd 4. The tens zero is
                    ' inner, so it stays "0".
                    pos = {4, 3, 2}
                    wd = {4, 4, 4}
                    rip_2 = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris_2 = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip_2, txt_ris_2, n_car_ris_2, ppl, lun_ris, 0)

                    Return

                End If

            Else
                If sotto_es > 1 Then

                    Dim dif_1, pos, wd, rip, txt_ris, txt_ris_2, n_car_ris, ppl, lun_ris
                    txt_ris = "Put a dash in place of zero."
                    dif_1 = {"6", "0", "2"}
                    pos = {4, 3, 2}
                    wd = {4, 4, 4}
                    rip = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip, txt_ris_2, n_car_ris, ppl, lun_ris, 0)

                    Return

                End If
            End If

        Else

            Return
        End If
    End Sub
    ''' <summary>
    ''' 457 - 223 = 234 needs no exchange, even under the fast-method instruction.
    ''' </summary>
    Private Sub esercizio12()

        Dim sotto_es, ne
        Dim punteg
        punteg = memorizza(,,,,,,,,,,, True)

        Dim txt_1, ua

        ne = variabili_public.ne

        If ne = 1 Then

            sotto_es = variabili_public.sotto_es

            If sotto_es = 1 Then
                If punteg = "inizio" Then

                    scarica_es()

                    txt_1 = "Perform this subtraction using the fast method, that is by making the exchange mentally."

                    p_cons8(txt_1, 100, 16, 12, 1, True, spieg_operaz, 1)

                    Dim dif_1, pos, wd, rip, n_carat, wd_carat, n_car_ris

                    Dim ppl, strd, lun_ris

                    ' Each column subtracts directly: 7 - 3 = 4, 5 - 2 = 3 and 4 - 2 = 2, with no
                    ' borrow.
                    dif_1 = {"4", "5", "7", "-", "2", "2", "3", "="}
                    pos = {2, 3, 4, 5, 2, 3, 4, 5}
                    wd = {2, 2, 2, 2, 3, 3, 3, 3}
                    rip = {2, 2}
                    n_carat = {4, 1}
                    wd_carat = {4.0#, 0.65}
                    n_car_ris = 1
                    strd = 22
                    ppl = 6
                    lun_ris = 5

                    p_operaz(220, 200, 40, 40, ppl, lun_ris, dif_1, pos, wd, rip, n_carat, wd_carat, strd, n_car_ris)

                    variabili_public.lin_t(2).Left = 264 * rs
                    variabili_public.lin_t(2).Top = 260 * rsh

                    Dim txt_ris, rip_2, txt_ris_2, n_car_ris_2
                    txt_ris = "Put a dash in place of zero."
                    'inserire le celle dove piaziare i valori
                    dif_1 = {"4", "3", "2"}
                    ' Units "4", tens "3" and hundreds "2" are listed units first, as in every
                    ' exercise here.
                    pos = {4, 3, 2}
                    wd = {4, 4, 4}
                    ' rip_2, txt_ris_2 and n_car_ris_2 each hold one element in every exercise.
                    ' Keep them matched if a second entry is added.
                    rip_2 = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris_2 = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip_2, txt_ris_2, n_car_ris_2, ppl, lun_ris, 0)

                    Return

                End If

            Else
                If sotto_es > 1 Then

                    Dim dif_1, pos, wd, rip, txt_ris, txt_ris_2, n_car_ris, ppl, lun_ris
                    txt_ris = "Put a dash in place of zero."
                    ' These match the sub-step 1 answer arrays, so later sub-steps recreate the
                    ' same three cells.
                    dif_1 = {"4", "3", "2"}
                    pos = {4, 3, 2}
                    wd = {4, 4, 4}
                    rip = {0}
                    txt_ris_2 = {txt_ris}
                    n_car_ris = {0}
                    ppl = 6
                    lun_ris = 5

                    att_operaz_2(dif_1, pos, wd, rip, txt_ris_2, n_car_ris, ppl, lun_ris, 0)

                    Return

                End If
            End If

        Else

            Return
        End If
    End Sub

    ''' <summary>
    ''' The two branches cover both values of rit.Visible. When it is hidden, only p_schermo runs
    ''' and the exercise state is left alone.
    ''' </summary>
    Public Sub inizio()

        ' Visible is a Boolean, so these two tests between them cover every case, and exactly one
        ' branch runs.
        If MainForm.rit.Visible = False Then

            p_schermo()

        ElseIf MainForm.rit.Visible = True Then

            ' n_intervento is reset before the screen is unloaded and the current exercise
            ' redrawn.
            variabili_public.n_intervento = 0

            scarica_tutto()

            ' This comes after scarica_tutto, so the exercise is drawn on the emptied screen.
            ' Swapped, the unload would act on the fresh drawing.
            ritorno()

        End If

    End Sub

    ''' <summary>
    ''' Starts a run at exercise 1, sub-step 1, with all twelve eserc flags set to 1. Index 0 of
    ''' eserc is not touched here.
    ''' </summary>
    Public Sub prep_int()

        ' Indices 1 to 12 match esercizio01 to esercizio12, one flag per exercise, each set to the
        ' same value.
        variabili_public.eserc(1) = 1
        variabili_public.eserc(2) = 1
        variabili_public.eserc(3) = 1
        variabili_public.eserc(4) = 1
        variabili_public.eserc(5) = 1
        variabili_public.eserc(6) = 1
        variabili_public.eserc(7) = 1
        variabili_public.eserc(8) = 1
        variabili_public.eserc(9) = 1
        variabili_public.eserc(10) = 1
        variabili_public.eserc(11) = 1
        variabili_public.eserc(12) = 1
        ' This must equal the number of Case branches in ritorno, or the remaining count shown in
        ' conta_es will be off.
        variabili_public.ult_eserc = 12

        ' With esercx at 1, the next ritorno dispatches to esercizio01 and shows 12 - 1 = 11 in
        ' conta_es.
        variabili_public.esercx = 1

        ' Each exercise sub does nothing unless ne is 1, so this value is what lets the first
        ' exercise draw at all.
        variabili_public.ne = 1
        ' sotto_es = 1 selects the full build path in each exercise sub, which also requires
        ' memorizza to return "inizio".
        variabili_public.sotto_es = 1
        variabili_public.sotto_sotto_es = 1
        variabili_public.numi = 0

        ' This is called last, so any of the values above that it reads already hold their start
        ' values.
        ScreenSetup.prep_intervento()

    End Sub

    ''' <summary>
    ''' Public entry to the private dispatcher. It redraws the exercise at the current esercx
    ''' without resetting any counters.
    ''' </summary>
    Public Sub ritorno_int()

        ' This does the same as calling ritorno directly, with no counter set before or after.
        ritorno()

    End Sub

    ''' <summary>
    ''' Dispatches on esercx. Values outside 1 to 12 match no Case, so nothing is drawn, but
    ''' conta_es is still updated; esercx 13 shows -1.
    ''' </summary>
    Private Sub ritorno()

        ' This is the count of exercises left after the current one. esercx 1 shows 11 and esercx
        ' 12 shows 0. The number goes into text through implicit conversion.
        MainForm.conta_es.text = variabili_public.ult_eserc - variabili_public.esercx

        ' Each Case value n calls esercizioNN with the same number. Adding an exercise means
        ' adding a Case here and raising ult_eserc in prep_int so conta_es stays correct.
        Select Case variabili_public.esercx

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

            Case 7
                esercizio07()

            Case 8
                esercizio08()

            Case 9
                esercizio09()

            Case 10
                esercizio10()

            Case 11
                esercizio11()

            Case 12
                ' After the last Case the Select ends with no Case Else, so an esercx outside 1 to
                ' 12 leaves the screen as it was.
                esercizio12()

        End Select

    End Sub

End Module
