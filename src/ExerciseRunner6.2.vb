' Starts or resumes the twelve-exercise addition sequence: prep_int seeds the shared eserc values
' and resets the position counters before calling ScreenSetup.prep_intervento, and inizio or
' ritorno_int reach ritorno, which shows ult_eserc - esercx in MainForm.conta_es and runs the
' exercise chosen by esercx.
Partial Module ExerciseRunner6
    Public Sub inizio()
        If MainForm.rit.Visible = True Then
            n_intervento = 0
            GeneralHelpers.scarica_tutto()
            ritorno()
        Else
            ScreenSetup.p_schermo()
        End If
    End Sub

    Public Sub prep_int()
        ' Exercises 1 to 6 below have branches for ne = 1 and ne = 2, while 7 to 12 handle only ne
        ' = 1.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 2
        eserc(5) = 2
        eserc(6) = 2
        eserc(7) = 1   ' da somma.
        eserc(8) = 1   ' da somma.
        eserc(9) = 1   ' da somma.
        eserc(10) = 1  ' da somma.
        eserc(11) = 1  ' da somma.
        eserc(12) = 1  ' da somma.
        ult_eserc = 12  ' ultimo valore della variabile eserc.
        esercx = 1      ' primo elemento dell'intervento.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0
        ScreenSetup.prep_intervento()
    End Sub
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' With esercx = 1 and ult_eserc = 12 this shows 11; an esercx outside 1 to 12 still sets
        ' the text but runs nothing.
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
