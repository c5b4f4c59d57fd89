''' <summary>
''' Holds the labels that prep_la.p_l and p_l_trasp place.
''' </summary>
Module carica_lt
    ''' <summary>
    ''' Fills slots 1 to 70 of lt with hidden controls on MainForm; slot 0 is never set. Each
    ''' control reports its own slot.
    ''' </summary>
    Public Sub carica_70label()
        For i = 1 To 70
            Dim c As New Label
            MainForm.Controls.Add(c)
            lt(i) = c
            AddHandler c.MouseDown, AddressOf l_MouseDown
            AddHandler c.MouseUp, AddressOf l_MouseUp
            c.Visible = False
        Next
    End Sub

    Private Sub l_MouseDown(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "l", Array.IndexOf(lt, sender), e.X, e.Y, , , , , , , "mousedown")
        ritorno()
    End Sub

    Private Sub l_MouseUp(sender As Object, e As MouseEventArgs)
        memorizza(True, tasto_mouse(e), "l", Array.IndexOf(lt, sender), e.X, e.Y, , , , , , , "mouseup")
        ritorno()
    End Sub
End Module
