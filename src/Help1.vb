''' <summary>
''' How to play at this table; the Help menu shows it.
''' </summary>
Public Class Help1

End Class
