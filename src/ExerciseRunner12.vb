''' <summary>
''' Runs twelve set-sorting exercises in which blocks are placed inside a red boundary and a black
''' boundary. prep_int resets the shared progress values (the eserc flags, esercx, ne and the
''' sub-step counters) and then calls prep_intervento. ritorno uses esercx to pick one of the
''' esercizioNN routines and updates the remaining-exercise counter on MainForm. On sub-step 1, each
''' routine calls memorizza and builds its screen only when the result is "inizio"; that screen
''' holds a prompt, two boundaries and sixteen block entries passed to p_blocc_log. On later
''' sub-steps a routine only re-registers its two expected index lists with
''' att_spost_im_ins1_ins2_ok.
''' </summary>
Module ExerciseRunner12

    ''' <summary>
    ''' Only ne = 1 is handled. Any other ne value, or a sotto_es below 1, matches no Case in either
    ''' Select and the call does nothing. The other eleven routines share this shape.
    ''' </summary>
    Private Sub esercizio01()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Every argument is Nothing except the twelfth, which is True. The result
                        ' of this call is the value compared with "inizio" below.
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        ' This second call has True in the fourteenth position and its result is
                        ' discarded. It runs before the "inizio" test, so it happens whether or
                        ' not the screen is built.
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        ' Only the "inizio" result builds the screen and registers the sets in
                        ' this branch. With any other result, sub-step 1 does nothing more here.
                        If stato = "inizio" Then
                            ' The prompt names the two properties in red-then-black order. It must
                            ' agree with ins1 and ins2 below, because the text and the expected
                            ' lists are written separately and nothing links them.
                            p_cons8("Form the set of large blocks inside the red boundary and the set of small blocks inside the black one.", 80, 16, 12, 9, True, spieg_spost_im_ins1_ok, 3)
                            ' Two boundaries are drawn, red first and black second, matching the
                            ' order of the sets in the prompt. This set of coordinate arguments is
                            ' used only by exercises 1 and 2.
                            p_2elliss(10, 290, 100, 100, 260, 260, 260, 260, Color.Red, Color.Black, 4)
                            p_nome_ins(30, 120, 310, 120, Color.LightCyan)
                            ' Variables declared with no type and no initial value are Object, so
                            ' x_p, y_p, scale and elem_p can hold whatever calc_posx, calc_posy
                            ' and the array literals produce. n_p and id_p are one-element Integer
                            ' arrays, and arrays are reference types, so p_blocc_log works on the
                            ' same element storage declared here.
                            Dim n_p(0) As Integer, id_p(0) As Integer, x_p, y_p, scale, elem_p
                            ' The horizontal and vertical positions come from separate helpers and
                            ' are handed to p_blocc_log unchanged.
                            x_p = calc_posx(10, 70, 2, 8)
                            y_p = calc_posy(500, 65, 2, 8)
                            ' There are sixteen entries. The index lists below draw their values
                            ' from 1 to 16, the same count as these entries.
                            elem_p = {31, 32, 33, 34, 35, 36, 37, 38, 55, 56, 57, 58, 59, 60, 61, 62}
                            ' A one-element array holding the single value 0.85, passed to
                            ' p_blocc_log as scale.
                            scale = {0.85}
                            ' The block entries are placed before the expected sets are
                            ' registered. The same order is used in every exercise.
                            p_blocc_log(n_p, id_p, x_p, y_p, scale, elem_p)
                            ' Values 1 to 8 form the first (red) set and 9 to 16 the second. The
                            ' two lists share no value, so no entry has to sit in both boundaries.
                            Dim ins1 = {1, 2, 3, 4, 5, 6, 7, 8}
                            Dim ins2 = {9, 10, 11, 12, 13, 14, 15, 16}
                            ' Every call to att_spost_im_ins1_ins2_ok in this module passes True
                            ' as the third argument.
                            att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                        End If
                    ' Later sub-steps skip memorizza and building the screen and only register the
                    ' lists again. These arrays must stay identical to the Case 1 ones, or the
                    ' check would change between sub-steps.
                    Case Is > 1
                        Dim ins1 = {1, 2, 3, 4, 5, 6, 7, 8}
                        Dim ins2 = {9, 10, 11, 12, 13, 14, 15, 16}
                        att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same flow, layout and block entries as esercizio01. Only the prompt text and the split of
    ''' indices between the two sets differ.
    ''' </summary>
    Private Sub esercizio02()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            p_cons8("Form the set of thick blocks inside the red boundary and the set of thin blocks inside the black one.", 80, 16, 12, 9, True, spieg_spost_im_ins1_ok, 3)
                            p_2elliss(10, 290, 100, 100, 260, 260, 260, 260, Color.Red, Color.Black, 4)
                            p_nome_ins(30, 120, 310, 120, Color.LightCyan)
                            Dim n_p(0) As Integer, id_p(0) As Integer, x_p, y_p, scale, elem_p
                            x_p = calc_posx(10, 70, 2, 8)
                            y_p = calc_posy(500, 65, 2, 8)
                            elem_p = {31, 32, 33, 34, 35, 36, 37, 38, 55, 56, 57, 58, 59, 60, 61, 62}
                            scale = {0.85}
                            p_blocc_log(n_p, id_p, x_p, y_p, scale, elem_p)
                            ' The first set takes 1 to 4 and 9 to 12, the second 5 to 8 and 13 to
                            ' 16. That gives two disjoint lists of eight values that together
                            ' cover all sixteen.
                            Dim ins1 = {1, 2, 3, 4, 9, 10, 11, 12}
                            Dim ins2 = {5, 6, 7, 8, 13, 14, 15, 16}
                            att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                        End If
                    ' As in every routine here, the Case Is > 1 branch writes the lists out again
                    ' instead of sharing them with Case 1. A change to one branch must be repeated
                    ' in the other.
                    Case Is > 1
                        Dim ins1 = {1, 2, 3, 4, 9, 10, 11, 12}
                        Dim ins2 = {5, 6, 7, 8, 13, 14, 15, 16}
                        att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' First exercise whose two sets overlap. It is also the first to use the layout shared by
    ''' exercises 3 to 12: different boundary arguments, two hidden lin_t entries and one extra
    ''' picture.
    ''' </summary>
    Private Sub esercizio03()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            ' The prompt asks where a block with both properties goes. The
                            ' expected lists below answer by placing the same indices in both
                            ' sets.
                            p_cons8("Form the set of large blocks inside the red boundary and the set of thick blocks inside the black one. If a block is both large and thick, where will you put it? (You must make sure it is inside both boundaries)", 80, 12, 12, 9, True, spieg_spost_im_ins1_ok, 3)
                            ' The arguments differ from exercises 1 and 2 (190, 120 and 360 in
                            ' place of 290, 100 and 260). Exercises 3 to 12 all pass this same set
                            ' of values.
                            p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.Black, 4)
                            ' lin_t(1) and lin_t(2) are hidden only in exercises 3 to 12.
                            ' Exercises 1 and 2 leave them as they are.
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            ' Each argument is a one-element array, so this call describes a
                            ' single picture with StretchImage sizing and Color.Transparent.
                            ' Extending it to more pictures means adding a matching element to
                            ' every array.
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            ' The third coordinate is 500 here, against 310 in exercises 1 and 2.
                            ' It moves together with the wider boundary arguments above.
                            p_nome_ins(30, 120, 500, 120, Color.LightCyan)
                            Dim n_p(0) As Integer, id_p(0) As Integer, x_p, y_p, scale, elem_p
                            x_p = calc_posx(10, 70, 2, 8)
                            y_p = calc_posy(500, 65, 2, 8)
                            elem_p = {31, 32, 33, 34, 35, 36, 37, 38, 55, 56, 57, 58, 59, 60, 61, 62}
                            scale = {0.85}
                            p_blocc_log(n_p, id_p, x_p, y_p, scale, elem_p)
                            Dim ins1 = {1, 2, 3, 4, 5, 6, 7, 8}
                            ' The values 1 to 4 occur in both lists. That is the overlap the
                            ' prompt describes: those four entries are expected inside both
                            ' boundaries at once.
                            Dim ins2 = {1, 2, 3, 4, 9, 10, 11, 12}
                            att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                        End If
                    Case Is > 1
                        Dim ins1 = {1, 2, 3, 4, 5, 6, 7, 8}
                        Dim ins2 = {1, 2, 3, 4, 9, 10, 11, 12}
                        att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Uses four-element lists, so eight of the sixteen indices belong to neither set and are
    ''' expected to stay outside both boundaries.
    ''' </summary>
    Private Sub esercizio04()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            p_cons8("Form the set of square blocks inside the red boundary and the set of triangular blocks inside the black one.", 90, 12, 12, 9, True, spieg_spost_im_ins1_ok, 3)
                            p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.Black, 4)
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            p_nome_ins(30, 120, 500, 120, Color.LightCyan)
                            Dim n_p(0) As Integer, id_p(0) As Integer, x_p, y_p, scale, elem_p
                            x_p = calc_posx(10, 70, 2, 8)
                            y_p = calc_posy(500, 65, 2, 8)
                            elem_p = {31, 32, 33, 34, 35, 36, 37, 38, 55, 56, 57, 58, 59, 60, 61, 62}
                            scale = {0.85}
                            p_blocc_log(n_p, id_p, x_p, y_p, scale, elem_p)
                            ' The first set is every fourth index starting at 1 (1, 5, 9, 13) and
                            ' the second every fourth starting at 3 (3, 7, 11, 15). The lists are
                            ' disjoint.
                            Dim ins1 = {1, 5, 9, 13}
                            Dim ins2 = {3, 7, 11, 15}
                            att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                        End If
                    Case Is > 1
                        Dim ins1 = {1, 5, 9, 13}
                        Dim ins2 = {3, 7, 11, 15}
                        att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Mixes a four-element list with an eight-element one. The overlap between them is not
    ''' mentioned in the prompt.
    ''' </summary>
    Private Sub esercizio05()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            p_cons8("Form the set of square blocks inside the red boundary and the set of small blocks inside the black one.", 90, 12, 12, 9, True, spieg_spost_im_ins1_ok, 3)
                            p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.Black, 4)
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            p_nome_ins(30, 120, 500, 120, Color.LightCyan)
                            Dim n_p(0) As Integer, id_p(0) As Integer, x_p, y_p, scale, elem_p
                            x_p = calc_posx(10, 70, 2, 8)
                            y_p = calc_posy(500, 65, 2, 8)
                            elem_p = {31, 32, 33, 34, 35, 36, 37, 38, 55, 56, 57, 58, 59, 60, 61, 62}
                            scale = {0.85}
                            p_blocc_log(n_p, id_p, x_p, y_p, scale, elem_p)
                            ' 9 and 13 also appear in ins2 below, so those two entries are
                            ' expected inside both boundaries even though the prompt names no
                            ' overlap.
                            Dim ins1 = {1, 5, 9, 13}
                            Dim ins2 = {9, 10, 11, 12, 13, 14, 15, 16}
                            att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                        End If
                    Case Is > 1
                        Dim ins1 = {1, 5, 9, 13}
                        Dim ins2 = {9, 10, 11, 12, 13, 14, 15, 16}
                        att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The second set reuses the eight indices from esercizio03, while the first set is a
    ''' four-element list.
    ''' </summary>
    Private Sub esercizio06()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            p_cons8("Form the set of circular blocks inside the red boundary and the set of thick blocks inside the black one.", 90, 12, 12, 9, True, spieg_spost_im_ins1_ok, 3)
                            p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.Black, 4)
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            p_nome_ins(30, 120, 500, 120, Color.LightCyan)
                            Dim n_p(0) As Integer, id_p(0) As Integer, x_p, y_p, scale, elem_p
                            x_p = calc_posx(10, 70, 2, 8)
                            y_p = calc_posy(500, 65, 2, 8)
                            elem_p = {31, 32, 33, 34, 35, 36, 37, 38, 55, 56, 57, 58, 59, 60, 61, 62}
                            scale = {0.85}
                            p_blocc_log(n_p, id_p, x_p, y_p, scale, elem_p)
                            ' Every fourth index starting at 4. Of these, 4 and 12 also occur in
                            ' ins2, giving a two-value overlap.
                            Dim ins1 = {4, 8, 12, 16}
                            Dim ins2 = {1, 2, 3, 4, 9, 10, 11, 12}
                            att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                        End If
                    Case Is > 1
                        Dim ins1 = {4, 8, 12, 16}
                        Dim ins2 = {1, 2, 3, 4, 9, 10, 11, 12}
                        att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' From this exercise on, elem_p holds a different group of sixteen entries. Exercises 7 to 12
    ''' all use it unchanged.
    ''' </summary>
    Private Sub esercizio07()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            p_cons8("Form the set of red blocks inside the red boundary and the set of blue blocks inside the black one.", 90, 12, 12, 9, True, spieg_spost_im_ins1_ok, 3)
                            p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.Black, 4)
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            p_nome_ins(30, 120, 500, 120, Color.LightCyan)
                            Dim n_p(0) As Integer, id_p(0) As Integer, x_p, y_p, scale, elem_p
                            x_p = calc_posx(10, 70, 2, 8)
                            y_p = calc_posy(500, 65, 2, 8)
                            ' The values are not in ascending order (39, 44, 41, 46 and so on).
                            ' This array and the index lists are written together for each
                            ' exercise, so editing one without the other changes what the check
                            ' expects.
                            elem_p = {39, 44, 41, 46, 47, 52, 49, 54, 63, 68, 65, 70, 71, 76, 73, 78}
                            scale = {0.85}
                            p_blocc_log(n_p, id_p, x_p, y_p, scale, elem_p)
                            ' The same split as esercizio02: 1 to 4 with 9 to 12, against 5 to 8
                            ' with 13 to 16. Here it is applied to the second group of entries.
                            Dim ins1 = {1, 2, 3, 4, 9, 10, 11, 12}
                            Dim ins2 = {5, 6, 7, 8, 13, 14, 15, 16}
                            att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                        End If
                    Case Is > 1
                        Dim ins1 = {1, 2, 3, 4, 9, 10, 11, 12}
                        Dim ins2 = {5, 6, 7, 8, 13, 14, 15, 16}
                        att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Two disjoint four-element lists, so half of the indices are expected to stay outside both
    ''' boundaries.
    ''' </summary>
    Private Sub esercizio08()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            p_cons8("Form the set of triangular blocks inside the red boundary and the set of rectangular blocks inside the black one.", 90, 12, 12, 9, True, spieg_spost_im_ins1_ok, 3)
                            p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.Black, 4)
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            p_nome_ins(30, 120, 500, 120, Color.LightCyan)
                            Dim n_p(0) As Integer, id_p(0) As Integer, x_p, y_p, scale, elem_p
                            x_p = calc_posx(10, 70, 2, 8)
                            y_p = calc_posy(500, 65, 2, 8)
                            elem_p = {39, 44, 41, 46, 47, 52, 49, 54, 63, 68, 65, 70, 71, 76, 73, 78}
                            scale = {0.85}
                            p_blocc_log(n_p, id_p, x_p, y_p, scale, elem_p)
                            ' The first set is 3, 7, 11, 15 and the second 2, 6, 10, 14. No value
                            ' is shared, and the other eight indices belong to neither list.
                            Dim ins1 = {3, 7, 11, 15}
                            Dim ins2 = {2, 6, 10, 14}
                            att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                        End If
                    Case Is > 1
                        Dim ins1 = {3, 7, 11, 15}
                        Dim ins2 = {2, 6, 10, 14}
                        att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The same pair of lists as esercizio03, including the shared values 1 to 4, but with the
    ''' second group of block entries.
    ''' </summary>
    Private Sub esercizio09()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            p_cons8("Form the set of large blocks inside the red boundary and the set of red blocks inside the black one.", 90, 12, 12, 9, True, spieg_spost_im_ins1_ok, 3)
                            p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.Black, 4)
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            p_nome_ins(30, 120, 500, 120, Color.LightCyan)
                            Dim n_p(0) As Integer, id_p(0) As Integer, x_p, y_p, scale, elem_p
                            x_p = calc_posx(10, 70, 2, 8)
                            y_p = calc_posy(500, 65, 2, 8)
                            elem_p = {39, 44, 41, 46, 47, 52, 49, 54, 63, 68, 65, 70, 71, 76, 73, 78}
                            scale = {0.85}
                            p_blocc_log(n_p, id_p, x_p, y_p, scale, elem_p)
                            ' 1 to 4 occur in both lists, so those entries are expected inside
                            ' both boundaries.
                            Dim ins1 = {1, 2, 3, 4, 5, 6, 7, 8}
                            Dim ins2 = {1, 2, 3, 4, 9, 10, 11, 12}
                            att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                        End If
                    Case Is > 1
                        Dim ins1 = {1, 2, 3, 4, 5, 6, 7, 8}
                        Dim ins2 = {1, 2, 3, 4, 9, 10, 11, 12}
                        att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same prompt text and the same lists as esercizio01. It differs in the wider layout, the
    ''' added picture and the second elem_p array.
    ''' </summary>
    Private Sub esercizio10()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            p_cons8("Form the set of large blocks inside the red boundary and the set of small blocks inside the black one.", 90, 12, 12, 9, True, spieg_spost_im_ins1_ok, 3)
                            p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.Black, 4)
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            p_nome_ins(30, 120, 500, 120, Color.LightCyan)
                            Dim n_p(0) As Integer, id_p(0) As Integer, x_p, y_p, scale, elem_p
                            x_p = calc_posx(10, 70, 2, 8)
                            y_p = calc_posy(500, 65, 2, 8)
                            elem_p = {39, 44, 41, 46, 47, 52, 49, 54, 63, 68, 65, 70, 71, 76, 73, 78}
                            scale = {0.85}
                            p_blocc_log(n_p, id_p, x_p, y_p, scale, elem_p)
                            ' A disjoint split, 1 to 8 against 9 to 16, covering all sixteen
                            ' indices.
                            Dim ins1 = {1, 2, 3, 4, 5, 6, 7, 8}
                            Dim ins2 = {9, 10, 11, 12, 13, 14, 15, 16}
                            att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                        End If
                    Case Is > 1
                        Dim ins1 = {1, 2, 3, 4, 5, 6, 7, 8}
                        Dim ins2 = {9, 10, 11, 12, 13, 14, 15, 16}
                        att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Both sets have eight members and share four of them.
    ''' </summary>
    Private Sub esercizio11()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            p_cons8("Form the set of blue blocks inside the red boundary and the set of small blocks inside the black one.", 90, 12, 12, 9, True, spieg_spost_im_ins1_ok, 3)
                            p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.Black, 4)
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            p_nome_ins(30, 120, 500, 120, Color.LightCyan)
                            Dim n_p(0) As Integer, id_p(0) As Integer, x_p, y_p, scale, elem_p
                            x_p = calc_posx(10, 70, 2, 8)
                            y_p = calc_posy(500, 65, 2, 8)
                            elem_p = {39, 44, 41, 46, 47, 52, 49, 54, 63, 68, 65, 70, 71, 76, 73, 78}
                            scale = {0.85}
                            p_blocc_log(n_p, id_p, x_p, y_p, scale, elem_p)
                            ' 13 to 16 occur in both lists: a four-value overlap covering half of
                            ' each set.
                            Dim ins1 = {5, 6, 7, 8, 13, 14, 15, 16}
                            Dim ins2 = {9, 10, 11, 12, 13, 14, 15, 16}
                            att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                        End If
                    Case Is > 1
                        Dim ins1 = {5, 6, 7, 8, 13, 14, 15, 16}
                        Dim ins2 = {9, 10, 11, 12, 13, 14, 15, 16}
                        att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The only exercise with an empty expected set. The prompt warns about this explicitly.
    ''' </summary>
    Private Sub esercizio12()
        Select Case ne
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim stato = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If stato = "inizio" Then
                            ' The warning in the text matches the zero-length ins2 below. If
                            ' either changes, the other must change with it.
                            p_cons8("Form the set of thick blocks inside the red boundary and the set of yellow blocks inside the black one (attention! One set remains empty).", 90, 12, 12, 9, True, spieg_spost_im_ins1_ok, 3)
                            p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.Black, 4)
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            p_nome_ins(30, 120, 500, 120, Color.LightCyan)
                            Dim n_p(0) As Integer, id_p(0) As Integer, x_p, y_p, scale, elem_p
                            x_p = calc_posx(10, 70, 2, 8)
                            y_p = calc_posy(500, 65, 2, 8)
                            elem_p = {39, 44, 41, 46, 47, 52, 49, 54, 63, 68, 65, 70, 71, 76, 73, 78}
                            scale = {0.85}
                            p_blocc_log(n_p, id_p, x_p, y_p, scale, elem_p)
                            ' The odd indices 1 to 15 form the first set.
                            Dim ins1 = {1, 3, 5, 7, 9, 11, 13, 15}
                            ' An empty array literal held in an Object variable. It reaches
                            ' att_spost_im_ins1_ins2_ok as a second set with no members.
                            Dim ins2 As Object = {}
                            att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                        End If
                    Case Is > 1
                        Dim ins1 = {1, 3, 5, 7, 9, 11, 13, 15}
                        ' The empty second list is repeated here, so later sub-steps register the
                        ' same empty expectation as sub-step 1.
                        Dim ins2 As Object = {}
                        att_spost_im_ins1_ins2_ok(ins1, ins2, True)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Entry point. The visibility of MainForm.rit decides between rebuilding the current exercise
    ''' and handing over to p_schermo.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.rit.Visible
            Case True
                ' n_intervento is set to 0 and scarica_tutto runs before ritorno. Both are done
                ' before ritorno dispatches on esercx.
                n_intervento = 0
                scarica_tutto()
                ritorno()
            Case False
                ' When rit is hidden, this module changes neither esercx nor the counter.
                ' p_schermo is the only call.
                p_schermo()
        End Select
    End Sub

    ''' <summary>
    ''' Resets all shared progress before prep_intervento runs. Calling it again restarts the
    ''' sequence at exercise 1, sub-step 1.
    ''' </summary>
    Public Sub prep_int()
        ' Each of the twelve exercises gets the value 1 in eserc, so eserc must accept indices 1
        ' to 12.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 1
        eserc(11) = 1
        eserc(12) = 1
        ' 12 equals the highest Case in ritorno. ritorno shows ult_eserc - esercx, so with esercx
        ' = 1 the counter starts at 11.
        ult_eserc = 12
        esercx = 1
        ' With ne = 1 and sotto_es = 1, the first dispatch enters the Case 1 / Case 1 branch. That
        ' branch is the only one that calls memorizza and builds the screen.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        ' The brackets are Visual Basic's escaped-identifier syntax. The value is reset to 0 along
        ' with the other counters.
        [numi] = 0

        ' Called last, so every global set above already holds its starting value when
        ' prep_intervento runs.
        prep_intervento()
    End Sub

    ''' <summary>
    ''' Public wrapper that lets code outside the module reach the private ritorno dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Shows how many exercises remain after the current one. For example, esercx = 5 gives 12
        ' - 5 = 7, and esercx = 12 gives 0. The integer is converted to text implicitly.
        MainForm.conta_es.text = (ult_eserc - esercx)
        ' Dispatches on esercx alone. ne and sotto_es are read inside each routine. A value
        ' outside 1 to 12 matches no Case, so only the counter changes: esercx = 13 would display
        ' -1 and run nothing.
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
                esercizio12()
        End Select
    End Sub

End Module
