' Stand-in for PDFCreatorPilot3Lib, a PDF-writing COM library that can't be had here. It has the
' members that printbits calls and hands the writing on to PDFsharp. Pages are A4 with the origin
' at the top left and y growing down the page; Arial and Arial Unicode MS are drawn in Debian's
' Liberation Sans, which has Arial's metrics.
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace PDFCreatorPilot3Lib

    Public Enum TxFontCharset
        Tx_DEFAULT_CHARSET = 1
    End Enum
    Public Enum TxHorJust
        Tx_Left
        Tx_Center
        Tx_Right
    End Enum
    Public Enum TxVertJust
        Tx_TOP
        Tx_CENTER
        Tx_BOTTOM
    End Enum
    Public Enum TxImageCompressionType
        Tx_JPEGCompression
    End Enum

    Public Interface PDFDocument3
        Sub StartEngine(ByVal name As String, ByVal key As String)
        Property DocumentInfo_CreationDate As Date
        Property DocumentInfo_Title As String
        Property FileName As String
        Property AutoLaunch As Boolean
        ReadOnly Property PageCount As Integer
        Sub BeginDoc()
        Sub EndDoc()
        Sub NewPage()
        Sub SetCurrentPage(ByVal index As Integer)
        Function AddImageFromFilename(ByVal filename As String, ByVal compression As TxImageCompressionType) As Integer
        Function GetImageWidth(ByVal image As Integer) As Integer
        Function GetImageHeight(ByVal image As Integer) As Integer
        Sub PDFPAGE_ShowImage(ByVal image As Integer, ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal height As Double, ByVal angle As Double)
        Sub PDFPAGE_SetLineWidth(ByVal width As Double)
        Sub PDFPAGE_MoveTo(ByVal x As Double, ByVal y As Double)
        Sub PDFPAGE_LineTo(ByVal x As Double, ByVal y As Double)
        Sub PDFPAGE_Rectangle(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double)
        Sub PDFPAGE_Stroke()
        Sub PDFPAGE_Fill()
        Sub PDFPAGE_SetGrayFill(ByVal gray As Double)
        Sub PDFPAGE_SetRGBColorFill(ByVal r As Double, ByVal g As Double, ByVal b As Double)
        Sub PDFPAGE_SetRGBColor(ByVal r As Double, ByVal g As Double, ByVal b As Double)
        Sub PDFPAGE_SetActiveFont(ByVal name As String, ByVal bold As Boolean, ByVal italic As Boolean, ByVal underline As Boolean, ByVal strikeout As Boolean, ByVal size As Double, ByVal charset As TxFontCharset)
        Sub PDFPAGE_UnicodeTextBox(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal text As String, ByVal horjust As TxHorJust, ByVal vertjust As TxVertJust)
        Sub PDFPAGE_UnicodeTextOut(ByVal x As Double, ByVal y As Double, ByVal angle As Double, ByVal text As String)
        Sub PDFPAGE_UnicodeTextOutBox(ByVal x As Double, ByVal y As Double, ByVal spacing As Double, ByVal width As Double, ByVal height As Double, ByVal text As String)
    End Interface

    Public Class PDFDocument3Class
        Implements PDFDocument3

        Private doc As PdfDocument
        Private gfx As XGraphics
        Private images As New List(Of XImage)
        Private path As New XGraphicsPath
        Private pen As New XPen(XColors.Black, 1)
        Private brush As New XSolidBrush(XColors.Black)
        Private font As XFont
        Private current As XPoint

        Public Property DocumentInfo_CreationDate As Date Implements PDFDocument3.DocumentInfo_CreationDate
        Public Property DocumentInfo_Title As String Implements PDFDocument3.DocumentInfo_Title
        Public Property FileName As String Implements PDFDocument3.FileName
        ''' <summary>
        ''' AutoLaunch is stored but never read, so EndDoc never opens the saved file, unlike the
        ''' library, which opens it when the property is True.
        ''' </summary>
        Public Property AutoLaunch As Boolean Implements PDFDocument3.AutoLaunch

        Public ReadOnly Property PageCount As Integer Implements PDFDocument3.PageCount
            Get
                Return doc.PageCount
            End Get
        End Property

        Public Sub StartEngine(ByVal name As String, ByVal key As String) Implements PDFDocument3.StartEngine
            If IsNothing(GlobalFontSettings.FontResolver) Then GlobalFontSettings.FontResolver = New debianfonts
        End Sub

        Public Sub BeginDoc() Implements PDFDocument3.BeginDoc
            doc = New PdfDocument
            doc.Info.Title = DocumentInfo_Title
            doc.Info.CreationDate = DocumentInfo_CreationDate
            NewPage()
        End Sub

        Public Sub EndDoc() Implements PDFDocument3.EndDoc
            gfx.Dispose()
            doc.Save(FileName)
        End Sub

        Public Sub NewPage() Implements PDFDocument3.NewPage
            ' Adds a page but does not draw on it. Drawing stays on the page last chosen with
            ' SetCurrentPage, or page 1, whereas in the library the new page becomes the one drawn
            ' on.
            doc.AddPage().Size = PdfSharp.PageSize.A4
        End Sub

        ''' <summary>Pages count from 1, so SetCurrentPage(PageCount) selects the last one.</summary>
        Public Sub SetCurrentPage(ByVal index As Integer) Implements PDFDocument3.SetCurrentPage
            If Not IsNothing(gfx) Then gfx.Dispose()
            gfx = XGraphics.FromPdfPage(doc.Pages(index - 1))
        End Sub

        Public Function AddImageFromFilename(ByVal filename As String, ByVal compression As TxImageCompressionType) As Integer Implements PDFDocument3.AddImageFromFilename
            ' The compression argument is ignored, so PDFsharp embeds the picture in its own way
            ' rather than recompressing it as JPEG.
            images.Add(XImage.FromStream(New MemoryStream(File.ReadAllBytes(filename))))
            Return images.Count - 1
        End Function

        Public Function GetImageWidth(ByVal image As Integer) As Integer Implements PDFDocument3.GetImageWidth
            Return images(image).PixelWidth
        End Function

        Public Function GetImageHeight(ByVal image As Integer) As Integer Implements PDFDocument3.GetImageHeight
            Return images(image).PixelHeight
        End Function

        Private Function page() As XGraphics
            If IsNothing(gfx) Then SetCurrentPage(1)
            Return gfx
        End Function

        Public Sub PDFPAGE_ShowImage(ByVal image As Integer, ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal height As Double, ByVal angle As Double) Implements PDFDocument3.PDFPAGE_ShowImage
            ' The angle argument is ignored, so the image is never rotated as the library would
            ' rotate it.
            page().DrawImage(images(image), x, y, width, height)
        End Sub

        Public Sub PDFPAGE_SetLineWidth(ByVal width As Double) Implements PDFDocument3.PDFPAGE_SetLineWidth
            pen = New XPen(pen.Color, width)
        End Sub

        Public Sub PDFPAGE_MoveTo(ByVal x As Double, ByVal y As Double) Implements PDFDocument3.PDFPAGE_MoveTo
            path.StartFigure()
            current = New XPoint(x, y)
        End Sub

        Public Sub PDFPAGE_LineTo(ByVal x As Double, ByVal y As Double) Implements PDFDocument3.PDFPAGE_LineTo
            path.AddLine(current.X, current.Y, x, y)
            current = New XPoint(x, y)
        End Sub

        Public Sub PDFPAGE_Rectangle(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) Implements PDFDocument3.PDFPAGE_Rectangle
            path.AddRectangle(Math.Min(x1, x2), Math.Min(y1, y2), Math.Abs(x2 - x1), Math.Abs(y2 - y1))
        End Sub

        Public Sub PDFPAGE_Stroke() Implements PDFDocument3.PDFPAGE_Stroke
            page().DrawPath(pen, path)
            path = New XGraphicsPath
        End Sub

        Public Sub PDFPAGE_Fill() Implements PDFDocument3.PDFPAGE_Fill
            page().DrawPath(brush, path)
            path = New XGraphicsPath
        End Sub

        Public Sub PDFPAGE_SetGrayFill(ByVal gray As Double) Implements PDFDocument3.PDFPAGE_SetGrayFill
            PDFPAGE_SetRGBColorFill(gray, gray, gray)
        End Sub

        Public Sub PDFPAGE_SetRGBColorFill(ByVal r As Double, ByVal g As Double, ByVal b As Double) Implements PDFDocument3.PDFPAGE_SetRGBColorFill
            brush = New XSolidBrush(XColor.FromArgb(CInt(r * 255), CInt(g * 255), CInt(b * 255)))
        End Sub

        Public Sub PDFPAGE_SetRGBColor(ByVal r As Double, ByVal g As Double, ByVal b As Double) Implements PDFDocument3.PDFPAGE_SetRGBColor
            pen = New XPen(XColor.FromArgb(CInt(r * 255), CInt(g * 255), CInt(b * 255)), pen.Width)
        End Sub

        Public Sub PDFPAGE_SetActiveFont(ByVal name As String, ByVal bold As Boolean, ByVal italic As Boolean, ByVal underline As Boolean, ByVal strikeout As Boolean, ByVal size As Double, ByVal charset As TxFontCharset) Implements PDFDocument3.PDFPAGE_SetActiveFont
            Dim style As XFontStyleEx = XFontStyleEx.Regular
            If bold Then style = style Or XFontStyleEx.Bold
            If italic Then style = style Or XFontStyleEx.Italic
            If underline Then style = style Or XFontStyleEx.Underline
            If strikeout Then style = style Or XFontStyleEx.Strikeout
            font = New XFont(name, size, style)
        End Sub

        Public Sub PDFPAGE_UnicodeTextBox(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal text As String, ByVal horjust As TxHorJust, ByVal vertjust As TxVertJust) Implements PDFDocument3.PDFPAGE_UnicodeTextBox
            Dim format As New XStringFormat
            format.Alignment = {XStringAlignment.Near, XStringAlignment.Center, XStringAlignment.Far}(horjust)
            format.LineAlignment = {XLineAlignment.Near, XLineAlignment.Center, XLineAlignment.Far}(vertjust)
            page().DrawString("" & text, font, brush, New XRect(x1, y1, x2 - x1, y2 - y1), format)
        End Sub

        ''' <summary>Writes one line from (x, y), turned anticlockwise by angle degrees.</summary>
        Public Sub PDFPAGE_UnicodeTextOut(ByVal x As Double, ByVal y As Double, ByVal angle As Double, ByVal text As String) Implements PDFDocument3.PDFPAGE_UnicodeTextOut
            Dim state As XGraphicsState = page().Save()
            gfx.RotateAtTransform(-angle, New XPoint(x, y))
            gfx.DrawString("" & text, font, brush, x, y, XStringFormats.TopLeft)
            gfx.Restore(state)
        End Sub

        ''' <summary>Wraps text into the box of the given width and height whose top left is (x, y).</summary>
        Public Sub PDFPAGE_UnicodeTextOutBox(ByVal x As Double, ByVal y As Double, ByVal spacing As Double, ByVal width As Double, ByVal height As Double, ByVal text As String) Implements PDFDocument3.PDFPAGE_UnicodeTextOutBox
            Dim formatter As New XTextFormatter(page())
            ' The spacing argument is ignored, so XTextFormatter uses the font's own line spacing
            ' rather than the spacing the caller asked for.
            formatter.DrawString("" & text, font, brush, New XRect(x, y, width, height), XStringFormats.TopLeft)
        End Sub
    End Class

    ''' <summary>Serves Debian's Liberation Sans for every face the report asks for.</summary>
    Friend Class debianfonts
        Implements IFontResolver

        Public Function ResolveTypeface(ByVal familyName As String, ByVal bold As Boolean, ByVal italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            ' familyName is ignored, so every family the program names, not only Arial, is drawn
            ' in Liberation Sans. A face file missing from the Liberation folder makes GetFont
            ' throw.
            Return New FontResolverInfo("LiberationSans-" & IIf(bold, "Bold", "") & IIf(italic, "Italic", "") & IIf(bold Or italic, "", "Regular"))
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
            Return File.ReadAllBytes("/usr/share/fonts/truetype/liberation/" & faceName & ".ttf")
        End Function
    End Class
End Namespace
