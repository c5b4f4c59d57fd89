''' <summary>
''' Does the same work as carica_textbox2, but fills the separate t3_t array. It creates twenty text
''' boxes on the main form, stores them in slots 1 to 20 of t3_t, and hides each one.
''' </summary>
Module carica_t3_t
    Public Sub carica_textbox3()
        ' Slots are filled in creation order, 1 through 20. Adding to Controls places each box on
        ' the form, while the array keeps the slot each one can be reached by.
        Dim t As New TextBox
        My.Forms.MainForm.Controls.Add(t)
        t3_t(1) = t
        Dim t1 As New TextBox
        My.Forms.MainForm.Controls.Add(t1)
        t3_t(2) = t1
        Dim t2 As New TextBox
        My.Forms.MainForm.Controls.Add(t2)
        t3_t(3) = t2
        Dim t13 As New TextBox
        My.Forms.MainForm.Controls.Add(t13)
        t3_t(4) = t13
        Dim t18 As New TextBox
        My.Forms.MainForm.Controls.Add(t18)
        t3_t(5) = t18
        Dim t21 As New TextBox
        My.Forms.MainForm.Controls.Add(t21)
        t3_t(6) = t21
        Dim t22 As New TextBox
        My.Forms.MainForm.Controls.Add(t22)
        t3_t(7) = t22
        Dim t01 As New TextBox
        My.Forms.MainForm.Controls.Add(t01)
        t3_t(8) = t01
        Dim t02 As New TextBox
        My.Forms.MainForm.Controls.Add(t02)
        t3_t(9) = t02
        Dim t03 As New TextBox
        My.Forms.MainForm.Controls.Add(t03)
        t3_t(10) = t03
        Dim t32 As New TextBox
        My.Forms.MainForm.Controls.Add(t32)
        t3_t(11) = t32
        Dim t11 As New TextBox
        My.Forms.MainForm.Controls.Add(t11)
        t3_t(12) = t11
        Dim t12 As New TextBox
        My.Forms.MainForm.Controls.Add(t12)
        t3_t(13) = t12
        Dim t3 As New TextBox
        My.Forms.MainForm.Controls.Add(t3)
        t3_t(14) = t3
        Dim t4 As New TextBox
        My.Forms.MainForm.Controls.Add(t4)
        t3_t(15) = t4
        Dim t23 As New TextBox
        My.Forms.MainForm.Controls.Add(t23)
        t3_t(16) = t23
        Dim t010 As New TextBox
        My.Forms.MainForm.Controls.Add(t010)
        t3_t(17) = t010
        Dim t011 As New TextBox
        My.Forms.MainForm.Controls.Add(t011)
        t3_t(18) = t011
        Dim t05 As New TextBox
        My.Forms.MainForm.Controls.Add(t05)
        t3_t(19) = t05
        Dim t04 As New TextBox
        My.Forms.MainForm.Controls.Add(t04)
        t3_t(20) = t04
        ' This reuses the same a counter as carica_textbox2 and overwrites its value. Calling
        ' either method leaves a at 21.
        a = 1
        ' Every slot from 1 to 20 is assigned above before this loop runs. Running the loop first
        ' would find empty slots and fail on the Visible assignment.
        Do
            t3_t(a).visible = False

            a += 1
        Loop While a <= 20
    End Sub
End Module
