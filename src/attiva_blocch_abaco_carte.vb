Module attiva_blocch_abaco_carte
    ' Written by issue 11.
    Public Sub att_abaco_mod_ok(ByVal p1, ByVal p2, ByVal p3)
        Throw New NotImplementedException("att_abaco_mod_ok")
    End Sub

    ' Written by issue 11.
    Public Sub att_abaco_mod_ok2(ByVal p1, ByVal p2, ByVal p3, ByVal p4)
        Throw New NotImplementedException("att_abaco_mod_ok2")
    End Sub

    ' Written by issue 11.
    Public Sub att_blocc_mod_ok(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_blocc_mod_ok")
    End Sub

    ' Written by issue 11.
    Public Sub att_blocc_agg_ok(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_blocc_agg_ok")
    End Sub

    ' Written by issue 11.
    Public Sub att_blocc_mille_agg_ok(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_blocc_mille_agg_ok")
    End Sub

    ' Written by issue 11.
    Public Sub att_blocc_mille_mod_ok(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_blocc_mille_mod_ok")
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
        If oggetto <> "ok" Or azione <> "keydown" Then Return
        If memorizza(, , , , , , , , , , , , , , , True) <> Keys.Enter Then
            errore()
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
