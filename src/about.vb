''' <summary>
''' Help > About: the program's name and its version, gverno.
''' </summary>
Public Class about

    Private Sub about_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        version.Text = "Version " & gverno
    End Sub

    Private Sub okbut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles okbut.Click
        Me.Close()
    End Sub
End Class
