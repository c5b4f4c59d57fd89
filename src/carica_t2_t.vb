''' <summary>
''' Builds twenty text boxes on the main form at run time, stores each in slots 1 to 20 of the t2_t
''' array, then hides them all. Each box keeps the default location and size, so the boxes overlap
''' and stay invisible until something moves them and sets Visible to True.
''' </summary>
Module carica_t2_t
    Public Sub carica_textbox2()
        ' Each box joins the form's Controls collection before it is stored. Slot numbers follow
        ' creation order, not the local names, so t13 lands in slot 4 and t04 in slot 20.
        Dim t As New TextBox
        My.Forms.MainForm.Controls.Add(t)
        t2_t(1) = t
        Dim t1 As New TextBox
        My.Forms.MainForm.Controls.Add(t1)
        t2_t(2) = t1
        Dim t2 As New TextBox
        My.Forms.MainForm.Controls.Add(t2)
        t2_t(3) = t2
        Dim t13 As New TextBox
        My.Forms.MainForm.Controls.Add(t13)
        t2_t(4) = t13
        Dim t18 As New TextBox
        My.Forms.MainForm.Controls.Add(t18)
        t2_t(5) = t18
        Dim t21 As New TextBox
        My.Forms.MainForm.Controls.Add(t21)
        t2_t(6) = t21
        Dim t22 As New TextBox
        My.Forms.MainForm.Controls.Add(t22)
        t2_t(7) = t22
        Dim t01 As New TextBox
        My.Forms.MainForm.Controls.Add(t01)
        t2_t(8) = t01
        Dim t02 As New TextBox
        My.Forms.MainForm.Controls.Add(t02)
        t2_t(9) = t02
        Dim t03 As New TextBox
        My.Forms.MainForm.Controls.Add(t03)
        t2_t(10) = t03
        Dim t32 As New TextBox
        My.Forms.MainForm.Controls.Add(t32)
        t2_t(11) = t32
        Dim t11 As New TextBox
        My.Forms.MainForm.Controls.Add(t11)
        t2_t(12) = t11
        Dim t12 As New TextBox
        My.Forms.MainForm.Controls.Add(t12)
        t2_t(13) = t12
        Dim t3 As New TextBox
        My.Forms.MainForm.Controls.Add(t3)
        t2_t(14) = t3
        Dim t4 As New TextBox
        My.Forms.MainForm.Controls.Add(t4)
        t2_t(15) = t4
        Dim t23 As New TextBox
        My.Forms.MainForm.Controls.Add(t23)
        t2_t(16) = t23
        Dim t010 As New TextBox
        My.Forms.MainForm.Controls.Add(t010)
        t2_t(17) = t010
        Dim t011 As New TextBox
        My.Forms.MainForm.Controls.Add(t011)
        t2_t(18) = t011
        Dim t05 As New TextBox
        My.Forms.MainForm.Controls.Add(t05)
        t2_t(19) = t05
        Dim t04 As New TextBox
        My.Forms.MainForm.Controls.Add(t04)
        t2_t(20) = t04
        ' a is not declared in this method, so this loop overwrites whatever it held and leaves it
        ' at 21.
        a = 1
        ' This loop checks its condition at the end, so the body runs once for each of a = 1 to
        ' 20. Every one of those slots must already hold a box, which the block above ensures.
        Do
            t2_t(a).visible = False
            a += 1
        Loop While a <= 20
    End Sub

End Module
