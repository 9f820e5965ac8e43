''' <summary>
''' Shows Splash.png from beside the executable, then closes itself after two seconds.
''' </summary>
Public Class splash

    Private WithEvents closetimer As New Timer With {.Interval = 2000}

    Private Sub splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        picture.Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(Application.StartupPath & "\Splash.png")))
        Me.Size = picture.Image.Size
        closetimer.Enabled = True
    End Sub

    Private Sub closetimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closetimer.Tick
        closetimer.Enabled = False
        Me.Close()
    End Sub
End Class
