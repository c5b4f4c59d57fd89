''' <summary>
''' Holds the printable worksheets of the lessons: sheets 1 to 70 at their own slot, the later ones
''' from slot 101. The art is missing: each sheet is a blank A4 placeholder (210 x 297).
''' </summary>
Module carica_sch_ar_picturebox
    Public Sub carica_sch_ar()
        For i = 1 To UBound(sch_ar_picturebox)
            If i <= 70 Or i > 100 Then
                Dim foglio As New Bitmap(420, 594)
                Graphics.FromImage(foglio).Clear(Color.White)
                sch_ar_picturebox(i) = New PictureBox With {.Image = foglio}
            End If
        Next
    End Sub
End Module
