''' <summary>
''' Never shown. Its picture boxes hold the images the other forms read: 1 to 4 for MainForm's
''' indicator (idle, write, read, both), 5 and 6 for TitleForm's splash.
''' </summary>
Public Class DataForm

End Class
