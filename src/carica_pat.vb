' Creates ten panels, adds each one to MainForm's controls, stores them in the shared pat array at
' indexes 1 to 10 and leaves them all hidden.
Imports System.Windows.Forms
Module carica_pat

    Public Sub carica_10panel()
        Dim p1 As Panel
        p1 = New Panel
        MainForm.Controls.Add(p1)
        pat(1) = p1

        Dim p2 As Panel
        p2 = New Panel
        MainForm.Controls.Add(p2)
        pat(2) = p2

        Dim p3 As Panel
        p3 = New Panel
        MainForm.Controls.Add(p3)
        pat(3) = p3

        Dim p4 As Panel
        p4 = New Panel
        MainForm.Controls.Add(p4)
        pat(4) = p4

        Dim p5 As Panel
        p5 = New Panel
        MainForm.Controls.Add(p5)
        pat(5) = p5

        Dim p6 As Panel
        p6 = New Panel
        MainForm.Controls.Add(p6)
        pat(6) = p6

        Dim p7 As Panel
        p7 = New Panel
        MainForm.Controls.Add(p7)
        pat(7) = p7

        Dim p8 As Panel
        p8 = New Panel
        MainForm.Controls.Add(p8)
        pat(8) = p8

        Dim p9 As Panel
        p9 = New Panel
        MainForm.Controls.Add(p9)
        pat(9) = p9

        Dim p10 As Panel
        p10 = New Panel
        MainForm.Controls.Add(p10)
        pat(10) = p10

        ' Panels start out visible, so the loop hides each one after all ten are on the form. It
        ' shares the counter a with the other loading routines and leaves it at 11. pat must allow
        ' index 10.
        a = 1
        While a <= 10
            pat(a).visible = False
            a += 1
        End While


    End Sub

End Module
