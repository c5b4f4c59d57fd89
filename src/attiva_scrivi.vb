Module attiva_scrivi
    ' Written by issue 5.
    Public Sub att_scrivi_tab_t_3(ByVal p1, ByVal p2, ByVal p3, ByVal p4)
        Throw New NotImplementedException("att_scrivi_tab_t_3")
    End Sub

    ' Written by issue 5.
    Public Sub att_scrivi_tab_mezzo_t_6(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6)
        Throw New NotImplementedException("att_scrivi_tab_mezzo_t_6")
    End Sub

    ' Written by issue 5.
    Public Sub att_scrivi_tab_t4_3(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_scrivi_tab_t4_3")
    End Sub

    ' Written by issue 6.
    Public Sub att_scrivi_etich_mult_t3_2(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_scrivi_etich_mult_t3_2")
    End Sub

    ' Written by issue 6.
    Public Sub att_scrivi_etich_mezzo_t_att_sposta_im(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6)
        Throw New NotImplementedException("att_scrivi_etich_mezzo_t_att_sposta_im")
    End Sub

    ''' <summary>
    ''' An operation typed in the white card t2_t(carta) (prep_tx.p_t2_7), then 'Enter': it is right
    ''' when, without spaces, it is one of the risposte; otherwise, or empty, it is an error and the
    ''' card stays to be mended (the backspace takes back the last character).
    ''' </summary>
    Public Sub att_scrivi_etich_mult_t2_2(ByVal risposte, ByVal carta)
        scrivi_carta(risposte, carta, True)
    End Sub

    ' att_scrivi_etich_mult_t2_3: the answers and the card of its first call.
    Private risposte_t2 As Object
    Private carta_t2 As Integer

    ''' <summary>
    ''' att_scrivi_etich_mult_t2_2 whose answers and card are those of the first call (the later
    ''' calls may pass Nothing); scorri says whether the bar then adds how to go on (p_inizio).
    ''' </summary>
    Public Sub att_scrivi_etich_mult_t2_3(ByVal risposte, ByVal carta, ByVal scorri)
        If sotto_es = 1 Then
            risposte_t2 = risposte
            carta_t2 = carta
        End If
        scrivi_carta(risposte_t2, carta_t2, scorri)
    End Sub

    Private Sub scrivi_carta(ByVal risposte, ByVal carta, ByVal scorri)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim t = t2_t(carta)

        If sotto_es = 1 Then
            t.Text = ""
            t.Focus()
            sotto_es = 2
            Return
        End If

        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If

        If oggetto <> "t2" Or memorizza(, , , , , , , , True) <> carta Then Return
        If memorizza(, , , , , , , , , , , , , True) <> "keypress" Then Return
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        If codice = 8 Then
            If t.Text <> "" Then t.Text = Left(t.Text, Len(t.Text) - 1)
        ElseIf codice = 13 Then
            Dim scritto As String = Replace(t.Text, " ", "")
            For Each r In risposte
                If scritto <> "" And scritto = r Then
                    esatto()
                    p_inizio(3, scorri)
                    Return
                End If
            Next
            errore()
            t.Focus()
        ElseIf codice >= 32 Then
            t.Text = t.Text & ChrW(codice)
            t.SelectionStart = Len(t.Text)
        End If
    End Sub

    ''' <summary>
    ''' vecchie.att_scrivi_etich_mezzo_t on the card tt(carta).
    ''' </summary>
    Public Sub att_scrivi_etich_mezzo_t_5(ByVal risposta, ByVal carta, ByVal coda, ByVal punti, ByVal scorri)
        att_scrivi_etich_mezzo_t(risposta, tt(carta), coda, punti, scorri)
    End Sub

    ' Written by issue 11.
    Public Sub att_scrivi_tab_t5_3(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_scrivi_tab_t5_3")
    End Sub

    ' Written by issue 11.
    Public Sub att_scrivi_etich_t_3b(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_scrivi_etich_t_3b")
    End Sub
End Module
