''' <summary>
''' Declares the PreviewWindow class, which defines no members, fields or behavior.
''' </summary>
Public Class PreviewWindow

End Class
