''' <summary>
''' Holds the boxes that prep_tx.p_t places. A typed key is recorded and kept out of the box: the check writes what is right.
''' </summary>
Module carica_tt
    ''' <summary>
    ''' Fills slots 1 to 30 of tt with hidden controls on MainForm; slot 0 is never set. Each
    ''' control reports its own slot.
    ''' </summary>
    Public Sub carica_30textbox()
        For i = 1 To 30
            Dim c As New TextBox
            MainForm.Controls.Add(c)
            tt(i) = c
            AddHandler c.KeyPress, AddressOf t_KeyPress
            AddHandler c.MouseDown, AddressOf t_MouseDown
            c.Visible = False
        Next
    End Sub

    Private Sub t_KeyPress(sender As Object, e As KeyPressEventArgs)
        memorizza(True, , "t", Array.IndexOf(tt, sender), , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub t_MouseDown(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "t", Array.IndexOf(tt, sender), e.X, e.Y, , , , , , , "mousedown")
        ritorno()
    End Sub
End Module
