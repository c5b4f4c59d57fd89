''' <summary>
''' Holds the boxes that prep_tx.p_t1_10 places. Typed keys stay in the box, where the screen reads them.
''' </summary>
Module carica_t1_t
    ''' <summary>
    ''' Fills slots 1 to 10 of t1_t with hidden controls on MainForm; slot 0 is never set. Each
    ''' control reports its own slot.
    ''' </summary>
    Public Sub carica_10textbox1()
        For i = 1 To 10
            Dim c As New TextBox
            MainForm.Controls.Add(c)
            t1_t(i) = c
            AddHandler c.KeyPress, AddressOf t1_KeyPress
            c.Visible = False
        Next
    End Sub

    Private Sub t1_KeyPress(sender As Object, e As KeyPressEventArgs)
        memorizza(True, , "t1", Array.IndexOf(t1_t, sender), , , , , , , , , "keypress", , , , AscW(e.KeyChar))
        ritorno()
    End Sub
End Module
