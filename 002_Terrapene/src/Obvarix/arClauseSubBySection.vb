' Subreport grouped by process whose layout is loaded from an embedded .rpx. After loading, its
' sections, text boxes and footer line are bound by name and control position. At report start the
' detail label gets its fixed-key text once. Each group header sets the process type from the
' parent's Management attribute, and each detail record maps its sectionid to one of seven
' fixed-key texts.
Imports DataDynamics

Namespace Obvarix
Public Class arClauseSubBySection
    Inherits ActiveReports.ActiveReport
    Private WithEvents hdrProcess As ActiveReports.GroupHeader
    Private WithEvents Detail As ActiveReports.Detail
    Private WithEvents ftrProcess As ActiveReports.GroupFooter
    Public ds As ActiveReports.DataSources.XMLDataSource
    Private txtProcessType As ActiveReports.TextBox
    Private txtBirdseed As ActiveReports.TextBox
    Private txtData As ActiveReports.TextBox
    Private txtTurtleBox As ActiveReports.TextBox
    Private lblTurtleBox As ActiveReports.TextBox
    Private Line1 As ActiveReports.Line

    Public Sub New()
        MyBase.New()
        Me.InitializeReport()

    End Sub

    Public Shadows Sub InitializeReport()
        Me.LoadLayout(Me.GetType, "Obvarix.arClauseSubBySection.rpx")
		Me.ds = CType(DataSource, ActiveReports.DataSources.XMLDataSource)
		Me.hdrProcess = CType(Me.Sections("hdrProcess"), ActiveReports.GroupHeader)
		Me.Detail = CType(Me.Sections("Detail"), ActiveReports.Detail)
		Me.ftrProcess = CType(Me.Sections("ftrProcess"), ActiveReports.GroupFooter)
		Me.txtProcessType = CType(Me.hdrProcess.Controls(0), ActiveReports.TextBox)
		Me.txtBirdseed = CType(Me.hdrProcess.Controls(1), ActiveReports.TextBox)
		Me.txtData = CType(Me.Detail.Controls(0), ActiveReports.TextBox)
		' Detail controls 1 and 2 are the value box and its label; the handlers below depend on
		' this order in the layout.
		Me.txtTurtleBox = CType(Me.Detail.Controls(1), ActiveReports.TextBox)
		Me.lblTurtleBox = CType(Me.Detail.Controls(2), ActiveReports.TextBox)
		Me.Line1 = CType(Me.ftrProcess.Controls(0), ActiveReports.Line)
	End Sub

    Private Sub Detail_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Detail.Format
        Dim strValue As String
        ' This runs for each detail record. A sectionid from 1 to 6 picks its own key, so 4 picks
        ' the fourth case. Any other value, such as 0 or 7, falls to the Case Else key.
        Select Case ds.Field("@sectionid")
            Case 1 : strValue = liLanguageEngine.GetListItem("d26f9bbd-55ff-4263-8705-03eaf2700073")
            Case 2 : strValue = liLanguageEngine.GetListItem("41f3d5eb-55d0-4391-8e44-613b2dee8e75")
            Case 3 : strValue = liLanguageEngine.GetListItem("e6c4b20d-51aa-4382-9035-f322ab807895")
            Case 4 : strValue = liLanguageEngine.GetListItem("4814ed4d-0021-4177-9f02-2e78e13c0af3")
            Case 5 : strValue = liLanguageEngine.GetListItem("fa459574-6ac0-4aef-bafd-6a263388cd32")
            Case 6 : strValue = liLanguageEngine.GetListItem("d56c627e-3cd6-45a9-bca6-82fe72d9c722")
            Case Else : strValue = liLanguageEngine.GetListItem("60e8a7ea-3b16-47de-b11f-193315eb26dc")
        End Select
        Me.txtTurtleBox.Text = strValue
    End Sub

    Private Sub hdrProcess_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hdrProcess.Format
        ' Same rule as in arClauseSubByProcess: only a parent Management value equal to "true"
        ' picks the first text.
        If ds.Field("../@Management") = "true" Then
            txtProcessType.Text = liLanguageEngine.GetListItem("44f27a0c-6993-4b6c-a4c9-aa93ad444c22")
        Else
            txtProcessType.Text = liLanguageEngine.GetListItem("845b82af-a2e2-4b0b-ab10-39548a4d3ef7")
        End If

    End Sub

    Private Sub arClauseSubBySection_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        ' ReportStart fires once before any section formats, so the label is set a single time
        ' rather than for each record.
        lblTurtleBox.Text = liLanguageEngine.GetListItem("5e5bf4f0-69fd-4d09-b0b1-9431cb7a9844")
    End Sub
End Class
End Namespace
