' Stand-in for the report engine (DataDynamics.ActiveReports.Document), part 2: the pages of a run
' report as lists of drawing items (text, lines, fills; positions in inches), drawn with
' System.Drawing for the viewer and the printer (System.Drawing.Printing) and written as PDF with
' PDFsharp, the text as real text in IPA Gothic served by a font resolver.
Imports System.Drawing.Printing
Imports System.Linq
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace DataDynamics.ActiveReports.Document

    Public Enum PageItemKind
        Text = 0
        Line = 1
        Fill = 2
    End Enum

    ''' <summary>One drawing on a page; X, Y, W, H in inches from the paper's top left corner.</summary>
    Public Class PageItem
        Public Kind As PageItemKind
        Public X, Y, W, H As Single
        Public Text As String = ""
        Public FontSize As Single = 8
        Public Bold As Boolean
        Public Underline As Boolean
        Public Align As StringAlignment
        Public Color As Color = Color.Black
    End Class

    Public Class Page
        Public ReadOnly Items As New List(Of PageItem)
    End Class

    ''' <summary>The pages of a run report.</summary>
    Public Class Document
        Public ReadOnly Pages As New List(Of Page)
        Public PaperWidth As Single = 11.69F
        Public PaperHeight As Single = 8.27F
        Public FontName As String = "IPAGothic"

        ''' <summary>Draws page intPage (0-based) with sngScale world units per inch from the graphics' origin.</summary>
        Public Sub DrawPage(ByVal g As Graphics, ByVal intPage As Integer, ByVal sngScale As Single)
            g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
            Using sf As New StringFormat(StringFormatFlags.NoWrap)
                sf.LineAlignment = StringAlignment.Center
                For Each item As PageItem In Pages(intPage).Items
                    Dim rect As New RectangleF(item.X * sngScale, item.Y * sngScale, item.W * sngScale, item.H * sngScale)
                    Select Case item.Kind
                        Case PageItemKind.Fill
                            Using br As New SolidBrush(item.Color)
                                g.FillRectangle(br, rect)
                            End Using
                        Case PageItemKind.Line
                            Using pen As New Pen(item.Color, Math.Max(sngScale / 100, 1))
                                g.DrawLine(pen, rect.Left, rect.Top, rect.Right, rect.Bottom)
                            End Using
                        Case Else
                            Dim style As FontStyle = If(item.Bold, FontStyle.Bold, FontStyle.Regular) Or If(item.Underline, FontStyle.Underline, FontStyle.Regular)
                            Using fnt As New Font(FontName, item.FontSize * sngScale / 72, style, GraphicsUnit.World),
                                  br As New SolidBrush(item.Color)
                                sf.Alignment = item.Align
                                g.DrawString(item.Text, fnt, br, rect, sf)
                            End Using
                    End Select
                Next
            End Using
        End Sub

        ''' <summary>Prints every page, landscape when the paper is wider than high, on the named printer ("" = default).</summary>
        Public Sub Print(ByVal strPrinterName As String)
            Dim intPage As Integer = 0
            Using pd As New PrintDocument
                If strPrinterName <> "" Then
                    ' Mono fails with a NullReferenceException on an unknown name, so it is checked first.
                    If Not PrinterSettings.InstalledPrinters.Cast(Of String)().Contains(strPrinterName) Then Throw New ArgumentException("printer not found: " & strPrinterName)
                    pd.PrinterSettings.PrinterName = strPrinterName
                End If
                pd.DocumentName = "Report"
                pd.DefaultPageSettings.Landscape = PaperWidth > PaperHeight
                For Each ps As PaperSize In pd.PrinterSettings.PaperSizes
                    If ps.Kind = PaperKind.A4 Then pd.DefaultPageSettings.PaperSize = ps : Exit For
                Next
                AddHandler pd.PrintPage,
                    Sub(sender As Object, e As PrintPageEventArgs)
                        e.Graphics.PageUnit = GraphicsUnit.Point
                        DrawPage(e.Graphics, intPage, 72)
                        intPage += 1
                        e.HasMorePages = intPage < Pages.Count
                    End Sub
                pd.Print()
            End Using
        End Sub

        ''' <summary>Writes every page into a PDF file; the text stays text (IPA Gothic, embedded).</summary>
        Public Sub ExportPdf(ByVal strFile As String)
            IpaFontResolver.subRegister()
            Dim opt As New XPdfFontOptions(PdfFontEncoding.Unicode)
            Using pdf As New PdfDocument
                For Each pg As Page In Pages
                    Dim pdfPage As PdfPage = pdf.AddPage()
                    pdfPage.Width = XUnit.FromInch(PaperWidth)
                    pdfPage.Height = XUnit.FromInch(PaperHeight)
                    Using gfx As XGraphics = XGraphics.FromPdfPage(pdfPage)
                        For Each item As PageItem In pg.Items
                            Dim rect As New XRect(item.X * 72, item.Y * 72, item.W * 72, item.H * 72)
                            Dim col As XColor = XColor.FromArgb(item.Color.ToArgb)
                            Select Case item.Kind
                                Case PageItemKind.Fill
                                    gfx.DrawRectangle(New XSolidBrush(col), rect)
                                Case PageItemKind.Line
                                    gfx.DrawLine(New XPen(col, 0.72), rect.Left, rect.Top, rect.Right, rect.Bottom)
                                Case Else
                                    If item.Text = "" Then Continue For
                                    Dim style As XFontStyleEx = If(item.Bold, XFontStyleEx.Bold, XFontStyleEx.Regular) Or If(item.Underline, XFontStyleEx.Underline, XFontStyleEx.Regular)
                                    Dim fnt As New XFont(FontName, item.FontSize, style, opt)
                                    Dim fmt As New XStringFormat With {.LineAlignment = XLineAlignment.Center}
                                    fmt.Alignment = If(item.Align = StringAlignment.Far, XStringAlignment.Far, If(item.Align = StringAlignment.Center, XStringAlignment.Center, XStringAlignment.Near))
                                    Dim state As XGraphicsState = gfx.Save()
                                    gfx.IntersectClip(rect)
                                    gfx.DrawString(item.Text, fnt, New XSolidBrush(col), rect, fmt)
                                    gfx.Restore(state)
                            End Select
                        Next
                    End Using
                Next
                pdf.Save(strFile)
            End Using
        End Sub
    End Class

    ''' <summary>Serves IPA Gothic (ipag.ttf) for every family PDFsharp asks for; bold is simulated.</summary>
    Friend Class IpaFontResolver
        Implements IFontResolver

        Private Const cstrFontFile As String = "/usr/share/fonts/opentype/ipafont-gothic/ipag.ttf"
        Private Shared mbytFont As Byte()

        Friend Shared Sub subRegister()
            If Not TypeOf GlobalFontSettings.FontResolver Is IpaFontResolver Then GlobalFontSettings.FontResolver = New IpaFontResolver
        End Sub

        Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Return New FontResolverInfo("IPAGothic", isBold, isItalic)
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
            If mbytFont Is Nothing Then mbytFont = System.IO.File.ReadAllBytes(cstrFontFile)
            Return mbytFont
        End Function
    End Class

End Namespace
