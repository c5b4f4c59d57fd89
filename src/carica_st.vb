''' <summary>
''' Holds the shapes of the s set.
''' </summary>
Module carica_st
    ''' <summary>
    ''' Fills slots 1 to 20 of st with hidden controls on MainForm; slot 0 is never set. Each
    ''' control reports its own slot.
    ''' </summary>
    Public Sub carica_20s()
        For i = 1 To 20
            Dim c As New PictureBox
            MainForm.Controls.Add(c)
            st(i) = c
            AddHandler c.MouseDown, AddressOf s_MouseDown
            AddHandler c.MouseUp, AddressOf s_MouseUp
            c.Visible = False
        Next
    End Sub

    Private Sub s_MouseDown(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "s", Array.IndexOf(st, sender), e.X, e.Y, , , , , , , "mousedown")
        ritorno()
    End Sub

    Private Sub s_MouseUp(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "s", Array.IndexOf(st, sender), e.X, e.Y, , , , , , , "mouseup")
        ritorno()
    End Sub
End Module
