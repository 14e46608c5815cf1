' Lays out one document record per detail row from an XML data source, captioning six labels from
' the language engine and filling six data fields. The numeric finding type read from Field3 is
' turned into a display caption. For types 2, 7, 8 and 9 the file-location line is hidden and the
' lower rows are pulled up by one line, and types 7, 8 and 9 also get a shared prefix. Because
' control positions persist from one Format call to the next, the blnMovedUp flag remembers that
' shift so the next record can undo it before deciding again. Empty or "undefined" fields end up
' showing a common placeholder.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Namespace Terrapene
  Public Class arSubDocuments
    Inherits ActiveReport

#Region " ActiveReports Designer generated code "

#End Region

    Private WithEvents ReportHeader As DataDynamics.ActiveReports.ReportHeader = Nothing
    Private WithEvents Detail As DataDynamics.ActiveReports.Detail = Nothing
    Private WithEvents ReportFooter As DataDynamics.ActiveReports.ReportFooter = Nothing
    Public ds As DataDynamics.ActiveReports.DataSources.XMLDataSource = Nothing
    Private Field2 As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblFileLocation As DataDynamics.ActiveReports.Label = Nothing
    Private lblTitle As DataDynamics.ActiveReports.Label = Nothing
    Private Field1 As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblFailure As DataDynamics.ActiveReports.Label = Nothing
    Private Field3 As DataDynamics.ActiveReports.TextBox = Nothing
    Private Field4 As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblProcess As DataDynamics.ActiveReports.Label = Nothing
    Private Field6 As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblSection As DataDynamics.ActiveReports.Label = Nothing
    Private Field5 As DataDynamics.ActiveReports.TextBox = Nothing
    Private lblTurtle As DataDynamics.ActiveReports.Label = Nothing
    ''' <summary>
    ''' True while the eight lower controls sit 0.188 above their layout position; a shifting row
    ''' sets it, and the following row clears it when it restores them.
    ''' </summary>
    Private blnMovedUp As Boolean

    Public Sub New()
      MyBase.New()
      '
      ' Required for ActiveReports Designer support
      '
      InitializeReport()
    End Sub

    ''' <summary>
    ''' Indexes follow control order in the .rpx layout; the shift lists below depend on these names
    ''' holding the controls they were bound to.
    ''' </summary>
    Public Sub InitializeReport()
      LoadLayout(Me.GetType, "Terrapene.arSubDocuments.rpx")
      Me.ds = CType(Me.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource)
      Me.ReportHeader = CType(Me.Sections("ReportHeader"), DataDynamics.ActiveReports.ReportHeader)
      Me.Detail = CType(Me.Sections("Detail"), DataDynamics.ActiveReports.Detail)
      Me.ReportFooter = CType(Me.Sections("ReportFooter"), DataDynamics.ActiveReports.ReportFooter)
      Me.Field2 = CType(Me.Detail.Controls(0), DataDynamics.ActiveReports.TextBox)
      Me.lblFileLocation = CType(Me.Detail.Controls(1), DataDynamics.ActiveReports.Label)
      Me.lblTitle = CType(Me.Detail.Controls(2), DataDynamics.ActiveReports.Label)
      Me.Field1 = CType(Me.Detail.Controls(3), DataDynamics.ActiveReports.TextBox)
      Me.lblFailure = CType(Me.Detail.Controls(4), DataDynamics.ActiveReports.Label)
      Me.Field3 = CType(Me.Detail.Controls(5), DataDynamics.ActiveReports.TextBox)
      Me.Field4 = CType(Me.Detail.Controls(6), DataDynamics.ActiveReports.TextBox)
      Me.lblProcess = CType(Me.Detail.Controls(7), DataDynamics.ActiveReports.Label)
      Me.Field6 = CType(Me.Detail.Controls(8), DataDynamics.ActiveReports.TextBox)
      Me.lblSection = CType(Me.Detail.Controls(9), DataDynamics.ActiveReports.Label)
      Me.Field5 = CType(Me.Detail.Controls(10), DataDynamics.ActiveReports.TextBox)
      Me.lblTurtle = CType(Me.Detail.Controls(11), DataDynamics.ActiveReports.Label)
    End Sub

    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
      Me.lblTitle.Text = liLanguageEngine.GetListItem("fa2ea857-5c18-42fa-8037-67eab6cc1d98")
      Me.lblFailure.Text = liLanguageEngine.GetListItem("6be859f7-e646-4dc2-8bcb-23770caee970")
      Me.lblFileLocation.Text = liLanguageEngine.GetListItem("fc4b487d-7ec1-43af-a1ff-315393cbe69d")
      Me.lblProcess.Text = liLanguageEngine.GetListItem("660eed99-8e75-4fa2-a182-5f8e445decb9")
      Me.lblTurtle.Text = liLanguageEngine.GetListItem("882e815f-5958-4a3e-9eb5-50121692615b")
      Me.lblSection.Text = liLanguageEngine.GetListItem("10ef2f3a-42fa-4b32-b9f3-348e9b9e62a8")

      ' Read before the Select overwrites Field3 with a caption; CInt throws on text that isn't
      ' numeric, so the bound value must be a whole number such as "7".
      Dim FindingType As Integer = CInt(Me.Field3.Text)
      ' One line's height, the space freed when the file-location line is hidden.
      Dim sngShift As Single = 0.188F

      ' Reset on every row, since a previous row of type 2, 7, 8 or 9 may have hidden them.
      Me.lblFileLocation.Visible = True
      Me.Field2.Visible = True

      ' Restores first and shifts again below; without this, two shifted rows in a row would move
      ' the controls up 0.376 instead of 0.188. E.g. lblFailure at 0.5 goes to 0.312 on a type-2
      ' row and back to 0.5 on the next row.
      If blnMovedUp Then
        For Each ctlMoved As ARControl In New ARControl() {lblFailure, lblProcess, lblSection, lblTurtle, Field3, Field4, Field5, Field6}
          ctlMoved.Top += sngShift
        Next
        blnMovedUp = False
      End If

      ' Types 5, 9 and any unlisted value share one caption; 0 and negative numbers also fall to
      ' Case Else.
      Select Case FindingType
        Case 1
          Me.Field3.Text = liLanguageEngine.GetListItem("c1ef9c9d-f47f-434c-be2d-b15b5f36fc09")
        Case 2
          Me.Field3.Text = liLanguageEngine.GetListItem("a4084bde-1f6a-4a25-b362-7138e4318a5f")
        Case 3
          Me.Field3.Text = liLanguageEngine.GetListItem("4fba5408-6160-4fcd-b452-c9bfa65b7a1c")
        Case 4
          Me.Field3.Text = liLanguageEngine.GetListItem("138a27d3-327f-466d-a810-c7b6d237fcee")
        Case 5
          Me.Field3.Text = liLanguageEngine.GetListItem("7db75e5d-29df-43a0-a1fa-0061ccc38a45")
        Case 6
          Me.Field3.Text = liLanguageEngine.GetListItem("0cf588d4-4eb9-454f-b4d3-e25e87ce8fa2")
        Case 7
          Me.Field3.Text = liLanguageEngine.GetListItem("57c15fd2-66ce-4d3e-8de7-8e016290c0eb")
        Case 8
          Me.Field3.Text = liLanguageEngine.GetListItem("1f00bd20-be5c-47e0-9dd8-868b15090511")
        Case 9
          Me.Field3.Text = liLanguageEngine.GetListItem("7db75e5d-29df-43a0-a1fa-0061ccc38a45")
        Case 10
          Me.Field3.Text = liLanguageEngine.GetListItem("85818a1a-3189-4fc3-8943-125162969607")
        Case 11
          Me.Field3.Text = liLanguageEngine.GetListItem("e3402dc7-2058-431f-9b85-5e8b43fd0e32")
        Case Else
          Me.Field3.Text = liLanguageEngine.GetListItem("7db75e5d-29df-43a0-a1fa-0061ccc38a45")
      End Select

      ' Hides the file location and pulls up the eight controls beneath it, so no blank line is
      ' left.
      Select Case FindingType
        Case 2, 7, 8, 9
          Me.lblFileLocation.Visible = False
          Me.Field2.Visible = False

          lblFailure.Top -= sngShift
          lblProcess.Top -= sngShift
          lblSection.Top -= sngShift
          lblTurtle.Top -= sngShift
          Field3.Top -= sngShift
          Field4.Top -= sngShift
          Field5.Top -= sngShift
          Field6.Top -= sngShift
          blnMovedUp = True
      End Select

      ' Runs after the first Select, so it prefixes the caption already chosen; e.g. type 8
      ' becomes the shared tag, " - ", then type 8's caption.
      Select Case FindingType
        Case 7, 8, 9
          Me.Field3.Text = liLanguageEngine.GetListItem("e1135a25-f317-44c8-bc85-234187d45851") & " - " & Me.Field3.Text
      End Select

      ' Replaces the lblProcess caption set above; any value other than "0" or "1", a missing
      ' attribute included, takes the third caption.
      If ds.Field("@IsManagement") = "0" Then
        Me.lblProcess.Text = liLanguageEngine.GetListItem("87b05d1c-855a-44d3-83bf-1f9a9b7cdbb6")
      ElseIf ds.Field("@IsManagement") = "1" Then
        Me.lblProcess.Text = liLanguageEngine.GetListItem("41e93eb5-da74-40ff-9bd0-ae11bd9ae7f0")
      Else
        Me.lblProcess.Text = liLanguageEngine.GetListItem("627c264f-1825-4a18-8416-1e140f594063")
      End If

      ' A blank or the literal text "undefined" in any field gets the same placeholder; Field3 is
      ' checked after its conversion, so for it this only fires if the chosen caption itself is
      ' blank.
      If Me.Field1.Text = "" Or Me.Field1.Text = "undefined" Then Me.Field1.Text = liLanguageEngine.GetListItem("731b8734-6c67-4f03-95ce-7e85de8196ea")
      If Me.Field2.Text = "" Or Me.Field2.Text = "undefined" Then Me.Field2.Text = liLanguageEngine.GetListItem("731b8734-6c67-4f03-95ce-7e85de8196ea")
      If Me.Field3.Text = "" Or Me.Field3.Text = "undefined" Then Me.Field3.Text = liLanguageEngine.GetListItem("731b8734-6c67-4f03-95ce-7e85de8196ea")
      If Me.Field4.Text = "" Or Me.Field4.Text = "undefined" Then Me.Field4.Text = liLanguageEngine.GetListItem("731b8734-6c67-4f03-95ce-7e85de8196ea")
      If Me.Field5.Text = "" Or Me.Field5.Text = "undefined" Then Me.Field5.Text = liLanguageEngine.GetListItem("731b8734-6c67-4f03-95ce-7e85de8196ea")
      If Me.Field6.Text = "" Or Me.Field6.Text = "undefined" Then Me.Field6.Text = liLanguageEngine.GetListItem("731b8734-6c67-4f03-95ce-7e85de8196ea")

    End Sub
  End Class
End Namespace
