''' <summary>
''' The window that paste shows while it copies; Form1.PasteCopied closes it when done.
''' </summary>
Public Class Form2

End Class
