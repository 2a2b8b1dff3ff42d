''' <summary>
''' Form that Form1's rename button opens to take a new name for the one checked favorite.
''' </summary>
Public Class Rename

End Class
