' Report whose layout is loaded from an embedded .rpx resource. After loading, its data source and
' detail text boxes are bound by section name and control position. The label is filled once at
' report start with text looked up by a fixed key.
Imports DataDynamics

Namespace Obvarix
Public Class arClauseCriClauses
    Inherits ActiveReports.ActiveReport
    Private WithEvents Detail As ActiveReports.Detail
    Public ds As ActiveReports.DataSources.XMLDataSource
    Private lblSelectedClauses As ActiveReports.TextBox
    Private txtSections As ActiveReports.TextBox

    Public Sub New()
        MyBase.New()
        Me.InitializeReport()

    End Sub

    Public Shadows Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "Obvarix.arClauseCriClauses.rpx")
		Me.ds = CType(DataSource, ActiveReports.DataSources.XMLDataSource)
		Me.Detail = CType(Me.Sections("Detail"), ActiveReports.Detail)
		' Indexes 0 and 1 must match the control order in the layout file, or the cast fails or
		' binds the wrong box.
		Me.lblSelectedClauses = CType(Me.Detail.Controls(0), ActiveReports.TextBox)
		Me.txtSections = CType(Me.Detail.Controls(1), ActiveReports.TextBox)
	End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format

    End Sub

    Private Sub arClauseCriClauses_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        lblSelectedClauses.Text = liLanguageEngine.GetListItem("439add37-7751-44d9-90da-7f666f5cb6ac")
    End Sub

End Class
End Namespace
