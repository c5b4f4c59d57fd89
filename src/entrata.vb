''' <summary>
''' Starts the program and routes every lesson's entry and return calls by the shared number
''' n_intervento. partenza sets n_intervento to -1, runs the control loaders, then calls comincia.
''' comincia calls inizializza, which computes the screen scaling ratios rs, rsh and rst, prepares
''' texts and fills the contenuto titles, and then calls the prep_int of the module matching
''' n_intervento. ritorno uses the same numbering to call the matching ritorno_int, after first
''' deciding whether the MainForm.inizio button must be blanked. A lesson is therefore reached only
''' if both Select Case blocks carry a case for its number.
''' </summary>
Module entrata
    ''' <summary>
    ''' Fills contenuto entries 1 to 60 with a topic and goal title. These indices cover the same
    ''' range as the positive case values in comincia and ritorno. Entry 0 and anything above 60 are
    ''' not touched here. Several titles are identical (6, 7 and 16, or 41 and 42, or 53 and 54), so
    ''' a title cannot be used to tell lessons apart; only the index does that.
    ''' </summary>
    Public Sub definisci_contenuto()
        contenuto(1) = "Whole Numbers - Represent numbers over 100 with arithmetic blocks."
        contenuto(2) = "Whole Numbers - Represent numbers over 100 with the abacus."
        contenuto(3) = "Whole Numbers - Number by 1, 10, progressively and regressively, exceeding 100."
        contenuto(4) = "Decompositions - Decompose whole numbers over 100."
        contenuto(5) = "Sets - Know how to classify objects based on an attribute."
        contenuto(6) = "Problems - Solve problems with an operation (addition or subtraction)."
        contenuto(7) = "Problems - Solve problems with an operation (addition or subtraction)."
        contenuto(8) = "Calculus - Times Table of 6 and 7 in Sequence"
        contenuto(9) = "Comparing Quantities - Compare and Order Lengths, Capacities, and Weights."
        contenuto(10) = "Measuring - Measure lengths using arbitrary units."
        contenuto(11) = "Addition - Represent Addition Graphing."
        contenuto(12) = "Properties of Operations - Understand the Commutative Property of Addition."
        contenuto(13) = "Properties of Operations - Understand the Associative Property of Addition."
        contenuto(14) = "Addition - Perform Addition with Exchange."
        contenuto(15) = "Tables - Know how to record data in tables."
        contenuto(16) = "Problems - Solve problems with an operation (addition or subtraction)."
        contenuto(17) = "Problems - Solve one-operation problems (addition or subtraction) with excessive data."
        contenuto(18) = "Boxes - Memorize the skipped 6 box."
        contenuto(19) = "Measurement - Perform length measurements using conventional units (m - dm - cm)."
        contenuto(20) = "Measurement - Know the submultiples of the meter (dm cm) and perform equivalences."
        contenuto(21) = "Whole numbers - Compare and order numbers up to 1000."
        contenuto(22) = "Decompositions - Compose and decompose natural numbers up to 1000, recognizing the place value of the digits."
        contenuto(23) = "Terminology - Know the terms of addition and subtraction; recognize the neutral element."
        contenuto(24) = "Whole numbers - Perform exchanges between units, tens, and hundreds."
        contenuto(25) = "Rhythms - Discover regularities and rhythms in a sequence of mag_imm_picturebox images or numbers."
        contenuto(26) = "Problems - Solve one-operation problems involving length measurements."
        contenuto(27) = "Problems - Solve two-operation problems with the help of the intermediate question."
        contenuto(28) = "Little Boxes - Memorize the skipped 7 box."
        contenuto(29) = "Borders and Regions - Concept of boundary and region."
        contenuto(30) = "Equivalences - Perform equivalences between meters, decimeters, and centimeters."
        contenuto(31) = "Subtraction - Represent subtraction graphically."
        contenuto(32) = "Subtractions - Express subtraction as a difference."
        contenuto(33) = "Subtractions - Know how to calculate the difference between numerical quantities."
        contenuto(34) = "Subtractions - Recognize that subtraction is not always possible with whole numbers."
        contenuto(35) = "Sets - Know how to classify based on two given attributes, representing the classification with Venn diagrams."
        contenuto(36) = "Problems - Solve problems with an operation related to calculating the difference."
        contenuto(37) = "Problems - Solve problems with an operation related to length measurements."
        contenuto(38) = "Boxes - Memorize the boxes of 8 and 9 in sequence."
        contenuto(39) = "Angles - Know how to represent angles and acquire the concept of size."
        contenuto(40) = "Measurement - Know multiples of the meter (dam hm) and perform equivalences."
        contenuto(41) = "Subtraction - Perform subtractions with exchange rates."
        contenuto(42) = "Subtraction - Perform subtractions with exchange rates."
        contenuto(43) = "Numbers - Represent numbers over 1000 with arithmetic blocks."
        contenuto(44) = "Numbers - Represent numbers over 1000 with the abacus."
        contenuto(45) = "Probability - Correctly use the expressions: it is certain, it is possible, it is impossible, and make predictions about the outcome of events."
        contenuto(46) = "Problems - Solve problems with an operation and a question related to the use of money."
        contenuto(47) = "Problems - Solve problems with two operations and an intermediate question related to the use of money."
        contenuto(48) = "Squares - Memorize the squares of the skipped 8."
        contenuto(49) = "Polygons - Recognize polygons among the various plane figures."
        contenuto(50) = "Length Measurements - Know the multiples and submultiples of the meter (km - mm)."
        contenuto(51) = "Numbers - Count by 1, 10, and 100 progressively and regressively, exceeding 1000."
        contenuto(52) = "Numbers - Break down whole numbers over 1,000."
        contenuto(53) = "Subtractions - Perform subtractions with double subtractions."
        contenuto(54) = "Subtractions - Perform subtractions with double subtractions."
        contenuto(55) = "The logical connectives 'and' and 'or'. - Correctly use the logical connectives 'and' and 'or'"
        contenuto(56) = "Problems - Solve problems with two operations and an intermediate question related to the use of money."
        contenuto(57) = "Problems - Solve problems with two operations and an intermediate question, related to measures of length."
        contenuto(58) = "Boxes - Memorize the boxes of the skipped 9."
        contenuto(59) = "Polygons - Recognize convex and concave polygons."
        contenuto(60) = "Measures of length - Know the multiples and submultiples of m."
    End Sub
    ''' <summary>
    ''' Prepares the current lesson: it recomputes the shared values first and then hands control to
    ''' one module's prep_int chosen by n_intervento.
    ''' </summary>
    Public Sub comincia()

        ' Must come first, because it sets the scaling ratios and the contenuto titles before any
        ' prep_int runs. It runs on every call to comincia, and since every assignment in it is
        ' fixed, a repeat gives the same ratios and titles as long as the screen size is
        ' unchanged.
        inizializza()

        ' Each case calls exactly one prep_int. For example, n_intervento = 18 calls
        ' SixTimesTableExercises.prep_int, and the -1 that partenza sets leads to
        ' ExerciseFlow6.prep_int. A value with no case, such as -4 or 61, matches nothing, so no
        ' module is prepared and the call returns silently. Any new lesson number needs a case
        ' here and a matching case in ritorno.
        Select Case n_intervento
            Case -7 : int_schede.prep_int()
            Case -6 : int_istr.prep_int()
            Case -5 : int_codice.prep_int()
            Case -3 : ExerciseController8.prep_int()
            Case -2 : int_ob.prep_int()
            Case -1 : ExerciseFlow6.prep_int()
            Case 0 : ExerciseController.prep_int()
            Case 1 : ExerciseFlow.prep_int()
            Case 2 : ExerciseRunner.prep_int()
            Case 3 : ExerciseModule.prep_int()
            Case 4 : ExerciseRunner2.prep_int()
            Case 5 : ExerciseModule2.prep_int()
            Case 6 : ExerciseFlow2.prep_int()
            Case 7 : ExerciseRunner3.prep_int()
            Case 8 : ExerciseModule3.prep_int()
            Case 9 : ExerciseRunner4.prep_int()
            Case 10 : ExerciseRunner5.prep_int()
            Case 11 : ExerciseController2.prep_int()
            Case 12 : ExerciseSequence.prep_int()
            Case 13 : ExerciseModule4.prep_int()
            Case 14 : ExerciseRunner6.prep_int()
            Case 15 : ExerciseRunner7.prep_int()
            Case 16 : ExerciseModule5.prep_int()
            Case 17 : ExerciseRunner8.prep_int()
            Case 18 : SixTimesTableExercises.prep_int()
            Case 19 : ExerciseScreens.prep_int()
            Case 20 : ExerciseRunner9.prep_int()
            Case 21 : ExerciseRunner10.prep_int()
            Case 22 : ExerciseModule6.prep_int()
            Case 23 : IntegerExercises.prep_int()
            Case 24 : Exercises.prep_int()
            Case 25 : ExerciseLogic.prep_int()
            Case 26 : ExerciseRunner11.prep_int()
            Case 27 : ExerciseController3.prep_int()
            Case 28 : ExerciseModule7.prep_int()
            Case 29 : BoundaryLesson.prep_int()
            Case 30 : MeasureExercises.prep_int()
            Case 31 : MathExerciseSet.prep_int()
            Case 32 : ExerciseFlow3.prep_int()
            Case 33 : ExerciseScreens2.prep_int()
            Case 34 : ExerciseModule8.prep_int()
            Case 35 : ExerciseRunner12.prep_int()
            Case 36 : ExerciseScreen.prep_int()
            Case 37 : ExerciseRunner13.prep_int()
            Case 38 : ExerciseRunner14.prep_int()
            Case 39 : AngleExercises.prep_int()
            Case 40 : ExerciseFlow4.prep_int()
            Case 41 : ExerciseModule9.prep_int()
            Case 42 : ExerciseRunner15.prep_int()
            Case 43 : ExerciseModule10.prep_int()
            Case 44 : int44.prep_int()
            Case 45 : ExerciseController4.prep_int()
            Case 46 : ExerciseController5.prep_int()
            Case 47 : ExerciseRunner16.prep_int()
            Case 48 : ExerciseFlow5.prep_int()
            Case 49 : ExerciseController6.prep_int()
            Case 50 : ExerciseRunner17.prep_int()
            Case 51 : ExerciseScreen2.prep_int()
            Case 52 : ExerciseController7.prep_int()
            Case 53 : AbacusExerciseRunner.prep_int()
            Case 54 : SubtractionLesson.prep_int()
            Case 55 : Exercises2.prep_int()
            Case 56 : ExerciseRunner18.prep_int()
            Case 57 : ExerciseModule11.prep_int()
            Case 58 : ExerciseRunner19.prep_int()
            Case 59 : AngleLesson.prep_int()
            Case 60 : ExerciseRunner20.prep_int()
        End Select

    End Sub
    ''' <summary>
    ''' Sets the module-wide screen scale and pi, runs text preparation, then refills contenuto. It
    ''' is reached only through comincia in this module.
    ''' </summary>
    Public Sub inizializza()

        ' inizio variabili relative alla grandezza dello schermo

        rs = GetSystemMetrics(0) / 800.0
        ' Index 1 is the primary screen height, measured against a 600-pixel base. A height of
        ' 1080 gives rsh = 1.8.
        rsh = GetSystemMetrics(1) / 600.0
        ' rst is the plain average of the two ratios. Continuing the example, (2.4 + 1.8) / 2 =
        ' 2.1. A 4:3 screen makes all three ratios equal, for instance 1024 by 768 gives 1.28
        ' each.
        rst = (rs + rsh) / 2
        ' Pi written out to 14 decimal places and kept in a shared variable.
        pigreco = 3.14159265358979


        ' Runs after all three ratios and pigreco are assigned and before the contenuto titles are
        ' filled.
        prep_testo.prep_testi()

        ' fine variabili relative alla grandezza dello schermo

        definisci_contenuto()

    End Sub

    ''' <summary>
    ''' Program start-up path: it fixes the starting lesson number, loads every control set and then
    ''' enters comincia.
    ''' </summary>
    Public Sub partenza()
        ' Set before comincia runs, so the first dispatch always goes to case -1,
        ' ExerciseFlow6.prep_int.
        n_intervento = -1


        ' The loaders run one after another and all finish before comincia. Any prep_int reached
        ' from partenza therefore runs after every one of these control sets has been loaded. The
        ' order among the loaders themselves is kept as written.
        carica_ct.carica_80button()
        carica_lt.carica_70label()
        carica_l1_t.carica_10label1()
        carica_l2_t.carica_30label2()
        carica_tt.carica_30textbox()
        carica_t1_t.carica_10textbox1()
        carica_t5_t.carica_textbox5()
        carica_pt.carica_50picturebox()
        carica_p1_t.carica_10picturebox1()
        carica_p2_t.carica_10picturebox2()
        carica_pat.carica_10panel()
        carica_mag_imm_picturebox.carica_mag_imm()
        carica_sch_ar_picturebox.carica_sch_ar()
        carica_t2_t.carica_textbox2()
        carica_op_t.carica_40_label_op()
        carica_lin_t.carica_10lin()
        carica_elliss_t.carica_10elliss()
        carica_st.carica_20s()
        carica_s1_t.carica_20s1()
        carica_t3_t.carica_textbox3()
        carica_t4_t.carica_textbox4()


        ' Also triggers inizializza, so the scaling ratios are computed after the controls are
        ' loaded rather than before.
        comincia()

    End Sub

    ''' <summary>
    ''' Returns control to the current lesson. It may first blank the inizio button and then calls
    ''' the ritorno_int of the module matching n_intervento, using the same numbering as comincia.
    ''' </summary>
    Public Sub ritorno()
        ' A lesson's item is built when "inizio" reaches its first step: while the child answers
        ' it the button is empty and shut, and p_inizio gives it back when the item is done.
        If n_intervento > 0 And sotto_es = 1 And memorizza(, , , , , , , , , , , True) = "inizio" Then
            MainForm.inizio.Text = ""
            MainForm.inizio.Enabled = False
        End If
        ' The blanking above is done before this dispatch, so the lesson's ritorno_int already
        ' sees inizio empty and disabled. For example, n_intervento = 44 calls int44.ritorno_int.
        ' A number with no case, such as -4 or 61, calls nothing, and any blanking already done
        ' stays in place.
        Select Case n_intervento
            Case -7 : int_schede.ritorno_int()
            Case -6 : int_istr.ritorno_int()
            Case -5 : int_codice.ritorno_int()
            Case -3 : ExerciseController8.ritorno_int()
            Case -2 : int_ob.ritorno_int()
            Case -1 : ExerciseFlow6.ritorno_int()
            Case 0 : ExerciseController.ritorno_int()
            Case 1 : ExerciseFlow.ritorno_int()
            Case 2 : ExerciseRunner.ritorno_int()
            Case 3 : ExerciseModule.ritorno_int()
            Case 4 : ExerciseRunner2.ritorno_int()
            Case 5 : ExerciseModule2.ritorno_int()
            Case 6 : ExerciseFlow2.ritorno_int()
            Case 7 : ExerciseRunner3.ritorno_int()
            Case 8 : ExerciseModule3.ritorno_int()
            Case 9 : ExerciseRunner4.ritorno_int()
            Case 10 : ExerciseRunner5.ritorno_int()
            Case 11 : ExerciseController2.ritorno_int()
            Case 12 : ExerciseSequence.ritorno_int()
            Case 13 : ExerciseModule4.ritorno_int()
            Case 14 : ExerciseRunner6.ritorno_int()
            Case 15 : ExerciseRunner7.ritorno_int()
            Case 16 : ExerciseModule5.ritorno_int()
            Case 17 : ExerciseRunner8.ritorno_int()
            Case 18 : SixTimesTableExercises.ritorno_int()
            Case 19 : ExerciseScreens.ritorno_int()
            Case 20 : ExerciseRunner9.ritorno_int()
            Case 21 : ExerciseRunner10.ritorno_int()
            Case 22 : ExerciseModule6.ritorno_int()
            Case 23 : IntegerExercises.ritorno_int()
            Case 24 : Exercises.ritorno_int()
            Case 25 : ExerciseLogic.ritorno_int()
            Case 26 : ExerciseRunner11.ritorno_int()
            Case 27 : ExerciseController3.ritorno_int()
            Case 28 : ExerciseModule7.ritorno_int()
            Case 29 : BoundaryLesson.ritorno_int()
            Case 30 : MeasureExercises.ritorno_int()
            Case 31 : MathExerciseSet.ritorno_int()
            Case 32 : ExerciseFlow3.ritorno_int()
            Case 33 : ExerciseScreens2.ritorno_int()
            Case 34 : ExerciseModule8.ritorno_int()
            Case 35 : ExerciseRunner12.ritorno_int()
            Case 36 : ExerciseScreen.ritorno_int()
            Case 37 : ExerciseRunner13.ritorno_int()
            Case 38 : ExerciseRunner14.ritorno_int()
            Case 39 : AngleExercises.ritorno_int()
            Case 40 : ExerciseFlow4.ritorno_int()
            Case 41 : ExerciseModule9.ritorno_int()
            Case 42 : ExerciseRunner15.ritorno_int()
            Case 43 : ExerciseModule10.ritorno_int()
            Case 44 : int44.ritorno_int()
            Case 45 : ExerciseController4.ritorno_int()
            Case 46 : ExerciseController5.ritorno_int()
            Case 47 : ExerciseRunner16.ritorno_int()
            Case 48 : ExerciseFlow5.ritorno_int()
            Case 49 : ExerciseController6.ritorno_int()
            Case 50 : ExerciseRunner17.ritorno_int()
            Case 51 : ExerciseScreen2.ritorno_int()
            Case 52 : ExerciseController7.ritorno_int()
            Case 53 : AbacusExerciseRunner.ritorno_int()
            Case 54 : SubtractionLesson.ritorno_int()
            Case 55 : Exercises2.ritorno_int()
            Case 56 : ExerciseRunner18.ritorno_int()
            Case 57 : ExerciseModule11.ritorno_int()
            Case 58 : ExerciseRunner19.ritorno_int()
            Case 59 : AngleLesson.ritorno_int()
            Case 60 : ExerciseRunner20.ritorno_int()
        End Select
    End Sub

End Module
