''' <summary>
''' Tip picture. The tip buttons set Text and PictureBox1.Image, then ShowDialog.
''' </summary>
Public Class HelpPic
End Class
