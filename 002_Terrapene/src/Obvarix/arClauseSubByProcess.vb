' Grouped subreport whose layout is loaded from an embedded .rpx. After loading, the process group
' header, detail and footer sections and their text boxes are bound by name and position. Each
' time the group header formats, its process-type box gets one of two fixed-key texts, chosen from
' the parent record's Management attribute.
Imports DataDynamics

Namespace Obvarix
Public Class arClauseSubByProcess
    Inherits ActiveReports.ActiveReport
    Private WithEvents ftrProcess As ActiveReports.GroupFooter
    Private WithEvents Detail As ActiveReports.Detail
    Private WithEvents hdrProcess As ActiveReports.GroupHeader
    Public ds As ActiveReports.DataSources.XMLDataSource
    Private txtProcessType As ActiveReports.TextBox
    Private txtBirdseed As ActiveReports.TextBox
    Private txtData As ActiveReports.TextBox

    Public Sub New()
        MyBase.New()
        Me.InitializeReport()

    End Sub

    Public Shadows Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "Obvarix.arClauseSubByProcess.rpx")
		' CType throws if the layout's data source is not an XMLDataSource; ds is what the header
		' handler reads on every format.
		Me.ds = CType(DataSource, ActiveReports.DataSources.XMLDataSource)
		Me.hdrProcess = CType(Me.Sections("hdrProcess"), ActiveReports.GroupHeader)
		Me.Detail = CType(Me.Sections("Detail"), ActiveReports.Detail)
		Me.ftrProcess = CType(Me.Sections("ftrProcess"), ActiveReports.GroupFooter)
		Me.txtProcessType = CType(Me.hdrProcess.Controls(0), ActiveReports.TextBox)
		Me.txtBirdseed = CType(Me.hdrProcess.Controls(1), ActiveReports.TextBox)
		Me.txtData = CType(Me.Detail.Controls(0), ActiveReports.TextBox)
	End Sub

    Private Sub hdrProcess_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hdrProcess.Format
        ' The path ../@Management reads the attribute on the parent of the current node. Only a
        ' value equal to "true" picks the first text, and any other value, including a missing
        ' attribute, picks the second.
        If ds.Field("../@Management") = "true" Then
            txtProcessType.Text = liLanguageEngine.GetListItem("44f27a0c-6993-4b6c-a4c9-aa93ad444c22")
        Else
            txtProcessType.Text = liLanguageEngine.GetListItem("845b82af-a2e2-4b0b-ab10-39548a4d3ef7")
        End If
    End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format

    End Sub

End Class
End Namespace
