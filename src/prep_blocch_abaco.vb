''' <summary>
''' Builds the abacus and the arithmetic blocks. The checks of attiva_blocch_abaco_carte change
''' them with the mouse through the state kept here.
''' </summary>
Module prep_blocch_abaco
    ' The abacus on the screen: its picture (a slot of pt), its first card (a slot of lt: one white
    ' card a rod from the left, then the card that reads the number), its whole and decimal rods,
    ' and the number it shows, counted in units of its last rod.
    Public abaco_pt, abaco_lt, abaco_aste, abaco_dec As Integer
    Public abaco_val As Long
    ' The blocks on the screen: the kinds (3 up to the hundreds, 4 up to the thousands), the first
    ' slot of pt (nine places a kind from the largest kind, then one coloured area a kind) and the
    ' number they show.
    Public blocchi_pt, blocchi_tipi, blocchi_val As Integer

    ''' <summary>
    ''' The abacus between the lefts sinistra and destra, alt high, standing on basso: aste whole
    ''' rods and decimali rods after the units, showing valore. Under the rods a white card each
    ''' (the mouse adds and takes beads there when a check is armed) and the card that reads the number.
    ''' </summary>
    Public Sub p_abaco(ByVal destra, ByVal alt, ByVal sinistra, ByVal basso, ByVal aste, ByVal decimali, ByVal valore)
        Dim n = aste + decimali
        Dim larg = destra - sinistra
        abaco_pt = prossimo("pt")
        disponi(pt(abaco_pt), alt - 80, larg, sinistra, basso - alt + 10, 0)
        pt(abaco_pt).SizeMode = PictureBoxSizeMode.Normal
        pt(abaco_pt).BorderStyle = BorderStyle.None
        pt(abaco_pt).BackColor = MainForm.BackColor
        Dim fon = New Font("arial", 12 * rsh, FontStyle.Bold)
        For r = 0 To n
            Dim c = lt(prossimo("lt"))
            If r = 0 Then abaco_lt = Array.IndexOf(lt, c)
            c.AutoSize = False
            If r < n Then
                disponi(c, 30, larg / n - 6, sinistra + r * larg / n + 3, basso - 66, 0)
                c.Text = nome_asta(aste - 1 - r)
                c.BackColor = Color.White
            Else
                disponi(c, 30, larg / 2, sinistra + larg / 4, basso - 32, 0)
                c.BackColor = Color.LightYellow
            End If
            c.Font = fon
            c.ForeColor = Color.Black
            c.TextAlign = ContentAlignment.MiddleCenter
            c.BorderStyle = BorderStyle.FixedSingle
        Next
        abaco_rappr_num(pt, aste, decimali, valore)
    End Sub

    ' The name on the card of the rod whose beads count 10 ^ potenza.
    Private Function nome_asta(ByVal potenza) As String
        If potenza < 0 Then Return "1/" & 10 ^ -potenza
        Return Choose(potenza + 1, "U", "T", "H", "Th", "TTh", "HTh")
    End Function

    ''' <summary>
    ''' Shows valore on the abacus drawn in immagini (the pictures p_abaco took its slot from), with
    ''' aste whole rods and decimali decimal rods: a rod's beads are its digit, units blue, tens
    ''' red, hundreds green, thousands orange, decimals purple. The reading card follows.
    ''' </summary>
    Public Sub abaco_rappr_num(ByVal immagini, ByVal aste, ByVal decimali, ByVal valore)
        abaco_aste = aste
        abaco_dec = decimali
        abaco_val = CLng(Math.Round(valore * 10 ^ decimali))
        Dim foto = immagini(abaco_pt)
        Dim n = aste + decimali
        Dim w As Integer = Math.Max(foto.Width, 1), h As Integer = Math.Max(foto.Height, 1)
        Dim bmp As New Bitmap(w, h)
        Dim colori() As Color = {Color.Blue, Color.Red, Color.Green, Color.Orange, Color.Brown, Color.Black}
        Using g = Graphics.FromImage(bmp)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim passo = w / n
            Dim base = h - 14 * rsh
            Dim perla = Math.Min(passo * 0.5, (base - 10 * rsh) / 10)
            g.FillRectangle(Brushes.SaddleBrown, 0, CSng(base), w, CSng(h - base))
            Dim resto = abaco_val
            For r = n - 1 To 0 Step -1
                Dim cx = passo * (r + 0.5)
                g.FillRectangle(Brushes.DimGray, CSng(cx - 2), 0, 4, CSng(base))
                Dim potenza = aste - 1 - r
                Dim pennello As New SolidBrush(If(potenza < 0, Color.Purple, colori(Math.Min(potenza, 5))))
                For b = 1 To resto Mod 10
                    g.FillEllipse(pennello, CSng(cx - passo * 0.35), CSng(base - b * perla), CSng(passo * 0.7), CSng(perla - 1))
                    g.DrawEllipse(Pens.Black, CSng(cx - passo * 0.35), CSng(base - b * perla), CSng(passo * 0.7), CSng(perla - 1))
                Next
                resto = resto \ 10
            Next
        End Using
        foto.Image = bmp
        lt(abaco_lt + n).Text = (abaco_val / 10 ^ decimali).ToString()
    End Sub

    ''' <summary>
    ''' The three kinds of blocks up to the hundreds, three blocks in each area, for telling the
    ''' kinds apart: hundreds in the green area, tens in the orange one, units in the purple one.
    ''' </summary>
    Public Sub p_blocchi_0()
        disponi_blocchi(3, 333)
    End Sub

    ''' <summary>
    ''' The blocks up to the hundreds showing valore (0 to 999).
    ''' </summary>
    Public Sub p_blocchi_1(ByVal valore)
        disponi_blocchi(3, valore)
    End Sub

    ''' <summary>
    ''' The blocks up to the thousands showing valore (0 to 9999); the thousands in a blue area.
    ''' </summary>
    Public Sub p_blocchi_mille_1(ByVal valore)
        disponi_blocchi(4, valore)
    End Sub

    ' Places the block set of tipi kinds between the instruction and the cards at the bottom: an
    ' area a kind side by side from the largest kind, nine places for blocks in each. The number
    ' valore is also num, the number the blocks show when the screen is built.
    Private Sub disponi_blocchi(ByVal tipi, ByVal valore)
        blocchi_tipi = tipi
        blocchi_val = valore
        num = valore
        Dim larg = 530 / tipi, alt = 440, cella_x = (larg - 16) / 3, cella_y = (alt - 16) / 3
        blocchi_pt = prossimo("pt")
        For i = 1 To 10 * tipi - 1
            prossimo("pt")
        Next
        ' The areas first, so that the blocks are placed above them.
        For i = 10 * tipi - 1 To 0 Step -1
            Dim p = pt(blocchi_pt + i)
            Dim area = If(i < 9 * tipi, i \ 9, i - 9 * tipi)
            If i < 9 * tipi Then
                disponi(p, cella_y - 4, cella_x - 4, 10 + area * larg + 8 + (i Mod 3) * cella_x + 2, 98 + ((i Mod 9) \ 3) * cella_y + 2, 0)
            Else
                disponi(p, alt, larg - 4, 10 + area * larg, 90, 0)
            End If
            p.BackColor = colore_area(tipi - 1 - area)
            p.SizeMode = PictureBoxSizeMode.Normal
            p.BorderStyle = If(i < 9 * tipi, BorderStyle.None, BorderStyle.FixedSingle)
        Next
        mostra_blocchi(False)
    End Sub

    ' The colour of the area of the blocks that count 10 ^ potenza.
    Private Function colore_area(ByVal potenza) As Color
        Return Choose(potenza + 1, Color.Plum, Color.Orange, Color.LightGreen, Color.LightSkyBlue)
    End Function

    ''' <summary>
    ''' Shows blocchi_val on the blocks: in each area as many blocks as the digit of its kind. With
    ''' armati (a check changes the blocks with the mouse) the empty places show as outlines too.
    ''' </summary>
    Public Sub mostra_blocchi(ByVal armati)
        For i = 0 To 9 * blocchi_tipi - 1
            Dim p = pt(blocchi_pt + i)
            Dim potenza = blocchi_tipi - 1 - i \ 9
            Dim pieno = (blocchi_val \ 10 ^ potenza) Mod 10 > i Mod 9
            p.Image = immagine_blocco(potenza, p.Width, p.Height, pieno)
            p.Visible = pieno Or armati
        Next
    End Sub

    ' A block that counts 10 ^ potenza drawn in a place w by h: a small cube, a rod of ten, a flat
    ' of a hundred, a big cube of a thousand; an empty place is its dashed outline.
    Private Function immagine_blocco(ByVal potenza, ByVal w, ByVal h, ByVal pieno) As Bitmap
        Dim bmp As New Bitmap(CInt(Math.Max(w, 1)), CInt(Math.Max(h, 1)))
        Dim lato = Math.Min(w, h) * 0.9
        Dim bw, bh As Single
        Select Case potenza
            Case 0 : bw = lato / 2 : bh = bw
            Case 1 : bh = h * 0.9 : bw = Math.Min(w / 2, bh / 10)
            Case Else : bw = lato * If(potenza = 3, 0.75, 1) : bh = bw
        End Select
        Dim x0 = (w - bw) / 2, y0 = (h - bh) / 2
        Using g = Graphics.FromImage(bmp)
            If Not pieno Then
                Using penna As New Pen(Color.Gray, 1)
                    penna.DashStyle = Drawing2D.DashStyle.Dash
                    g.DrawRectangle(penna, CSng(x0), CSng(y0), bw, bh)
                End Using
                Return bmp
            End If
            If potenza = 3 Then
                ' The big cube: its top and side faces behind the front.
                Dim d = bw / 3
                g.FillPolygon(Brushes.BurlyWood, New PointF() {New PointF(x0, y0 + d), New PointF(x0 + d, y0), New PointF(x0 + bw + d, y0), New PointF(x0 + bw, y0 + d)})
                g.FillPolygon(Brushes.Peru, New PointF() {New PointF(x0 + bw, y0 + d), New PointF(x0 + bw + d, y0), New PointF(x0 + bw + d, y0 + bh), New PointF(x0 + bw, y0 + bh + d)})
                y0 += d
            End If
            g.FillRectangle(Brushes.Wheat, CSng(x0), CSng(y0), bw, bh)
            ' The grid of unit cubes on the front face.
            Dim righe = If(potenza = 0, 1, 10), colonne = If(potenza >= 2, 10, 1)
            For k = 0 To righe
                g.DrawLine(Pens.SaddleBrown, CSng(x0), CSng(y0 + k * bh / righe), CSng(x0 + bw), CSng(y0 + k * bh / righe))
            Next
            For k = 0 To colonne
                g.DrawLine(Pens.SaddleBrown, CSng(x0 + k * bw / colonne), CSng(y0), CSng(x0 + k * bw / colonne), CSng(y0 + bh))
            Next
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' What a block or area of the block set at slot indice of pt counts, as a power of ten; -1
    ''' outside the set.
    ''' </summary>
    Public Function potenza_blocco(ByVal indice) As Integer
        Dim i = indice - blocchi_pt
        If i < 0 Or i >= 10 * blocchi_tipi Then Return -1
        If i < 9 * blocchi_tipi Then Return blocchi_tipi - 1 - i \ 9
        Return blocchi_tipi - 1 - (i - 9 * blocchi_tipi)
    End Function
End Module
