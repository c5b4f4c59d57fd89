''' <summary>
''' The event recorder, the unloading of screens, the grid positions and the frame's feedback.
''' </summary>
Module GeneralHelpers
    ' The last event recorded: button, object name, index, x, y, action, key code, character code.
    Private ev_tasto, ev_oggetto, ev_indice, ev_x, ev_y, ev_azione, ev_codice, ev_carattere As Object
    ' The last slot in use of each control array, by the array's name; scarica_es empties it.
    Private usati As New Dictionary(Of String, Integer)
    ' Points a wrong answer costs, set with each instruction by prep_cons.p_cons8.
    Public punti_errore As Object = 1
    ' The val label's colour in the designer, given back when its answer is cleared.
    Private ReadOnly val_vuoto As Color = Color.FromArgb(255, 255, 128)

    ''' <summary>
    ''' The primary screen's size in pixels: 0 the width, 1 the height.
    ''' </summary>
    Public Function GetSystemMetrics(ByVal indice) As Integer
        If indice = 0 Then Return Screen.PrimaryScreen.Bounds.Width
        Return Screen.PrimaryScreen.Bounds.Height
    End Function

    Private Function vero(ByVal v) As Boolean
        Return TypeOf v Is Boolean AndAlso v
    End Function

    ''' <summary>
    ''' With registra True, records one event: tasto (1 left, 2 right), oggetto, indice, x, y,
    ''' azione ("mousedown", "mouseup", "keypress", "keydown", "timer"), codice_tasto and
    ''' codice_carattere. Otherwise the one argument that is True says which field of the last
    ''' event comes back: leggi_tasto, leggi_indice, leggi_x, leggi_y, OK (the object name),
    ''' leggi_azione, leggi_codice or leggi_carattere.
    ''' </summary>
    Public Function memorizza(Optional ByVal registra = Nothing, Optional ByVal tasto = Nothing,
                              Optional ByVal oggetto = Nothing, Optional ByVal indice = Nothing,
                              Optional ByVal x = Nothing, Optional ByVal y = Nothing,
                              Optional ByVal libero7 = Nothing, Optional ByVal leggi_tasto = Nothing,
                              Optional ByVal leggi_indice = Nothing, Optional ByVal leggi_x = Nothing,
                              Optional ByVal leggi_y = Nothing, Optional ByVal OK = Nothing,
                              Optional ByVal azione = Nothing, Optional ByVal leggi_azione = Nothing,
                              Optional ByVal codice_tasto = Nothing, Optional ByVal leggi_codice = Nothing,
                              Optional ByVal codice_carattere = Nothing, Optional ByVal leggi_carattere = Nothing,
                              Optional ByVal libero19 = Nothing) As Object
        If vero(registra) Then
            ev_tasto = tasto
            ev_oggetto = oggetto
            ev_indice = indice
            ev_x = x
            ev_y = y
            ev_azione = azione
            ev_codice = codice_tasto
            ev_carattere = codice_carattere
            Return True
        End If
        If vero(leggi_tasto) Then Return ev_tasto
        If vero(leggi_indice) Then Return ev_indice
        If vero(leggi_x) Then Return ev_x
        If vero(leggi_y) Then Return ev_y
        If vero(OK) Then Return ev_oggetto
        If vero(leggi_azione) Then Return ev_azione
        If vero(leggi_codice) Then Return ev_codice
        If vero(leggi_carattere) Then Return ev_carattere
        Return Nothing
    End Function

    ''' <summary>
    ''' Positions of a grid of righe rows (five when not given, a column of five) and colonne
    ''' columns, row by row: calc_posx gives each cell's left, start plus its column times passo.
    ''' </summary>
    Public Function calc_posx(ByVal inizio, ByVal passo, Optional ByVal righe = 5, Optional ByVal colonne = 1) As Object
        Dim pos(righe * colonne - 1) As Object
        For r = 0 To righe - 1
            For c = 0 To colonne - 1
                pos(r * colonne + c) = inizio + c * passo
            Next
        Next
        Return pos
    End Function

    ''' <summary>
    ''' The tops of the same grid as calc_posx: start plus each cell's row times passo.
    ''' </summary>
    Public Function calc_posy(ByVal inizio, ByVal passo, Optional ByVal righe = 5, Optional ByVal colonne = 1) As Object
        Dim pos(righe * colonne - 1) As Object
        For r = 0 To righe - 1
            For c = 0 To colonne - 1
                pos(r * colonne + c) = inizio + r * passo
            Next
        Next
        Return pos
    End Function

    ''' <summary>
    ''' Hides and clears every control of the arrays, so the next builder starts from slot 1.
    ''' </summary>
    Public Sub scarica_es()
        For Each gruppo In New Object() {ct, lt, l1_t, l2_t, tt, t1_t, t2_t, t3_t, t4_t, t5_t, pt, p1_t, p2_t, pat, op_t, lin_t, elliss_t, st, s1_t}
            For i = 1 To UBound(gruppo)
                If gruppo(i) IsNot Nothing Then
                    gruppo(i).Visible = False
                    gruppo(i).Enabled = True
                    If TypeOf gruppo(i) Is PictureBox Then gruppo(i).Image = Nothing
                    ' The look the loaders gave back: a builder sets the colours and border it needs.
                    gruppo(i).ResetBackColor()
                    gruppo(i).ResetForeColor()
                    If Not TypeOf gruppo(i) Is TextBoxBase And Not TypeOf gruppo(i) Is Button Then gruppo(i).BorderStyle = BorderStyle.None
                    If TypeOf gruppo(i) Is TextBoxBase Or TypeOf gruppo(i) Is Label Or TypeOf gruppo(i) Is Button Then gruppo(i).Text = ""
                End If
            Next
        Next
        usati.Clear()
        MainForm.rtb.Visible = False
        MainForm.p.Visible = False
        MainForm.sfondo.Visible = False
        N_PUNTI = 0
    End Sub

    ''' <summary>
    ''' Leaves a screen: the arrays are emptied and the frame's own controls hidden.
    ''' </summary>
    Public Sub scarica_tutto()
        scarica_es()
        MainForm.curs.Visible = False
        MainForm.val.BackColor = val_vuoto
        For Each c As Control In New Control() {MainForm.rit, MainForm.punti, MainForm.inizio, MainForm.esatto, MainForm.val, MainForm.esercit, MainForm.conta_es, MainForm.spieg, MainForm.t_spieg, MainForm.porta_cons, MainForm.ok, MainForm.stampa, MainForm.anteprima}
            c.Visible = False
        Next
        MainForm.timer.Enabled = False
        MainForm.Timer1.Enabled = False
        MainForm.temporizz.Enabled = False
        MainForm.temporizz2.Enabled = False
        MainForm.BackgroundImage = Nothing
        MainForm.AcceptButton = Nothing
        MainForm.porta_cons.AutoSize = False
        MainForm.t_spieg.BackColor = Color.Transparent
        Cont1 = 0
    End Sub

    ''' <summary>
    ''' MainForm's Return button: from a lesson or its worksheets back to the lesson screen, from
    ''' the other screens back to the menu.
    ''' </summary>
    Public Sub chiudi()
        If n_intervento > 0 Or n_intervento = -7 Then
            n_intervento = 0
        Else
            n_intervento = -1
        End If
        scarica_tutto()
        entrata.comincia()
    End Sub

    ''' <summary>
    ''' A right answer: said in the val label.
    ''' </summary>
    Public Sub esatto()
        MainForm.val.Text = "Right"
        MainForm.val.BackColor = Color.GreenYellow
    End Sub

    ''' <summary>
    ''' A wrong answer: said in the val label, and the points of the instruction taken off.
    ''' </summary>
    Public Sub errore()
        MainForm.val.Text = "Wrong"
        MainForm.val.BackColor = Color.Red
        MainForm.punti.Text = MainForm.punti.Text - punti_errore
    End Sub

    ''' <summary>
    ''' Moves on as the Start button's caption says: "Continue" to the next item ne, "Proceed" to
    ''' the next exercise esercx, and builds it at once; at "End" the lesson stays as it is.
    ''' </summary>
    Public Sub fine()
        If MainForm.inizio.Text = "End" Then Return
        If MainForm.inizio.Text = "Proceed" Then
            esercx = esercx + 1
            ne = 1
            ' The next exercise is built on an empty screen, from the first slot of each array.
            scarica_es()
        Else
            ne = ne + 1
        End If
        sotto_es = 1
        sotto_sotto_es = 1
        MainForm.val.Text = ""
        MainForm.val.BackColor = val_vuoto
        memorizza(True, , "inizio")
        entrata.ritorno()
    End Sub

    ''' <summary>
    ''' Entry i of a parallel array of a builder; a single entry, or the last, serves the rest.
    ''' </summary>
    Public Function voce(ByVal v, ByVal i) As Object
        If Not IsArray(v) Then Return v
        If i > UBound(v) Then Return v(UBound(v))
        Return v(i)
    End Function

    ''' <summary>
    ''' How many controls a builder makes: as many as its longest array.
    ''' </summary>
    Public Function quanti(ByVal ParamArray liste() As Object) As Integer
        Dim n As Integer = 1
        For Each v In liste
            If IsArray(v) Then n = Math.Max(n, UBound(v) + 1)
        Next
        Return n
    End Function

    ''' <summary>
    ''' Places control c as entry i of a builder's arrays: widths and lefts scale by rs, heights
    ''' and tops by rsh. The control is shown above the others.
    ''' </summary>
    Public Sub disponi(ByVal c, ByVal alt, ByVal larg, ByVal x, ByVal y, ByVal i)
        c.Height = voce(alt, i) * rsh
        c.Width = voce(larg, i) * rs
        c.Left = voce(x, i) * rs
        c.Top = voce(y, i) * rsh
        c.Visible = True
        c.Enabled = True
        c.BringToFront()
    End Sub

    ''' <summary>
    ''' The mouse button as memorizza records it: 1 left, 2 right, 0 any other.
    ''' </summary>
    Public Function tasto_mouse(ByVal e As MouseEventArgs) As Integer
        If e.Button = MouseButtons.Left Then Return 1
        If e.Button = MouseButtons.Right Then Return 2
        Return 0
    End Function

    ''' <summary>
    ''' The next free slot of the control array named gruppo ("ct", "lt", "tt", ...): builders place
    ''' their controls after those already placed on the screen.
    ''' </summary>
    Public Function prossimo(ByVal gruppo As String) As Integer
        Dim n As Integer = 0
        usati.TryGetValue(gruppo, n)
        usati(gruppo) = n + 1
        Return n + 1
    End Function

    ''' <summary>
    ''' The lefts of the grid of calc2_posy: the same as calc_posx gives.
    ''' </summary>
    Public Function calc2_posx(ByVal inizio, ByVal passo, ByVal righe, ByVal colonne) As Object
        Return calc_posx(inizio, passo, righe, colonne)
    End Function

    ''' <summary>
    ''' The tops of a grid built upwards, as a tower of bricks: the first row at inizio, each
    ''' later row passo higher.
    ''' </summary>
    Public Function calc2_posy(ByVal inizio, ByVal passo, ByVal righe, ByVal colonne) As Object
        Return calc_posy(inizio, -passo, righe, colonne)
    End Function
End Module
