Module att_risp
    ' Written by issue 5.
    Public Sub att_risposta_c(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_risposta_c")
    End Sub

    ' Written by issue 5.
    Public Sub att_risposte_c(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_risposte_c")
    End Sub

    ' Written by issue 6.
    Public Sub att_risposta_im(ByVal p1, ByVal p2)
        Throw New NotImplementedException("att_risposta_im")
    End Sub

    ' att_risposta_mult_im: the blocks that fit the box, the box and whether it is the last one,
    ' as the first call of the item gives them.
    Private quali_mult As Object
    Private casella_mult As Integer
    Private ultima_mult As Boolean

    ''' <summary>
    ''' The child clicks the block of pt that goes in box casella of s1_t: any block listed in
    ''' quali is right and is put in the box; any other is an error. The first call of the item
    ''' sets it up with its lists; scorri goes to p_inizio. With ultima the box is the last one:
    ''' once it is filled the blocks left over are put away.
    ''' </summary>
    Public Sub att_risposta_mult_im(ByVal quali, ByVal casella, ByVal scorri, ByVal ultima)
        If sotto_es = 1 Then
            quali_mult = quali
            casella_mult = casella
            ultima_mult = ultima
            sotto_es = 2
            Return
        End If
        Dim oggetto = memorizza(, , , , , , , , , , , True)
        If sotto_es = 3 Then
            If oggetto = "inizio" Then fine()
            Return
        End If
        If oggetto <> "pt" Or memorizza(, , , , , , , , , , , , , True) <> "mousedown" Then Return
        Dim k = memorizza(, , , , , , , , True)
        If Not pt(k).Visible Or Not pt(k).Enabled Then Return
        If Array.IndexOf(quali_mult, k) < 0 Then
            errore()
            Return
        End If
        Dim s = s1_t(casella_mult)
        pt(k).Location = New Point(s.Left + (s.Width - pt(k).Width) / 2, s.Top + (s.Height - pt(k).Height) / 2)
        pt(k).Enabled = False
        pt(k).BringToFront()
        If ultima_mult Then
            For i = 1 To UBound(pt)
                If pt(i) IsNot Nothing AndAlso pt(i).Enabled Then pt(i).Visible = False
            Next
        End If
        esatto()
        p_inizio(3, scorri)
    End Sub
End Module
