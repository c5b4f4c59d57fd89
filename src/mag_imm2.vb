''' <summary>
''' A store of pictures that the lessons read; never shown. The art is missing: each picture is
''' a blank placeholder.
''' </summary>
Public Class mag_imm2
    Inherits System.Windows.Forms.Form

    Friend PictureBox77 As New PictureBox With {.Image = New Bitmap(100, 100)}
    Friend PictureBox78 As New PictureBox With {.Image = New Bitmap(100, 100)}
    Friend PictureBox95 As New PictureBox With {.Image = New Bitmap(100, 100)}
    Friend PictureBox96 As New PictureBox With {.Image = New Bitmap(100, 100)}
End Class
