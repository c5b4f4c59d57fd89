''' <summary>
''' Creates ten Label controls on MainForm, keeps them in slots 1 to 10 of l1_t and hides them,
''' giving later code a fixed set of labels reached by index.
''' </summary>
Module carica_l1_t

    Public Sub carica_10label1()
        '**************************************************************carica 10 l1_t********************************************************************
        Dim l1 As New Label
        ' Each call adds new labels to the form; a second call would leave the first ten on
        ' MainForm and overwrite their l1_t references.
        MainForm.Controls.Add(l1)
        l1_t(1) = l1

        Dim l2 As New Label
        MainForm.Controls.Add(l2)
        l1_t(2) = l2
        Dim l3 As New Label
        MainForm.Controls.Add(l3)
        l1_t(3) = l3
        Dim l4 As New Label
        MainForm.Controls.Add(l4)
        l1_t(4) = l4
        Dim l5 As New Label
        MainForm.Controls.Add(l5)
        l1_t(5) = l5

        Dim l6 As New Label
        MainForm.Controls.Add(l6)
        l1_t(6) = l6
        Dim l7 As New Label
        MainForm.Controls.Add(l7)
        l1_t(7) = l7
        Dim l8 As New Label
        MainForm.Controls.Add(l8)
        l1_t(8) = l8
        Dim l9 As New Label
        MainForm.Controls.Add(l9)
        l1_t(9) = l9
        Dim l10 As New Label
        MainForm.Controls.Add(l10)
        l1_t(10) = l10

        For a = 1 To 10
            l1_t(a).visible = False
        Next
    End Sub
End Module
