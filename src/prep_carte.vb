''' <summary>
''' Deals the playing cards of the probability lesson on the pictures of pt.
''' </summary>
Module prep_carte
    ' The cards on the table, by card number from 1: the first slot of pt they take, the picture
    ' code of each card and the place it lies on; the places' lefts and tops (800 x 600 units).
    Public primo_carte As Integer
    Public codici_carte As Integer()
    Public posto_carte As Integer()
    Public x_posti, y_posti As Integer()

    ''' <summary>
    ''' Deals the cards carte (picture codes of mag_imm_picturebox) face up in colonne columns and
    ''' righe rows from x, y, passo_x and passo_y apart; each card is a playing card (71 x 96) scaled
    ''' by fattore. Card k lies on place k.
    ''' </summary>
    Public Sub p_carte(ByVal x, ByVal y, ByVal fattore, ByVal colonne, ByVal righe, ByVal passo_x, ByVal passo_y, ByVal carte)
        Dim n = Math.Min(colonne * righe, UBound(carte) + 1)
        codici_carte = New Integer(n) {}
        posto_carte = New Integer(n) {}
        x_posti = New Integer(n) {}
        y_posti = New Integer(n) {}
        For k = 1 To n
            Dim p = pt(prossimo("pt"))
            If k = 1 Then primo_carte = Array.IndexOf(pt, p)
            codici_carte(k) = carte(k - 1)
            posto_carte(k) = k
            x_posti(k) = x + ((k - 1) Mod colonne) * passo_x
            y_posti(k) = y + ((k - 1) \ colonne) * passo_y
            disponi(p, 96 * fattore, 71 * fattore, x_posti(k), y_posti(k), 0)
            p.SizeMode = PictureBoxSizeMode.StretchImage
            p.BorderStyle = BorderStyle.FixedSingle
            volta_carta(k, True)
        Next
    End Sub

    ''' <summary>
    ''' Shows card k face up (its picture on white) or face down (the plain red back).
    ''' </summary>
    Public Sub volta_carta(ByVal k, ByVal su)
        Dim p = pt(primo_carte + k - 1)
        If su Then
            p.Image = mag_imm_picturebox(codici_carte(k)).Image
            p.BackColor = Color.White
        Else
            p.Image = Nothing
            p.BackColor = Color.DarkRed
        End If
    End Sub
End Module
