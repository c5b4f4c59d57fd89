''' <summary>
''' Holds the shapes of the s1 set.
''' </summary>
Module carica_s1_t
    ''' <summary>
    ''' Fills slots 1 to 20 of s1_t with hidden controls on MainForm; slot 0 is never set. Each
    ''' control reports its own slot.
    ''' </summary>
    Public Sub carica_20s1()
        For i = 1 To 20
            Dim c As New PictureBox
            MainForm.Controls.Add(c)
            s1_t(i) = c
            AddHandler c.MouseDown, AddressOf s1_MouseDown
            AddHandler c.MouseUp, AddressOf s1_MouseUp
            c.Visible = False
        Next
    End Sub

    Private Sub s1_MouseDown(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "s1", Array.IndexOf(s1_t, sender), e.X, e.Y, , , , , , , "mousedown")
        ritorno()
    End Sub

    Private Sub s1_MouseUp(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "s1", Array.IndexOf(s1_t, sender), e.X, e.Y, , , , , , , "mouseup")
        ritorno()
    End Sub
End Module
