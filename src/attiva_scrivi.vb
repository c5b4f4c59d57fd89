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

    ' att_scrivi_tab_t5_3: the answers, their boxes, the box being written, what is written in it
    ' and the question each box held before.
    Private tab_risposte, tab_caselle As Object
    Private tab_riga As Integer
    Private tab_scritto As String
    Private tab_domande As New List(Of String)

    ''' <summary>
    ''' Answers typed in the boxes of t5_t placed by p_t5_10, one box after the other: risposte(i)
    ''' goes in box caselle(i), after its question. A key that does not fit the answer is an error
    ''' and is not written; a box done turns green and the next takes the keys. scorri is p_inizio's.
    ''' </summary>
    Public Sub att_scrivi_tab_t5_3(ByVal risposte, ByVal caselle, ByVal scorri)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)

        If sotto_es = 1 Then
            tab_risposte = risposte
            tab_caselle = caselle
            tab_riga = 0
            tab_scritto = ""
            tab_domande.Clear()
            For Each c In caselle
                tab_domande.Add(t5_t(c).Text)
            Next
            metti_cursore(t5_t(caselle(0)))
            sotto_es = 2
            Return
        End If

        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If

        If oggetto <> "t5" Or azione <> "keypress" Then Return
        Dim casella = t5_t(tab_caselle(tab_riga))
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        If memorizza(, , , , , , , , True) <> tab_caselle(tab_riga) Or codice < 32 Then
            metti_cursore(casella)
            Return
        End If
        Dim risposta As String = tab_risposte(tab_riga)
        If Not risposta.StartsWith(tab_scritto & ChrW(codice)) Then
            errore()
            metti_cursore(casella)
            Return
        End If
        tab_scritto = tab_scritto & ChrW(codice)
        casella.Text = tab_domande(tab_riga) & " " & tab_scritto
        metti_cursore(casella)
        If tab_scritto <> risposta Then Return
        casella.BackColor = Color.GreenYellow
        tab_riga += 1
        tab_scritto = ""
        If tab_riga > UBound(tab_caselle) Then
            esatto()
            p_inizio(3, scorri)
        Else
            metti_cursore(t5_t(tab_caselle(tab_riga)))
        End If
    End Sub

    ' Gives the box the keys with the cursor after its text, its last line in view.
    Private Sub metti_cursore(ByVal casella)
        casella.Focus()
        casella.SelectionStart = Len(casella.Text)
        casella.SelectionLength = 0
        casella.ScrollToCaret()
    End Sub

    ' att_scrivi_etich_t_3b: the number expected, the card, its text before and what is written.
    Private etich_attesa, etich_base, etich_scritto As String
    Private etich_casella As Object

    ''' <summary>
    ''' The child completes the card tt(indice) (kept shut while the blocks were changed) with the
    ''' number attesa: digits are written after its text, Backspace takes the last away, 'Enter'
    ''' checks. A wrong number is an error and is wiped. scorri is p_inizio's.
    ''' </summary>
    Public Sub att_scrivi_etich_t_3b(ByVal attesa, ByVal indice, ByVal scorri)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)

        If sotto_es = 1 Then
            etich_attesa = CStr(attesa)
            etich_casella = tt(indice)
            etich_base = etich_casella.Text
            etich_scritto = ""
            etich_casella.Enabled = True
            metti_cursore(etich_casella)
            sotto_es = 2
            Return
        End If

        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If

        If oggetto <> "t" Or azione <> "keypress" Then Return
        If tt(memorizza(, , , , , , , , True)) IsNot etich_casella Then Return
        Dim codice = memorizza(, , , , , , , , , , , , , , , , , True)
        If codice = 13 Then
            If etich_scritto = etich_attesa Then
                esatto()
                p_inizio(3, scorri)
                Return
            End If
            errore()
            etich_scritto = ""
        ElseIf codice = 8 Then
            If etich_scritto <> "" Then etich_scritto = Left(etich_scritto, Len(etich_scritto) - 1)
        ElseIf Char.IsDigit(ChrW(codice)) Then
            etich_scritto = etich_scritto & ChrW(codice)
        End If
        etich_casella.Text = etich_base & etich_scritto
        metti_cursore(etich_casella)
    End Sub
End Module
