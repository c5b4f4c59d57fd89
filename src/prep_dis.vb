''' <summary>
''' The drawing sheet (MainForm.p) and what is drawn on it. Everything drawn on the sheet is kept in
''' its picture, so a refresh does not wipe it; its coordinates are sheet units, scaled by rsh on
''' both axes so that angles keep their shape, and they start at the sheet's top left corner.
''' </summary>
Module prep_dis
    ' The side of a square of the sheet, in sheet units.
    Public Const lato_quadretto = 20

    ''' <summary>
    ''' A drawing surface on the sheet's picture; call MainForm.p.Refresh() when done.
    ''' </summary>
    Public Function foglio() As Graphics
        Dim g = Graphics.FromImage(MainForm.p.Image)
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Return g
    End Function

    ''' <summary>
    ''' A new white sheet alt high and larg wide at x, y (as GeneralHelpers.disponi places a
    ''' control), squared with lines of colore when quadretti is True. The clicked points of
    ''' the last drawing are forgotten.
    ''' </summary>
    Public Sub p_foglio_dis_6(ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal colore, ByVal quadretti)
        Dim p = MainForm.p
        disponi(p, alt, larg, x, y, 0)
        Dim b As New Bitmap(p.Width, p.Height)
        Dim g = Graphics.FromImage(b)
        g.Clear(Color.White)
        If quadretti = True Then
            Dim passo = lato_quadretto * rsh
            Dim penna As New Pen(CType(colore, Color), 1)
            For i = 0 To p.Width / passo
                g.DrawLine(penna, CSng(i * passo), 0, CSng(i * passo), p.Height)
            Next
            For i = 0 To p.Height / passo
                g.DrawLine(penna, 0, CSng(i * passo), p.Width, CSng(i * passo))
            Next
        End If
        g.Dispose()
        p.Image = b
        N_PUNTI = 0
        p.Refresh()
    End Sub

    ''' <summary>
    ''' Round dots of radius raggio and colore at the points x(i), y(i).
    ''' </summary>
    Public Sub p_punti_5(ByVal x, ByVal y, ByVal raggio, ByVal colore)
        Dim g = foglio()
        Dim r = raggio * rsh
        For i = 0 To UBound(x)
            g.FillEllipse(New SolidBrush(colore), CSng(x(i) * rsh - r), CSng(y(i) * rsh - r), CSng(2 * r), CSng(2 * r))
        Next
        g.Dispose()
        MainForm.p.Refresh()
    End Sub

    ''' <summary>
    ''' Writes testo with its top left corner at x, y, in Arial of car points, stile a FontStyle
    ''' (1 bold), with pennello.
    ''' </summary>
    Public Sub p_testo_1(ByVal x, ByVal y, ByVal testo, ByVal stile, ByVal car, ByVal pennello)
        Dim g = foglio()
        g.DrawString(testo, New Font("arial", CSng(car * rsh), CType(stile, FontStyle)), pennello, CSng(x * rsh), CSng(y * rsh))
        g.Dispose()
        MainForm.p.Refresh()
    End Sub

    ''' <summary>
    ''' An angle with its vertex at x, y: the sector of radius raggio coloured colore_sett, then the
    ''' two sides lato long, spessore thick, in colore_lati. The sides start at inizio degrees and
    ''' at inizio + ampiezza, counted clockwise from the right as Graphics.FillPie counts.
    ''' </summary>
    Public Sub p_ang_gr(ByVal x, ByVal y, ByVal raggio, ByVal lato, ByVal spessore, ByVal colore_sett, ByVal colore_lati, ByVal inizio, ByVal ampiezza)
        Dim g = foglio()
        Dim vx = x * rsh, vy = y * rsh, r = raggio * rsh, l = lato * rsh
        g.FillPie(New SolidBrush(colore_sett), CSng(vx - r), CSng(vy - r), CSng(2 * r), CSng(2 * r), CSng(inizio), CSng(ampiezza))
        Dim penna As New Pen(CType(colore_lati, Color), CSng(spessore))
        For Each gradi In {inizio, inizio + ampiezza}
            Dim rad = gradi * Math.PI / 180
            g.DrawLine(penna, CSng(vx), CSng(vy), CSng(vx + l * Math.Cos(rad)), CSng(vy + l * Math.Sin(rad)))
        Next
        g.Dispose()
        MainForm.p.Refresh()
    End Sub

    ''' <summary>
    ''' The polygon of vertices px(i), py(i), filled with riempi and outlined with bordo_col,
    ''' spessore thick.
    ''' </summary>
    Public Sub p_pol(ByVal px, ByVal py, ByVal riempi, ByVal bordo_col, ByVal spessore)
        Dim punti(UBound(px)) As PointF
        For i = 0 To UBound(px)
            punti(i) = New PointF(px(i) * rsh, py(i) * rsh)
        Next
        Dim g = foglio()
        g.FillPolygon(New SolidBrush(riempi), punti)
        g.DrawPolygon(New Pen(CType(bordo_col, Color), CSng(spessore)), punti)
        g.Dispose()
        MainForm.p.Refresh()
    End Sub

    ''' <summary>
    ''' Marks every angle of the polygon px, py (its vertices listed clockwise on the screen, as
    ''' p_pol takes them) with its sector of radius raggio, filled with riempi and outlined with
    ''' bordo_col, spessore thick; -1 as a colour draws nothing.
    ''' </summary>
    Public Sub p_sett_circ_pol(ByVal px, ByVal py, ByVal raggio, ByVal spessore, ByVal riempi, ByVal bordo_col)
        Dim n = UBound(px)
        Dim g = foglio()
        For i = 0 To n
            Dim h = (i + n) Mod (n + 1), k = (i + 1) Mod (n + 1)
            settore(g, px(h), px(i), px(k), py(h), py(i), py(k), raggio, riempi, bordo_col, spessore)
        Next
        g.Dispose()
        MainForm.p.Refresh()
    End Sub

    ''' <summary>
    ''' The sector of radius raggio of the angle at x1, y1 that runs clockwise on the screen from the
    ''' side towards x2, y2 to the side towards x0, y0: the inside angle of a polygon whose vertices
    ''' go clockwise.
    ''' </summary>
    Public Sub settore(ByVal g, ByVal x0, ByVal x1, ByVal x2, ByVal y0, ByVal y1, ByVal y2, ByVal raggio, ByVal riempi, ByVal bordo_col, ByVal spessore)
        Dim r = raggio * rsh
        Dim inizio = -calc_ang_ass(x2, x1, y2, y1)
        Dim ampiezza = calcola_ang(x0, x1, x2, y0, y1, y2)
        Dim x = x1 * rsh - r, y = y1 * rsh - r
        If TypeOf riempi Is Color Then g.FillPie(New SolidBrush(riempi), CSng(x), CSng(y), CSng(2 * r), CSng(2 * r), CSng(inizio), CSng(ampiezza))
        If TypeOf bordo_col Is Color Then g.DrawPie(New Pen(CType(bordo_col, Color), CSng(spessore)), CSng(x), CSng(y), CSng(2 * r), CSng(2 * r), CSng(inizio), CSng(ampiezza))
    End Sub
End Module
