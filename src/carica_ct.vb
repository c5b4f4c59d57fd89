''' <summary>
''' Holds the buttons that prep_cb.p_c places; the menu reads "c", the index, the mouse button, "mousedown" and "mouseup".
''' </summary>
Module carica_ct
    ''' <summary>
    ''' Fills slots 1 to 80 of ct with hidden controls on MainForm; slot 0 is never set. Each
    ''' control reports its own slot.
    ''' </summary>
    Public Sub carica_80button()
        For i = 1 To 80
            Dim c As New Button
            MainForm.Controls.Add(c)
            ct(i) = c
            AddHandler c.MouseDown, AddressOf c_MouseDown
            AddHandler c.MouseUp, AddressOf c_MouseUp
            AddHandler c.KeyPress, AddressOf c_KeyPress
            c.Visible = False
        Next
    End Sub

    Private Sub c_MouseDown(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "c", Array.IndexOf(ct, sender), e.X, e.Y, , , , , , , "mousedown")
        ritorno()
    End Sub

    Private Sub c_MouseUp(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "c", Array.IndexOf(ct, sender), e.X, e.Y, , , , , , , "mouseup")
        ritorno()
    End Sub

    Private Sub c_KeyPress(sender As Object, e As KeyPressEventArgs)
        memorizza(True, , "c", Array.IndexOf(ct, sender), , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        e.KeyChar = Chr(0)
        ritorno()
    End Sub
End Module
