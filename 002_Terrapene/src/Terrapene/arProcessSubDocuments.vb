' Subreport that lists the documents for one turtle box of arProcess, which supplies its XML node
' list from each of its detail rows. The header shows a localized caption, and each row shows a
' document title, with localized text swapped in when the title is the literal none.
Namespace Terrapene
Public Class arProcessSubDocuments
    Inherits DataDynamics.ActiveReports.ActiveReport

	Public Sub New()
		MyBase.New()
		InitializeReport()
	End Sub

	Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
	Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
	Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
	Public ds As DataDynamics.ActiveReports.DataSources.XMLDataSource = Nothing



	Private lblDocuments As DataDynamics.ActiveReports.Label = Nothing
	Private lblTitle As DataDynamics.ActiveReports.TextBox = Nothing


	Public Sub InitializeReport()
		Me.LoadLayout(Me.GetType, "Terrapene.arProcessSubDocuments.rpx")

		' Detail_Format reads each row's Title attribute through ds; arProcess replaces this
		' source's node list before the subreport prints.
		Me.ds = CType(Me.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource)

		Me.ReportHeader = CType(Me.Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
		Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
		Me.ReportFooter = CType(Me.Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)

		Me.lblDocuments = CType(Me.ReportHeader.Controls(0), DataDynamics.ActiveReports.Label)

		Me.lblTitle = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
	End Sub

	Private Sub ReportHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportHeader.Format
		Me.lblDocuments.Text = liLanguageEngine.GetListItem("36977af9-47b9-4f4c-9401-2a2109bd1f68")
	End Sub

	Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
		' Only the exact value none is replaced; any other title keeps whatever text the control
		' already has.
		If Me.ds.Field("@Title", False) = "none" Then
			Me.lblTitle.Text = liLanguageEngine.GetListItem("f06628f9-ddf5-497a-86c8-f17b3124d35b")
		End If
	End Sub
End Class
End Namespace
