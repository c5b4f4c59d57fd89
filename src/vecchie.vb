Module vecchie
    ' Written by issue 7.
    Public Sub att_scrivi_etich_mezzo_t(ByVal p1, ByVal p2, ByVal p3, ByVal p4, Optional ByVal p5 = Nothing)
        Throw New NotImplementedException("att_scrivi_etich_mezzo_t")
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
