' Builds a process report from an XML data source, grouped by process, turtle box, section and
' question, with documents and messages shown as two subreports under each turtle box.
' InitializeReport loads the layout and binds sections and controls by name and index. ReportStart
' sets localized captions and creates the two subreports, and the format handlers then fill text
' for each section as the engine walks the XML. The four report header checkboxes, set once from
' the criteria when the report header formats, are the shared state that later decides which
' sections and subreports are visible. Node lists for the subreports are pushed in from each
' detail row, so the turtle box footer renders whatever lists the most recent row set.
Imports System.Xml
Namespace Terrapene
Public Class arProcess
    Inherits DataDynamics.ActiveReports.ActiveReport

	Public Sub New()
		MyBase.New()
		InitializeReport()
	End Sub

	''' <summary>
	''' Declared WithEvents so the Handles clauses below can attach to them; they stay Nothing until
	''' InitializeReport looks them up in the loaded layout by section name.
	''' </summary>
	Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
	Private WithEvents PageHeader As DataDynamics.ActiveReports.PageHeader = Nothing
	Private WithEvents hdrProcess As DataDynamics.ActiveReports.GroupHeader = Nothing
	Private WithEvents hdrTurtleBox As DataDynamics.ActiveReports.GroupHeader = Nothing
	Private WithEvents hdrSection As DataDynamics.ActiveReports.GroupHeader = Nothing
	Private WithEvents hdrQuestion As DataDynamics.ActiveReports.GroupHeader = Nothing
	Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
	Private WithEvents ftrQuestion As DataDynamics.ActiveReports.GroupFooter = Nothing
	Private WithEvents ftrSection As DataDynamics.ActiveReports.GroupFooter = Nothing
	Private WithEvents ftrTurtleBox As DataDynamics.ActiveReports.GroupFooter = Nothing
	Private WithEvents ftrProcess As DataDynamics.ActiveReports.GroupFooter = Nothing
	Private WithEvents PageFooter As DataDynamics.ActiveReports.PageFooter = Nothing
	Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
	''' <summary>
	''' Typed view of the layout's data source; every handler reads the current XML node through its
	''' Field method, with XPath expressions relative to that node.
	''' </summary>
	Public ds As DataDynamics.ActiveReports.DataSources.XMLDataSource = Nothing

	''' <summary>
	''' These controls are found by their position in their section's Controls collection, so
	''' reordering controls in the layout file makes the casts fail or binds the wrong control.
	''' </summary>
	Private txtDateRange As DataDynamics.ActiveReports.TextBox = Nothing
	Private lblTitle As DataDynamics.ActiveReports.Label = Nothing
	Private txtProjectName As DataDynamics.ActiveReports.TextBox = Nothing
	Private txtToday As DataDynamics.ActiveReports.TextBox = Nothing
	Private txtCriteria As DataDynamics.ActiveReports.TextBox = Nothing
	Private chkQuestions As DataDynamics.ActiveReports.CheckBox = Nothing
	Private chkDocuments As DataDynamics.ActiveReports.CheckBox = Nothing
	Private chkNotes As DataDynamics.ActiveReports.CheckBox = Nothing
	Private chkFindings As DataDynamics.ActiveReports.CheckBox = Nothing
	Private txtBirdseed As DataDynamics.ActiveReports.TextBox = Nothing
	Private txtProcessType As DataDynamics.ActiveReports.TextBox = Nothing
	Private Field4 As DataDynamics.ActiveReports.TextBox = Nothing
	Private Field3 As DataDynamics.ActiveReports.TextBox = Nothing
	Private Field1 As DataDynamics.ActiveReports.TextBox = Nothing
	Private txtAnswerResponse As DataDynamics.ActiveReports.TextBox = Nothing
	Private subMessages As DataDynamics.ActiveReports.SubReport = Nothing
	Private subDocuments As DataDynamics.ActiveReports.SubReport = Nothing
	Private txtPageNumber As DataDynamics.ActiveReports.TextBox = Nothing
	Private lblDivider As DataDynamics.ActiveReports.Label = Nothing
	Private txtPageCount As DataDynamics.ActiveReports.TextBox = Nothing


	Public Sub InitializeReport()
		' Must run first: the sections, controls and data source read below only exist once the
		' embedded layout has been loaded.
		Me.LoadLayout(Me.GetType, "Terrapene.arProcess.rpx")

		Me.ds = CType(Me.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource)

		Me.ReportHeader = CType(Me.Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
		Me.PageHeader = CType(Me.Sections("PageHeader"), DataDynamics.ActiveReports.PageHeader)
		Me.hdrProcess = CType(Me.Sections("hdrProcess"), DataDynamics.ActiveReports.GroupHeader)
		Me.hdrTurtleBox = CType(Me.Sections("hdrTurtleBox"), DataDynamics.ActiveReports.GroupHeader)
		Me.hdrSection = CType(Me.Sections("hdrSection"), DataDynamics.ActiveReports.GroupHeader)
		Me.hdrQuestion = CType(Me.Sections("hdrQuestion"), DataDynamics.ActiveReports.GroupHeader)
		Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
		Me.ftrQuestion = CType(Me.Sections("ftrQuestion"), DataDynamics.ActiveReports.GroupFooter)
		Me.ftrSection = CType(Me.Sections("ftrSection"), DataDynamics.ActiveReports.GroupFooter)
		Me.ftrTurtleBox = CType(Me.Sections("ftrTurtleBox"), DataDynamics.ActiveReports.GroupFooter)
		Me.ftrProcess = CType(Me.Sections("ftrProcess"), DataDynamics.ActiveReports.GroupFooter)
		Me.PageFooter = CType(Me.Sections("PageFooter"), DataDynamics.ActiveReports.PageFooter)
		Me.ReportFooter = CType(Me.Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)

		Me.txtDateRange = CType(Me.ReportHeader.Controls(0), DataDynamics.ActiveReports.TextBox)
		Me.lblTitle = CType(Me.ReportHeader.Controls(1), DataDynamics.ActiveReports.Label)
		Me.txtProjectName = CType(Me.ReportHeader.Controls(2), DataDynamics.ActiveReports.TextBox)
		Me.txtToday = CType(Me.ReportHeader.Controls(3), DataDynamics.ActiveReports.TextBox)
		Me.txtCriteria = CType(Me.ReportHeader.Controls(4), DataDynamics.ActiveReports.TextBox)
		Me.chkQuestions = CType(Me.ReportHeader.Controls(5), DataDynamics.ActiveReports.CheckBox)
		Me.chkDocuments = CType(Me.ReportHeader.Controls(6), DataDynamics.ActiveReports.CheckBox)
		Me.chkNotes = CType(Me.ReportHeader.Controls(7), DataDynamics.ActiveReports.CheckBox)
		Me.chkFindings = CType(Me.ReportHeader.Controls(8), DataDynamics.ActiveReports.CheckBox)
		Me.txtBirdseed = CType(Me.hdrProcess.Controls(0), DataDynamics.ActiveReports.TextBox)
		Me.txtProcessType = CType(Me.hdrProcess.Controls(1), DataDynamics.ActiveReports.TextBox)
		Me.Field4 = CType(Me.hdrTurtleBox.Controls(0), DataDynamics.ActiveReports.TextBox)
		Me.Field3 = CType(Me.hdrSection.Controls(0), DataDynamics.ActiveReports.TextBox)
		Me.Field1 = CType(Me.hdrQuestion.Controls(0), DataDynamics.ActiveReports.TextBox)
		Me.txtAnswerResponse = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
		Me.subMessages = CType(Me.ftrTurtleBox.Controls(0), DataDynamics.ActiveReports.SubReport)
		Me.subDocuments = CType(Me.ftrTurtleBox.Controls(1), DataDynamics.ActiveReports.SubReport)
		Me.txtPageNumber = CType(Me.PageFooter.Controls(0), DataDynamics.ActiveReports.TextBox)
		Me.lblDivider = CType(Me.PageFooter.Controls(1), DataDynamics.ActiveReports.Label)
		Me.txtPageCount = CType(Me.PageFooter.Controls(2), DataDynamics.ActiveReports.TextBox)


	End Sub

	Private Sub arProcess_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
		' Captions come from the language engine by fixed keys and replace whatever text the
		' layout holds.
		Me.lblTitle.Text = liLanguageEngine.GetListItem("954e1650-5e60-47ac-91f6-8e9aa1d5f53f")
		Me.chkQuestions.Text = liLanguageEngine.GetListItem("6ff5fb6b-105c-4e44-b652-871d31a437d8")
		Me.chkDocuments.Text = liLanguageEngine.GetListItem("1072c0cd-169b-4ae8-b5ff-a275d43852bb")
		Me.chkNotes.Text = liLanguageEngine.GetListItem("50bd39cc-5eeb-4ffe-99d2-87b6ac2e8d1a")
		Me.chkFindings.Text = liLanguageEngine.GetListItem("de8e466d-c9d9-40d3-841a-4cffcebdf9d8")

		' Created here, before any row is formatted, because Detail_Format reaches into each
		' subreport's DataSource; each constructor loads its own layout and data source.
		Me.subDocuments.Report = New arProcessSubDocuments
		Me.subMessages.Report = New arProcessSubMessages
	End Sub


	Private Sub ReportHeader_Format(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReportHeader.Format
		Dim StartDate As String, EndDate As String

		' Takes the entry at a fixed position in the list of all formatted forms of the current
		' date and time, so the result depends on the current culture's list of formats.
		Me.txtToday.Text = Now.GetDateTimeFormats()(65)

        Dim strCriteria As String
        ' Joins the process, section and date criteria texts in that fixed order, separated by a
        ' comma and a space.
        strCriteria = Me.ds.Field("/Report/Criteria/@processtext", False) & ", " & Me.ds.Field("/Report/Criteria/@sectiontext", False) & ", " & Me.ds.Field("/Report/Criteria/@datetext", False)

        Me.txtCriteria.Text = strCriteria

        StartDate = ds.Field(("/Report/Criteria/@startdate"), False)
        EndDate = ds.Field(("/Report/Criteria/@enddate"), False)


        ' Both the empty string and the literal text null count as a missing date. With both dates
        ' present the text reads start to end; with only the start it reads Starting on start;
        ' with only the end it reads Until end; with neither, txtDateRange keeps its layout text.
        ' Each variant ends with two line feeds.
        If StartDate <> "null" And EndDate <> "null" And StartDate <> "" And EndDate <> "" Then
            StartDate = Format(StartDate, "Medium Date")
            EndDate = Format(EndDate, "Medium Date")
            Me.txtDateRange.Text = StartDate & " to " & EndDate & vbLf & vbLf
        ElseIf StartDate <> "null" And StartDate <> "" Then
            StartDate = Format(StartDate, "Medium Date")
            Me.txtDateRange.Text = "Starting on " & StartDate & vbLf & vbLf
        ElseIf EndDate <> "null" And EndDate <> "" Then
            EndDate = Format(EndDate, "Medium Date")
            Me.txtDateRange.Text = "Until " & EndDate & vbLf & vbLf
        End If

        Me.txtProjectName.Text = Me.ds.Field(("/Report/@ProjectName"), False)

        ' Cleared first so that only an attribute equal to exactly 1 checks a box; any other value
        ' leaves it unchecked.
        chkQuestions.Checked = False
        chkDocuments.Checked = False
        chkNotes.Checked = False
        chkFindings.Checked = False

        If Me.ds.Field(("/Report/Criteria/@showQuestions"), False) = "1" Then chkQuestions.Checked = True
        If Me.ds.Field(("/Report/Criteria/@showDocuments"), False) = "1" Then chkDocuments.Checked = True
        If Me.ds.Field(("/Report/Criteria/@showNotes"), False) = "1" Then chkNotes.Checked = True
        If Me.ds.Field(("/Report/Criteria/@showFindings"), False) = "1" Then chkFindings.Checked = True

        ' Keep-together is turned off on all four group headers, and the section, question and
        ' detail levels with their footers are hidden, while the process and turtle box headers
        ' and footers stay so the subreports can still print.
        If chkQuestions.Checked = False Then
            'Hide the questions section altogether
            hdrProcess.GroupKeepTogether = DataDynamics.ActiveReports.GroupKeepTogether.None
            hdrTurtleBox.GroupKeepTogether = DataDynamics.ActiveReports.GroupKeepTogether.None
            hdrSection.GroupKeepTogether = DataDynamics.ActiveReports.GroupKeepTogether.None
            hdrQuestion.GroupKeepTogether = DataDynamics.ActiveReports.GroupKeepTogether.None

            hdrSection.Visible = False
            hdrQuestion.Visible = False
            Detail.Visible = False
            ftrQuestion.Visible = False
            ftrSection.Visible = False

        End If

    End Sub

    Private Sub hdrProcess_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles hdrProcess.Format
        ' The XPath climbs four levels from the current node to read the Management attribute;
        ' only the exact text true selects the first caption, and anything else selects the
        ' second.
        If Me.ds.Field(("../../../../@Management"), False) = "true" Then
            Me.txtProcessType.Text = liLanguageEngine.GetListItem("9ab696cd-aa54-4af8-a3b1-db33470b90fc")
        Else
            Me.txtProcessType.Text = liLanguageEngine.GetListItem("d30b90b5-4b90-449d-a35b-25c6bc93213a")
        End If

    End Sub


    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format


        ' Document and Message nodes three levels up from the current row are handed to the
        ' subreports as their node lists, which relies on ReportStart having created the
        ' subreports. Since the subreports sit in the turtle box footer, they print the lists set
        ' by the most recent detail row.
        Dim documentNodes As Object = ds.Field("../../../Document", True)
        CType(Me.subDocuments.Report.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).NodeList = CType(documentNodes, XmlNodeList)

        Dim messageNodes As Object = ds.Field("../../../Message", True)
        CType(Me.subMessages.Report.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).NodeList = CType(messageNodes, XmlNodeList)

        ' When the attribute is present, its text is URL-encoded, each %0d sequence is replaced by
        ' a CR LF pair and the result is decoded again, so an encoded carriage return comes back
        ' as a full line break.
        If Me.ds.Field(("@AnswerResponse"), False) IsNot Nothing Then
            Me.txtAnswerResponse.Text = mHTTP.UrlDecode(mHTTP.URLEncode(Me.ds.Field(("@AnswerResponse"), False)).Replace("%0d", vbCrLf))
        End If


    End Sub

    ''' <summary>
    ''' Reads the checkboxes set in ReportHeader_Format: the documents subreport follows its own
    ''' box, while the messages subreport shows when either notes or findings is checked.
    ''' </summary>
    Private Sub ftrTurtleBox_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ftrTurtleBox.Format
        Me.subDocuments.Visible = chkDocuments.Checked
        Me.subMessages.Visible = chkNotes.Checked Or chkFindings.Checked

    End Sub
End Class
End Namespace
