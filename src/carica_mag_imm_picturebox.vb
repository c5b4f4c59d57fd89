''' <summary>
''' Holds the store of pictures that the lessons show. The art is missing: every picture is a blank
''' placeholder of its own, so a lesson may draw on one without changing the others.
''' </summary>
Module carica_mag_imm_picturebox
    ''' <summary>
    ''' Fills slots 1 to 600 of mag_imm_picturebox; the pictures are not placed on any form.
    ''' </summary>
    Public Sub carica_mag_imm()
        For i = 1 To UBound(mag_imm_picturebox)
            mag_imm_picturebox(i) = New PictureBox With {.Image = New Bitmap(100, 100)}
        Next
    End Sub
End Module
