Option Strict On
Option Explicit On

''' <summary>
''' The frame-load prompt: the same floating value prompt as Form1, shown for the uniform frame
''' loads.
''' </summary>
Public Class Form2
    Inherits Form1
End Class
