''' <summary>
''' Draws the squared grid of an operation in columns (op_t) and its lines (lin_t).
''' </summary>
Module prep_operaz
    ' How many lines of lin_t the last grid drew; att_operaz shows the hidden ones in turn.
    Public n_linee As Integer

    ''' <summary>
    ''' Draws colonne x righe squares of op_t, larg wide and alt high, from (x, y), row by row from
    ''' op_t(1): one grid a screen, as the callers hide op_t and lin_t by slot. testi(i) goes in the
    ''' square at column col(i), row riga(i), in a font of car points. Line k of lin_t starts at
    ''' column lin_col(k) on top of row lin_riga(k) and is lin_lung(k) squares long; the first
    ''' visibili lines are shown, the others wait for the check (attiva.att_operaz).
    ''' </summary>
    Public Sub p_operaz(ByVal x, ByVal y, ByVal larg, ByVal alt, ByVal colonne, ByVal righe, ByVal testi, ByVal col,
                        ByVal riga, ByVal lin_col, ByVal lin_riga, ByVal lin_lung, ByVal car, ByVal visibili)
        For i = 1 To UBound(op_t)
            op_t(i).Visible = False
        Next
        For r = 1 To righe
            For c = 1 To colonne
                Dim q = op_t((r - 1) * colonne + c)
                disponi(q, alt, larg, x + (c - 1) * larg, y + (r - 1) * alt, 0)
                q.Text = ""
                q.AutoSize = False
                q.BackColor = Color.White
                q.ForeColor = Color.Blue
                q.BorderStyle = BorderStyle.FixedSingle
                q.TextAlign = ContentAlignment.MiddleCenter
                ' A digit taller than the square is written smaller: Mono draws no text in a label
                ' whose line is taller than the label within its border.
                prep_ass.adatta(q, "0", car, 2)
            Next
        Next
        For i = 0 To UBound(testi)
            op_t((riga(i) - 1) * colonne + col(i)).Text = testi(i)
            op_t((riga(i) - 1) * colonne + col(i)).ForeColor = Color.Black
        Next
        For k = 1 To UBound(lin_t)
            lin_t(k).Visible = False
        Next
        n_linee = UBound(lin_col) + 1
        For k = 0 To n_linee - 1
            disponi(lin_t(k + 1), 3, lin_lung(k) * larg, x + (lin_col(k) - 1) * larg, y + (lin_riga(k) - 1) * alt - 1, 0)
            lin_t(k + 1).BackColor = Color.Black
            lin_t(k + 1).Visible = k < visibili
        Next
        MainForm.curs.Visible = False
    End Sub
End Module
