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

    ' att_scrivi_etich_t_3: the number expected and the card it is written in.
    Private etich_attesa As String
    Private etich_casella As Object

    ''' <summary>
    ''' The child types the number attesa in the card casella (a box of t1_t, which keeps the keys)
    ''' and presses 'Enter': a wrong or empty card is an error and is wiped. The first call arms the
    ''' check with its number and card; scorri is p_inizio's.
    ''' </summary>
    Public Sub att_scrivi_etich_t_3(ByVal attesa, ByVal scorri, ByVal casella)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)

        If sotto_es = 1 Then
            etich_attesa = CStr(attesa)
            etich_casella = casella
            ' One line: 'Enter' checks the card and does not go into it.
            casella.Multiline = False
            casella.Text = ""
            casella.Focus()
            sotto_es = 2
            Return
        End If

        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If

        If oggetto = "t1" And azione = "keypress" And memorizza(, , , , , , , , , , , , , , , , , True) = 13 Then
            If Trim(etich_casella.Text) = etich_attesa Then
                esatto()
                p_inizio(3, scorri)
            Else
                errore()
                etich_casella.Text = ""
                etich_casella.Focus()
            End If
        End If
    End Sub
End Module
