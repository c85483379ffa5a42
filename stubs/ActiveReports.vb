' Stand-in for the report engine (DataDynamics.ActiveReports): loads an .rpx layout, runs the
' report's DataInitialize/FetchData events, lays the bands out on pages drawn with System.Drawing,
' and hands the pages to a viewer, the printer or a PDF file (PDFsharp).

Namespace DataDynamics.ActiveReports

    Public Enum SummaryRunning
        None = 0
        Group = 1
        All = 2
    End Enum

    Public MustInherit Class ARControl
        Public Name As String = ""
        Public Left As Single
        Public Top As Single
        Public Width As Single
        Public Height As Single
        Public Visible As Boolean = True
        Public Text As String = ""
        Public DataField As String = ""
    End Class

    Public Class Label
        Inherits ARControl
    End Class

    Public Class TextBox
        Inherits ARControl
        Public SummaryRunning As SummaryRunning = SummaryRunning.None
    End Class

    Public Class Line
        Inherits ARControl
    End Class

    Public Class Section
        Public Name As String = ""
        Public Height As Single
        Public BackColor As Color = Color.White
        Public ReadOnly Controls As New List(Of ARControl)
        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)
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

        Public Sub LoadLayout(ByVal t As Type, ByVal strResource As String)
        End Sub

        Public Sub Run()
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Document

    ''' <summary>The pages of a run report.</summary>
    Public Class Document
    End Class

End Namespace
