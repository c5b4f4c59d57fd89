''' <summary>
''' Places the labels: lt with p_l and p_l_trasp, l2_t with p_l2.
''' </summary>
Module prep_la
    ''' <summary>
    ''' Sets one label: allinea 1 text on the left, 2 centred, 3 on the right; bordo 0 none,
    ''' 1 a line, 2 sunken.
    ''' </summary>
    Private Sub scrivi_etichetta(ByVal l, ByVal i, ByVal alt, ByVal larg, ByVal testi, ByVal x, ByVal y,
                                 ByVal caratteri, ByVal allinea, ByVal bordo, ByVal sfondi, ByVal colori)
        l.AutoSize = False
        disponi(l, alt, larg, x, y, i)
        l.Text = voce(testi, i)
        l.Font = voce(caratteri, i)
        l.TextAlign = Choose(voce(allinea, i), ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight)
        l.BorderStyle = voce(bordo, i)
        l.BackColor = voce(sfondi, i)
        l.ForeColor = voce(colori, i)
    End Sub

    ''' <summary>
    ''' Places one label of lt for each text, on a background colour.
    ''' </summary>
    Public Sub p_l(ByVal alt, ByVal larg, ByVal testi, ByVal x, ByVal y, ByVal sfondi, ByVal caratteri,
                   ByVal allinea, ByVal bordo, ByVal colori)
        For i = 0 To quanti(testi, x, y) - 1
            scrivi_etichetta(lt(prossimo("lt")), i, alt, larg, testi, x, y, caratteri, allinea, bordo, sfondi, colori)
        Next
    End Sub

    ''' <summary>
    ''' As p_l, with the fonts before the alignment, for labels whose background is usually
    ''' transparent.
    ''' </summary>
    Public Sub p_l_trasp(ByVal alt, ByVal larg, ByVal testi, ByVal x, ByVal y, ByVal caratteri,
                         ByVal allinea, ByVal bordo, ByVal sfondi, ByVal colori)
        For i = 0 To quanti(testi, x, y) - 1
            scrivi_etichetta(lt(prossimo("lt")), i, alt, larg, testi, x, y, caratteri, allinea, bordo, sfondi, colori)
        Next
    End Sub

    ''' <summary>
    ''' Places one label of l2_t for each text, with p_l_trasp's arguments. A font is a Font or
    ''' three entries in a row: name, size and style.
    ''' </summary>
    Public Sub p_l2(ByVal alt, ByVal larg, ByVal testi, ByVal x, ByVal y, ByVal caratteri,
                    ByVal allinea, ByVal bordo, ByVal sfondi, ByVal colori)
        Dim fonts As New List(Of Object)
        Dim k = 0
        While k <= UBound(caratteri)
            If TypeOf caratteri(k) Is Font Then
                fonts.Add(caratteri(k))
                k += 1
            Else
                fonts.Add(New Font(CStr(caratteri(k)), CSng(caratteri(k + 1)), CType(caratteri(k + 2), FontStyle)))
                k += 3
            End If
        End While
        For i = 0 To quanti(testi, x, y) - 1
            scrivi_etichetta(l2_t(prossimo("l2_t")), i, alt, larg, testi, x, y, fonts.ToArray(), allinea, bordo, sfondi, colori)
        Next
    End Sub

    ''' <summary>
    ''' Places one label of l1_t for each text: the fonts, alignment and border as in p_l, then
    ''' the colours of the text and of the background.
    ''' </summary>
    Public Sub p_l1_11(ByVal alt, ByVal larg, ByVal testi, ByVal x, ByVal y, ByVal caratteri,
                       ByVal allinea, ByVal bordo, ByVal colori, ByVal sfondi)
        For i = 0 To quanti(testi, x, y) - 1
            scrivi_etichetta(l1_t(prossimo("l1_t")), i, alt, larg, testi, x, y, caratteri, allinea, bordo, sfondi, colori)
        Next
    End Sub

    ''' <summary>
    ''' Places one label of l2_t for each text, centred in a line border, in black Arial bold of
    ''' car points on the background sfondi.
    ''' </summary>
    Public Sub p_l2_7(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal testi, ByVal car, ByVal sfondi)
        For i = 0 To quanti(testi, x, y) - 1
            scrivi_etichetta(l2_t(prossimo("l2_t")), i, alt, larg, testi, x, y, New Font("arial", car * rsh, FontStyle.Bold), 2, 1, sfondi, Color.Black)
        Next
    End Sub
End Module
