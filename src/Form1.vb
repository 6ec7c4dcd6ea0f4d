''' <summary>
''' Holds the current document or, after a conversion, the finished EPUB (Label1), and a fallback
''' folder for the open dialog (Label2). Form2 reaches it through its default instance.
''' </summary>
Public Class Form1

End Class
