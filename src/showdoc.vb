''' <summary>
''' Shows the report named in gdoc inside the program: pdftoppm renders each page to a picture, and
''' the pictures are drawn one below the other in a scrolling area.
''' </summary>
Public Class showdoc

    Dim shown As New List(Of Image)

    Private Sub showdoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "showdoc" & Process.GetCurrentProcess().Id)
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Directory.CreateDirectory(folder)
        Dim render As Process = Process.Start(New ProcessStartInfo("pdftoppm", "-png -r 96 """ & gdoc.Replace("\", "/") & """ """ & folder & "/page""") With {.UseShellExecute = False})
        render.WaitForExit()
        Dim files() As String = IO.Directory.GetFiles(folder, "*.png")
        Array.Sort(files)
        For Each f As String In files
            Dim page As Image = Image.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(f)))
            shown.Add(page)
            pages.AutoScrollMinSize = New Size(page.Width, pages.AutoScrollMinSize.Height + page.Height + 8)
        Next
        IO.Directory.Delete(folder, True)
    End Sub

    Private Sub pages_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pages.Paint
        Dim top As Integer = pages.AutoScrollPosition.Y
        For Each page As Image In shown
            e.Graphics.DrawImage(page, pages.AutoScrollPosition.X, top, page.Width, page.Height)
            top += page.Height + 8
        Next
    End Sub

    Private Sub closebut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closebut.Click
        outerwin.hidepdf()
    End Sub

    ''' <summary>
    ''' closeforms calls this; the viewer has nothing to save, so it always closes.
    ''' </summary>
    Public Function autoclose() As Boolean
        outerwin.hidepdf()
        Return True
    End Function

    ''' <summary>
    ''' setlang calls this on every open form. The viewer's only text is its Close button, which has
    ''' no translation, so there is nothing to load.
    ''' </summary>
    Public Sub poplang()
    End Sub
End Class
