''' <summary>
''' Shared state of the program: the screen being shown, the exercise counters, the screen factors
''' and the control arrays that the carica_* modules fill (1-based, slot 0 unused).
''' </summary>
Module variabili_public
    ' Screen chosen in entrata.comincia: 1 to 60 a lesson, 0 the lesson screen, below 0 the others.
    Public n_intervento As Object
    ' Lesson picked on the menu, opened by the lesson screen.
    Public salva_int As Object

    ' Items of each exercise type 1 to 12, the current type, the last type and the current item.
    Public eserc(14) As Object
    Public esercx As Object
    Public ult_eserc As Object
    Public ne As Object
    Public sotto_es As Object
    Public sotto_sotto_es As Object
    Public numi As Object
    Public num As Object
    Public iniz(12) As Object
    Public fin(12) As Object
    ' Loop counter that many modules share.
    Public a As Object

    ' Screen factors against 800 x 600, set by entrata.inizializza.
    Public rs As Object
    Public rsh As Object
    Public rst As Object
    Public pigreco As Object

    Public contenuto(60) As Object
    Public Cont1 As Object = 0
    Public codice_si As Boolean
    Public n_identificativo_vero As Object
    Public modo_reg As Object

    ' Grades: pagella2 holds one line of voti.txt per lesson.
    Public pagella(10, 60) As Object
    Public pagella2(59) As String
    Public nomial(9) As Object

    ' Points the child clicked on the drawing sheet, and how many.
    Public CLICCX(20) As Object
    Public CLICCY(20) As Object
    Public N_PUNTI As Object = 0

    ' Control arrays.
    Public ct(80) As Object
    Public lt(70) As Object
    Public l1_t(10) As Object
    Public l2_t(30) As Object
    Public tt(30) As Object
    Public t1_t(10) As Object
    Public t2_t(20) As Object
    Public t3_t(20) As Object
    Public t4_t(40) As Object
    Public t5_t(10) As Object
    Public pt(50) As Object
    Public p1_t(10) As Object
    Public p2_t(10) As Object
    Public pat(10) As Object
    Public op_t(40) As Object
    Public lin_t(10) As Object
    Public elliss_t(10) As Object
    Public st(20) As Object
    Public s1_t(20) As Object
    Public mag_imm_picturebox(600) As Object
    Public sch_ar_picturebox(140) As Object
End Module
