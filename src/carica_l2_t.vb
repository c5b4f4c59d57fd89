''' <summary>
''' Holds the labels that prep_la.p_l2 places.
''' </summary>
Module carica_l2_t
    ''' <summary>
    ''' Fills slots 1 to 30 of l2_t with hidden controls on MainForm; slot 0 is never set. Each
    ''' control reports its own slot.
    ''' </summary>
    Public Sub carica_30label2()
        For i = 1 To 30
            Dim c As New Label
            MainForm.Controls.Add(c)
            l2_t(i) = c
            AddHandler c.MouseDown, AddressOf l2_MouseDown
            AddHandler c.MouseUp, AddressOf l2_MouseUp
            c.Visible = False
        Next
    End Sub

    Private Sub l2_MouseDown(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "l2", Array.IndexOf(l2_t, sender), e.X, e.Y, , , , , , , "mousedown")
        ritorno()
    End Sub

    Private Sub l2_MouseUp(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "l2", Array.IndexOf(l2_t, sender), e.X, e.Y, , , , , , , "mouseup")
        ritorno()
    End Sub
End Module
