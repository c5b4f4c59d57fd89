' Creates ten picture boxes, adds each one to MainForm's controls and stores it in the shared p1_t
' array at indexes 1 through 10. It then hides them all, so later code can show them through p1_t.
Imports System.Windows.Forms
Module carica_p1_t

    Public Sub carica_10picturebox1()
        Dim p1 As PictureBox
        p1 = New PictureBox
        MainForm.Controls.Add(p1)
        p1_t(1) = p1

        Dim p2 As PictureBox
        p2 = New PictureBox
        MainForm.Controls.Add(p2)
        p1_t(2) = p2

        Dim p3 As PictureBox
        p3 = New PictureBox
        MainForm.Controls.Add(p3)
        p1_t(3) = p3

        Dim p4 As PictureBox
        p4 = New PictureBox
        MainForm.Controls.Add(p4)
        p1_t(4) = p4

        Dim p5 As PictureBox
        p5 = New PictureBox
        MainForm.Controls.Add(p5)
        p1_t(5) = p5

        Dim p6 As PictureBox
        p6 = New PictureBox
        MainForm.Controls.Add(p6)
        p1_t(6) = p6

        Dim p7 As PictureBox
        p7 = New PictureBox
        MainForm.Controls.Add(p7)
        p1_t(7) = p7

        Dim p8 As PictureBox
        p8 = New PictureBox
        MainForm.Controls.Add(p8)
        p1_t(8) = p8

        Dim p9 As PictureBox
        p9 = New PictureBox
        MainForm.Controls.Add(p9)
        p1_t(9) = p9

        Dim p10 As PictureBox
        p10 = New PictureBox
        MainForm.Controls.Add(p10)
        p1_t(10) = p10

        ' This reuses the shared counter a, which ends at 11. p1_t must have slots up to 10. A
        ' repeat call adds ten more boxes and replaces the array entries, while the old boxes
        ' remain on the form.
        a = 1
        While a <= 10
            p1_t(a).visible = False
            a += 1
        End While

    End Sub


End Module
