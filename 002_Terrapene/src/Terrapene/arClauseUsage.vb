' Lays out a report from an XML data source. A main report hands parts of its current record to
' six subreports, and a small subreport lists process records. Each class's constructor loads its
' layout from an embedded .rpx resource and binds sections and controls by name and position. The
' ActiveReports engine then raises ReportStart, where the main report sets its title text and
' creates its subreports. Afterwards come the Format events, where the main report copies node
' lists into each subreport's XMLDataSource and picks which subreports show from the Criteria
' attributes. Headings come from liLanguageEngine.GetListItem keys rather than literal text.
Imports DataDynamics.ActiveReports

Namespace Terrapene
    ''' <summary>
    ''' Main report: its header summarises the selection criteria and holds up to three criteria
    ''' subreports, and its detail shows one of three summary subreports chosen by the sort order.
    ''' </summary>
    Public Class arClauseUsage
        Inherits DataDynamics.ActiveReports.ActiveReport
        Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
        Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
        Private WithEvents Detail As DataDynamics.ActiveReports.Detail
        Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
        Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter

        ''' <summary>
        ''' Typed view of the report's DataSource, set in InitializeReport; every format handler
        ''' reads fields through it, so the layout is expected to declare an XMLDataSource.
        ''' </summary>
        Public ds As DataDynamics.ActiveReports.DataSources.XMLDataSource

        Private lblTitle As DataDynamics.ActiveReports.Label
        Private txtProjectName As DataDynamics.ActiveReports.TextBox
        Private txtToday As DataDynamics.ActiveReports.TextBox
        Private txtCriteria As DataDynamics.ActiveReports.TextBox
        Private Line1 As DataDynamics.ActiveReports.Line
        Private subProcesses As DataDynamics.ActiveReports.SubReport
        Private subSections As DataDynamics.ActiveReports.SubReport
        Private subClauses As DataDynamics.ActiveReports.SubReport
        Private Line2 As DataDynamics.ActiveReports.Line
        Private subCumulative As DataDynamics.ActiveReports.SubReport
        Private subByProcess As DataDynamics.ActiveReports.SubReport
        Private subBySection As DataDynamics.ActiveReports.SubReport
        Private txtPageNumber As DataDynamics.ActiveReports.TextBox
        Private lblDivider As DataDynamics.ActiveReports.Label
        Private txtPageCount As DataDynamics.ActiveReports.TextBox

        Sub New()
            InitializeReport()
        End Sub

        Public Sub InitializeReport()
            ' The layout must be loaded first, because the Sections and DataSource read below
            ' exist only after it; the resource name has to match the embedded .rpx.
            LoadLayout(Me.GetType, "Terrapene.arClauseUsage.rpx")

            ds = CType(DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource)

            ReportHeader = CType(Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
            PageHeader = CType(Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
            Detail = CType(Sections("Detail"), DataDynamics.ActiveReports.Detail)
            PageFooter = CType(Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
            ReportFooter = CType(Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)

            ' Controls are taken by index, so these casts depend on the control order saved in the
            ' .rpx; reordering or inserting a control there makes a cast fail or binds the wrong
            ' control.
            lblTitle = CType(ReportHeader.Controls(0), DataDynamics.ActiveReports.Label)
            txtProjectName = CType(ReportHeader.Controls(1), DataDynamics.ActiveReports.TextBox)
            txtToday = CType(ReportHeader.Controls(2), DataDynamics.ActiveReports.TextBox)
            txtCriteria = CType(ReportHeader.Controls(3), DataDynamics.ActiveReports.TextBox)
            Line1 = CType(ReportHeader.Controls(4), DataDynamics.ActiveReports.Line)
            subProcesses = CType(ReportHeader.Controls(5), DataDynamics.ActiveReports.SubReport)
            subSections = CType(ReportHeader.Controls(6), DataDynamics.ActiveReports.SubReport)
            subClauses = CType(ReportHeader.Controls(7), DataDynamics.ActiveReports.SubReport)
            Line2 = CType(ReportHeader.Controls(8), DataDynamics.ActiveReports.Line)
            subCumulative = CType(Detail.Controls(0), DataDynamics.ActiveReports.SubReport)
            subByProcess = CType(Detail.Controls(1), DataDynamics.ActiveReports.SubReport)
            subBySection = CType(Detail.Controls(2), DataDynamics.ActiveReports.SubReport)
            txtPageNumber = CType(PageFooter.Controls(0), DataDynamics.ActiveReports.TextBox)
            lblDivider = CType(PageFooter.Controls(1), DataDynamics.ActiveReports.Label)
            txtPageCount = CType(PageFooter.Controls(2), DataDynamics.ActiveReports.TextBox)
        End Sub

        ''' <summary>
        ''' ReportStart runs before any section is formatted, so the subreport instances created
        ''' here are in place when the Format handlers assign their NodeLists.
        ''' </summary>
        Private Sub arClauseUsage_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
            lblTitle.Text = liLanguageEngine.GetListItem("186ca045-ae10-4824-81db-b0801b84bd75")

            subProcesses.Report = New arClauseSubProcesses
            subSections.Report = New arClauseCriSections
            subClauses.Report = New arClauseCriClauses
            subCumulative.Report = New arClauseSubCumulative
            subByProcess.Report = New arClauseSubByProcess
            subBySection.Report = New arClauseSubBySection

        End Sub

        Private Sub ReportHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportHeader.Format
            Dim oProcesses, oCriteria As Object
            Dim sortorder As Integer
            Dim sCriteria As String

            ' Takes the entry at index 65 of the formats the current culture yields for the
            ' current time, so the printed form follows the machine's culture settings.
            txtToday.Text = Now.GetDateTimeFormats()(65)

            ' sortorder drives both the criteria text built here and the choice of summary
            ' subreport in Detail_Format; CInt needs the attribute to hold a whole number.
            sortorder = CInt(ds.Field("./Criteria/@sortorder", False))

            sCriteria = ""
            ' Builds a multi-line, tab-indented criteria block. It starts with a heading (one for
            ' sortorder 2, another for any other value), then adds the standard text and a line
            ' chosen by clausetype. Only sortorder 0 or 1 adds a final line. For example,
            ' sortorder 1 with clausetype "XYZ" gives the general heading, the standard line, the
            ' non-ARE line and the sortorder-1 line, while sortorder 2 gives its own heading and
            ' no final line.
            If sortorder = 2 Then
                sCriteria = liLanguageEngine.GetListItem("fac4de0d-4ae9-4d07-8ca2-f0d7025b2351") & vbNewLine
            Else
                sCriteria = liLanguageEngine.GetListItem("dbba5779-2f59-432f-91a6-4790b5dead2d") & vbNewLine
            End If
            sCriteria = sCriteria & vbTab
            sCriteria = sCriteria & liLanguageEngine.GetListItem("6aec9d0a-a560-4cca-bbce-cd33cd9c9986") & " "
            sCriteria = sCriteria + ds.Field("./Criteria/@standardtext", False)
            sCriteria = sCriteria & vbNewLine & vbTab
            ' Exact, case-sensitive comparison: any clausetype other than "ARE", including an
            ' empty one, takes the second text.
            If ds.Field("./Criteria/@clausetype", False) = "ARE" Then
                sCriteria = sCriteria & liLanguageEngine.GetListItem("f9002b0e-64cb-4887-9721-0e05bd620528")
            Else
                sCriteria = sCriteria & liLanguageEngine.GetListItem("42ef99f0-b4ab-4e2f-80e7-c213dfa5de69")
            End If
            If sortorder = 0 Then
                sCriteria = sCriteria & vbNewLine & vbTab & liLanguageEngine.GetListItem("1b4c2c60-5c27-45ba-8130-d163040fd7b9")
            ElseIf sortorder = 1 Then
                sCriteria = sCriteria & vbNewLine & vbTab & liLanguageEngine.GetListItem("00b7a85c-82e9-42b5-96ef-394804b3832c")
            End If
            txtCriteria.Text = sCriteria

            ' show the related criteria if clause specific, or hide it if violation specific
            If IsNumeric(Left(ds.Field("./Criteria/@clausetext", False), 1)) Then
                subClauses.Visible = True
            Else
                subClauses.Visible = False
            End If
            ' Same first-character test as for clauses: a processtext such as "3 processes" starts
            ' with a digit and shows the process list, while one starting with a letter hides it.
            If IsNumeric(Left(ds.Field("./Criteria/@processtext", False), 1)) Then
                subProcesses.Visible = True
            Else
                subProcesses.Visible = False
            End If

            ' With True, Field returns the matching nodes rather than one value; the subreport's
            ' own XMLDataSource then iterates over these Process nodes instead of the main
            ' document.
            oProcesses = ds.Field("./Process", True)
            CType(subProcesses.Report.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).NodeList = oProcesses

            ' The same Criteria nodes feed both the sections and the clauses subreports, each
            ' reading its own fields from them.
            oCriteria = ds.Field("./Criteria", True)
            CType(subSections.Report.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).NodeList = oCriteria
            CType(subClauses.Report.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).NodeList = oCriteria

            txtProjectName.Text = ds.Field("@ProjectName", False)

        End Sub

        Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
            Dim oCumulative As Object
            Dim oByProcess As Object
            Dim oBySection As Object

            ' All three summary subreports get their node lists on every detail format, even
            ' though only one is made visible below.
            oCumulative = ds.Field("./StandardSummary", True)
            CType(subCumulative.Report.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).NodeList = oCumulative

            oByProcess = ds.Field("./Process/StandardProcessSummary", True)
            CType(subByProcess.Report.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).NodeList = oByProcess

            oBySection = ds.Field("./Process/StandardSectionSummary", True)
            CType(subBySection.Report.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).NodeList = oBySection

            ' Compared as strings, so "0" shows the by-section summary, "1" the by-process summary
            ' and "2" the cumulative one; any other value leaves visibility as the layout or an
            ' earlier format pass set it.
            Select Case ds.Field("./Criteria/@sortorder", False)
                Case "0"
                    subCumulative.Visible = False
                    subByProcess.Visible = False
                    subBySection.Visible = True
                Case "1"
                    subCumulative.Visible = False
                    subByProcess.Visible = True
                    subBySection.Visible = False
                Case "2"
                    subCumulative.Visible = True
                    subByProcess.Visible = False
                    subBySection.Visible = False
            End Select
        End Sub
    End Class

    ''' <summary>
    ''' Subreport created by the main report's ReportStart; it reads the Process nodes assigned to
    ''' its data source and formats one detail row per node.
    ''' </summary>
    Public Class arClauseSubProcesses
        Inherits DataDynamics.ActiveReports.ActiveReport
        Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
        Private WithEvents Detail As DataDynamics.ActiveReports.Detail
        Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter
        Public ds As DataDynamics.ActiveReports.DataSources.XMLDataSource

        Private lblSelectedProcesses As DataDynamics.ActiveReports.TextBox
        Private txtProcessType As DataDynamics.ActiveReports.TextBox
        Private txtBirdseed As DataDynamics.ActiveReports.TextBox

        Sub New()
            InitializeReport()
        End Sub

        Public Sub InitializeReport()
            LoadLayout(Me.GetType, "Terrapene.arClauseSubProcesses.rpx")

            ds = CType(DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource)

            ReportHeader = CType(Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
            Detail = CType(Sections("Detail"), DataDynamics.ActiveReports.Detail)
            ReportFooter = CType(Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)
            lblSelectedProcesses = CType(ReportHeader.Controls(0), DataDynamics.ActiveReports.TextBox)

            txtProcessType = CType(Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
            txtBirdseed = CType(Detail.Controls(1), DataDynamics.ActiveReports.TextBox)

        End Sub

        Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
            If ds.Field("@Management", False) = "true" Then
                txtProcessType.Text = liLanguageEngine.GetListItem("44f27a0c-6993-4b6c-a4c9-aa93ad444c22")
            Else
                txtProcessType.Text = liLanguageEngine.GetListItem("845b82af-a2e2-4b0b-ab10-39548a4d3ef7")
            End If

        End Sub

        Private Sub ReportHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportHeader.Format

        End Sub

        ''' <summary>
        ''' Sets the header caption at start so it is in place before the header is formatted.
        ''' </summary>
        Private Sub arClauseSubProcesses_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
            lblSelectedProcesses.Text = liLanguageEngine.GetListItem("048d802f-d1b8-4f70-83ea-657a4964e59d")
        End Sub
    End Class
End Namespace
