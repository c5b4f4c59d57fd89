''' <summary>
''' Drives four length-conversion exercises, each drawn on the main form through shared drawing
''' helpers, with answers passed to att_scrivi_tab_mezzo_t_6. prep_int sets the module-wide state:
''' which exercises are active, the last one, the current one, and the step counters ne and
''' sotto_es. It then hands control to prep_intervento. ritorno reads esercx to pick the exercise
''' routine and updates the counter of exercises left. Each exercise routine acts only when ne is 1:
''' it builds the whole screen on the first sub-step when memorizza returns "inizio", and on later
''' sub-steps it only passes the same answer data again. inizio either draws the start screen or
''' resumes through ritorno, depending on whether MainForm.rit is visible.
''' </summary>
Module ExerciseRunner17

    ''' <summary>
    ''' Kilometre exercise with a problem text box, three pictures and three sentence cards.
    ''' Sub-step 1 builds the screen and registers the answers, and any later sub-step only
    ''' registers the answers again, so the two sets of answer arrays below must stay identical
    ''' value for value.
    ''' </summary>
    Private Sub esercizio01()
        Dim dove As Object
        ' ne is copied into a late-bound Object and compared with 1 at run time. For any other
        ' value of ne the routine does nothing at all; prep_int sets ne to 1.
        dove = ne
        If dove = 1 Then
            ' sotto_es selects the first pass (Case 1), which builds the screen, or every later
            ' pass (Case Is > 1). A value of 0 or below matches neither branch, so nothing
            ' happens.
            Select Case sotto_es
                Case 1 'spiegazione
                    Dim mem As Object
                    ' Only the twelfth argument is supplied and the rest take memorizza's
                    ' defaults. The screen is built only when the result equals "inizio"; any
                    ' other result leaves sub-step 1 with no drawing and no answers registered.
                    mem = memorizza(, , , , , , , , , , , True)
                    If mem = "inizio" Then
                        scarica_es()

                        Dim consegna As Object
                        consegna = "Read the following text and complete the sentences on the cards."
                        ' The routine passed here, spieg_scrivi_tab_mezzo_t_6, belongs to the same
                        ' tab_mezzo_t_6 family as the answer routine called at the end of this
                        ' branch.
                        p_cons8(consegna, 70, 18, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 1)
                        ' The box gets the string keys "probl_55" and "f.i.n.e.55", and
                        ' esercizio03 uses the pair ending in 56, so each exercise with a problem
                        ' text has its own numbered pair of keys.
                        p_rtb(170, 560, 0, 70, Color.Yellow, "probl_55", "f.i.n.e.55")

                        ' k keeps its default 0 in its single slot while ki(0) is set to 1. Both
                        ' single-element arrays go to p_im unchanged.
                        Dim k As Integer()
                        ReDim k(0 To 0)
                        Dim ki As Integer()
                        ReDim ki(0 To 0)
                        ki(0) = 1
                        Dim imx As Integer()
                        Dim imy As Integer()
                        Dim imdim As Integer()
                        Dim im As Integer()
                        ' These four parallel arrays, indexed 0 to 2, describe one picture each:
                        ' imx(i), imy(i), imdim(i) and im(i) go with img(i), so all five arrays
                        ' must keep the same length and order.
                        ReDim imx(0 To 2)
                        ReDim imy(0 To 2)
                        ReDim im(0 To 2)
                        ReDim imdim(0 To 2)
                        imx(0) = 550
                        imx(1) = 560
                        imx(2) = 560
                        imy(0) = 200
                        imy(1) = 400
                        imy(2) = 65
                        imdim(0) = 1
                        imdim(1) = 1
                        imdim(2) = 1
                        im(0) = 250
                        im(1) = 285
                        im(2) = 230
                        ' Each entry references the Image already held by a PictureBox on mag_imm
                        ' or mag_imm2, so the pictures come from those forms and not from files.
                        Dim img(0 To 2) As Image
                        img(0) = mag_imm2.PictureBox95.Image
                        img(1) = mag_imm.PictureBox4.Image
                        img(2) = mag_imm.PictureBox3.Image
                        p_im(imy, imx, imdim, im, img, ki, k)

                        Dim tx(0 To 2) As Object
                        tx(0) = "To make one kilometer you need .. hectometers."
                        tx(1) = "To make one kilometer you need .. decameters."
                        tx(2) = "To make one kilometer you need .. meters."
                        ' The card layout starts from one anchor point, tx_pos_y(0) and
                        ' tx_pos_x(0), plus the results of calc_posx and calc_posy. The third
                        ' argument of both, 3 here, equals the number of cards in tx; the same
                        ' holds for 8 in esercizio02 and esercizio04.
                        Dim tx_pos_x As Integer()
                        Dim tx_pos_y As Integer()
                        Dim tx_dim As Object
                        ReDim tx_pos_y(0 To 0)
                        ReDim tx_pos_x(0 To 0)
                        tx_pos_y(0) = 30
                        tx_pos_x(0) = 550
                        tx_dim = calc_posx(10, 50, 3, 1)
                        Dim tx_pos_y1 As Object
                        tx_pos_y1 = calc_posy(470, 38, 3, 1)
                        Dim tx_sfondo(0 To 0) As Color
                        tx_sfondo(0) = Color.Yellow
                        Dim tx1(0 To 1) As Object
                        tx1(0) = "Veronica has spent a total of ....... euros."
                        tx1(1) = "Veronica has ....... euros left."
                        Dim tx_fs As Object
                        tx_fs = 12
                        p_t_7(tx_pos_y, tx_pos_x, tx_dim, tx_pos_y1, tx, tx_fs, tx_sfondo)

                        ' Answer data lines up by index with the cards. For example, card 0, "To
                        ' make one kilometer you need .. hectometers.", has num(0) "10", pos(0) 1
                        ' and npos(0) " hectometers.", which is the unit text that follows the
                        ' blank. All four arrays need one entry per card.
                        Dim num(0 To 2) As String
                        num(0) = "10"
                        num(1) = "100"
                        num(2) = "1000"
                        Dim pos(0 To 2) As Integer
                        pos(0) = 1
                        pos(1) = 2
                        pos(2) = 3
                        Dim npos(0 To 2) As String
                        npos(0) = " hectometers."
                        npos(1) = " decameters."
                        npos(2) = " meters."
                        ' pr is 2 for every card, here and in every other exercise of the module.
                        Dim pr(0 To 2) As Integer
                        pr(0) = 2
                        pr(1) = 2
                        pr(2) = 2
                        ' The final True is passed in every call of att_scrivi_tab_mezzo_t_6 in
                        ' this module, on first and later sub-steps alike.
                        att_scrivi_tab_mezzo_t_6(num, pos, tt, npos, pr, True)
                    End If


                ' Later sub-steps skip memorizza and all drawing and only pass the answer arrays
                ' again. These arrays repeat the Case 1 values exactly, so a change to one set
                ' must be made to the other.
                Case Is > 1

                    Dim num(0 To 2) As String
                    num(0) = "10"
                    num(1) = "100"
                    num(2) = "1000"
                    Dim pos(0 To 2) As Integer
                    pos(0) = 1
                    pos(1) = 2
                    pos(2) = 3
                    Dim npos(0 To 2) As String
                    npos(0) = " hectometers."
                    npos(1) = " decameters."
                    npos(2) = " meters."
                    Dim pr(0 To 2) As Integer
                    pr(0) = 2
                    pr(1) = 2
                    pr(2) = 2
                    att_scrivi_tab_mezzo_t_6(num, pos, tt, npos, pr, True)


            End Select
        End If
    End Sub
    ''' <summary>
    ''' Tree-distance exercise in kilometres, hectometres, decametres and metres. It follows the
    ''' flow of esercizio01 without the problem text box and has eight cards instead of three.
    ''' </summary>
    Private Sub esercizio02()
        Dim dove As Object
        dove = ne
        If dove = 1 Then
            Select Case sotto_es
                Case 1 'spiegazione
                    Dim mem As Object
                    mem = memorizza(, , , , , , , , , , , True)
                    If mem = "inizio" Then
                        scarica_es()

                        Dim consegna As Object
                        consegna = "Look at the image and complete the sentences on the cards."
                        p_cons8(consegna, 80, 18, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 1)

                        Dim k As Integer()
                        ReDim k(0 To 0)
                        Dim ki As Integer()
                        ReDim ki(0 To 0)
                        ki(0) = 1
                        Dim imx As Integer()
                        Dim imy As Integer()
                        Dim imdim As Integer()
                        Dim im As Integer()
                        ReDim imx(0 To 2)
                        ReDim imy(0 To 2)
                        ReDim im(0 To 2)
                        ReDim imdim(0 To 2)
                        ' These are the same three pictures as in esercizio01. The second is
                        ' placed lower (imy(1) is 520, not 400), and the im values differ (100,
                        ' 135 and 80).
                        imx(0) = 550
                        imx(1) = 560
                        imx(2) = 560
                        imy(0) = 200
                        imy(1) = 520
                        imy(2) = 65
                        imdim(0) = 1
                        imdim(1) = 1
                        imdim(2) = 1
                        im(0) = 100
                        im(1) = 135
                        im(2) = 80
                        Dim img(0 To 2) As Image
                        img(0) = mag_imm2.PictureBox95.Image
                        img(1) = mag_imm.PictureBox4.Image
                        img(2) = mag_imm.PictureBox3.Image
                        p_im(imy, imx, imdim, im, img, ki, k)

                        ' With eight cards, tx runs 0 to 7 and calc_posx and calc_posy get 8 as
                        ' their count. Cards 1 to 4 ask for the same first-to-last distance in
                        ' four different units.
                        Dim tx(0 To 7) As Object
                        tx(0) = "The distance between the first and the third tree is .. hectometers."
                        tx(1) = "The distance between the first and the last tree is .. hectometers."
                        tx(2) = "The distance between the first and the last tree is .. kilometer."
                        tx(3) = "The distance between the first and the last tree is .. decameters."
                        tx(4) = "The distance between the first and the last tree is .. meters."
                        tx(5) = "The distance between the first and the second tree is .. hectometer."
                        tx(6) = "The distance between the first and the second tree is .. decameters."
                        tx(7) = "The distance between the first and the second tree is .. meters."
                        Dim tx_pos_x As Integer()
                        Dim tx_pos_y As Integer()
                        Dim tx_dim As Object
                        ReDim tx_pos_y(0 To 0)
                        ReDim tx_pos_x(0 To 0)
                        tx_pos_y(0) = 30
                        tx_pos_x(0) = 550
                        tx_dim = calc_posx(10, 50, 8, 1)
                        Dim tx_pos_y1 As Object
                        tx_pos_y1 = calc_posy(300, 36, 8, 1)
                        Dim tx_sfondo(0 To 0) As Color
                        tx_sfondo(0) = Color.Yellow
                        Dim tx_fs As Object
                        tx_fs = 12
                        p_t_7(tx_pos_y, tx_pos_x, tx_dim, tx_pos_y1, tx, tx_fs, tx_sfondo)

                        ' Worked pairing for the first-to-last distance: card 1 has "10"
                        ' hectometres, card 2 "1" kilometer, card 3 "100" decameters and card 4
                        ' "1000" meters. The first-to-second distance uses cards 5 to 7: "1"
                        ' hectometer, "10" decameters and "100" meters.
                        Dim num(0 To 7) As String
                        num(0) = "2"
                        num(1) = "10"
                        num(2) = "1"
                        num(3) = "100"
                        num(4) = "1000"
                        num(5) = "1"
                        num(6) = "10"
                        num(7) = "100"
                        Dim pos(0 To 7) As Integer
                        pos(0) = 1
                        pos(1) = 2
                        pos(2) = 3
                        pos(3) = 4
                        pos(4) = 5
                        pos(5) = 6
                        pos(6) = 7
                        pos(7) = 8
                        Dim npos(0 To 7) As String
                        npos(0) = " hectometers."
                        npos(1) = " hectometers."
                        npos(2) = " kilometer."
                        npos(3) = " decameters."
                        npos(4) = " meters."
                        npos(5) = " hectometer."
                        npos(6) = " decameters."
                        npos(7) = " meters."
                        Dim pr(0 To 7) As Integer
                        pr(0) = 2
                        pr(1) = 2
                        pr(2) = 2
                        pr(3) = 2
                        pr(4) = 2
                        pr(5) = 2
                        pr(6) = 2
                        pr(7) = 2
                        att_scrivi_tab_mezzo_t_6(num, pos, tt, npos, pr, True)
                    End If

                ' These repeat the Case 1 answer arrays value for value and must be kept in step
                ' with them.
                Case Is > 1

                    Dim num(0 To 7) As String
                    num(0) = "2"
                    num(1) = "10"
                    num(2) = "1"
                    num(3) = "100"
                    num(4) = "1000"
                    num(5) = "1"
                    num(6) = "10"
                    num(7) = "100"
                    Dim pos(0 To 7) As Integer
                    pos(0) = 1
                    pos(1) = 2
                    pos(2) = 3
                    pos(3) = 4
                    pos(4) = 5
                    pos(5) = 6
                    pos(6) = 7
                    pos(7) = 8
                    Dim npos(0 To 7) As String
                    npos(0) = " hectometers."
                    npos(1) = " hectometers."
                    npos(2) = " kilometer."
                    npos(3) = " decameters."
                    npos(4) = " meters."
                    npos(5) = " hectometer."
                    npos(6) = " decameters."
                    npos(7) = " meters."
                    Dim pr(0 To 7) As Integer
                    pr(0) = 2
                    pr(1) = 2
                    pr(2) = 2
                    pr(3) = 2
                    pr(4) = 2
                    pr(5) = 2
                    pr(6) = 2
                    pr(7) = 2
                    att_scrivi_tab_mezzo_t_6(num, pos, tt, npos, pr, True)


            End Select
        End If
    End Sub
    ''' <summary>
    ''' Millimetre exercise that follows the flow of esercizio01, with its own problem box keys, a
    ''' single picture and three cards, all answered in millimetres.
    ''' </summary>
    Private Sub esercizio03()
        Dim dove As Object
        dove = ne
        If dove = 1 Then
            Select Case sotto_es
                Case 1 'spiegazione
                    Dim mem As Object
                    mem = memorizza(, , , , , , , , , , , True)
                    If mem = "inizio" Then
                        scarica_es()

                        Dim consegna As Object
                        consegna = "Read the following text and complete the sentences on the cards."
                        p_cons8(consegna, 70, 18, 10, 9, True, spieg_scrivi_tab_mezzo_t_6, 1)
                        p_rtb(170, 560, 0, 70, Color.Yellow, "probl_56", "f.i.n.e.56")

                        Dim k As Integer()
                        ReDim k(0 To 0)
                        Dim ki As Integer()
                        ReDim ki(0 To 0)
                        ki(0) = 1
                        Dim imx As Integer()
                        Dim imy As Integer()
                        Dim imdim As Integer()
                        Dim im As Integer()
                        ' There is only one picture, so the four parallel arrays and img each hold
                        ' a single element, and they must still match img in length.
                        ReDim imx(0 To 0)
                        ReDim imy(0 To 0)
                        ReDim im(0 To 0)
                        ReDim imdim(0 To 0)
                        imx(0) = 360
                        imy(0) = 360
                        imdim(0) = 1
                        im(0) = 230
                        Dim img(0 To 0) As Image
                        img(0) = mag_imm2.PictureBox96.Image
                        p_im(imy, imx, imdim, im, img, ki, k)

                        Dim tx(0 To 2) As Object
                        tx(0) = "To make one centimeter you need .. millimeters."
                        tx(1) = "To make one decimeter you need .. millimeters."
                        tx(2) = "To make one meter you need .. millimeters."
                        Dim tx_pos_x As Integer()
                        Dim tx_pos_y As Integer()
                        Dim tx_dim As Object
                        ReDim tx_pos_y(0 To 0)
                        ReDim tx_pos_x(0 To 0)
                        tx_pos_y(0) = 30
                        tx_pos_x(0) = 420
                        ' The first arguments are 120 and 300 and the calc_posy spacing argument
                        ' is 70 (38 in esercizio01). The count stays 3 for three cards.
                        tx_dim = calc_posx(120, 50, 3, 1)
                        Dim tx_pos_y1 As Object
                        tx_pos_y1 = calc_posy(300, 70, 3, 1)
                        Dim tx_sfondo(0 To 0) As Color
                        tx_sfondo(0) = Color.Yellow
                        Dim tx_fs As Object
                        tx_fs = 12
                        p_t_7(tx_pos_y, tx_pos_x, tx_dim, tx_pos_y1, tx, tx_fs, tx_sfondo)

                        Dim num(0 To 2) As String
                        num(0) = "10"
                        num(1) = "100"
                        num(2) = "1000"
                        Dim pos(0 To 2) As Integer
                        pos(0) = 1
                        pos(1) = 2
                        pos(2) = 3
                        ' Every card uses the same unit text, so only num tells the answers apart:
                        ' "10", "100" and "1000" for centimeter, decimeter and meter.
                        Dim npos(0 To 2) As String
                        npos(0) = " millimeters."
                        npos(1) = " millimeters."
                        npos(2) = " millimeters."
                        Dim pr(0 To 2) As Integer
                        pr(0) = 2
                        pr(1) = 2
                        pr(2) = 2

                        att_scrivi_tab_mezzo_t_6(num, pos, tt, npos, pr, True)
                    End If


                ' These repeat the Case 1 answer arrays value for value and must be kept in step
                ' with them.
                Case Is > 1

                    Dim num(0 To 2) As String
                    num(0) = "10"
                    num(1) = "100"
                    num(2) = "1000"
                    Dim pos(0 To 2) As Integer
                    pos(0) = 1
                    pos(1) = 2
                    pos(2) = 3
                    Dim npos(0 To 2) As String
                    npos(0) = " millimeters."
                    npos(1) = " millimeters."
                    npos(2) = " millimeters."
                    Dim pr(0 To 2) As Integer
                    pr(0) = 2
                    pr(1) = 2
                    pr(2) = 2

                    att_scrivi_tab_mezzo_t_6(num, pos, tt, npos, pr, True)


            End Select
        End If
    End Sub
    ''' <summary>
    ''' Exercise on rods and a glue bottle in centimetres, decimetres and millimetres. It follows
    ''' the flow of esercizio03, with the picture placed at 300, 300 and eight cards.
    ''' </summary>
    Private Sub esercizio04()
        Dim dove As Object
        dove = ne
        If dove = 1 Then
            Select Case sotto_es
                Case 1 'spiegazione
                    Dim mem As Object
                    mem = memorizza(, , , , , , , , , , , True)
                    If mem = "inizio" Then
                        scarica_es()

                        Dim consegna As Object
                        consegna = "Look at the image and complete the sentences on the cards."
                        p_cons8(consegna, 80, 18, 10, 9, True, spieg_scrivi_tab_mezzo_t_6, 1)

                        Dim k As Integer()
                        ReDim k(0 To 0)
                        Dim ki As Integer()
                        ReDim ki(0 To 0)
                        ki(0) = 1
                        Dim imx As Integer()
                        Dim imy As Integer()
                        Dim imdim As Integer()
                        Dim im As Integer()
                        ReDim imx(0 To 0)
                        ReDim imy(0 To 0)
                        ReDim im(0 To 0)
                        ReDim imdim(0 To 0)
                        imx(0) = 300
                        imy(0) = 300
                        imdim(0) = 1
                        im(0) = 230
                        Dim img(0 To 0) As Image
                        img(0) = mag_imm2.PictureBox96.Image
                        p_im(imy, imx, imdim, im, img, ki, k)

                        ' The cards are not grouped by object: cards 1 to 3 cover the glue bottle,
                        ' cards 5 and 6 the large rod, cards 0 and 7 two rods, and card 4 the
                        ' meter. num and npos must follow this exact order.
                        Dim tx(0 To 7) As Object
                        tx(0) = "The height of 2 large rods is .. centimeters."
                        tx(1) = "The height of the glue bottle is .. centimeters."
                        tx(2) = "The height of the glue bottle is .. decimeter."
                        tx(3) = "The height of the glue bottle is .. millimeters."
                        tx(4) = "To make one meter you need .. centimeters."
                        tx(5) = "The height of the large rod is .. centimeter."
                        tx(6) = "The height of the large rod is .. millimeters."
                        tx(7) = "The height of two large rods is .. millimeters."
                        Dim tx_pos_x As Integer()
                        Dim tx_pos_y As Integer()
                        Dim tx_dim As Object
                        ReDim tx_pos_y(0 To 0)
                        ReDim tx_pos_x(0 To 0)
                        tx_pos_y(0) = 30
                        tx_pos_x(0) = 420
                        tx_dim = calc_posx(100, 50, 8, 1)
                        Dim tx_pos_y1 As Object
                        tx_pos_y1 = calc_posy(120, 40, 8, 1)
                        Dim tx_sfondo(0 To 0) As Color
                        tx_sfondo(0) = Color.Yellow
                        Dim tx_fs As Object
                        tx_fs = 12
                        p_t_7(tx_pos_y, tx_pos_x, tx_dim, tx_pos_y1, tx, tx_fs, tx_sfondo)

                        ' Example: the glue bottle is "10" centimeters (card 1), "1" decimeter
                        ' (card 2) and "100" millimeters (card 3). The large rod is "1" centimeter
                        ' (card 5) and "10" millimeters (card 6), and two rods are "2" centimeters
                        ' (card 0) and "20" millimeters (card 7).
                        Dim num(0 To 7) As String
                        num(0) = "2"
                        num(1) = "10"
                        num(2) = "1"
                        num(3) = "100"
                        num(4) = "100"
                        num(5) = "1"
                        num(6) = "10"
                        num(7) = "20"
                        Dim pos(0 To 7) As Integer
                        pos(0) = 1
                        pos(1) = 2
                        pos(2) = 3
                        pos(3) = 4
                        pos(4) = 5
                        pos(5) = 6
                        pos(6) = 7
                        pos(7) = 8
                        Dim npos(0 To 7) As String
                        npos(0) = " centimeters."
                        npos(1) = " centimeters."
                        npos(2) = " decimeter."
                        npos(3) = " millimeters."
                        npos(4) = " centimeters."
                        npos(5) = " centimeter."
                        npos(6) = " millimeters."
                        npos(7) = " millimeters."
                        Dim pr(0 To 7) As Integer
                        pr(0) = 2
                        pr(1) = 2
                        pr(2) = 2
                        pr(3) = 2
                        pr(4) = 2
                        pr(5) = 2
                        pr(6) = 2
                        pr(7) = 2

                        att_scrivi_tab_mezzo_t_6(num, pos, tt, npos, pr, True)
                    End If

                ' These repeat the Case 1 answer arrays value for value and must be kept in step
                ' with them.
                Case Is > 1

                    Dim num(0 To 7) As String
                    num(0) = "2"
                    num(1) = "10"
                    num(2) = "1"
                    num(3) = "100"
                    num(4) = "100"
                    num(5) = "1"
                    num(6) = "10"
                    num(7) = "20"
                    Dim pos(0 To 7) As Integer
                    pos(0) = 1
                    pos(1) = 2
                    pos(2) = 3
                    pos(3) = 4
                    pos(4) = 5
                    pos(5) = 6
                    pos(6) = 7
                    pos(7) = 8
                    Dim npos(0 To 7) As String
                    npos(0) = " centimeters."
                    npos(1) = " centimeters."
                    npos(2) = " decimeter."
                    npos(3) = " millimeters."
                    npos(4) = " centimeters."
                    npos(5) = " centimeter."
                    npos(6) = " millimeters."
                    npos(7) = " millimeters."
                    Dim pr(0 To 7) As Integer
                    pr(0) = 2
                    pr(1) = 2
                    pr(2) = 2
                    pr(3) = 2
                    pr(4) = 2
                    pr(5) = 2
                    pr(6) = 2
                    pr(7) = 2
                    att_scrivi_tab_mezzo_t_6(num, pos, tt, npos, pr, True)


            End Select
        End If
    End Sub
    ''' <summary>
    ''' esercizio05 through esercizio12 have empty bodies. Being Private, they can only be called
    ''' from this module, and ritorno never calls them; prep_int marks exercises 5 to 12 with 0.
    ''' </summary>
    Private Sub esercizio05()
    End Sub
    Private Sub esercizio06()
    End Sub
    Private Sub esercizio07()
    End Sub
    Private Sub esercizio08()
    End Sub
    Private Sub esercizio09()
    End Sub
    Private Sub esercizio10()
    End Sub
    Private Sub esercizio11()
    End Sub
    Private Sub esercizio12()
    End Sub

    ''' <summary>
    ''' When MainForm.rit is hidden, p_schermo draws the start screen. When it is visible,
    ''' n_intervento is set to 0 and scarica_tutto runs before ritorno redraws the current exercise.
    ''' The ElseIf covers the only other Boolean value, so exactly one branch runs.
    ''' </summary>
    Public Sub inizio()
        If MainForm.rit.Visible = False Then
            p_schermo()
        ElseIf MainForm.rit.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub

    ''' <summary>
    ''' Sets every counter the exercise routines and ritorno read, then calls prep_intervento last,
    ''' so that it runs with these values already in place.
    ''' </summary>
    Public Sub prep_int()
        ' The flag is 1 for exercises 1 to 4, which have bodies, and 0 for 5 to 12, which are
        ' empty.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1

        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc 4 is the last exercise with content. ritorno shows ult_eserc minus esercx as
        ' the count of exercises left, starting from 3 at esercx 1.
        ult_eserc = 4
        esercx = 1
        ' ne = 1 is the only value that lets the exercise routines act, and sotto_es = 1 sends
        ' them into the branch that builds the screen.
        ne = 1
        sotto_es = 1
        sotto_sotto_es = 1
        numi = 0

        prep_intervento()

    End Sub

    ''' <summary>
    ''' Public entry point that only forwards to the private ritorno, so code outside this module
    ''' can redraw the current exercise.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>
    ''' Updates the counter of exercises left and then runs the routine selected by esercx.
    ''' </summary>
    Private Sub ritorno()
        ' With ult_eserc 4 and esercx 1 the counter shows 3, and at esercx 4 it shows 0. The
        ' numeric result is converted to text when it is assigned.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Cases 5 to 12 are empty branches, so an esercx in that range, or outside 1 to 12, only
        ' updates the counter.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
                esercizio04()
            Case 5
            Case 6
            Case 7
            Case 8
            Case 9
            Case 10
            Case 11
            Case 12

        End Select
    End Sub


End Module
