''' <summary>
''' Never shown: printbits.gettextheight measures the comments in Label1's font.
''' </summary>
Public Class textsize
End Class
