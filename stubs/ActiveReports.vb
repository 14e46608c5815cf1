' Stand-in for DataDynamics ActiveReports (ActiveReports.dll, ActiveReports.Viewer.dll): the report
' base class, its sections, controls, XML data source, document and viewer. Declarations only, so
' that the build lands; the reports issue makes them real.
Imports System.Xml

Namespace DataDynamics.ActiveReports

    Public Enum GroupKeepTogether
        None = 0
        FirstDetail = 1
        All = 2
    End Enum

    Public Class ARControl
        Public Property Name As String
        Public Property Top As Single
        Public Property Left As Single
        Public Property Height As Single
        Public Property Visible As Boolean = True
    End Class

    Public Class TextBox
        Inherits ARControl
        Public Property Text As String
    End Class

    Public Class Label
        Inherits ARControl
        Public Property Text As String
    End Class

    Public Class CheckBox
        Inherits ARControl
        Public Property Text As String
        Public Property Checked As Boolean
    End Class

    Public Class Line
        Inherits ARControl
    End Class

    Public Class SubReport
        Inherits ARControl
        Public Property Report As ActiveReport
    End Class

    Public Class ControlCollection
        Inherits System.Collections.ObjectModel.Collection(Of ARControl)
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ARControl
            Get
                For Each c As ARControl In Me
                    If c.Name = name Then Return c
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public MustInherit Class Section
        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)
        Public Property Name As String
        Public Property Visible As Boolean = True
        Public Property Height As Single
        Public ReadOnly Property Controls As New ControlCollection
    End Class

    Public Class ReportHeader
        Inherits Section
    End Class
    Public Class ReportFooter
        Inherits Section
    End Class
    Public Class PageHeader
        Inherits Section
    End Class
    Public Class PageFooter
        Inherits Section
    End Class
    Public Class GroupHeader
        Inherits Section
        Public Property GroupKeepTogether As GroupKeepTogether
    End Class
    Public Class GroupFooter
        Inherits Section
    End Class
    Public Class Detail
        Inherits Section
    End Class

    Public Class SectionCollection
        Inherits System.Collections.ObjectModel.Collection(Of Section)
        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Section
            Get
                For Each s As Section In Me
                    If s.Name = name Then Return s
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public Class ActiveReport
        Public Event ReportStart(ByVal sender As Object, ByVal e As EventArgs)
        Public Property DataSource As Object = New DataSources.XMLDataSource
        Public ReadOnly Property Sections As New SectionCollection
        Public Property ParentReport As ActiveReport
        Public ReadOnly Property Document As New Document.Document
        Public Sub LoadLayout(ByVal type As Type, ByVal resourceName As String)
        End Sub
        Public Sub Run()
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.DataSources

    Public Class XMLDataSource
        Public Property NodeList As XmlNodeList
        Public Function Field(ByVal xpath As String, Optional ByVal isList As Boolean = False) As Object
            Return Nothing
        End Function
        Public Sub LoadXML(ByVal xml As String)
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Document

    Public Class Document
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Viewer

    Public Class Viewer
        Inherits System.Windows.Forms.Control
        Public Property Document As DataDynamics.ActiveReports.Document.Document
    End Class

End Namespace
