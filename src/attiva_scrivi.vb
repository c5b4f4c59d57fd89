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

    ' att_scrivi_etich_mult_t3_2: the answers registered and what has been typed in the card.
    Private risposte_t3 As Object
    Private scritto_t3 As String

    ''' <summary>
    ''' The card t3_t(casella) is written key by key: risposte are the answers accepted (either
    ''' order of the addends, say), registered on the first call, when the screen has just been
    ''' drawn. A key that fits none of them is an error and is not written; 'Enter' checks the
    ''' card: one of the answers in full is right, anything else (an empty card too) is an error.
    ''' </summary>
    Public Sub att_scrivi_etich_mult_t3_2(ByVal risposte, ByVal casella)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        If sotto_es = 1 Then
            risposte_t3 = risposte
            scritto_t3 = ""
            t3_t(casella).Text = ""
            t3_t(casella).Focus()
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            ' The card is right: 'Continue', 'Proceed' or 'End' moves on.
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto <> "t3" OrElse memorizza(, , , , , , , , True) <> casella Then Return
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        If codice = 13 Then
            For Each r In risposte_t3
                If CStr(r) = scritto_t3 Then
                    esatto()
                    p_inizio(3, True)
                    Return
                End If
            Next
            errore()
            Return
        End If
        If codice < 32 Then Return
        Dim prova = scritto_t3 & ChrW(codice)
        For Each r In risposte_t3
            If CStr(r).StartsWith(prova) Then
                scritto_t3 = prova
                t3_t(casella).Text = prova
                t3_t(casella).SelectionStart = Len(prova)
                Return
            End If
        Next
        errore()
    End Sub

    ' att_scrivi_etich_mezzo_t_att_sposta_im: the card's text before the gap, what has been typed
    ' in the gap, and the picture being dragged with the point where it was taken.
    Private testa_mezzo As String
    Private scritto_mezzo As String
    Private presa, presa_x, presa_y As Integer

    ''' <summary>
    ''' The gap of the card casella (a box of tt), puntini dots followed by the text coda, is
    ''' written key by key with risposta: a key that does not fit is an error and is not written;
    ''' 'Enter' checks the card (an empty gap is an error too). Meanwhile the pictures of pt
    ''' listed in immagini can be dragged with the mouse, to measure with them. a_turno: the
    ''' screen has several cards opened one at a time, so this card is enabled for the answer and
    ''' disabled once it is right.
    ''' </summary>
    Public Sub att_scrivi_etich_mezzo_t_att_sposta_im(ByVal risposta, ByVal casella, ByVal coda, ByVal puntini, ByVal immagini, ByVal a_turno)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)
        If sotto_es = 1 Then
            testa_mezzo = Left(casella.Text, Len(casella.Text) - Len(coda) - puntini)
            scritto_mezzo = ""
            presa = 0
            If a_turno Then casella.Enabled = True
            casella.Focus()
            casella.SelectionStart = Len(testa_mezzo)
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            ' The card is right: 'Continue', 'Proceed' or 'End' moves on.
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto = "pt" Then
            ' A picture is taken where the button goes down and moved by as much as the mouse
            ' moved when it goes up.
            Dim k = memorizza(, , , , , , , , True)
            If Array.IndexOf(immagini, k) < 0 Then Return
            If azione = "mousedown" Then
                presa = k
                presa_x = memorizza(, , , , , , , , , True)
                presa_y = memorizza(, , , , , , , , , , True)
                pt(k).BringToFront()
            ElseIf azione = "mouseup" And presa = k Then
                pt(k).Left += memorizza(, , , , , , , , , True) - presa_x
                pt(k).Top += memorizza(, , , , , , , , , , True) - presa_y
                presa = 0
            End If
            casella.Focus()
            Return
        End If
        If oggetto <> "t" OrElse tt(memorizza(, , , , , , , , True)) IsNot casella Then Return
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        If codice = 13 Then
            If scritto_mezzo = risposta Then
                esatto()
                If a_turno Then casella.Enabled = False
                p_inizio(3, True)
            Else
                errore()
            End If
            Return
        End If
        If codice < 32 Then Return
        If Not CStr(risposta).StartsWith(scritto_mezzo & ChrW(codice)) Then
            errore()
            Return
        End If
        scritto_mezzo = scritto_mezzo & ChrW(codice)
        casella.Text = testa_mezzo & scritto_mezzo & coda
        casella.SelectionStart = Len(testa_mezzo & scritto_mezzo)
    End Sub

    ' Written by issue 7.
    Public Sub att_scrivi_etich_mult_t2_2(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_scrivi_etich_mult_t2_2")
    End Sub

    ' Written by issue 7.
    Public Sub att_scrivi_etich_mult_t2_3(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_scrivi_etich_mult_t2_3")
    End Sub

    ' Written by issue 8.
    Public Sub att_scrivi_etich_mezzo_t_5(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5)
        Throw New NotImplementedException("att_scrivi_etich_mezzo_t_5")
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
