''' <summary>
''' Runs a series of addition and length-conversion word problems, one private routine per exercise,
''' with ritorno choosing the routine from esercx. prep_int fills eserc with each exercise's step
''' count and sets ult_eserc, then resets esercx, ne, sotto_es, sotto_sotto_es and numi to their
''' starting values before calling prep_intervento. Each exercise routine branches on ne and then on
''' sotto_es. On sub-step 1 it builds that step's screen only when memorizza returns "inizio", then
''' calls an att_ routine. Higher sub-steps call only that att_ routine again. None of the routines
''' here changes esercx, ne or sotto_es after prep_int sets them.
''' </summary>
Module ExerciseRunner11
	''' <summary>
	''' Four-step problem whose sum is 24 + 18. Step 1 shows the text and an empty card. Step 2 asks
	''' for the operation. Step 3 runs the column addition on a grid. Step 4 hides the grid and
	''' writes the finished operation. The four ne cases match eserc(1) = 4 in prep_int.
	''' </summary>
	Private Sub esercizio01()
		Select Case ne
			Case 1
				Select Case sotto_es
					Case 1
						' The step's screen is built only when memorizza returns "inizio". Any
						' other result makes sub-step 1 do nothing at all, not even the att_ call.
						' Every step in this module uses this same gate, with True as the twelfth
						' argument and Nothing elsewhere.
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons8("Solve this one‑step problem. Press 'Continue' to begin.", 80, 18, 12, 3, True, "", 3)
								' Loads the problem text by its pair of keys. Each exercise passes
								' its own pair, here probl_23 and f.i.n.e.26.
								p_rtb(120, 560, 0, 80, Color.Yellow, "probl_23", "f.i.n.e.26")
								p_im2({40}, {540}, {160}, {0.8}, {0})
								' Creates a white card with empty text (the "" value) and then its
								' 'Operation' label. Step 2 asks the user to write on this white
								' card.
								p_t2_7({200}, {40}, {1}, {560}, {Color.White}, {""}, 18)
								p_l2_7({20}, {100}, {1, 1}, {540}, {"Operation"}, 10, {Color.LightCyan})
								' The call after setup is the same one that sub-steps above 1
								' make, so the step waits the same way whether or not the screen
								' was just built.
								att_niente()
 
						End Select
 
					' Sub-steps above 1 repeat only the att_ call and skip the setup, so the
					' controls built at sub-step 1 are not created a second time.
					Case Is > 1
						att_niente()
 
				End Select
 
			Case 2
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("Write the operation on the white card without the result, and then press 'Enter'.")
								' Accepts four strings: both orders of the addends, each with or
								' without a trailing equals sign. For example "18+24=" passes. The
								' list holds only forms without spaces.
								att_scrivi_etich_mult_t2_2({"24+18", "24+18=", "18+24", "18+24="}, 1)
 
						End Select
 
					Case Is > 1
						' Must pass the same list as the sub-step 1 call, or the accepted answers
						' would change once the sub-step goes above 1.
						att_scrivi_etich_mult_t2_2({"24+18", "24+18=", "18+24", "18+24="}, 1)
 
				End Select
 
			Case 3
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons3("Perform the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
								' Places 24 over 18 on the grid. The two position arrays give each
								' symbol's column and row: "2", "4" and "+" go to columns 2, 3 and
								' 4 of row 2, and "1", "8" and "=" go to columns 2, 3 and 4 of row
								' 3.
								p_operaz(400, 400, 30, 30, 5, 5, {"2", "4", "+", "1", "8", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 1)
								' Shifts pt(1) left by 150 times rs. Step 4 adds the same amount
								' back, so the two amounts must stay equal or pt(1) ends up
								' displaced.
								pt(1).Left -= 150 * rs
								' The expected digits are listed units first. "2" goes at column 3
								' and "4" at column 2, both in row 4, so the row reads 42. Here
								' 4+8=12 gives the units 2 with 1 carried, and 2+1+1=4 gives the
								' tens. The trailing 5, 5 repeat the size values given to
								' p_operaz.
								att_operaz({"2", "4"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
						End Select
 
					Case Is > 1
						att_operaz({"2", "4"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
				End Select
 
			Case 4
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("The problem is finished, you may proceed.")
								' The loop bounds are fixed, so op_t needs indexes up to 30 and
								' lin_t needs indexes up to 10, whatever the grid actually used.
								For a = 1 To 30
									op_t(a).visible = False
								Next
								For a = 1 To 10
									lin_t(a).visible = False
								Next
								MainForm.curs.Visible = False
								' Writes the whole operation with its result into t2_t(1).
								t2_t(1).Text = "24 + 18 = 42"
								' Undoes the step 3 shift of pt(1), so its position is back where
								' it was before the grid step.
								pt(1).Left += 150 * rs
								att_niente()
 
						End Select
 
					Case Is > 1
						att_niente()
				End Select
		End Select
	End Sub
 
	''' <summary>
	''' Same four-step flow as esercizio01 for 12 + 18. Only the problem keys, the accepted strings,
	''' the grid digits, the expected digits and the final text differ.
	''' </summary>
	Private Sub esercizio02()
		Select Case ne
 
			Case 1
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons8("Solve this one‑step problem. Press 'Continue' to begin.", 80, 18, 12, 3, True, "", 3)
								p_rtb(120, 560, 0, 80, Color.Yellow, "probl_24", "f.i.n.e.27")
								p_im2({40}, {540}, {160}, {0.8}, {0})
								p_t2_7({200}, {40}, {1}, {560}, {Color.White}, {""}, 18)
								p_l2_7({20}, {100}, {1, 1}, {540}, {"Operation"}, 10, {Color.LightCyan})
								att_niente()
 
						End Select
 
					Case Is > 1
						att_niente()
				End Select
 
			Case 2
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("Write the operation on the white card without the result, and then press 'Enter'.")
								' Both addend orders, each with or without the trailing equals
								' sign.
								att_scrivi_etich_mult_t2_2({"12+18", "12+18=", "18+12", "18+12="}, 1)
 
						End Select
 
					Case Is > 1
						att_scrivi_etich_mult_t2_2({"12+18", "12+18=", "18+12", "18+12="}, 1)
				End Select
 
			Case 3
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons3("Perform the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
								' 12 over 18, with the same column and row layout as esercizio01.
								p_operaz(400, 400, 30, 30, 5, 5, {"1", "2", "+", "1", "8", "="}, {2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3}, {2}, {4}, {3}, 18, 1)
								pt(1).Left -= 150 * rs
								' Units first: 2+8=10 puts "0" at column 3 and carries 1, then
								' 1+1+1=3 puts "3" at column 2, so row 4 reads 30.
								att_operaz({"0", "3"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
						End Select
 
					Case Is > 1
						att_operaz({"0", "3"}, {3, 2}, {4, 4}, {0}, New Object() {"Write the result"}, {0}, 5, 5, 1)
				End Select
 
			Case 4
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("The problem is finished, you may proceed.")
								For a = 1 To 30
									op_t(a).visible = False
								Next
								For a = 1 To 10
									lin_t(a).visible = False
								Next
								MainForm.curs.Visible = False
								t2_t(1).Text = "12 + 18 = 30"
								' Restores the 150 times rs shift made in step 3.
								pt(1).Left += 150 * rs
								att_niente()
 
						End Select
 
					Case Is > 1
						att_niente()
				End Select
 
		End Select
	End Sub
 
	''' <summary>
	''' Three-addend version of the same four-step flow, with grid order 24, 18, 12 and sum 54.
	''' </summary>
	Private Sub esercizio03()
		Select Case ne
 
			Case 1
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons8("Solve this one‑step problem. Press 'Continue' to begin.", 80, 18, 12, 3, True, "", 3)
								p_rtb(120, 560, 0, 80, Color.Yellow, "probl_25", "f.i.n.e.28")
								p_im2({40}, {540}, {160}, {0.8}, {0})
								p_t2_7({200}, {40}, {1}, {560}, {Color.White}, {""}, 18)
								p_l2_7({20}, {100}, {1, 1}, {540}, {"Operation"}, 10, {Color.LightCyan})
								att_niente()
 
						End Select
 
					Case Is > 1
						att_niente()
				End Select
 
			Case 2
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("Write the operation on the white card without the result, and then press 'Enter'.")
								' Lists all six orders of the three addends, each with and without
								' a trailing equals sign, for twelve accepted strings.
								att_scrivi_etich_mult_t2_2({"24+18+12", "24+18+12=", "24+12+18", "24+12+18=", "18+24+12", "18+24+12=", "18+12+24", "18+12+24=", "12+24+18", "12+24+18=", "12+18+24", "12+18+24="}, 1)
 
						End Select
 
					Case Is > 1
						att_scrivi_etich_mult_t2_2({"24+18+12", "24+18+12=", "24+12+18", "24+12+18=", "18+24+12", "18+24+12=", "18+12+24", "18+12+24=", "12+24+18", "12+24+18=", "12+18+24", "12+18+24="}, 1)
				End Select
 
			Case 3
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons3("Perform the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
								' The third addend "1", "2" with "=" takes row 4, so the result
								' moves to row 5. Compared with the two-addend calls, the sixth
								' size value grows from 5 to 6 and the {4} array becomes {5}.
								p_operaz(400, 400, 30, 30, 5, 6, {"2", "4", "+", "1", "8", "+", "1", "2", "="}, {2, 3, 4, 2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3, 4, 4, 4}, {2}, {5}, {3}, 18, 1)
								pt(1).Left -= 150 * rs
								' 4+8+2=14 puts "4" at column 3 with 1 carried, and 2+1+1+1=5 puts
								' "5" at column 2, so row 5 reads 54.
								att_operaz({"4", "5"}, {3, 2}, {5, 5}, {0}, New Object() {"Write the result"}, {0}, 5, 6, 1)
						End Select
 
					Case Is > 1
						att_operaz({"4", "5"}, {3, 2}, {5, 5}, {0}, New Object() {"Write the result"}, {0}, 5, 6, 1)
				End Select
 
			Case 4
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("The problem is finished, you may proceed.")
								For a = 1 To 30
									op_t(a).visible = False
								Next
								For a = 1 To 10
									lin_t(a).visible = False
								Next
								' The cursor is hidden together with the grid pieces, so nothing
								' from step 3 stays on screen.
								MainForm.curs.Visible = False
								t2_t(1).Text = "24 + 12 + 18 = 54"
								pt(1).Left += 150 * rs
								att_niente()
 
						End Select
 
					Case Is > 1
						att_niente()
				End Select
 
		End Select
	End Sub
 
	''' <summary>
	''' Same as esercizio03 except for the problem keys and the grid order, which here is 12 over 18
	''' over 24.
	''' </summary>
	Private Sub esercizio04()
		Select Case ne
 
			Case 1
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons8("Solve this one‑step problem. Press 'Continue' to begin.", 80, 18, 12, 3, True, "", 3)
								p_rtb(120, 560, 0, 80, Color.Yellow, "probl_26", "f.i.n.e.28.b")
								p_im2({40}, {540}, {160}, {0.8}, {0})
								p_t2_7({200}, {40}, {1}, {560}, {Color.White}, {""}, 18)
								p_l2_7({20}, {100}, {1, 1}, {540}, {"Operation"}, 10, {Color.LightCyan})
								att_niente()
 
						End Select
 
					Case Is > 1
						att_niente()
				End Select
 
			Case 2
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("Write the operation on the white card without the result, and then press 'Enter'.")
								' The same twelve strings as esercizio03, because the three
								' addends are the same numbers.
								att_scrivi_etich_mult_t2_2({"24+18+12", "24+18+12=", "24+12+18", "24+12+18=", "18+24+12", "18+24+12=", "18+12+24", "18+12+24=", "12+24+18", "12+24+18=", "12+18+24", "12+18+24="}, 1)
 
						End Select
 
					Case Is > 1
						att_scrivi_etich_mult_t2_2({"24+18+12", "24+18+12=", "24+12+18", "24+12+18=", "18+24+12", "18+24+12=", "18+12+24", "18+12+24=", "12+24+18", "12+24+18=", "12+18+24", "12+18+24="}, 1)
				End Select
 
			Case 3
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons3("Perform the operation on the grid (read the explanations beside it).", spieg_operaz, 1)
								' The units column sums 2+8+4=14 and the tens column sums
								' 1+1+2+1=5, so the expected "4" and "5" match esercizio03.
								p_operaz(400, 400, 30, 30, 5, 6, {"1", "2", "+", "1", "8", "+", "2", "4", "="}, {2, 3, 4, 2, 3, 4, 2, 3, 4}, {2, 2, 2, 3, 3, 3, 4, 4, 4}, {2}, {5}, {3}, 18, 1)
								pt(1).Left -= 150 * rs
								att_operaz({"4", "5"}, {3, 2}, {5, 5}, {0}, New Object() {"Write the result"}, {0}, 5, 6, 1)
						End Select
 
					Case Is > 1
						att_operaz({"4", "5"}, {3, 2}, {5, 5}, {0}, New Object() {"Write the result"}, {0}, 5, 6, 1)
				End Select
 
			Case 4
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("The problem is finished, you may proceed.")
								For a = 1 To 30
									op_t(a).visible = False
								Next
								For a = 1 To 10
									lin_t(a).visible = False
								Next
								MainForm.curs.Visible = False
								t2_t(1).Text = "12 + 18 + 24 = 54"
								pt(1).Left += 150 * rs
								att_niente()
 
						End Select
 
					Case Is > 1
						att_niente()
				End Select
 
		End Select
	End Sub
 
	''' <summary>
	''' A single-step choice problem. The one ne case matches eserc(5) = 1 in prep_int.
	''' </summary>
	Private Sub esercizio05()
		Select Case ne
 
			Case 1
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons8("Choose the equivalence that solves this problem, and then choose the correct answer to the problem.", 80, 16, 12, 3, True, "", 3)
								p_rtb(120, 560, 0, 80, Color.Yellow, "probl_28", "f.i.n.e.30")
								' The four option strings are numbered from 1 in the order given.
								' calc_posx and calc_posy get 4 as the item count, and the font
								' size is scaled by rsh.
								p_c({60}, {400}, {"2dm = 20cm", "2dm = 200cm", "The pencil case is 200 cm long", "The pencil case is 20 cm long"}, calc_posx(50, 70, 4, 1), calc_posy(300, 60, 4, 1), {Color.DarkGray}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
								' Correct choices by that numbering: 1 is "2dm = 20cm" and 4 is
								' "The pencil case is 20 cm long".
								att_risposte_c({1, 4}, False)
 
						End Select
 
					Case Is > 1
						' Must repeat the same correct set as the sub-step 1 call.
						att_risposte_c({1, 4}, False)
				End Select
 
		End Select
	End Sub
 
	Private Sub esercizio06()
		Select Case ne
			Case 1
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons8("Choose the equivalence that solves this problem, and then choose the correct answer to the problem.", 80, 16, 12, 3, True, "", 3)
								p_rtb(120, 560, 0, 80, Color.Yellow, "probl_29", "f.i.n.e.31")
								p_c({60}, {400}, {"2m = 20cm", "2m = 200cm", "The teacher’s desk is 200 cm long", "The teacher’s desk is 20 cm long"}, calc_posx(50, 70, 4, 1), calc_posy(300, 60, 4, 1), {Color.DarkGray}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
								' Here 2 is "2m = 200cm" and 3 is "The teacher’s desk is 200 cm
								' long". This is the conversion factor of 100 applied to 2 m.
								att_risposte_c({2, 3}, False)
						End Select
 
					Case Is > 1
						att_risposte_c({2, 3}, False)
				End Select
		End Select
	End Sub
 
	''' <summary>
	''' Four-step conversion problem. Step 1 shows the text and an answer sentence with a gap. Step
	''' 2 accepts the equivalence 4 m = 40 dm. Step 3 asks for the number typed into the sentence.
	''' Step 4 ends the problem.
	''' </summary>
	Private Sub esercizio07()
		Select Case ne
 
			Case 1
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons8("Solve this problem by writing the operation (equivalence) and completing the answer. To begin, press the 'Continue' button or the 'Enter' key.", 80, 14, 12, 1, True, "", 3)
								p_rtb(120, 560, 0, 80, Color.Yellow, "probl_30", "f.i.n.e.32")
								' The card is 450 wide instead of the 560 used in the addition
								' problems, leaving room for the answer sentence placed below it.
								p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
								' The dotted gap in this yellow sentence is what step 3 completes.
								' The second label, 'Answer', goes with it.
								p_t_7({30}, {558}, {1}, {560}, {"Luca’s room is ...... dm long."}, 18, {Color.Yellow})
								p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
								att_niente()
 
						End Select
 
					Case Is > 1
						att_niente()
				End Select
 
			Case 2
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("Write the equivalence on the card and then press 'Enter'.")
								' Only the compact form and the fully spaced form are listed. For
								' example "4 m=40 dm" is not among them.
								att_scrivi_etich_mult_t2_2({"4m=40dm", "4 m = 40 dm"}, 1)
						End Select
 
					Case Is > 1
						att_scrivi_etich_mult_t2_2({"4m=40dm", "4 m = 40 dm"}, 1)
				End Select
 
			Case 3
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
								' Expects "40" followed by the fixed text "dm long.", with tt(1),
								' 7 and False as the other arguments.
								att_scrivi_etich_mezzo_t("40", tt(1), "dm long.", 7, False)
						End Select
 
					Case Is > 1
						' Must pass the same expected value and suffix as the sub-step 1 call.
						att_scrivi_etich_mezzo_t("40", tt(1), "dm long.", 7, False)
				End Select
 
			Case 4
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("The problem is finished, you may proceed.")
								' Unlike esercizi 01 to 04, step 4 only shows the message, because
								' no grid was built and pt(1) was never shifted.
								att_niente()
						End Select
 
					Case Is > 1
						att_niente()
				End Select
		End Select
	End Sub
 
	''' <summary>
	''' Same flow as esercizio07 with 2 m = 200 cm and an answer about height.
	''' </summary>
	Private Sub esercizio08()
		Select Case ne
 
			Case 1
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons8("Solve this problem by writing the operation (equivalence) and completing the answer. To begin, press the 'Continue' button or the 'Enter' key.", 80, 14, 12, 1, True, "", 3)
								p_rtb(120, 560, 0, 80, Color.Yellow, "probl_31", "f.i.n.e.33")
								p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
								p_t_7({30}, {558}, {1}, {560}, {"Luca’s door is ...... cm high."}, 18, {Color.Yellow})
								p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
								att_niente()
 
						End Select
 
					Case Is > 1
						att_niente()
				End Select
 
			Case 2
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("Write the equivalence on the card and then press 'Enter'.")
								' Accepts 2 m = 200 cm in compact or fully spaced form only.
								att_scrivi_etich_mult_t2_2({"2m=200cm", "2 m = 200 cm"}, 1)
						End Select
 
					Case Is > 1
						att_scrivi_etich_mult_t2_2({"2m=200cm", "2 m = 200 cm"}, 1)
				End Select
 
			Case 3
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
								' Expects "200" before the fixed text "cm high.".
								att_scrivi_etich_mezzo_t("200", tt(1), "cm high.", 7, False)
						End Select
 
					Case Is > 1
						att_scrivi_etich_mezzo_t("200", tt(1), "cm high.", 7, False)
				End Select
 
			Case 4
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("The problem is finished, you may proceed.")
								att_niente()
						End Select
 
					Case Is > 1
						att_niente()
				End Select
		End Select
	End Sub
 
	''' <summary>
	''' Same flow as esercizio07 with 8 dm = 80 cm.
	''' </summary>
	Private Sub esercizio09()
		Select Case ne
 
			Case 1
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons8("Solve this problem by writing the operation (equivalence) and completing the answer. To begin, press the 'Continue' button or the 'Enter' key.", 80, 14, 12, 1, True, "", 3)
								p_rtb(120, 560, 0, 80, Color.Yellow, "probl_32", "f.i.n.e.34")
								p_t2_7({200}, {40}, {1}, {450}, {Color.White}, {""}, 18)
								p_t_7({30}, {558}, {1}, {560}, {"Mara’s desk is ...... cm long."}, 18, {Color.Yellow})
								p_l2_7({20}, {100}, {1, 1}, {430, 540}, {"Operation", "Answer"}, 10, {Color.LightCyan})
								att_niente()
 
						End Select
 
					Case Is > 1
						att_niente()
				End Select
 
			Case 2
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("Write the equivalence on the card and then press 'Enter'.")
								' Accepts 8 dm = 80 cm in compact or fully spaced form only.
								att_scrivi_etich_mult_t2_2({"8dm=80cm", "8 dm = 80 cm"}, 1)
						End Select
 
					Case Is > 1
						att_scrivi_etich_mult_t2_2({"8dm=80cm", "8 dm = 80 cm"}, 1)
				End Select
 
			Case 3
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons3("Complete the card with the answer.", "Complete the answer by typing the appropriate characters. Every typing error is recorded. At the end, press 'Enter'.", 1)
								' Expects "80" before the fixed text "cm long.".
								att_scrivi_etich_mezzo_t("80", tt(1), "cm long.", 7, False)
						End Select
 
					Case Is > 1
						att_scrivi_etich_mezzo_t("80", tt(1), "cm long.", 7, False)
				End Select
 
			Case 4
				Select Case sotto_es
					Case 1
						Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
							Case "inizio"
								p_cons1("The problem is finished, you may proceed.")
								att_niente()
						End Select
 
					Case Is > 1
						att_niente()
				End Select
 
		End Select
	End Sub
 
	''' <summary>
	''' esercizio10 to esercizio12 have empty bodies. prep_int gives them eserc values of 0 and sets
	''' ult_eserc to 9, and ritorno reaches them only when esercx is 10 to 12.
	''' </summary>
	Private Sub esercizio10()
	End Sub
 
	Private Sub esercizio11()
	End Sub
 
	Private Sub esercizio12()
	End Sub
 
	''' <summary>
	''' When MainForm.rit is hidden, only p_schermo runs. When it is shown, n_intervento is reset to
	''' 0, scarica_tutto runs, and ritorno runs last, dispatching whatever exercise, step and
	''' sub-step the shared counters hold at that moment.
	''' </summary>
	Public Sub inizio()
 
		Select Case MainForm.rit.Visible
			Case False : p_schermo()
			Case True
				n_intervento = 0
				scarica_tutto()
				ritorno()
		End Select
 
	End Sub
 
	Public Sub prep_int()
		' Each eserc(i) equals the number of ne cases that esercizio i handles: 4 for exercises 1
		' to 4 and 7 to 9, 1 for exercises 5 and 6, and 0 for the empty 10 to 12.
		eserc(1) = 4
		eserc(2) = 4
		eserc(3) = 4
		eserc(4) = 4
		eserc(5) = 1
		eserc(6) = 1
		eserc(7) = 4
		eserc(8) = 4
		eserc(9) = 4
		eserc(10) = 0
		eserc(11) = 0
		eserc(12) = 0
		' 9 is the last exercise with a body, and ritorno counts remaining exercises against it.
		ult_eserc = 9
		' The counters are reset before prep_intervento is called, so that call sees exercise 1,
		' step 1, sub-step 1.
		esercx = 1
		ne = 1
		sotto_es = 1
		sotto_sotto_es = 1
		numi = 0
		prep_intervento()
 
	End Sub
 
	''' <summary>
	''' Public entry point to the private ritorno, which has no other caller in this module besides
	''' inizio.
	''' </summary>
	Public Sub ritorno_int()
		ritorno()
	End Sub
 
	Private Sub ritorno()
		' Shows how many exercises come after the current one. With ult_eserc = 9 and esercx = 3
		' the label reads 6, and on exercise 9 it reads 0. The integer difference is converted to
		' text on assignment.
		MainForm.conta_es.text = ult_eserc - esercx
 
        ' An esercx outside 1 to 12 matches no case, so nothing is dispatched. Values 10 to 12
        ' reach empty routines and also change nothing on screen.
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
            Case 8 : esercizio08()
            Case 9 : esercizio09()
            Case 10 : esercizio10()
            Case 11 : esercizio11()
            Case 12 : esercizio12()
        End Select
	End Sub
 
End Module
