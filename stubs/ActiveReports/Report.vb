' Stand-in for the report engine (DataDynamics.ActiveReports), part 1: the report object, its
' sections and controls. LoadLayout reads an .rpx layout (this stand-in's own simple XML) from the
' report assembly's resources; Run raises DataInitialize and FetchData, binds the Fields to the
' controls and places the bands on pages of the Document (Document.vb).
Imports System.Globalization
Imports System.Linq
Imports System.Xml
Imports PageItemKind = DataDynamics.ActiveReports.Document.PageItemKind

Namespace DataDynamics.ActiveReports

    Public Enum SummaryRunning
        None = 0
        Group = 1
        All = 2
    End Enum

    ''' <summary>A control of a section; positions and sizes in inches.</summary>
    Public MustInherit Class ARControl
        Public Name As String = ""
        Public Left As Single
        Public Top As Single
        Public Width As Single
        Public Height As Single
        Public Visible As Boolean = True
        Public Text As String = ""
        Public DataField As String = ""
        Public Alignment As StringAlignment = StringAlignment.Near
        Friend FontSize As Single = 8
        Friend FontBold As Boolean
        Friend FontUnderline As Boolean
    End Class

    Public Class Label
        Inherits ARControl
    End Class

    Public Class TextBox
        Inherits ARControl
        Public SummaryRunning As SummaryRunning = SummaryRunning.None
        ''' <summary>"PageNumber" or "PageCount" from the layout; "" for a plain box.</summary>
        Friend SummaryType As String = ""
    End Class

    ''' <summary>A line from (Left, Top) to (Left + Width, Top + Height).</summary>
    Public Class Line
        Inherits ARControl
    End Class

    Public Class Section
        Public Name As String = ""
        Public Height As Single
        Public BackColor As Color = Color.White
        Public ReadOnly Controls As New List(Of ARControl)
        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)
        ''' <summary>Bookmarks are not kept: this stand-in's viewer has no bookmark tree.</summary>
        Public Sub AddBookmark(ByVal strText As String)
        End Sub
        Friend Sub RaiseFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class Field
        Public Name As String = ""
        Public Value As Object
    End Class

    Public Class FieldCollection
        Private ReadOnly mdic As New Dictionary(Of String, Field)(StringComparer.OrdinalIgnoreCase)
        Public Sub Add(ByVal strName As String)
            If Not mdic.ContainsKey(strName) Then mdic.Add(strName, New Field With {.Name = strName})
        End Sub
        Default Public ReadOnly Property Item(ByVal strName As String) As Field
            Get
                Return mdic(strName)
            End Get
        End Property
        Friend Function Contains(ByVal strName As String) As Boolean
            Return mdic.ContainsKey(strName)
        End Function
    End Class

    Public Class SectionCollection
        Private ReadOnly mlst As New List(Of Section)
        Default Public ReadOnly Property Item(ByVal strName As String) As Section
            Get
                Return mlst.Find(Function(s) s.Name = strName)
            End Get
        End Property
        Friend Sub Add(ByVal sec As Section)
            mlst.Add(sec)
        End Sub
    End Class

    Public Class ActiveReport
        Public Class FetchEventArgs
            Inherits EventArgs
            Public EOF As Boolean
        End Class

        Public ReadOnly Sections As New SectionCollection
        Public ReadOnly Fields As New FieldCollection
        Public ReadOnly Document As New Document.Document

        Public Event DataInitialize(ByVal sender As Object, ByVal e As EventArgs)
        Public Event FetchData(ByVal sender As Object, ByVal eArgs As FetchEventArgs)

        ' page geometry from the layout, inches
        Private msngMarginLeft As Single = 0.4F
        Private msngMarginTop As Single = 0.4F
        Private msngMarginBottom As Single = 0.4F
        Private msngPrintWidth As Single = 10.89F

        ''' <summary>Builds the sections and their controls, in file order, from the layout resource.</summary>
        Public Sub LoadLayout(ByVal t As Type, ByVal strResource As String)
            Dim xml As New XmlDocument
            Using stm As IO.Stream = t.Assembly.GetManifestResourceStream(strResource)
                If stm Is Nothing Then Throw New ArgumentException("layout resource not found: " & strResource)
                xml.Load(stm)
            End Using
            Dim xRoot As XmlElement = xml.DocumentElement
            With Document
                .PaperWidth = FncAttr(xRoot, "PaperWidth", 11.69F)
                .PaperHeight = FncAttr(xRoot, "PaperHeight", 8.27F)
                .FontName = If(xRoot.GetAttribute("FontName") = "", "IPAGothic", xRoot.GetAttribute("FontName"))
            End With
            msngMarginLeft = FncAttr(xRoot, "MarginLeft", 0.4F)
            msngMarginTop = FncAttr(xRoot, "MarginTop", 0.4F)
            msngMarginBottom = FncAttr(xRoot, "MarginBottom", 0.4F)
            msngPrintWidth = FncAttr(xRoot, "PrintWidth", Document.PaperWidth - 2 * msngMarginLeft)

            For Each xSec As XmlElement In xRoot.SelectNodes("Section")
                Dim sec As Section
                Select Case xSec.GetAttribute("Type")
                    Case "PageHeader" : sec = New PageHeader
                    Case "PageFooter" : sec = New PageFooter
                    Case Else : sec = New Detail
                End Select
                sec.Name = xSec.GetAttribute("Name")
                sec.Height = FncAttr(xSec, "Height", 0)
                For Each xCtl As XmlElement In xSec.ChildNodes.OfType(Of XmlElement)()
                    Dim ctl As ARControl
                    Select Case xCtl.Name
                        Case "TextBox"
                            Dim txt As New TextBox
                            txt.SummaryType = xCtl.GetAttribute("SummaryType")
                            If xCtl.GetAttribute("SummaryRunning") = "All" Then txt.SummaryRunning = SummaryRunning.All
                            ctl = txt
                        Case "Line" : ctl = New Line
                        Case Else : ctl = New Label
                    End Select
                    ctl.Name = xCtl.GetAttribute("Name")
                    ctl.Left = FncAttr(xCtl, "Left", 0)
                    ctl.Top = FncAttr(xCtl, "Top", 0)
                    ctl.Width = FncAttr(xCtl, "Width", 0)
                    ctl.Height = FncAttr(xCtl, "Height", 0)
                    ctl.Text = xCtl.GetAttribute("Text")
                    ctl.DataField = xCtl.GetAttribute("DataField")
                    ctl.Visible = xCtl.GetAttribute("Visible") <> "False"
                    Select Case xCtl.GetAttribute("Alignment")
                        Case "Center" : ctl.Alignment = StringAlignment.Center
                        Case "Right" : ctl.Alignment = StringAlignment.Far
                    End Select
                    ctl.FontSize = FncAttr(xCtl, "FontSize", FncAttr(xRoot, "FontSize", 8))
                    ctl.FontBold = xCtl.GetAttribute("FontStyle").Contains("Bold")
                    ctl.FontUnderline = xCtl.GetAttribute("FontStyle").Contains("Underline")
                    sec.Controls.Add(ctl)
                Next
                Sections.Add(sec)
            Next
        End Sub

        Private Shared Function FncAttr(ByVal x As XmlElement, ByVal strName As String, ByVal sngDefault As Single) As Single
            Dim str As String = x.GetAttribute(strName)
            If str = "" Then Return sngDefault
            Return Single.Parse(str, CultureInfo.InvariantCulture)
        End Function

        ''' <summary>
        ''' Raises DataInitialize, then FetchData until EOF; each record is bound, formatted and placed
        ''' on the current page, a new page (with its header) being started when the band does not fit.
        ''' </summary>
        Public Sub Run()
            Dim secHead As Section = Sections("PageHeader")
            Dim secDetail As Section = Sections("Detail")
            Dim secFoot As Section = Sections("PageFooter")
            Dim sngBottom As Single = Document.PaperHeight - msngMarginBottom - If(secFoot Is Nothing, 0, secFoot.Height)
            Dim lstTotal As New List(Of Document.PageItem)
            Dim page As Document.Page = Nothing
            Dim sngY As Single

            Document.Pages.Clear()
            RaiseEvent DataInitialize(Me, EventArgs.Empty)
            Do
                Dim e As New FetchEventArgs With {.EOF = True}
                RaiseEvent FetchData(Me, e)
                If e.EOF Then Exit Do
                ' Each band takes the fixed Height from the layout; unlike ActiveReports, where a
                ' section with CanGrow grows to fit its text, here a band never grows and a page
                ' breaks only on these fixed heights.
                If page Is Nothing OrElse sngY + secDetail.Height > sngBottom Then
                    If page IsNot Nothing Then subBand_Put(page, secFoot, sngBottom, lstTotal)
                    page = FncPage_New(secHead, lstTotal)
                    sngY = msngMarginTop + If(secHead Is Nothing, 0, secHead.Height)
                End If
                subBand_Put(page, secDetail, sngY, lstTotal)
                sngY += secDetail.Height
            Loop
            If page Is Nothing Then page = FncPage_New(secHead, lstTotal)
            subBand_Put(page, secFoot, sngBottom, lstTotal)
            For Each item As Document.PageItem In lstTotal
                item.Text = CStr(Document.Pages.Count)
            Next
        End Sub

        Private Function FncPage_New(ByVal secHead As Section, ByVal lstTotal As List(Of Document.PageItem)) As Document.Page
            Dim page As New Document.Page
            Document.Pages.Add(page)
            subBand_Put(page, secHead, msngMarginTop, lstTotal)
            Return page
        End Function

        ''' <summary>Binds the section's fields, raises its Format event and puts its drawing on the page at sngY.</summary>
        Private Sub subBand_Put(ByVal page As Document.Page, ByVal sec As Section, ByVal sngY As Single, ByVal lstTotal As List(Of Document.PageItem))
            If sec Is Nothing Then Exit Sub
            Dim intPage As Integer = Document.Pages.Count
            For Each ctl As ARControl In sec.Controls
                ' In this stub any non-empty SummaryType puts the current page number in the box;
                ' in ActiveReports, GrandTotal and SubTotal sum the DataField instead.
                If TypeOf ctl Is TextBox AndAlso CType(ctl, TextBox).SummaryType <> "" Then
                    ctl.Text = CStr(intPage)
                ElseIf ctl.DataField <> "" AndAlso Fields.Contains(ctl.DataField) Then
                    ' The value is shown as CStr gives it, because this stub's TextBox has no
                    ' OutputFormat as the ActiveReports TextBox does.
                    ctl.Text = If(Fields(ctl.DataField).Value Is Nothing, "", CStr(Fields(ctl.DataField).Value))
                End If
            Next
            sec.RaiseFormat()

            If sec.BackColor.ToArgb <> Color.White.ToArgb AndAlso sec.BackColor.A > 0 Then
                page.Items.Add(New Document.PageItem With {.Kind = PageItemKind.Fill, .X = msngMarginLeft, .Y = sngY, .W = msngPrintWidth, .H = sec.Height, .Color = sec.BackColor})
            End If
            For Each ctl As ARControl In sec.Controls
                If Not ctl.Visible Then Continue For
                Dim item As New Document.PageItem With {.X = msngMarginLeft + ctl.Left, .Y = sngY + ctl.Top, .W = ctl.Width, .H = ctl.Height, .Color = Color.Black}
                If TypeOf ctl Is Line Then
                    item.Kind = PageItemKind.Line
                Else
                    item.Kind = PageItemKind.Text
                    item.Text = ctl.Text
                    item.FontSize = ctl.FontSize
                    item.Bold = ctl.FontBold
                    item.Underline = ctl.FontUnderline
                    item.Align = ctl.Alignment
                    Dim txt As TextBox = TryCast(ctl, TextBox)
                    If txt IsNot Nothing AndAlso txt.SummaryType = "PageCount" AndAlso txt.SummaryRunning = SummaryRunning.None Then lstTotal.Add(item)
                End If
                page.Items.Add(item)
            Next
        End Sub
    End Class

End Namespace
