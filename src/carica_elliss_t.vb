''' <summary>
''' Creates ten PictureBox controls on MainForm, keeps them in slots 1 to 10 of elliss_t and hides
''' them, so later code can show and move them by index.
''' </summary>
Module carica_elliss_t

    Public Sub carica_10elliss()
        '**************************************************************carica 10 elliss_t********************************************************************
        elliss_t(1) = New PictureBox
        MainForm.Controls.Add(elliss_t(1))
        elliss_t(2) = New PictureBox
        MainForm.Controls.Add(elliss_t(2))
        elliss_t(3) = New PictureBox
        MainForm.Controls.Add(elliss_t(3))
        elliss_t(4) = New PictureBox
        MainForm.Controls.Add(elliss_t(4))
        elliss_t(5) = New PictureBox
        MainForm.Controls.Add(elliss_t(5))

        elliss_t(6) = New PictureBox
        MainForm.Controls.Add(elliss_t(6))
        elliss_t(7) = New PictureBox
        MainForm.Controls.Add(elliss_t(7))
        elliss_t(8) = New PictureBox
        MainForm.Controls.Add(elliss_t(8))
        elliss_t(9) = New PictureBox
        MainForm.Controls.Add(elliss_t(9))
        elliss_t(10) = New PictureBox
        MainForm.Controls.Add(elliss_t(10))


        ' Hiding runs only after every slot is filled, so each box starts invisible; index 0 of
        ' elliss_t is never set here.
        For a = 1 To 10
            elliss_t(a).visible = False
        Next
    End Sub
End Module
