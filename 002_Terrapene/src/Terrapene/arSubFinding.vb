' Prints one finding block from an XML data source, which arProcessSubMessages fills per message
' with a single <Message> element carrying the audit attributes. ReportStart sets the six caption
' texts once per run, and Detail_Format then maps the finding level to a caption and restores line
' breaks in the audit details.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Namespace Terrapene
  Public Class arSubFinding
    Inherits ActiveReport

#Region " ActiveReports Designer generated code "

#End Region

    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Public ds As DataDynamics.ActiveReports.DataSources.XMLDataSource = Nothing
    Private lblComment As DataDynamics.ActiveReports.TextBox = Nothing
    Private Field9 As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblNonconformity As DataDynamics.ActiveReports.TextBox = Nothing
    Private Field11 As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblCriteria As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblFinding As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtAuditDetails As DataDynamics.ActiveReports.TextBox = Nothing
    Private Field15 As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblLocation As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblConclusions As DataDynamics.ActiveReports.TextBox = Nothing
    Private txtAuditFindingLevel As DataDynamics.ActiveReports.TextBox = Nothing

    Public Sub New()
      MyBase.New()
      '
      ' Required for ActiveReports Designer support
      '
      InitializeReport()
    End Sub

    ''' <summary>
    ''' Controls are bound by index in the .rpx layout, so their order there must match these casts.
    ''' </summary>
    Public Sub InitializeReport()
      LoadLayout(Me.GetType, "Terrapene.arSubFinding.rpx")
      Me.ds = CType(Me.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource)
      Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
      Me.lblComment = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
      Me.Field9 = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.TextBox)
      Me.lblNonconformity = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.TextBox)
      Me.Field11 = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
      Me.lblCriteria = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.TextBox)
      Me.lblFinding = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
      Me.txtAuditDetails = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.TextBox)
      Me.Field15 = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.TextBox)
      Me.lblLocation = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.TextBox)
      Me.lblConclusions = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.TextBox)
      Me.txtAuditFindingLevel = CType(Me.Detail.Controls(10), DataDynamics.ActiveReports.TextBox)
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
      ' Compared as text: only "1", "2" and "3" get their own caption, and anything else, an empty
      ' attribute included, takes the fourth.
      Select Case ds.Field("@AuditFindingLevel")
        Case "1"
          Me.txtAuditFindingLevel.Text = liLanguageEngine.GetListItem("461a2de7-0ce4-41de-aacf-747844cc5e29")
        Case "2"
          Me.txtAuditFindingLevel.Text = liLanguageEngine.GetListItem("3970320b-0913-411f-9f55-974fb393c231")
        Case "3"
          Me.txtAuditFindingLevel.Text = liLanguageEngine.GetListItem("5a45b0be-2b8e-43d1-8f74-5bea22109f97")
        Case Else
          Me.txtAuditFindingLevel.Text = liLanguageEngine.GetListItem("e4938154-0abd-4970-aa06-19fd60c3e58f")
      End Select

      ' Uses the same %0d to CR LF round trip as the message text in the parent report, so
      ' carriage returns in the stored details print as line breaks.
      Me.txtAuditDetails.Text = mHTTP.UrlDecode(mHTTP.URLEncode(CStr(ds.Field("@AuditDetails"))).Replace("%0d", ControlChars.CrLf))
    End Sub

    ''' <summary>
    ''' These captions don't depend on the record, so they are set once when the report starts
    ''' instead of on every Format.
    ''' </summary>
    Private Sub arSubFinding_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
      lblNonconformity.Text = liLanguageEngine.GetListItem("a0ca5c09-a5fe-439f-b3a2-e2fb21598a59")
      lblCriteria.Text = liLanguageEngine.GetListItem("35603aab-bcdc-4f33-830e-021cdcf44e3b")
      lblLocation.Text = liLanguageEngine.GetListItem("8812fc6d-60bd-4990-a7e6-65f981403274")
      lblFinding.Text = liLanguageEngine.GetListItem("543bdb1d-b12e-4764-93c6-1e79c66fd0fc")
      lblConclusions.Text = liLanguageEngine.GetListItem("83a7632d-9d39-43ed-9de0-a3e639a03998")
      lblComment.Text = liLanguageEngine.GetListItem("3a0f04b2-da5c-4b2a-bf5d-e4c03373159b")
    End Sub
  End Class
End Namespace
