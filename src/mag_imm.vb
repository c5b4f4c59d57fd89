''' <summary>
''' A store of pictures that the lessons read; never shown. The art is missing: each picture is
''' a blank placeholder.
''' </summary>
Public Class mag_imm
    Inherits System.Windows.Forms.Form

    Friend PictureBox3 As New PictureBox With {.Image = New Bitmap(100, 100)}
    Friend PictureBox4 As New PictureBox With {.Image = New Bitmap(100, 100)}
End Class
