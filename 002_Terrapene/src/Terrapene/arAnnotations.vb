' Builds a report whose layout comes from an embedded rpx resource, then fills its sections from
' an XML data source as each section formats. The constructor loads the layout and binds sections
' and controls by name and index, so the field bindings depend on the layout file. The report
' header reads criteria two levels above the current record. The group headers label the process
' type and the turtle box category. Each detail record copies its audit attributes into a one-node
' XML message that feeds the subFinding subreport, whose report object ReportStart must create
' before any detail section formats.
Imports System.Runtime.InteropServices
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Toc
Imports Terrapene
Imports Terrapene.arSubFinding

Namespace Terrapene
Public Class arAnnotations
    Inherits DataDynamics.ActiveReports.ActiveReport

    ''' <summary>
    ''' Set from the layout's DataSource in InitializeReport; each Field call below is an XPath
    ''' evaluated against the current record node.
    ''' </summary>
    Public ds As DataDynamics.ActiveReports.DataSources.XMLDataSource
    Private Label1 As DataDynamics.ActiveReports.Label
    Private txtProjectName As DataDynamics.ActiveReports.TextBox
    Private txtToday As DataDynamics.ActiveReports.TextBox
    Private txtCriteria As DataDynamics.ActiveReports.TextBox
    Private txtDateRange As DataDynamics.ActiveReports.TextBox
    Private txtProcessType As DataDynamics.ActiveReports.TextBox
    Private txtBirdseed As DataDynamics.ActiveReports.TextBox
    Private txtTurtleBox As DataDynamics.ActiveReports.TextBox
    Private Field6 As DataDynamics.ActiveReports.TextBox
    Private Field1 As DataDynamics.ActiveReports.TextBox
    Private Field8 As DataDynamics.ActiveReports.TextBox
    Private txtUpdateDate As DataDynamics.ActiveReports.TextBox
    Private Field10 As DataDynamics.ActiveReports.TextBox
    Private subFinding As DataDynamics.ActiveReports.SubReport
    Private Field7 As DataDynamics.ActiveReports.TextBox
    Private Line1 As DataDynamics.ActiveReports.Line

    Sub New()
        MyBase.New()
        InitializeReport()
    End Sub

    Public Sub InitializeReport()
        ' Must run first, because the Sections and Controls used below exist only after the rpx
        ' layout is loaded from the assembly resources.
        LoadLayout(Me.GetType, "Terrapene.arAnnotations.rpx")
        ' If the layout's data source is not an XMLDataSource, this cast throws
        ' InvalidCastException.
        Me.ds = CType(Me.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource)
        Me.ReportHeader = CType(Me.Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
        Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
        Me.grpProcess = CType(Me.Sections("grpProcess"), DataDynamics.ActiveReports.GroupHeader)
        Me.grpTurtleBox = CType(Me.Sections("grpTurtleBox"), DataDynamics.ActiveReports.GroupHeader)
        Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
        Me.GroupFooter2 = CType(Me.Sections("GroupFooter2"), DataDynamics.ActiveReports.GroupFooter)
        Me.GroupFooter1 = CType(Me.Sections("GroupFooter1"), DataDynamics.ActiveReports.GroupFooter)
        Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
        Me.ReportFooter = CType(Me.Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)
        ' Controls are taken by position, so moving or adding a control in a section of the rpx
        ' layout shifts these indexes and breaks the casts or binds the wrong control.
        Me.Label1 = CType(Me.ReportHeader.Controls(0), DataDynamics.ActiveReports.Label)
        Me.txtProjectName = CType(Me.ReportHeader.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtToday = CType(Me.ReportHeader.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.txtCriteria = CType(Me.ReportHeader.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.txtDateRange = CType(Me.ReportHeader.Controls(4), DataDynamics.ActiveReports.TextBox)
        Me.txtProcessType = CType(Me.grpProcess.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.txtBirdseed = CType(Me.grpProcess.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtTurtleBox = CType(Me.grpTurtleBox.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.Field6 = CType(Me.grpTurtleBox.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.Field1 = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
        Me.Field8 = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
        Me.txtUpdateDate = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
        Me.Field10 = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
        Me.subFinding = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.SubReport)
        Me.Field7 = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
        Me.Line1 = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.Line)
    End Sub

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader
    Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader
    Private WithEvents grpProcess As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents grpTurtleBox As DataDynamics.ActiveReports.GroupHeader
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail
    Private WithEvents GroupFooter2 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter

    Private Sub ReportHeader_Format(ByVal sender As Object, ByVal e As EventArgs) Handles ReportHeader.Format
        ' Now is read twice, once for the date and once for the time.
        txtToday.Text = Format(Now, "Medium Date") & " - " & Format(Now, "Short Time")

        ' The "../../" prefix climbs two levels from the current record to reach the Criteria
        ' element shared by the whole report.
        Dim startdate As String = ds.Field("../../Criteria/@startdate")
        Dim enddate As String = ds.Field("../../Criteria/@enddate")

        Dim criteria As String
        criteria = ds.Field("../../Criteria/@usertext") & ", " & _
            ds.Field("../../Criteria/@processtext") & ", " & _
            ds.Field("../../Criteria/@sectiontext") & ", " & _
            ds.Field("../../Criteria/@datetext")

        txtCriteria.Text = criteria

        ' A date counts as absent when it is empty or the literal text "null". With only an end
        ' date the text reads "Until" plus the date. When both are absent, txtDateRange keeps
        ' whatever text the layout gives it. The two line feeds leave blank lines after the range.
        If startdate <> "null" And enddate <> "null" And startdate <> "" And enddate <> "" Then
            startdate = Format(startdate, "Medium Date")
            enddate = Format(enddate, "Medium Date")
            txtDateRange.Text = startdate & " to " & enddate & vbLf & vbLf
        ElseIf startdate <> "null" And startdate <> "" Then
            startdate = Format(startdate, "Medium Date")
            txtDateRange.Text = "Starting on " & startdate & vbLf & vbLf
        ElseIf enddate <> "null" And enddate <> "" Then
            enddate = Format(enddate, "Medium Date")
            txtDateRange.Text = "Until " & enddate & vbLf & vbLf
        End If

        ' Read from two levels above the current record, like the criteria.
        txtProjectName.Text = ds.Field("../../@ProjectName")

    End Sub

    Private Sub grpProcess_Format(ByVal sender As Object, ByVal e As EventArgs) Handles grpProcess.Format
        ' Only the exact text "true" selects management; any other value falls to the core label.
        ' The offsets are inches: 2700 / 1440 = 1.875 for the longer label and 1890 / 1440 =
        ' 1.3125 for the shorter one.
        If ds.Field("@Management") = "true" Then
            txtProcessType.Text = "Management Processes:"
            txtBirdseed.Left = 2700 / 1440 ' move the next text box to the right of this one (twips to inches)
        Else
            txtProcessType.Text = "Core Processes:"
            txtBirdseed.Left = 1890 / 1440 ' move the next text box to the right of this one (twips to inches)
        End If

    End Sub

    Private Sub grpTurtleBox_Format(ByVal sender As Object, ByVal e As EventArgs) Handles grpTurtleBox.Format
        Dim turtlebox As String

        ' Values 1 to 6 map to the six labels; any other value lands in Case Else and shows
        ' Unknown.
        Select Case ds.Field("@fkTurtleBoxID")
            Case 1
                turtlebox = "Input"
            Case 2
                turtlebox = "What"
            Case 3
                turtlebox = "How"
            Case 4
                turtlebox = "Who"
            Case 5
                turtlebox = "Measure"
            Case 6
                turtlebox = "Output"
            Case Else
                turtlebox = "Unknown"
        End Select

        txtTurtleBox.Text = turtlebox

    End Sub

    ''' <summary>
    ''' Runs once per record, and each pass replaces the subreport's data with the current record's
    ''' audit attributes.
    ''' </summary>
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As EventArgs) Handles Detail.Format
        ' A fresh Chilkat document per record, so no attributes carry over from the previous
        ' record.
        Dim msg As New Chilkat.Xml()

        ' UpdateDate is formatted twice, as a date and as a time, and the two are joined by a
        ' dash.
        txtUpdateDate.Text = Format(ds.Field("@UpdateDate"), "Medium Date") & " - " & Format(ds.Field("@UpdateDate"), "Short Time")

        ' Only the text "1" shows the subreport. The subreport's data is still loaded below even
        ' when it is hidden.
        If ds.Field("@IsFinding") = "1" Then
            subFinding.Visible = True
        Else
            subFinding.Visible = False
        End If

        ' Gives a single root element; UpdateAttribute adds each attribute to it, or replaces it
        ' if already present, so the subreport sees one node with five attributes.
        msg.LoadXml("<Message />")
        msg.UpdateAttribute("AuditDetails", CType(ds.Field("@AuditDetails"), String))
        msg.UpdateAttribute("AuditReportNumber", CType(ds.Field("@AuditReportNumber"), String))
        msg.UpdateAttribute("AuditClauseDocument", CType(ds.Field("@AuditClauseDocument"), String))
        msg.UpdateAttribute("AuditFindingLevel", CType(ds.Field("@AuditFindingLevel"), String))
        msg.UpdateAttribute("AuditLocation", CType(ds.Field("@AuditLocation"), String))

        ' Depends on ReportStart having assigned an arSubFinding whose DataSource is an
        ' XMLDataSource; otherwise Report or its DataSource is Nothing here or the cast fails.
        CType(subFinding.Report.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).LoadXML(msg.GetXml)

    End Sub

    Private Sub arAnnotations_ReportStart(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ReportStart
        ' A new subreport instance on each run, assigned before any Detail_Format needs
        ' subFinding.Report.
        Me.subFinding.Report = New arSubFinding
    End Sub
End Class

End Namespace
