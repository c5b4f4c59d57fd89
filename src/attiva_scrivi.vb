Module attiva_scrivi
    ' The table being filled in: its boxes (slots of the array scatole_tab, in the order they are
    ' filled), what each expects and its text before and after the answer; the box being typed
    ' (from 0), what is typed in it so far, and whether Enter moves to the next box (otherwise a
    ' complete answer does). The first call, on the screen just drawn, registers them; the later
    ' calls check the keys against them.
    Private scatole_tab As Object
    Private numeri_tab, risposte_tab, prima_tab, dopo_tab As Object()
    Private n_tab As Integer
    Private scritto_tab As String
    Private invio_tab As Boolean

    ''' <summary>
    ''' Answers typed in the boxes numeri of scatole (tt), after the text each already holds, one
    ''' box after the other: risposte(i) goes in box numeri(i). A key that does not fit the answer
    ''' is an error and is not written; with invio, Enter moves to the next box, and Enter on a box
    ''' not yet complete is an error.
    ''' </summary>
    Public Sub att_scrivi_tab_t_3(ByVal risposte, ByVal numeri, ByVal scatole, ByVal invio)
        If sotto_es = 1 Then
            prepara_tab(risposte, numeri, scatole, Nothing, Nothing, invio)
            Return
        End If
        scrivi_tab("t")
    End Sub

    ''' <summary>
    ''' Answers typed in the middle of sentences: in box numeri(i) of scatole the answer risposte(i)
    ''' takes the place of the gap of spazi(i) dots, and dopo(i) is the text that follows it.
    ''' Otherwise as att_scrivi_tab_t_3.
    ''' </summary>
    Public Sub att_scrivi_tab_mezzo_t_6(ByVal risposte, ByVal numeri, ByVal scatole, ByVal dopo, ByVal spazi, ByVal invio)
        If sotto_es = 1 Then
            prepara_tab(risposte, numeri, scatole, dopo, spazi, invio)
            Return
        End If
        scrivi_tab("t")
    End Sub

    ''' <summary>
    ''' Answers typed in the cards numeri of t4_t, as att_scrivi_tab_t_3.
    ''' </summary>
    Public Sub att_scrivi_tab_t4_3(ByVal risposte, ByVal numeri, ByVal invio)
        If sotto_es = 1 Then
            prepara_tab(risposte, numeri, t4_t, Nothing, Nothing, invio)
            Return
        End If
        scrivi_tab("t4")
    End Sub

    ''' <summary>
    ''' Registers the table when its screen has just been drawn, and gives the first box the focus.
    ''' Without dopo, an answer goes after the box's text.
    ''' </summary>
    Private Sub prepara_tab(ByVal risposte, ByVal numeri, ByVal scatole, ByVal dopo, ByVal spazi, ByVal invio)
        Dim n = UBound(numeri)
        scatole_tab = scatole
        numeri_tab = New Object(n) {}
        risposte_tab = New Object(n) {}
        prima_tab = New Object(n) {}
        dopo_tab = New Object(n) {}
        For i = 0 To n
            numeri_tab(i) = numeri(i)
            risposte_tab(i) = CStr(risposte(i))
            Dim testo As String = scatole(numeri(i)).Text
            prima_tab(i) = testo
            dopo_tab(i) = ""
            If dopo IsNot Nothing Then
                Dim buco = InStr(testo, New String("."c, spazi(i)))
                If buco > 0 Then prima_tab(i) = Left(testo, buco - 1)
                dopo_tab(i) = dopo(i)
            End If
        Next
        n_tab = 0
        scritto_tab = ""
        invio_tab = invio
        sotto_es = 2
        metti_fuoco()
    End Sub

    ''' <summary>
    ''' Reads one event for the table: a key in the box being filled (recorded as nome), or at the
    ''' end the 'inizio' event that moves on.
    ''' </summary>
    Private Sub scrivi_tab(ByVal nome As String)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)
        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto <> nome Or azione <> "keypress" Then Return
        Dim casella = scatole_tab(numeri_tab(n_tab))
        ' A key typed in another box goes back to the box being filled.
        If memorizza(, , , , , , , , True) <> numeri_tab(n_tab) Then
            metti_fuoco()
            Return
        End If
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        Dim risposta As String = risposte_tab(n_tab)
        If codice = 13 Then
            If scritto_tab <> risposta Then
                errore()
                Return
            End If
            prossima_casella()
        ElseIf codice >= 32 Then
            Dim atteso = Mid(risposta, Len(scritto_tab) + 1, 1)
            If atteso = "" Or String.Compare(atteso, ChrW(codice), True) <> 0 Then
                errore()
                Return
            End If
            scritto_tab = scritto_tab & atteso
            casella.Text = prima_tab(n_tab) & scritto_tab & dopo_tab(n_tab)
            metti_fuoco()
            If scritto_tab = risposta And Not invio_tab Then prossima_casella()
        End If
    End Sub

    ''' <summary>
    ''' The box is right: it turns green and the next one takes the keys; after the last, the item
    ''' is right.
    ''' </summary>
    Private Sub prossima_casella()
        scatole_tab(numeri_tab(n_tab)).BackColor = Color.GreenYellow
        n_tab += 1
        scritto_tab = ""
        If n_tab > UBound(numeri_tab) Then
            esatto()
            p_inizio(3, True)
        Else
            metti_fuoco()
        End If
    End Sub

    ''' <summary>
    ''' Gives the box being filled the keys, with the caret where the next key goes rather than
    ''' its text selected.
    ''' </summary>
    Private Sub metti_fuoco()
        Dim c = scatole_tab(numeri_tab(n_tab))
        c.Focus()
        c.Select(Len(prima_tab(n_tab) & scritto_tab), 0)
    End Sub

    ' Written by issue 6.
    Public Sub att_scrivi_etich_mult_t3_2(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_scrivi_etich_mult_t3_2")
    End Sub

    ' Written by issue 6.
    Public Sub att_scrivi_etich_mezzo_t_att_sposta_im(ByVal p1, ByVal p2, ByVal p3, ByVal p4, ByVal p5, ByVal p6)
        Throw New NotImplementedException("att_scrivi_etich_mezzo_t_att_sposta_im")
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
