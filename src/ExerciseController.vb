''' <summary>
''' Builds and runs an exercise screen: prep_int seeds the exercise counters in variabili_public and
''' draws its buttons, picture and title label on MainForm, while inizio and ritorno_int lead into
''' ritorno. ritorno shows how many exercises remain and dispatches on variabili_public.esercx to
''' the matching esercizio handler. esercizio01 fetches three values through
''' GeneralHelpers.memorizza and, on a mousedown click, sets variabili_public.n_intervento to a
''' mode, unloads with scarica_tutto and restarts through entrata.comincia. State is shared through
''' variabili_public and MainForm.
''' </summary>
Module ExerciseController

    Private Sub esercizio01()

        Dim g1, g2, g3 As Object

        ' Each call passes True in a different argument position (twelfth, ninth, fourteenth) with
        ' every other argument Nothing; the results are used below as the click flag, the chosen
        ' item and the event name.
        g1 = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        g2 = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        g3 = GeneralHelpers.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing)

        If g1 = "c" Then                   'è cliccato
            ' Only a mousedown acts; any other event, or a g2 outside 1 to 3, leaves all state
            ' unchanged.
            If g3 = "mousedown" Then
                Select Case g2
                    Case 1
                        ' CInt throws if salva_int cannot be converted, and then neither the
                        ' unload nor the restart happens.
                        variabili_public.n_intervento = CInt(variabili_public.salva_int)
                        GeneralHelpers.scarica_tutto()
                        entrata.comincia()

                    Case 2
                        variabili_public.n_intervento = -7
                        GeneralHelpers.scarica_tutto()
                        entrata.comincia()

                    Case 3
                        ' Here scarica_tutto runs before n_intervento is assigned, the reverse of
                        ' cases 1 and 2.
                        GeneralHelpers.scarica_tutto()
                        variabili_public.n_intervento = -1
                        entrata.comincia()

                End Select
            End If
        End If

    End Sub
    Private Sub esercizio02()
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
#Region "entrata/prep_int/ritorno_int/ritorno/inizio"


    Public Sub inizio()
        Dim g1, g2 As Boolean
        g1 = True
        g2 = MainForm.rit.Visible
        ' Case g1 matches True, so a visible rit control resets n_intervento to 0, unloads and
        ' re-enters ritorno; a hidden one only redraws through ScreenSetup.p_schermo.
        Select Case g2
            Case False
                ScreenSetup.p_schermo()

            Case g1
                variabili_public.n_intervento = 0
                GeneralHelpers.scarica_tutto()
                ritorno()

        End Select

    End Sub

    Public Sub prep_int()
        ' With ult_eserc set to 2 and esercx to 1 below, ritorno shows 1 in conta_es and runs
        ' esercizio01.
        variabili_public.eserc(1) = 3
        variabili_public.eserc(2) = 1
        variabili_public.eserc(3) = 8
        variabili_public.eserc(4) = 8
        variabili_public.eserc(5) = 8
        variabili_public.eserc(6) = 1
        variabili_public.eserc(7) = 1

        variabili_public.eserc(8) = 0

        variabili_public.eserc(9) = 0
        variabili_public.eserc(10) = 4
        variabili_public.eserc(11) = 0
        variabili_public.eserc(12) = 0
        variabili_public.ult_eserc = 2
        variabili_public.esercx = 1
        variabili_public.ne = 1
        variabili_public.sotto_es = 1
        variabili_public.sotto_sotto_es = 1
        variabili_public.numi = 0
        prep_intervento()
    End Sub

    Private Sub prep_intervento()
        MainForm.Show()
        MainForm.WindowState = FormWindowState.Maximized
        MainForm.BackgroundImage = variabili_public.mag_imm_picturebox(1).image
        Dim fo, col, nom As Object, x, y, dim_x, dim_y As Object
        ' Parallel arrays: entry i of fo, dim_x, dim_y, nom, x and y describes the i-th button,
        ' e.g. index 2 gives Return at (700, 571), 100 by 28, with the smaller font; col holds a
        ' single color.
        fo = {New Font("arial", (12 * rsh), FontStyle.Bold), New Font("arial", (12 * rsh), FontStyle.Bold), New Font("arial", (10 * rsh), FontStyle.Bold)}
        dim_x = {150, 150, 100}
        dim_y = {50, 50, 28}
        nom = {"Exercise", "Cards", "Return"}

        col = {Color.LightGray}
        x = {140, 540, 700}
        y = {500, 500, 571}
        prep_cb.p_c(dim_y, dim_x, nom, x, y, col, fo)

        Dim ia, im(), c As Object
        ' pt(1) and lt(2) are raised after their helper calls, matching the indices placed in ia
        ' and ip.
        ia = {1}
        ' c is replaced with a fresh one-element Integer array before each helper call.
        c = New Integer(0) {}
        dim_x = {150}
        dim_y = {100}
        x = {330}
        y = {300}
        im = {variabili_public.mag_imm_picturebox(11).image}
        prep_imm.p_im(dim_y, dim_x, x, y, im, ia, c)

        variabili_public.pt(1).BringToFront()

        Dim ip, col1, fo1, dim_x1, dim_y1, testo As Object
        ip = {2}
        c = New Integer(0) {}
        col1 = {Color.Black}
        fo1 = {New Font("arial", (36 * rsh), FontStyle.Bold)}
        dim_x1 = {540}
        dim_y1 = {60}
        x = {130}
        y = {120}
        col = {Color.Transparent}
        ' salva_int is concatenated as is, so a value of 5 gives the title Exercise No. 5.
        testo = {"Exercise No. " & variabili_public.salva_int}
        prep_la.p_l(dim_y1, dim_x1, testo, x, y, col, fo1, ip, c, col1)
        variabili_public.lt(2).BringToFront()

    End Sub

    Public Sub ritorno_int()
        ' Public entry point to the private ritorno.
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Remaining count: after prep_int, 2 - 1 gives 1, which becomes text on assignment.
        MainForm.conta_es.text = variabili_public.ult_eserc - variabili_public.esercx


        ' Any esercx outside 1 to 12 dispatches nothing.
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
                esercizio12()
        End Select

    End Sub
#End Region

End Module
