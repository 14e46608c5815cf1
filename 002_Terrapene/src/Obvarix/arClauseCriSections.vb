' Loads its layout from an embedded .rpx and binds the data source and both detail text boxes by
' section name and control index. At report start it sets the first box's caption from
' liLanguageEngine.
Imports DataDynamics

Namespace Obvarix
Public Class arClauseCriSections
    Inherits ActiveReports.ActiveReport
    Private WithEvents Detail As ActiveReports.Detail
    Public ds As ActiveReports.DataSources.XMLDataSource
    Private lblSelectedTurtle As ActiveReports.TextBox
    Private txtSections As ActiveReports.TextBox

    Public Sub New()
        MyBase.New()
        Me.InitializeReport()

    End Sub

    Public Shadows Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "Obvarix.arClauseCriSections.rpx")
		Me.ds = CType(DataSource, ActiveReports.DataSources.XMLDataSource)
		Me.Detail = CType(Me.Sections("Detail"), ActiveReports.Detail)
		' The field names do not decide the binding; only each control's position in the layout
		' does.
		Me.lblSelectedTurtle = CType(Me.Detail.Controls(0), ActiveReports.TextBox)
		Me.txtSections = CType(Me.Detail.Controls(1), ActiveReports.TextBox)
	End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format

    End Sub

    Private Sub arClauseCriSections_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        lblSelectedTurtle.Text = liLanguageEngine.GetListItem("184fd226-313d-40de-9b59-5adea6d9bcaa")
    End Sub
End Class
End Namespace
