' Stand-in for Marshal.FinalReleaseComObject. There is no COM here: the Excel object that CreateObject
' makes is a class of the program, which the framework's member refuses ("Value must be a Com
' object"). Declared under the framework's own namespace, so the program's lines bind to it unchanged.
Namespace Global.System.Runtime.InteropServices

    Public NotInheritable Class Marshal

        ''' <summary>Releases nothing; returns the count of references left, 0.</summary>
        Public Shared Function FinalReleaseComObject(ByVal o As Object) As Integer
            Return 0
        End Function
    End Class
End Namespace
