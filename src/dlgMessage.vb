''' <summary>
''' Declares the dialog form dlgMessage, which adds no members or handlers here.
''' </summary>
Public Class dlgMessage

End Class
