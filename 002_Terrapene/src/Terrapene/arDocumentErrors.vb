' Prints a document report for a project from an XML data source, with the list of documents
' delegated to a subreport. The constructor loads the embedded .rpx layout and binds sections and
' controls by position. ReportStart creates the arSubDocuments subreport. The header format then
' fills the date, project name, title and filename caption from the ReportType attribute, and the
' detail format hands the Document nodes to the subreport's XMLDataSource.
Imports DataDynamics.ActiveReports

Namespace Terrapene
    Public Class arDocumentErrors
        Inherits DataDynamics.ActiveReports.ActiveReport
        Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
        Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
        Private WithEvents Detail As DataDynamics.ActiveReports.Detail
        Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
        Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter

        Public ds As DataDynamics.ActiveReports.DataSources.XMLDataSource

        Private txtToday As DataDynamics.ActiveReports.TextBox
        Private txtProjectName As DataDynamics.ActiveReports.TextBox
        Private lblTitle As DataDynamics.ActiveReports.Label
        Private lblFilename As DataDynamics.ActiveReports.TextBox
        Private subDocuments1 As DataDynamics.ActiveReports.SubReport
        Private txtPageNumber As DataDynamics.ActiveReports.TextBox
        Private lblDivider As DataDynamics.ActiveReports.Label
        Private txtPageCount As DataDynamics.ActiveReports.TextBox


        Sub New()
            InitializeReport()
        End Sub

        Public Sub InitializeReport()
            LoadLayout(Me.GetType, "Terrapene.arDocumentErrors.rpx")

            ds = CType(DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource)

            ReportHeader = CType(Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
            PageHeader = CType(Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
            Detail = CType(Sections("Detail"), DataDynamics.ActiveReports.Detail)
            PageFooter = CType(Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
            ReportFooter = CType(Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)

            ' Controls are bound by index, so these casts follow the control order saved in the
            ' .rpx layout.
            txtToday = CType(ReportHeader.Controls(0), DataDynamics.ActiveReports.TextBox)
            txtProjectName = CType(ReportHeader.Controls(1), DataDynamics.ActiveReports.TextBox)
            lblTitle = CType(ReportHeader.Controls(2), DataDynamics.ActiveReports.Label)
            lblFilename = CType(ReportHeader.Controls(3), DataDynamics.ActiveReports.TextBox)
            subDocuments1 = CType(Detail.Controls(0), DataDynamics.ActiveReports.SubReport)
            txtPageNumber = CType(PageFooter.Controls(0), DataDynamics.ActiveReports.TextBox)
            lblDivider = CType(PageFooter.Controls(1), DataDynamics.ActiveReports.Label)
            txtPageCount = CType(PageFooter.Controls(2), DataDynamics.ActiveReports.TextBox)
        End Sub

        Private Sub arDocumentErrors_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
            ' Created at ReportStart so the subreport exists before Detail_Format sets its
            ' NodeList.
            subDocuments1.Report = New arSubDocuments
        End Sub

        Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
            ' Any exception while fetching or assigning the nodes is passed, with the event
            ' arguments, to showErrorMessage rather than propagating out of the handler.
            Try
                Dim oDeficiencies As Object

                oDeficiencies = ds.Field("./Document", True)

                CType(subDocuments1.Report.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).NodeList = oDeficiencies
            Catch ex As Exception
                showErrorMessage(ex, createParameterObjectArray(New Object() {sender, e}), Nothing, 0)
            End Try
        End Sub

        Private Sub ReportHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportHeader.Format
            ' Same culture-dependent format index as the clause usage report.
            txtToday.Text = Now.GetDateTimeFormats()(65)

            ' ReportType values "3" to "6" each pick their own title; any other value, including
            ' an empty or missing one, falls to the last key. Each branch rereads the attribute
            ' from the data source.
            If ds.Field("./@ReportType", False) = "3" Then
                lblTitle.Text = liLanguageEngine.GetListItem("87407f1e-05cd-4f83-b7fb-be8e87dc0bd3")
            ElseIf ds.Field("./@ReportType", False) = "4" Then
                lblTitle.Text = liLanguageEngine.GetListItem("2b4c2e87-7de8-4164-9d1c-f561ad6025c0")
            ElseIf ds.Field("./@ReportType", False) = "5" Then
                lblTitle.Text = liLanguageEngine.GetListItem("968ac18f-b1a0-48f4-9bc0-3f899edb1bbe")
            ElseIf ds.Field("./@ReportType", False) = "6" Then
                lblTitle.Text = liLanguageEngine.GetListItem("a9055fdc-90be-4828-a0af-79e5331f670b")
            Else
                lblTitle.Text = liLanguageEngine.GetListItem("cd5b5a87-a078-4f3b-be57-6b45bb10218f")
            End If

            txtProjectName.Text = ds.Field("./@ProjectName", False)

            ' The filename caption groups the types differently: "3" and "6" share one prefix, "4"
            ' and "5" another, and every other value gets the default. For example, ReportType "5"
            ' gets its own title but the same prefix as "4".
            If (ds.Field("./@ReportType", False) = "3") Or (ds.Field("./@ReportType", False) = "6") Then
                lblFilename.Text = liLanguageEngine.GetListItem("caae97b7-9a5d-41e6-9f4d-195d09369dfa") & " " & ds.Field("./@Filename", False)
            ElseIf (ds.Field("./@ReportType", False) = "4") Or (ds.Field("./@ReportType", False) = "5") Then
                lblFilename.Text = liLanguageEngine.GetListItem("9ed413cb-1acd-4bf5-b9b4-59586e69adb7") & " " & ds.Field("./@Filename", False)
            Else
                lblFilename.Text = liLanguageEngine.GetListItem("d994d5c8-201c-4126-bae5-169a20762fb6") & " " & ds.Field("./@Filename", False)
            End If
        End Sub


    End Class
End Namespace
