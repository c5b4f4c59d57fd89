''' <summary>
''' Holds the boxes that prep_tx.p_t5_10 places. A typed key is recorded and kept out of the box.
''' </summary>
Module carica_t5_t
    ''' <summary>
    ''' Fills slots 1 to 10 of t5_t with hidden controls on MainForm; slot 0 is never set. Each
    ''' control reports its own slot.
    ''' </summary>
    Public Sub carica_textbox5()
        For i = 1 To 10
            Dim c As New TextBox
            MainForm.Controls.Add(c)
            t5_t(i) = c
            AddHandler c.KeyPress, AddressOf t5_KeyPress
            AddHandler c.MouseDown, AddressOf t5_MouseDown
            c.Visible = False
        Next
    End Sub

    Private Sub t5_KeyPress(sender As Object, e As KeyPressEventArgs)
        memorizza(True, , "t5", Array.IndexOf(t5_t, sender), , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub

    Private Sub t5_MouseDown(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "t5", Array.IndexOf(t5_t, sender), e.X, e.Y, , , , , , , "mousedown")
        ritorno()
    End Sub
End Module
