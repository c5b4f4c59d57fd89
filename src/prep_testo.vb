''' <summary>
''' The explanations shown beside the exercises, one for each kind of exercise.
''' </summary>
Module prep_testo
    ''' <summary>
    ''' Each field holds one explanation text and stays Nothing until prep_testi runs. A text passed
    ''' as the spieg argument of p_cons8 or p_cons3 is written into t_spieg and blinks through
    ''' Timer1.
    ''' </summary>
    Public spieg_iniz, spieg_cal_vel, spieg_abaco, spieg_abaco_mod_ok2, spieg_ass, spieg_ass_im,
           spieg_ass_vert_l2_12, spieg_blocc_mod_ok, spieg_linea_spezz, spieg_linea_spezz_val_punti_clicc,
           spieg_operaz, spieg_rendi_vis_im_timer_ok, spieg_ri_vis2, spieg_scrivi, spieg_scrivi_etich_mezzo_t,
           spieg_scrivi_etich_t_3b, spieg_scrivi_tab_mezzo_t_6, spieg_scrivi_tab_t4_3, spieg_scrivi_tab_t5_3,
           spieg_scrivi_tab_t_3, spieg_spost_im_ins1_ok, spieg_spost_im_ins1_ok2, spieg_stampa As String

    ''' <summary>
    ''' Assigns every field declared above, each one once. It must run before a screen reads any of
    ''' them. Calling it again writes the same texts again.
    ''' </summary>
    Public Sub prep_testi()
        ' The text speaks of points for each wrong answer without a number, because p_cons8 and
        ' p_cons3 set that cost for each exercise through punti_err (1 unless given). The 5 and 20
        ' points are stated here only as words.
        spieg_iniz = "Press 'Start' to see the first exercise. Read the instruction in the bar at the top and " &
            "the explanation here, then answer. Every wrong answer costs points. 'Exact' moves to the next " &
            "item and costs 5 points; the number at the bottom right skips to the next exercise and costs " &
            "20 points. When an item is done press 'Continue', when an exercise is done press 'Proceed'. " &
            "At the end your score is saved as the grade of this lesson."
        ' The stopwatch and the restart of the table are described here as the player sees them;
        ' this module holds only the words.
        spieg_cal_vel = "Type the result of each multiplication in the yellow boxes, from the top down, with the " &
            "keyboard or by clicking the keys of the on-screen keyboard. A wrong digit is not written and " &
            "counts as an error. The stopwatch runs from the first screen: finish all the results before " &
            "the time is up, or the table starts again."
        ' Rods are named from the right. For example, 1234 is 4 beads on the units rod, 3 on the
        ' tens, 2 on the hundreds and 1 on the thousands.
        spieg_abaco = "On the abacus the rods are, from the right: units, tens, hundreds and thousands. Click a " &
            "rod with the left mouse button to add a bead, with the right button to take one away. Each rod " &
            "holds at most nine beads: ten beads make one bead of the next rod. Press 'Enter' to check."
        ' This is the reverse of the rule in spieg_abaco. For example, taking 1 from 20 means one
        ' tens bead becomes ten unit beads, leaving 1 ten and 9 units.
        spieg_abaco_mod_ok2 = "Change the number on the abacus as the instruction says: the left button adds a " &
            "bead, the right button takes one away. When a rod has no beads left, take one bead from the rod " &
            "to its left: it becomes ten beads of this rod. Press 'Enter' to check."
        spieg_ass = "Join each item of the left column to the item of the right column that goes with it: click " &
            "an item on the left, then its partner on the right. A wrong pair counts as an error."
        spieg_ass_im = "Click a picture, then the word or number that goes with it. A wrong pair counts as an error."
        spieg_ass_vert_l2_12 = "Two columns of cards: click a card on the left and then the card on the right that " &
            "has the same value. Right pairs take the same colour; a wrong pair counts as an error."
        ' The exchange works as on the abacus: 10 units make one ten, and 10 tens make one
        ' hundred.
        spieg_blocc_mod_ok = "The blocks are units (small cubes), tens (rods), hundreds (flats) and thousands " &
            "(big cubes). Click an area with the left button to add a block, with the right button to take one " &
            "away. Ten blocks of one kind can be changed for one block of the next kind. Press 'Enter' to check."
        spieg_linea_spezz = "Click the points of the squared sheet one after the other to draw the line; the space " &
            "bar takes back the last point. Press 'Enter' when the figure is finished."
        ' With three clicks, the middle click is the vertex. This is the same role as x1, y1 in
        ' settore, where the sides run towards the other two points.
        spieg_linea_spezz_val_punti_clicc = "Click three points of the sheet: the middle one is the vertex of the " &
            "angle, the other two end its sides. The space bar takes back the last point. Press 'Enter' to check."
        ' The squares described here are the op_t grid that p_operaz lays out, row by row.
        spieg_operaz = "Write the operation in the squares: the units under the units, the tens under the tens. " &
            "Start from the units column, on the right, and go left; write carries and exchanges in the small " &
            "squares. A wrong digit counts as an error. Press 'Enter' at the end."
        ' The empty places match p_im2_6_bis, which keeps a place clickable but without a picture
        ' wherever visibili is False.
        spieg_rendi_vis_im_timer_ok = "Click the empty place where the tower must end to add bricks up to it; click a " &
            "brick to take it away with the bricks above it. Press 'Enter' when the tower is right."
        ' The bands leave no gap between whole grades. For example, 96 is yellow, 95 is orange, 85
        ' is light green, 31 is dark cyan and 30 is red.
        spieg_ri_vis2 = "Each square is the grade of a lesson: yellow above 95, orange from 86 to 95, light green " &
            "from 66 to 85, dark cyan from 31 to 65, red 30 or less. Hold the left button on a square to read " &
            "the lesson, the right button to see its number."
        spieg_scrivi = "Write the answer in the box with the keyboard. A wrong key is not written and counts as " &
            "an error. Press 'Enter' at the end."
        spieg_scrivi_etich_mezzo_t = "Complete the card by typing the missing words or numbers. A wrong key counts " &
            "as an error. Press 'Enter' at the end."
        spieg_scrivi_etich_t_3b = "Write in the yellow card the number that the blocks show: count the thousands, " &
            "the hundreds, the tens and the units. Press 'Enter' to check."
        spieg_scrivi_tab_mezzo_t_6 = "Complete each sentence by typing the missing word or number in its box. A wrong " &
            "key counts as an error. Press 'Enter' to go to the next box."
        spieg_scrivi_tab_t4_3 = "Fill in the table: type the number that goes in each empty box. A wrong key counts " &
            "as an error. Press 'Enter' to go to the next box."
        spieg_scrivi_tab_t5_3 = "Write the numbers in the table under the abacus: thousands, hundreds, tens and " &
            "units. A wrong key counts as an error."
        spieg_scrivi_tab_t_3 = "Type the answer in each box of the table, one after the other. A wrong key counts " &
            "as an error. Press 'Enter' to go to the next box."
        ' The sets are the ellipses that p_elliss and p_2elliss draw.
        spieg_spost_im_ins1_ok = "Drag each object with the mouse into the set where it belongs. Objects that do " &
            "not belong to the set stay outside. A wrong move counts as an error."
        ' The red set is the one given colore1 or colore2 = red in p_2elliss.
        spieg_spost_im_ins1_ok2 = "Drag into the red set as many objects as the missing number: that is the result " &
            "of the subtraction. Then press 'Enter'; a wrong number counts as an error."
        ' This text belongs to the worksheet screen, not to an exercise, so no error cost is
        ' mentioned.
        spieg_stampa = "Here are the worksheets of this lesson. Use 'previous' and 'next' to look through them, " &
            "and the print button to print the sheet that is shown."
    End Sub
End Module
