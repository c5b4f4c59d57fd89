Module att_risp
    ' Written by issue 5.
    Public Sub att_risposta_c(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_risposta_c")
    End Sub

    ' Written by issue 5.
    Public Sub att_risposte_c(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_risposte_c")
    End Sub

    ' att_risposta_im: the picture registered as the answer when the screen was drawn.
    Private immagine_esatta As Integer

    ''' <summary>
    ''' The answer is a click on one picture: esatta, the slot in pt of the right one, is
    ''' registered on the first call, when the screen has just been drawn; later calls check the
    ''' clicks against it. With per_area a click on anything of pt lying over that picture's area
    ''' counts as a click on it (the blocks drawn on an area); otherwise only the picture itself
    ''' counts. Another picture clicked is an error.
    ''' </summary>
    Public Sub att_risposta_im(ByVal esatta, ByVal per_area)
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        If sotto_es = 1 Then
            immagine_esatta = esatta
            sotto_es = 2
            Return
        End If
        If sotto_es = 3 Then
            ' The answer is given: 'Continue', 'Proceed' or 'End' moves on.
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto <> "pt" OrElse memorizza(, , , , , , , , , , , , , True) <> "mousedown" Then Return
        Dim cliccata = memorizza(, , , , , , , , True)
        Dim giusta = (cliccata = immagine_esatta)
        If per_area And Not giusta Then
            Dim punto As New Point(pt(cliccata).Left + memorizza(, , , , , , , , , True),
                                   pt(cliccata).Top + memorizza(, , , , , , , , , , True))
            giusta = pt(immagine_esatta).Visible And pt(immagine_esatta).Bounds.Contains(punto)
        End If
        If giusta Then
            esatto()
            p_inizio(3, True)
        Else
            errore()
        End If
    End Sub

    ' Written by issue 10.
    Public Sub att_risposta_mult_im(ByVal p1, ByVal p2, ByVal p3, ByVal p4)
        Throw New NotImplementedException("att_risposta_mult_im")
    End Sub
End Module
