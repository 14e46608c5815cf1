' Renders one detail row per message record from an XML data source as a subreport: a header
' caption chosen from the parent report's check boxes, then the message title, author line, date
' and text stacked vertically, with an embedded finding subreport. At report start a fresh
' arSubFinding is attached. Each Detail_Format then copies five audit attributes of the current
' record into a one-element XML document and loads it into that subreport's data source, so the
' nested report only sees the current message's finding. A MessageText of "none" marks a
' placeholder row that collapses to a single 0.2-high line.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Namespace Terrapene
  Public Class arProcessSubMessages
    Inherits DataDynamics.ActiveReports.ActiveReport

#Region " ActiveReports Designer generated code "

#End Region

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses below hook the Format events; the handlers
    ''' attach when InitializeReport assigns these fields from the loaded layout.
    ''' </summary>
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Public ds As DataDynamics.ActiveReports.DataSources.XMLDataSource = Nothing
    Private lblNotesFindings As DataDynamics.ActiveReports.Label = Nothing
    Private txtMessageTitle As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblCommentBy As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtUpdateDate As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtMessageText As DataDynamics.ActiveReports.TextBox = Nothing
    Private subFinding As DataDynamics.ActiveReports.SubReport = Nothing
    Private txtMessageUser As DataDynamics.ActiveReports.TextBox = Nothing

    Public Sub New()
      MyBase.New()
      '
      ' Required for ActiveReports Designer support
      '
      InitializeReport()
    End Sub

    ''' <summary>
    ''' Binds fields to controls by their position in the .rpx layout, so reordering or inserting
    ''' controls in the designer changes which control each index hits and can make a cast fail.
    ''' </summary>
    Public Sub InitializeReport()
      LoadLayout(Me.GetType, "Terrapene.arProcessSubMessages.rpx")
      Me.ds = CType(Me.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource)
      Me.ReportHeader = CType(Me.Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
      Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
      Me.ReportFooter = CType(Me.Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)
      Me.lblNotesFindings = CType(Me.ReportHeader.Controls(0), DataDynamics.ActiveReports.Label)
      Me.txtMessageTitle = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
      Me.lblCommentBy = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
      Me.txtUpdateDate = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
      Me.txtMessageText = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
      Me.subFinding = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.SubReport)
      Me.txtMessageUser = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
    End Sub

    Private Sub arProcessSubMessages_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
      ' Created per run, before any Detail_Format, which relies on subFinding.Report already
      ' having an XMLDataSource to load into.
      Me.subFinding.Report = New arSubFinding
    End Sub

    Private Sub ReportHeader_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportHeader.Format
      ' Works only while this report runs inside a parent whose ReportHeader holds check boxes
      ' named chkFindings and chkNotes; the four combinations of their states pick four captions,
      ' with both checked tested first.
      If CType(Me.ParentReport.Sections.Item("ReportHeader").Controls.Item("chkFindings"), DataDynamics.ActiveReports.CheckBox).Checked And CType(Me.ParentReport.Sections.Item("ReportHeader").Controls.Item("chkNotes"), DataDynamics.ActiveReports.CheckBox).Checked Then
        Me.lblNotesFindings.Text = liLanguageEngine.GetListItem("511bd9f0-6dc8-445a-a60e-a14e3aa2dae3")
      ElseIf CType(Me.ParentReport.Sections.Item("ReportHeader").Controls.Item("chkFindings"), DataDynamics.ActiveReports.CheckBox).Checked Then
        Me.lblNotesFindings.Text = liLanguageEngine.GetListItem("fd78ff6c-0c5c-4956-8eff-b9d1f2cb0616")
      ElseIf CType(Me.ParentReport.Sections.Item("ReportHeader").Controls.Item("chkNotes"), DataDynamics.ActiveReports.CheckBox).Checked Then
        Me.lblNotesFindings.Text = liLanguageEngine.GetListItem("80c07bf2-4fee-4092-a53d-a5935e7c177c")
      Else
        Me.lblNotesFindings.Text = liLanguageEngine.GetListItem("0118d3b8-9ab5-4f8d-a64f-d9ba455ee7e8")
      End If
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
      Dim tmpXML As New Chilkat.Xml
      ' "none" is a sentinel row: every other caption is blanked, the text moves to the top and
      ' the row shrinks to 0.2, so an empty message list prints as one line.
      If ds.Field("@MessageText") = "none" Then
        Me.txtMessageText.Text = liLanguageEngine.GetListItem("f06628f9-ddf5-497a-86c8-f17b3124d35b")
        Me.txtMessageTitle.Text = ""
        Me.txtMessageUser.Text = ""
        Me.lblCommentBy.Text = ""
        Me.txtUpdateDate.Text = ""
        Me.txtMessageText.Top = 0
        Me.Detail.Height = 0.2F
      Else
        Me.lblCommentBy.Text = liLanguageEngine.GetListItem("061aec97-d40b-4434-8416-49714e1cf089")
        Dim strUpdateDate As String = CType(ds.Field("@UpdateDate"), String)
        ' Both halves come from the same UpdateDate attribute, giving the date and then the time
        ' joined by " - ".
        Me.txtUpdateDate.Text = Format(strUpdateDate, "Medium Date") & " - " & Format(strUpdateDate, "Short Time")
      End If
      ' Only "1" shows the finding; any other value, a missing one included, hides it, yet its
      ' data source is still reloaded below.
      If ds.Field("@IsFinding") = "1" Then
        Me.subFinding.Visible = True
      Else
        Me.subFinding.Visible = False
      End If
      ' A fresh single <Message/> element per row replaces the subreport's data wholesale, so no
      ' record from an earlier message lingers.
      tmpXML.LoadXml("<Message />")
      tmpXML.UpdateAttribute("AuditDetails", CStr(ds.Field("@AuditDetails")))
      tmpXML.UpdateAttribute("AuditReportNumber", CStr(ds.Field("@AuditReportNumber")))
      tmpXML.UpdateAttribute("AuditClauseDocument", CStr(ds.Field("@AuditClauseDocument")))
      tmpXML.UpdateAttribute("AuditFindingLevel", CStr(ds.Field("@AuditFindingLevel")))
      tmpXML.UpdateAttribute("AuditLocation", CStr(ds.Field("@AuditLocation")))
      CType(Me.subFinding.Report.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).LoadXML(tmpXML.GetXml())
      ' Stacks title, author line, date, text and finding from top to bottom, each starting at the
      ' previous top plus its height. E.g. a title at 0 with height 0.2 puts the author line at
      ' 0.2. The "none" placeholder keeps the top of its 0.2 row.
      Me.lblCommentBy.Top = Me.txtMessageTitle.Top + Me.txtMessageTitle.Height
      Me.txtMessageUser.Top = Me.lblCommentBy.Top
      Me.txtUpdateDate.Top = Me.lblCommentBy.Top + Me.lblCommentBy.Height
      If ds.Field("@MessageText") <> "none" Then Me.txtMessageText.Top = Me.txtUpdateDate.Top + Me.txtUpdateDate.Height
      Me.subFinding.Top = Me.txtMessageText.Top + Me.txtMessageText.Height

      If ds.Field("@MessageText") <> "none" Then
        ' Percent-encodes the text, swaps each encoded carriage return %0d for a literal CR LF
        ' pair and decodes back, so carriage returns in the stored text print as line breaks; the
        ' literal pair passes through decoding unchanged.
        Me.txtMessageText.Text = mHTTP.UrlDecode(mHTTP.URLEncode(CStr(ds.Field("@MessageText"))).Replace("%0d", ControlChars.CrLf))
        ' Grows the row to the bottom of the text plus a 0.2 margin; e.g. a text top of 0.6 and a
        ' height of 0.5 give a row height of 1.3.
        Me.Detail.Height = Me.txtMessageText.Top + Me.txtMessageText.Height + 0.2
      End If
    End Sub
  End Class
End Namespace
