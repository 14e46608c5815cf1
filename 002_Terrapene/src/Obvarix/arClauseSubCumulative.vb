' Subreport with one detail section whose heading box is chosen for each record from the clause
' type stored in the Criteria element beside the current node. Layout and controls are loaded and
' bound by name and position, as in the other report classes.
Imports DataDynamics

Namespace Obvarix
Public Class arClauseSubCumulative
    Inherits ActiveReports.ActiveReport
    Private WithEvents Detail As ActiveReports.Detail
    Public ds As ActiveReports.DataSources.XMLDataSource
    Private txtHeading As ActiveReports.TextBox
    Private txtData As ActiveReports.TextBox

    Public Sub New()
        MyBase.New()
        Me.InitializeReport()

    End Sub

    Public Shadows Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "Obvarix.arClauseSubCumulative.rpx")
		Me.ds = CType(DataSource, ActiveReports.DataSources.XMLDataSource)
		Me.Detail = CType(Me.Sections("Detail"), ActiveReports.Detail)
		Me.txtHeading = CType(Me.Detail.Controls(0), ActiveReports.TextBox)
		Me.txtData = CType(Me.Detail.Controls(1), ActiveReports.TextBox)
	End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format
        Dim strHeading As String
        ' Only the exact values "ARE" and "ARE NOT" set a heading. For any other clause type
        ' strHeading stays Nothing, and that is what gets assigned.
        If ds.Field("../Criteria/@clausetype") = "ARE" Then
            strHeading = liLanguageEngine.GetListItem("baba4ae7-4b99-4778-8730-2cdcfcc8845f")
        ElseIf ds.Field("../Criteria/@clausetype") = "ARE NOT" Then
            strHeading = liLanguageEngine.GetListItem("1ef0b1cc-a6b2-4e0e-99b7-2d0136f420f8")
        End If
        txtHeading.Text = strHeading

    End Sub

End Class
End Namespace
