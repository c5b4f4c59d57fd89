Module attiva_blocch_abaco_carte
    ' The check armed on the abacus or the blocks: the value expected, the rods that take the
    ' mouse (the lowest and the highest place), whether a rod exchanges with the next one, and
    ' for the blocks whether the number is then written on the card t1_t(1).
    Private atteso As Long
    Private asta_min, asta_max As Integer
    Private scambio, scrivere As Boolean

    ''' <summary>
    ''' The child sets valore on the abacus of p_abaco: on the aste whole rods and decimali decimal
    ''' rods a click on a rod or on its white card adds a bead with the left button and takes one
    ''' with the right, nine beads at most and no exchange; 'Enter' checks. The first call arms the check; num keeps
    ''' valore for the later calls.
    ''' </summary>
    Public Sub att_abaco_mod_ok(ByVal valore, ByVal aste, ByVal decimali)
        att_abaco_mod_ok2(valore, aste, decimali, False)
    End Sub

    ''' <summary>
    ''' As att_abaco_mod_ok; with cambio a tenth bead on a rod becomes one bead of the rod on its
    ''' left, and a bead taken from an empty rod is first changed from the rods on its left (the
    ''' exchange), so each click adds or takes the value of its rod.
    ''' </summary>
    Public Sub att_abaco_mod_ok2(ByVal valore, ByVal aste, ByVal decimali, ByVal cambio)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)

        If sotto_es = 1 Then
            num = valore
            atteso = CLng(Math.Round(valore * 10 ^ abaco_dec))
            asta_min = -decimali
            asta_max = aste - 1
            scambio = cambio
            MainForm.ok.Visible = True
            MainForm.ok.Focus()
            sotto_es = 2
            Return
        End If

        If sotto_es = 3 Then
            ' The number is right: 'Continue', 'Proceed' or 'End' moves on.
            If oggetto = "inizio" Then fine()
            Return
        End If

        ' The rod clicked, from the left: its card, or its column of the picture.
        Dim asta = -1
        If azione = "mousedown" And oggetto = "l" Then asta = memorizza(, , , , , , , , True) - abaco_lt
        If azione = "mousedown" And oggetto = "pt" Then
            If memorizza(, , , , , , , , True) = abaco_pt Then asta = Int(memorizza(, , , , , , , , , True) * (abaco_aste + abaco_dec) / pt(abaco_pt).Width)
        End If
        If asta >= 0 Then
            Dim potenza = abaco_aste - 1 - asta
            If potenza >= asta_min And potenza <= asta_max Then
                Dim passo As Long = 10 ^ (potenza + abaco_dec)
                Dim perle = (abaco_val \ passo) Mod 10
                Dim pieno As Long = 10 ^ (abaco_aste + abaco_dec)
                Dim tasto = memorizza(, , , , , , , True)
                If tasto = 1 And (perle < 9 Or scambio) And abaco_val + passo < pieno Then abaco_val += passo
                If tasto = 2 And (perle > 0 Or scambio) And abaco_val >= passo Then abaco_val -= passo
                abaco_rappr_num(pt, abaco_aste, abaco_dec, abaco_val / 10 ^ abaco_dec)
            End If
            MainForm.ok.Focus()
        End If

        If invio_ok(oggetto, azione) Then
            If abaco_val = atteso Then
                esatto()
                p_inizio(3, True)
            Else
                errore()
                MainForm.ok.Focus()
            End If
        End If
    End Sub

    ' 'Enter' on the ok button (it holds the focus while the child works with the mouse) or its click.
    Private Function invio_ok(ByVal oggetto, ByVal azione) As Boolean
        If oggetto <> "ok" Then Return False
        If azione = "keydown" Then Return memorizza(, , , , , , , , , , , , , , , True) = Keys.Enter
        Return IsNothing(azione)
    End Function

    ''' <summary>
    ''' The child changes the blocks of p_blocchi_1 until they show valore: a click on an area or
    ''' one of its places adds a block of that kind with the left button and takes one with the
    ''' right; ten blocks are changed for one of the next kind and back. 'Enter' checks; scorri is
    ''' p_inizio's. num keeps valore for the later calls.
    ''' </summary>
    Public Sub att_blocc_mod_ok(ByVal valore, ByVal scorri)
        If sotto_es = 1 Then num = valore
        att_blocchi(valore, scorri, 3, False)
    End Sub

    ''' <summary>
    ''' As att_blocc_mod_ok for an addition or a subtraction on the blocks: when they show valore,
    ''' the child writes the number on the card t1_t(1) and presses 'Enter'.
    ''' </summary>
    Public Sub att_blocc_agg_ok(ByVal valore, ByVal scorri)
        att_blocchi(valore, scorri, 3, True)
    End Sub

    ''' <summary>
    ''' att_blocc_agg_ok with the blocks up to the thousands of p_blocchi_mille_1.
    ''' </summary>
    Public Sub att_blocc_mille_agg_ok(ByVal valore, ByVal scorri)
        att_blocchi(valore, scorri, 4, True)
    End Sub

    ''' <summary>
    ''' att_blocc_mod_ok with the blocks up to the thousands of p_blocchi_mille_1.
    ''' </summary>
    Public Sub att_blocc_mille_mod_ok(ByVal valore, ByVal scorri)
        If sotto_es = 1 Then num = valore
        att_blocchi(valore, scorri, 4, False)
    End Sub

    ' The blocks' check for the kinds tipi: sotto_es 2 the blocks, 3 the card (con_carta), 4 done.
    ' The value comes from the first call; the later ones only pass the events on.
    Private Sub att_blocchi(ByVal valore, ByVal scorri, ByVal tipi, ByVal con_carta)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)

        If sotto_es = 1 Then
            atteso = valore
            asta_max = tipi - 1
            scrivere = con_carta
            mostra_blocchi(True)
            MainForm.ok.Visible = True
            MainForm.ok.Focus()
            sotto_es = 2
            Return
        End If

        If sotto_es = 4 Then
            If oggetto = "inizio" Then fine()
            Return
        End If

        If sotto_es = 3 Then
            ' The blocks are right: now the number on the card.
            If oggetto = "t1" And azione = "keypress" And memorizza(, , , , , , , , , , , , , , , , , True) = 13 Then
                If Trim(t1_t(1).Text) = CStr(atteso) Then
                    esatto()
                    p_inizio(4, scorri)
                Else
                    errore()
                    t1_t(1).Text = ""
                    t1_t(1).Focus()
                End If
            End If
            Return
        End If

        If oggetto = "pt" And azione = "mousedown" Then
            Dim potenza = potenza_blocco(memorizza(, , , , , , , , True))
            If potenza >= 0 And potenza <= asta_max Then
                Dim passo As Integer = 10 ^ potenza
                Dim tasto = memorizza(, , , , , , , True)
                If tasto = 1 And blocchi_val + passo < 10 ^ (asta_max + 1) Then blocchi_val += passo
                If tasto = 2 And blocchi_val >= passo Then blocchi_val -= passo
                mostra_blocchi(True)
            End If
            MainForm.ok.Focus()
        End If

        If invio_ok(oggetto, azione) Then
            If blocchi_val <> atteso Then
                errore()
                MainForm.ok.Focus()
            ElseIf scrivere Then
                esatto()
                t1_t(1).Multiline = False
                t1_t(1).Text = ""
                t1_t(1).Focus()
                sotto_es = 3
            Else
                esatto()
                p_inizio(4, scorri)
            End If
        End If
    End Sub

    ' The cards still to turn over, by card number, and whether they turn face up; the shuffle's
    ' places and whether it deals the cards face down.
    Private da_girare As New List(Of Integer)
    Private gira_su As Boolean
    Private da_posti, a_posti As Integer()
    Private mescola_coperte As Boolean

    ''' <summary>
    ''' The child turns over the cards carte (card numbers of p_carte) by clicking each one: face up
    ''' with su, face down otherwise. When all are turned the item is done.
    ''' </summary>
    Public Sub att_gira_carte(ByVal carte, ByVal su)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)
        If sotto_es = 1 Then
            da_girare.Clear()
            For Each c In carte
                da_girare.Add(c)
            Next
            gira_su = su
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto <> "pt" Or azione <> "mousedown" Then Return
        Dim k As Integer = memorizza(, , , , , , , , True) - prep_carte.primo_carte + 1
        If Not da_girare.Remove(k) Then Return
        prep_carte.volta_carta(k, gira_su)
        If da_girare.Count = 0 Then
            esatto()
            p_inizio(3, True)
        End If
    End Sub

    ''' <summary>
    ''' The child shuffles the cards dealt by p_carte with the Enter key (MainForm.ok takes the
    ''' focus to catch it): the card lying on place da(i) moves to place a(i), and with coperte all
    ''' the cards end face down. Another key is an error.
    ''' </summary>
    Public Sub att_mesc_carte(ByVal da, ByVal a, ByVal coperte)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        Dim azione = memorizza(, , , , , , , , , , , , , True)
        If sotto_es = 1 Then
            da_posti = CType(da, Integer())
            a_posti = CType(a, Integer())
            mescola_coperte = coperte
            sotto_es = 2
            MainForm.ok.Focus()
            Return
        End If
        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If
        If Not invio_ok(oggetto, azione) Then
            If oggetto = "ok" And azione = "keydown" Then errore()
            Return
        End If
        For k = 1 To UBound(prep_carte.codici_carte)
            Dim i = Array.IndexOf(da_posti, prep_carte.posto_carte(k))
            If i >= 0 Then prep_carte.posto_carte(k) = a_posti(i)
            Dim p = pt(prep_carte.primo_carte + k - 1)
            p.Left = prep_carte.x_posti(prep_carte.posto_carte(k)) * rs
            p.Top = prep_carte.y_posti(prep_carte.posto_carte(k)) * rsh
            If mescola_coperte Then prep_carte.volta_carta(k, False)
        Next
        esatto()
        p_inizio(3, True)
    End Sub
End Module
