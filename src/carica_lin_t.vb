' Fills slots 1 to 10 of the shared lin_t array with new picture boxes, adds each to MainForm,
' then hides all ten; slot 0 is left untouched.
Imports System.IO.File
Module carica_lin_t
    Public Sub carica_10lin()
        lin_t(1) = New PictureBox
        MainForm.Controls.Add(lin_t(1))
        lin_t(2) = New PictureBox
        MainForm.Controls.Add(lin_t(2))
        lin_t(3) = New PictureBox
        MainForm.Controls.Add(lin_t(3))
        lin_t(4) = New PictureBox
        MainForm.Controls.Add(lin_t(4))
        lin_t(5) = New PictureBox
        MainForm.Controls.Add(lin_t(5))
        lin_t(6) = New PictureBox
        MainForm.Controls.Add(lin_t(6))
        lin_t(7) = New PictureBox
        MainForm.Controls.Add(lin_t(7))
        lin_t(8) = New PictureBox
        MainForm.Controls.Add(lin_t(8))
        lin_t(9) = New PictureBox
        MainForm.Controls.Add(lin_t(9))
        lin_t(10) = New PictureBox
        MainForm.Controls.Add(lin_t(10))
        ' The loop tests after each pass, so it hides indexes 1 through 10 and stops once the
        ' counter reaches 11.
        a = 1
        Do
            lin_t(a).visible = False
            a += 1
        Loop Until a > 10
    End Sub
End Module
