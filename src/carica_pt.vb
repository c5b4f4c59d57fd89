''' <summary>
''' Holds the pictures that prep_imm places.
''' </summary>
Module carica_pt
    ''' <summary>
    ''' Fills slots 1 to 50 of pt with hidden controls on MainForm; slot 0 is never set. Each
    ''' control reports its own slot.
    ''' </summary>
    Public Sub carica_50picturebox()
        For i = 1 To 50
            Dim c As New PictureBox
            MainForm.Controls.Add(c)
            pt(i) = c
            AddHandler c.MouseDown, AddressOf pt_MouseDown
            AddHandler c.MouseUp, AddressOf pt_MouseUp
            c.Visible = False
        Next
    End Sub

    Private Sub pt_MouseDown(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "pt", Array.IndexOf(pt, sender), e.X, e.Y, , , , , , , "mousedown")
        ritorno()
    End Sub

    Private Sub pt_MouseUp(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "pt", Array.IndexOf(pt, sender), e.X, e.Y, , , , , , , "mouseup")
        ritorno()
    End Sub
End Module
