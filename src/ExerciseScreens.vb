''' <summary>
''' Runs a series of seven measuring exercises on the meter, decimeter and centimeter. prep_int
''' loads how many steps each exercise has and starts at exercise 1, step 1. ritorno picks the
''' esercizio routine for the current esercx and writes to MainForm.conta_es how many exercises come
''' after it. Each routine branches on ne and sotto_es. At sotto_es = 1 it calls memorizza twice
''' and, only when the first call returns "inizio", builds the instructions, images and texts and
''' arms an answer checker; at sotto_es above 1 it only re-arms the same checker. The ne = 2 and
''' later steps of exercises 4 to 7 create nothing and work on tt(n) as left by the ne = 1 step.
''' </summary>
Module ExerciseScreens

    ''' <summary>
    ''' Single-step exercise asking for the names of the three units of length. Only ne = 1 has a
    ''' branch, matching eserc(1) = 1 in prep_int, so any other ne value makes this routine do
    ''' nothing.
    ''' </summary>
    Private Sub esercizio01()

        If ne = 1 Then


            ' sotto_es = 1 is the path that may build the screen, and any value above 1 only
            ' re-arms the checker. A value of 0 or below matches neither branch, so nothing runs.
            If sotto_es = 1 Then
                Dim ret As Object
                ' Of the 19 arguments, only the 12th is True here; the string this call returns
                ' decides below whether anything is drawn. Both memorizza calls run on every
                ' sotto_es = 1 pass, before the check, even when no screen is built.
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim y As Object

                ' Same call shape as the one above, but True goes in the 14th position instead of
                ' the 12th.
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                ' Controls are created and the checker is armed only when the first call returned
                ' the string inizio. Otherwise this pass adds nothing to the screen and arms
                ' nothing.
                If ret = "inizio" Then

                    '--------------------------------SPIEGAZIONE CONTENUTO ESERCIZIO

                    ' le misure degli oggetti vanno espresse in base al righello utilizzato nell'immagine, per cui
                    'inserisco una immagine con il metro
                    'metro, decimetro e centimetro = 1 - 10 - 100

                    p_cons8("Read the text carefully, look at the drawing, and then complete the sentences on the cards.", 80, 16, 12, 9, True, spieg_scrivi_tab_mezzo_t_6, 3)
                    '-----------------
                    'inserisco il metro
                    p_rtb(280, 560, 0, 80, Color.GreenYellow, "probl_22", "f.i.n.e.25")
                    ' Each argument is a one-element array, so a single image, number 1, is placed
                    ' at scale 0.8.
                    p_im2({1}, {450}, {147}, {0.8}, {0})


                    'carico la variabile con le parole cercate 
                    Dim testo11 As Object = "The fundamental unit of length is the ..."
                    ' The texts appear in card order: testo11 is the first, testo12 the second and
                    ' testo13 the third. Each ends in ... where the unit name goes.
                    Dim testo12 As Object = "The unit of measurement ten times smaller than the meter is the ..."
                    Dim testo13 As Object = "The unit of measurement one hundred times smaller than the meter is the ..."
                    'inserisco etichette vuote in tab
                    p_t({25}, {550}, {testo11, testo12, testo13}, calc_posx(1, 68, 3, 1), calc_posy(470, 30, 3, 1), {Color.Yellow}, {Color.Black}, {New Font("Arial", 12 * rsh, FontStyle.Bold)})
                    'att scrivi
                    Dim testo(2) As Object
                    ' Expected answers in card order follow the 1 - 10 - 100 ratio noted above:
                    ' meter, then decimeter, then centimeter. The array literal replaces the
                    ' three-slot array from the Dim with another of three items.
                    testo = {"meter", "decimeter", "centimeter"}

                    ' The arrays are parallel, with three slots each, one per card: answer k goes
                    ' with card number k and with the k-th suffix, here a single period. The fifth
                    ' array holds 2 in every slot.
                    att_scrivi_tab_mezzo_t_6(testo, {1, 2, 3}, tt, {".", ".", "."}, {2, 2, 2}, True)

                End If
            ElseIf sotto_es > 1 Then
                'att scrivi
                Dim testo() As Object = {"meter", "decimeter", "centimeter"}
                ' Re-entry path: it arms the same checker with the same answers but recreates no
                ' text, image or card, so it works on what the sotto_es = 1 pass built. Any change
                ' to the answers above has to be repeated here.
                att_scrivi_tab_mezzo_t_6(testo, {1, 2, 3}, tt, {".", ".", "."}, {2, 2, 2}, True)

            End If

        End If


    End Sub
    ''' <summary>
    ''' Single-step exercise with seven cards. Three cards ask for unit ratios and four compare
    ''' objects with the units. Each card has a blank marked ....... and the two allowed choices in
    ''' brackets.
    ''' </summary>
    Private Sub esercizio02()
        If ne = 1 Then

            If sotto_es = 1 Then
                Dim ret As Object
                ' Same memorizza pair as in esercizio01; the inizio result alone gates the build
                ' below.
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim y As Object

                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then

                    '--------------------------------SPIEGAZIONE CONTENUTO ESERCIZIO

                    ' le misure degli oggetti vanno espresse in base al righello utilizzato nell'immagine, per cui
                    'inserisco una immagine con il metro
                    'metro, decimetro e centimetro = 1 - 10 - 100

                    p_cons8("Look at the drawing and complete the sentences on the cards by inserting one of the two words written next to each sentence.", 80, 16, 12, 8, True, spieg_scrivi_tab_mezzo_t_6, 1)
                    '-----------------
                    'inserisco il metro

                    p_im2({1}, {200}, {147}, {0.8}, {0})


                    'carico la variabile con le parole cercate 
                    Dim testo11 As Object = "To make a meter you need ....... decimeters.(10 - 100)"
                    Dim testo12 As Object = "To make a decimeter you need ....... centimeters.(10 - 100)"
                    Dim testo13 As Object = "To make a meter you need ....... centimeters.(10 - 100)"

                    ' These four cards compare the pencil and the rubber with the units. Their
                    ' less or more answers are fixed in the answer array below, not worked out
                    ' from the drawing.
                    Dim testo21 As Object = "the pencil measures ....... than meter.(less - more)"
                    Dim testo22 As Object = "the pencil measures ....... than decimeter.(less - more)"
                    Dim testo23 As Object = "the rubber measures ....... than decimeter.(less - more)"
                    Dim testo24 As Object = "the rubber measures ....... than centimeter.(less - more)"

                    'inserisco etichette vuote in tab
                    p_t({30}, {550}, {testo11, testo12, testo13, testo21, testo22, testo23, testo24}, calc_posx(1, 68, 7, 1), calc_posy(300, 40, 7, 1), {Color.Yellow}, {Color.Black}, {New Font("Arial", 14 * rsh, FontStyle.Bold)})
                    'att scrivi
                    Dim testo11b As Object = " decimeters.(10 - 100)"
                    ' Each suffix is the part of a card's text after the ....... blank. For
                    ' example, testo12 is "To make a decimeter you need ......." followed by this
                    ' suffix. Editing a card's wording means editing its suffix in both branches.
                    Dim testo12b As Object = " centimeters.(10 - 100)"
                    Dim testo13b As Object = " centimeters.(10 - 100)"

                    Dim testo21b As Object = " than meter.(less - more)"
                    Dim testo22b As Object = " than decimeter.(less - more)"
                    Dim testo23b As Object = " than decimeter.(less - more)"
                    Dim testo24b As Object = " than centimeter.(less - more)"
                    Dim testo(6) As Object

                    ' Answers in card order: 1 m = 10 dm, 1 dm = 10 cm, and 1 m = 10 x 10 = 100 cm
                    ' for the first three cards. Then less, more, less, more for the pencil and
                    ' rubber cards.
                    testo = {"10", "10", "100", "less", "more", "less", "more"}
                    ' There are seven cards, so every array has seven entries: card numbers 1 to
                    ' 7, seven suffixes, and 7 in each slot of the fifth array, where esercizio01
                    ' uses 2.
                    att_scrivi_tab_mezzo_t_6(testo, {1, 2, 3, 4, 5, 6, 7}, tt, {testo11b, testo12b, testo13b, testo21b, testo22b, testo23b, testo24b}, {7, 7, 7, 7, 7, 7, 7}, True)

                End If
            ElseIf sotto_es > 1 Then
                ' Re-entry path repeating the suffixes and answers as literals. They have to stay
                ' identical to the sotto_es = 1 copies, or the two paths would check different
                ' answers.
                Dim testo11b As Object = " decimeters.(10 - 100)"
                Dim testo12b As Object = " centimeters.(10 - 100)"
                Dim testo13b As Object = " centimeters.(10 - 100)"

                Dim testo21b As Object = " than meter.(less - more)"
                Dim testo22b As Object = " than decimeter.(less - more)"
                Dim testo23b As Object = " than decimeter.(less - more)"
                Dim testo24b As Object = " than centimeter.(less - more)"
                'att scrivi
                Dim testo(6) As Object
                testo = {"10", "10", "100", "less", "more", "less", "more"}
                att_scrivi_tab_mezzo_t_6(testo, {1, 2, 3, 4, 5, 6, 7}, tt, {testo11b, testo12b, testo13b, testo21b, testo22b, testo23b, testo24b}, {7, 7, 7, 7, 7, 7, 7}, True)

            End If

        End If

    End Sub
    ''' <summary>
    ''' Single-step true or false exercise. Eight statements compare objects in a picture with one
    ''' meter, and the answer call marks three of them as correct.
    ''' </summary>
    Private Sub esercizio03()
        If ne = 1 Then

            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                ' Everything down to att_risposte_c runs only on the inizio result; the statements
                ' are not placed on any other pass.
                If ret = "inizio" Then

                    '--------------------------------SPIEGAZIONE CONTENUTO ESERCIZIO

                    ' le misure degli oggetti vanno espresse in base al righello utilizzato nell'immagine, per cui
                    'inserisco una immagine con il metro
                    'metro, decimetro e centimetro = 1 - 10 - 100
                    Dim testo1 As Object = "The three graduated strips you see in the image are exactly one meter long and are used to help you compare the measurements of the other objects. Click only the buttons that indicate the true statements."
                    Dim testo2 As Object = ""
                    p_cons8(testo1, 110, 16, 12, 9, True, testo2, 2)
                    '-----------------
                    'inserisco il metro
                    p_im2({1}, {340}, {148}, {1.2}, {0})


                    ' Font size 12 scaled by rsh. It is created once and shared by all eight
                    ' statements through the one-element font array passed to p_c.
                    Dim fc11 As Font = New Font("arial", 12 * rsh, FontStyle.Bold)

                    ' Eight statements, and calc_posx and calc_posy both get 8 as their third
                    ' argument, matching the list length. The colour and font arrays have one
                    ' element that every statement uses.
                    p_c({30}, {350}, {"The length of the chair is greater than one meter", "The height of the chair is greater than one meter",
                                       "The height of the lectern is greater than one meter",
                                       "The length of the desk is greater than one meter", "The height of the desk is greater than one meter",
                                       "The height of the man is greater than one meter",
                                       "The height of the saxophone is greater than one meter",
                                       "The height of the computer is greater than one meter"}, calc_posx(100, 280, 8, 1), calc_posy(350, 30, 8, 1), {Color.DarkGray}, {fc11})

                    'arrivato qui ho dato la possibilità di intervenire sulle caselle
                    'inserisco le risposte etichette nascoste
                    att_risposte_c({1, 3, 6}, False)


                End If
            ElseIf sotto_es > 1 Then

                ' Only the answer set is passed again on re-entry. The numbers 1, 3 and 6 refer to
                ' positions in the statement list above, so reordering or inserting statements
                ' changes which ones count as correct, here and in the sotto_es = 1 call.
                att_risposte_c({1, 3, 6}, False)
            End If

        End If


    End Sub
    ''' <summary>
    ''' Four-step exercise, matching eserc(4) = 4, measuring four objects in decimeters. Step 1
    ''' builds the instructions, images and all four cards, then disables them. Each step, including
    ''' the first, passes one tt entry and its expected number to the checker.
    ''' </summary>
    Private Sub esercizio04()
        If ne = 1 Then

            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                ' The build below, including the card texts that steps 2 to 4 rely on, happens
                ' only when memorizza returned inizio.
                If ret = "inizio" Then
                    '--------------------------------SPIEGAZIONE CONTENUTO ESERCIZIO

                    'le misure degli oggetti vanno espresse in base al righello utilizzato nell'immagine, per cui
                    'inserisco una immagine con il metro e con il decimetro
                    'metro = 1

                    Dim testo1 As Object = "Measure the length of the trumpet using the two one-decimeter strips. Simply line up the two strips one after the other and continue in this way until you reach the end of the object to be measured." & vbCr & "Then complete the sentence written on the first card by entering the exact number and press 'Enter'."
                    ' Second text handed to p_cons8, telling the user to press Enter after each
                    ' card. Exercises 5 to 7 pass the same wording.
                    Dim testo2 As Object = "After completing a timecard, press 'Enter'."
                    p_cons8(testo1, 110, 12, 12, 9, True, testo2, 3)


                    ' Three images in one call: the first two share image number 149 and scale
                    ' 1.1, and the third uses 150 at scale 1.45.
                    p_im2({10, 10, 10}, {240, 290, 370}, {149, 149, 150}, {1.1, 1.1, 1.45}, {0})
                    ' BringToFront moves pt(1) to the top of the z-order and then pt(2), so pt(2)
                    ' ends up above pt(1). Both calls come after p_im2.
                    pt(1).BringToFront()
                    pt(2).BringToFront()
                    'carico la variabile con le parole cercate 
                    Dim testo11 As Object = "The trumpet is .. decimeters long."
                    ' Cards are answered one per step in this order: testo11 at ne = 1, testo12 at
                    ' ne = 2, testo13 at ne = 3 and testo14 at ne = 4. Each blank is marked with
                    ' two dots.
                    Dim testo12 As Object = "The clarinet is .. decimeters long."
                    Dim testo13 As Object = "The flute is .. decimeters long."
                    Dim testo14 As Object = "The microphone is .. decimeters long."

                    'inserisco etichette vuote in tab
                    p_t({30}, {550}, {testo11, testo12, testo13, testo14}, calc_posx(1, 68, 4, 1), calc_posy(400, 40, 4, 1), {Color.Yellow}, {Color.Black}, {New Font("Arial", 14 * rsh, FontStyle.Bold)})

                    ' Sets Enabled to False on tt(1) to tt(4), right after p_t got four texts. The
                    ' call below is given tt(1) only; later steps pass tt(2), tt(3) and tt(4).
                    For a = 1 To 4
                        tt(a).enabled = False
                    Next
                    ' Expected answer 5 for the trumpet, with the suffix equal to the text after
                    ' .. in testo11. {1, 2} lists the same indices that were brought to front
                    ' above.
                    att_scrivi_etich_mezzo_t_att_sposta_im("5", tt(1), " decimeters long.", 2, {1, 2}, True)

                End If
            ElseIf sotto_es > 1 Then

                ' Re-entry repeats answer 5 on tt(1) with the same arguments, without rebuilding
                ' anything.
                att_scrivi_etich_mezzo_t_att_sposta_im("5", tt(1), " decimeters long.", 2, {1, 2}, True)
            End If
        ElseIf ne = 2 Then

            ' Step 2 creates no images or cards. It shows a new instruction through p_cons3_2 and
            ' passes tt(2) with answer 6 for the clarinet.
            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)
                If ret = "inizio" Then

                    '--------------------------------SPIEGAZIONE CONTENUTO ESERCIZIO
                    'le misure degli oggetti vanno espresse in base al righello utilizzato nell'immagine, per cui
                    'inserisco una immagine con il metro e con il decimetro
                    'metro = 1

                    Dim testo1 As Object = "Measure the length of the clarinet and complete the second card."

                    p_cons3_2(testo1, 90, 18)

                    att_scrivi_etich_mezzo_t_att_sposta_im("6", tt(2), " decimeters long.", 2, {1, 2}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("6", tt(2), " decimeters long.", 2, {1, 2}, True)
            End If
        ElseIf ne = 3 Then

            ' Steps 3 and 4 show their instruction with p_cons1 instead of p_cons3_2. Otherwise
            ' they follow step 2, with tt(3) and answer 3 for the flute, then tt(4) and answer 2
            ' for the microphone.
            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then
                    '-----------------

                    'le misure degli oggetti vanno espresse in base al righello utilizzato nell'immagine, per cui
                    'inserisco una immagine con il metro e con il decimetro
                    'metro = 1

                    Dim testo1 As Object = "Measure the length of the flute and complete the third card."

                    p_cons1(testo1)

                    att_scrivi_etich_mezzo_t_att_sposta_im("3", tt(3), " decimeters long.", 2, {1, 2}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("3", tt(3), " decimeters long.", 2, {1, 2}, True)
            End If
        ElseIf ne = 4 Then

            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then
                    '-----------------

                    'le misure degli oggetti vanno espresse in base al righello utilizzato nell'immagine, per cui
                    'inserisco una immagine con il metro e con il decimetro
                    'metro = 1

                    Dim testo1 As Object = "Measure the length of the microphone and complete the fourth card."

                    p_cons1(testo1)

                    att_scrivi_etich_mezzo_t_att_sposta_im("2", tt(4), " decimeters long.", 2, {1, 2}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("2", tt(4), " decimeters long.", 2, {1, 2}, True)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Same four-step pattern as esercizio04, for the bench, mandolin, keyboard and monitor, with
    ''' answers of 7, 5, 4 and 2 decimeters. Here p_im2 places two images, only pt(1) is raised, and
    ''' every att_ call passes {1} instead of {1, 2}.
    ''' </summary>
    Private Sub esercizio05()
        If ne = 1 Then

            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then

                    '--------------------------------SPIEGAZIONE CONTENUTO ESERCIZIO
                    'le misure degli oggetti vanno espresse in base al righello utilizzato nell'immagine, per cui
                    'inserisco una immagine con il metro e con il decimetro
                    'metro = 1

                    Dim testo1 As Object = "Measure the length of these objects using the meter stick and then complete the sentences. If decimeters are also marked on a meter stick, objects smaller than a meter can be measured without having to line up multiple meter sticks."
                    Dim testo2 As Object = "After completing a timecard, press 'Enter'."
                    p_cons8(testo1, 110, 12, 12, 9, True, testo2, 3)


                    ' Two images, numbers 152 and 151, both at scale 1.2. Afterwards only pt(1) is
                    ' brought to the front.
                    p_im2({10, 10}, {320, 390}, {152, 151}, {1.2, 1.2}, {0})
                    pt(1).BringToFront()


                    'carico la variabile con le parole cercate 
                    Dim testo11 As Object = "The bench is .. decimeters long."
                    Dim testo12 As Object = "The mandolin is .. decimeters long."
                    Dim testo13 As Object = "The computer keyboard is .. decimeters long."
                    Dim testo14 As Object = "The computer monitor is .. decimeters long."

                    'inserisco etichette vuote in tab
                    p_t({30}, {550}, {testo11, testo12, testo13, testo14}, calc_posx(1, 68, 4, 1), calc_posy(400, 40, 4, 1), {Color.Yellow}, {Color.Black}, {New Font("Arial", 14 * rsh, FontStyle.Bold)})

                    ' All four entries are disabled here, as in esercizio04, before answer 7 is
                    ' attached to tt(1).
                    For a = 1 To 4
                        tt(a).enabled = False
                    Next


                    ' {1} matches the single entry raised with BringToFront above; esercizio04
                    ' raised two and passes {1, 2}.
                    att_scrivi_etich_mezzo_t_att_sposta_im("7", tt(1), " decimeters long.", 2, {1}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("7", tt(1), " decimeters long.", 2, {1}, True)
            End If
        ElseIf ne = 2 Then

            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then
                    '--------------------------------SPIEGAZIONE CONTENUTO ESERCIZIO
                    'le misure degli oggetti vanno espresse in base al righello utilizzato nell'immagine, per cui
                    'inserisco una immagine con il metro e con il decimetro
                    'metro = 1

                    Dim testo1 As Object = "Measure the length of the mandolin under the table and complete the second card."

                    ' Step 2 uses p_cons3_2 for its instruction, as in esercizio04, with answer 5
                    ' on tt(2).
                    p_cons3_2(testo1, 90, 18)

                    att_scrivi_etich_mezzo_t_att_sposta_im("5", tt(2), " decimeters long.", 2, {1}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("5", tt(2), " decimeters long.", 2, {1}, True)
            End If
        ElseIf ne = 3 Then

            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then
                    '-----------------

                    'le misure degli oggetti vanno espresse in base al righello utilizzato nell'immagine, per cui
                    'inserisco una immagine con il metro e con il decimetro
                    'metro = 1

                    Dim testo1 As Object = "Measure the length of your computer keyboard and complete the third card."

                    ' Steps 3 and 4 switch to p_cons1, with answer 4 on tt(3) and then answer 2 on
                    ' tt(4).
                    p_cons1(testo1)

                    att_scrivi_etich_mezzo_t_att_sposta_im("4", tt(3), " decimeters long.", 2, {1}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("4", tt(3), " decimeters long.", 2, {1}, True)
            End If
        ElseIf ne = 4 Then

            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then
                    '-----------------

                    'le misure degli oggetti vanno espresse in base al righello utilizzato nell'immagine, per cui
                    'inserisco una immagine con il metro e con il decimetro
                    'metro = 1

                    Dim testo1 As Object = "Measure the width of your monitor and complete the fourth card."

                    p_cons1(testo1)

                    att_scrivi_etich_mezzo_t_att_sposta_im("2", tt(4), " decimeters long.", 2, {1}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("2", tt(4), " decimeters long.", 2, {1}, True)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Four steps in centimeters for the playing card, candy, rubber and patch, with answers 8, 3,
    ''' 5 and 6. It uses the same image layering and {1, 2} list as esercizio04.
    ''' </summary>
    Private Sub esercizio06()
        If ne = 1 Then
            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then
                    '--------------------------------SPIEGAZIONE CONTENUTO ESERCIZIO

                    'le misure degli oggetti vanno espresse in base al righello utilizzato nell'immagine, per cui
                    'inserisco una immagine con il metro e con il decimetro
                    'metro = 1

                    Dim testo1 As Object = " Measure the length of the playing card using the two one-centimeter strips. Then complete the sentence on the first card by entering the correct number and press 'Enter'."
                    Dim testo2 As Object = "After completing a timecard, press 'Enter'."
                    p_cons8(testo1, 110, 12, 12, 9, True, testo2, 3)


                    ' Three images at scales 0.73, 0.73 and 0.7. pt(1) and then pt(2) are raised
                    ' afterwards, in the same order as in esercizio04.
                    p_im2({10, 10, 10}, {240, 290, 370}, {154, 154, 153}, {0.73, 0.73, 0.7}, {0})
                    pt(1).BringToFront()
                    pt(2).BringToFront()

                    'carico la variabile con le parole cercate 
                    Dim testo11 As Object = "The playing card is .. centimeters long."
                    Dim testo12 As Object = "The candy is .. centimeters long."
                    Dim testo13 As Object = "The rubber is .. centimeters long."
                    Dim testo14 As Object = "The patch is .. centimeters long."

                    'inserisco etichette vuote in tab
                    p_t({30}, {550}, {testo11, testo12, testo13, testo14}, calc_posx(1, 68, 4, 1), calc_posy(400, 40, 4, 1), {Color.Yellow}, {Color.Black}, {New Font("Arial", 14 * rsh, FontStyle.Bold)})

                    For a = 1 To 4
                        tt(a).enabled = False
                    Next
                    ' Expected answer 8 on tt(1); the suffix ends in centimeters long, as the four
                    ' card texts above do.
                    att_scrivi_etich_mezzo_t_att_sposta_im("8", tt(1), " centimeters long.", 2, {1, 2}, True)

                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("8", tt(1), " centimeters long.", 2, {1, 2}, True)
            End If
        ElseIf ne = 2 Then

            ' Step 2 here shows its instruction with p_cons1, whereas esercizio04 and esercizio05
            ' use p_cons3_2 for their second step.
            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then

                    Dim testo1 As Object = "Measure the length of the candy and complete the second card."

                    p_cons1(testo1)

                    att_scrivi_etich_mezzo_t_att_sposta_im("3", tt(2), " centimeters long.", 2, {1, 2}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("3", tt(2), " centimeters long.", 2, {1, 2}, True)
            End If
        ElseIf ne = 3 Then

            ' Step 3 passes tt(3) with answer 5, and step 4 below passes tt(4) with answer 6.
            ' Neither creates any control.
            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then
                    '-----------------

                    Dim testo1 As Object = "Measure the length of the eraser and complete the third card."

                    p_cons1(testo1)

                    att_scrivi_etich_mezzo_t_att_sposta_im("5", tt(3), " centimeters long.", 2, {1, 2}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("5", tt(3), " centimeters long.", 2, {1, 2}, True)
            End If
        ElseIf ne = 4 Then

            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then
                    '-----------------

                    Dim testo1 As Object = "Measure the length of the patch and complete the fourth card."

                    p_cons1(testo1)

                    att_scrivi_etich_mezzo_t_att_sposta_im("6", tt(4), " centimeters long.", 2, {1, 2}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("6", tt(4), " centimeters long.", 2, {1, 2}, True)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Five-step exercise, matching eserc(7) = 5, measuring liquid heights in centimeters, with
    ''' answers of 6, 8, 5, 7 and 4. Each step passes one of tt(1) to tt(5).
    ''' </summary>
    Private Sub esercizio07()
        If ne = 1 Then

            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then
                    '--------------------------------SPIEGAZIONE CONTENUTO ESERCIZIO

                    'le misure degli oggetti vanno espresse in base al righello utilizzato nell'immagine, per cui
                    'inserisco una immagine con il metro e con il decimetro
                    'metro = 1
                    Dim testo1 As Object = "Measure the height of the yellow liquid in the first test tube using the one-decimeter ruler and then complete the sentences. This ruler is marked in centimeters."
                    Dim testo2 As Object = "After completing a timecard, press 'Enter'."
                    p_cons8(testo1, 90, 12, 12, 9, True, testo2, 3)

                    ' Two images at scales 0.5 and 1, numbers 156 and 155. Only pt(1) is brought
                    ' to the front afterwards.
                    p_im2({10, 10}, {330, 360}, {156, 155}, {0.5, 1}, {0})
                    pt(1).BringToFront()

                    'carico la variabile con le parole cercate 
                    Dim testo11 As Object = "The yellow liquid is .. centimeters high."
                    Dim testo12 As Object = "The orange liquid is .. centimeters high."
                    Dim testo13 As Object = "The blue liquid is .. centimeters high."
                    Dim testo14 As Object = "The red liquid is .. centimeters high."
                    Dim testo15 As Object = "The green liquid is .. centimeters high."

                    'inserisco etichette vuote in tab
                    p_t({30}, {550}, {testo11, testo12, testo13, testo14, testo15}, calc_posx(1, 68, 5, 1), calc_posy(400, 40, 5, 1), {Color.Yellow}, {Color.Black}, {New Font("Arial", 14 * rsh, FontStyle.Bold)})

                    ' Unlike exercises 4 to 6, this loop starts at 2. tt(2) to tt(5) are disabled,
                    ' and tt(1) keeps whatever Enabled value p_t gave it.
                    For a = 2 To 5
                        tt(a).enabled = False
                    Next

                    ' The suffix reads centimeters high, matching the card wording. Answer 6 is
                    ' for the yellow liquid, and {1} matches the single pt entry raised above.
                    att_scrivi_etich_mezzo_t_att_sposta_im("6", tt(1), " centimeters high.", 2, {1}, True)

                End If
            ElseIf sotto_es > 1 Then


                att_scrivi_etich_mezzo_t_att_sposta_im("6", tt(1), " centimeters high.", 2, {1}, True)
            End If
        ElseIf ne = 2 Then

            ' Step 2 shows only a p_cons1 instruction and passes tt(2) with answer 8 for the
            ' orange liquid.
            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then
                    '--------------------------------SPIEGAZIONE CONTENUTO ESERCIZIO
                    Dim testo1 As Object = "Measure the height of the orange liquid and complete the second card."

                    p_cons1(testo1)

                    att_scrivi_etich_mezzo_t_att_sposta_im("8", tt(2), " centimeters high.", 2, {1}, True)
                End If
            ElseIf sotto_es > 1 Then


                att_scrivi_etich_mezzo_t_att_sposta_im("8", tt(2), " centimeters high.", 2, {1}, True)
            End If
        ElseIf ne = 3 Then

            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then
                    '-----------------

                    Dim testo1 As Object = "Measure the height of the blue liquid and complete the third card."

                    p_cons1(testo1)

                    att_scrivi_etich_mezzo_t_att_sposta_im("5", tt(3), " centimeters high.", 2, {1}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("5", tt(3), " centimeters high.", 2, {1}, True)
            End If
        ElseIf ne = 4 Then

            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then
                    '-----------------

                    Dim testo1 As Object = "Measure the height of the red liquid and complete the fourth card."

                    p_cons1(testo1)

                    att_scrivi_etich_mezzo_t_att_sposta_im("7", tt(4), " centimeters high.", 2, {1}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("7", tt(4), " centimeters high.", 2, {1}, True)
            End If
        ElseIf ne = 5 Then

            ' Step 5 exists only in this exercise. It passes tt(5), the last of the five entries
            ' p_t received texts for at ne = 1, with answer 4 for the green liquid.
            If sotto_es = 1 Then
                Dim ret As Object
                ret = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

                Dim y As Object
                y = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

                If ret = "inizio" Then

                    Dim testo1 As Object = "Measure the height of the green liquid and complete the fifth card."

                    p_cons1(testo1)

                    att_scrivi_etich_mezzo_t_att_sposta_im("4", tt(5), " centimeters high.", 2, {1}, True)
                End If
            ElseIf sotto_es > 1 Then

                att_scrivi_etich_mezzo_t_att_sposta_im("4", tt(5), " centimeters high.", 2, {1}, True)
            End If
        End If

    End Sub
    ''' <summary>
    ''' esercizio08 to esercizio12 have empty bodies. ritorno's cases 8 to 12 do not call them, and
    ''' prep_int gives them a count of 0.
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
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'ATTENZIONE QUESTO MODULO DEVE ESSERE PRESENTE IN TUTTE LE APPLICAZIONI
    Public Sub inizio()

        ' There are two paths. When MainForm.rit is visible, the code resets n_intervento to 0,
        ' runs scarica_tutto and then ritorno, in that order, so the current exercise is entered
        ' again after scarica_tutto. Otherwise only p_schermo runs, and no exercise routine is
        ' called from here.
        If MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()

        Else
            p_schermo()
        End If


    End Sub
    'MANTENERE QUESTA PROCEDURA DENTRO IL MODULO int
    Public Sub prep_int()
        'carico i numeri degli esercizi che fanno parte l'intervento
        eserc(1) = 1
        ' These counts match the ne branches coded in each routine: esercizio01 to esercizio03
        ' handle only ne = 1, esercizio04 to esercizio06 handle ne = 1 to 4, and esercizio07
        ' handles ne = 1 to 5. Adding or removing a step means changing both places.
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 4
        eserc(5) = 4
        eserc(6) = 4
        eserc(7) = 5
        ' Exercises 8 to 12 get 0, in line with their empty routines.
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        'carico l'ultimo eserc
        ult_eserc = 7
        ' With ult_eserc = 7 and esercx = 1, ritorno writes 7 - 1 = 6 to conta_es on the first
        ' screen; at esercx = 7 it writes 0.
        esercx = 1

        ' Start values: with ne and sotto_es both at 1, esercizio01 takes its build path the first
        ' time it runs, provided memorizza returns inizio.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0 '<= impostare qui il numero massimo di sotto esercizio dell'app

        ' Called last, after every count and start value above has been assigned.
        ScreenSetup.prep_intervento()

    End Sub
    '++++++++++++++++++++++++++++++++++++====================================
    'MANTENERE QUESTA PROCEDURA LAVORA IN TANDEM CON VARI ESERCIZI (NON SCRIVERE NIENTE DENTRO )

    Public Sub ritorno_int()
        ' ritorno is Private, so code outside this module reaches it through this wrapper or
        ' through inizio.
        ritorno()


    End Sub
    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private Sub ritorno()
        ' Writes the number of exercises after the current one: esercx = 3 gives 7 - 3 = 4.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Dispatch on esercx: values 1 to 7 call their routines, 8 to 12 match a case that does
        ' nothing, and any other value, including 0, runs nothing.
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
            Case 9
            Case 10
            Case 11
            Case 12

        End Select
    End Sub

End Module
