' Stand-in for the report engine's viewer control: shows one page of a Document at a time, fitted
' to the control's width (scroll for the rest), with 前頁/次頁 buttons and the page number.

Namespace DataDynamics.ActiveReports

    ''' <summary>
    ''' This stub's bar has only previous and next page buttons and a page count, and it always fits
    ''' the page to the control's width. The library's viewer also has a toolbar with printing, zoom
    ''' and other tools.
    ''' </summary>
    Public Class Viewer
        Inherits UserControl

        Private mdoc As Document.Document
        Private mintPage As Integer
        Private ReadOnly mpnlBar As New Panel With {.Dock = DockStyle.Top, .Height = 32}
        Private ReadOnly mbtnPrev As New Button With {.Text = "前頁", .Left = 4, .Top = 3, .Width = 80, .Height = 26}
        Private ReadOnly mbtnNext As New Button With {.Text = "次頁", .Left = 88, .Top = 3, .Width = 80, .Height = 26}
        Private ReadOnly mlblPage As New System.Windows.Forms.Label With {.Left = 180, .Top = 8, .Width = 200, .Height = 20}
        Private ReadOnly mpnlScroll As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.DimGray}
        Private ReadOnly mpnlPage As New PagePanel With {.Left = 10, .Top = 10, .BackColor = Color.White, .Visible = False}

        ''' <summary>A double-buffered panel that paints the current page.</summary>
        Private Class PagePanel
            Inherits Panel
            Public Sub New()
                Me.DoubleBuffered = True
            End Sub
        End Class

        Public Sub New()
            mpnlBar.Controls.AddRange(New Control() {mbtnPrev, mbtnNext, mlblPage})
            mpnlScroll.Controls.Add(mpnlPage)
            Me.Controls.Add(mpnlScroll)
            Me.Controls.Add(mpnlBar)
            AddHandler mbtnPrev.Click, Sub() subPage_Show(mintPage - 1)
            AddHandler mbtnNext.Click, Sub() subPage_Show(mintPage + 1)
            AddHandler mpnlPage.Paint, AddressOf pnlPage_Paint
            AddHandler mpnlScroll.Resize, Sub() subPage_Show(mintPage)
        End Sub

        ''' <summary>The pages to show; setting it shows the first page.</summary>
        Public Property Document As Document.Document
            Get
                Return mdoc
            End Get
            Set(ByVal value As Document.Document)
                mdoc = value
                subPage_Show(0)
            End Set
        End Property

        Private Function FncScale() As Single
            If mdoc Is Nothing Then Return 1
            Return Math.Max(mpnlScroll.ClientSize.Width - 20 - SystemInformation.VerticalScrollBarWidth, 100) / mdoc.PaperWidth
        End Function

        Private Sub subPage_Show(ByVal intPage As Integer)
            If mdoc Is Nothing OrElse mdoc.Pages.Count = 0 Then
                mlblPage.Text = ""
                mbtnPrev.Enabled = False
                mbtnNext.Enabled = False
                Exit Sub
            End If
            mpnlPage.Visible = True
            mintPage = Math.Max(0, Math.Min(intPage, mdoc.Pages.Count - 1))
            Dim sngScale As Single = FncScale()
            mpnlPage.Size = New Size(CInt(mdoc.PaperWidth * sngScale), CInt(mdoc.PaperHeight * sngScale))
            mlblPage.Text = (mintPage + 1) & " / " & mdoc.Pages.Count & " 頁"
            mbtnPrev.Enabled = mintPage > 0
            mbtnNext.Enabled = mintPage < mdoc.Pages.Count - 1
            mpnlPage.Invalidate()
        End Sub

        Private Sub pnlPage_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
            If mdoc Is Nothing OrElse mintPage >= mdoc.Pages.Count Then Exit Sub
            e.Graphics.Clear(Color.White)
            mdoc.DrawPage(e.Graphics, mintPage, FncScale())
        End Sub
    End Class

End Namespace
