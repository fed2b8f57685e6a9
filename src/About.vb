''' <summary>
''' Help > About: the program's name and a button that closes the dialog.
''' </summary>
Public Class About

End Class
