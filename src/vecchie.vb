Module vecchie
    ' att_scrivi_etich_mezzo_t: the card's text before its dots and what has been typed of the answer.
    Private prima_mezzo, scritto_mezzo As String

    ''' <summary>
    ''' Completes the answer card carta (a box of tt), whose sentence holds dots where risposta
    ''' goes: the keys typed in the card take the place of the punti dots, before coda, and each
    ''' one that does not follow risposta is an error and is not written; 'Enter' with risposta
    ''' complete ends it, before that it is an error. scorri says whether the bar then adds how to
    ''' go on (p_inizio).
    ''' </summary>
    Public Sub att_scrivi_etich_mezzo_t(ByVal risposta, ByVal carta, ByVal coda, ByVal punti, Optional ByVal scorri = Nothing)
        Dim oggetto = memorizza(, , , , , , , , , , , True)

        If sotto_es = 1 Then
            Dim dove = InStr(carta.Text, "..")
            prima_mezzo = If(dove > 0, Left(carta.Text, dove - 1), carta.Text)
            scritto_mezzo = ""
            carta.Focus()
            sotto_es = 2
            Return
        End If

        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If

        If oggetto <> "t" Or memorizza(, , , , , , , , True) <> Array.IndexOf(tt, carta) Then Return
        If memorizza(, , , , , , , , , , , , , True) <> "keypress" Then Return
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        If codice = 13 Then
            If scritto_mezzo = risposta Then
                carta.Text = prima_mezzo & risposta & coda
                esatto()
                p_inizio(3, scorri)
            Else
                errore()
                carta.Focus()
            End If
        ElseIf codice <> 8 Then
            If Not risposta.StartsWith(scritto_mezzo & ChrW(codice)) Then
                errore()
                Return
            End If
            scritto_mezzo = scritto_mezzo & ChrW(codice)
            carta.Text = prima_mezzo & scritto_mezzo & New String("."c, Math.Max(punti - Len(scritto_mezzo), 0)) & coda
        End If
    End Sub

    ' Written by issue 11.
    Public Sub att_scrivi_etich_t_3(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_scrivi_etich_t_3")
    End Sub
End Module
