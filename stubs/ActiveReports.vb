' Stand-in for the commercial report renderer DataDynamics.ActiveReports (ActiveReports.dll,
' ActiveReports.Viewer.dll, ActiveReports.PdfExport.dll). Not a rebuilt engine: it lays a report
' out as lines of text on pages, which the viewer control shows and the PDF export prints.
'
' Layout (.rpx, an embedded resource of the report's assembly, named as LoadLayout asks):
'   <Layout recordPattern="/Report/Process">                 XPath selecting the records
'     <Section type="ReportHeader" name="ReportHeader" height="1">
'       <TextBox name="txtTitle" top="0" left="0" height="0.2" dataField="@Name" text="" />
'       <Label .../> <CheckBox .../> <Line .../> <SubReport .../>
'     </Section>
'     <Section type="GroupHeader" name="hdrProcess" dataField="@ProcessID"> ... </Section>
'     ...
'   </Layout>
' Section types: ReportHeader, PageHeader, GroupHeader, Detail, GroupFooter, PageFooter,
' ReportFooter. Group headers are listed outer to inner; their footers, after Detail, inner to
' outer, so the first GroupFooter closes the last GroupHeader. A group header's dataField is the
' group key. Controls keep their layout order (Controls(i)); dataField binds a control to an XPath
' relative to the current record; summary="PageNumber" or "PageCount" fills a page footer box.
' Positions and heights are in inches; a row of text is made of the visible controls sharing a
' Top, left to right, indented by Left.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Xml

Namespace DataDynamics.ActiveReports

    Public Enum GroupKeepTogether
        None
        FirstDetail
        All
    End Enum

    Public Class ActiveReport
        ''' <summary>
        ''' Each page takes a fixed 50 body lines, whatever the section and control heights;
        ''' ActiveReports instead fills a page by the inch heights of the printed sections against
        ''' the printable page size.
        ''' </summary>
        Private Const LinesPerPage As Integer = 50
        Private m_sections As New NamedCollection(Of Section)
        Private m_document As New Global.DataDynamics.ActiveReports.Document.Document

        Public Event ReportStart(ByVal sender As Object, ByVal e As EventArgs)

        Public Property DataSource As Object
        Public Property ParentReport As ActiveReport

        Public ReadOnly Property Sections As NamedCollection(Of Section)
            Get
                Return m_sections
            End Get
        End Property

        ''' <summary>The pages of the last Run.</summary>
        Public ReadOnly Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return m_document
            End Get
        End Property

        Public Sub LoadLayout(ByVal type As Type, ByVal resourceName As String)
            Dim layout As New XmlDocument
            Using stream As Stream = type.Assembly.GetManifestResourceStream(resourceName)
                If stream Is Nothing Then Throw New FileNotFoundException("Report layout resource not found: " & resourceName)
                layout.Load(stream)
            End Using
            DataSource = New DataSources.XMLDataSource(layout.DocumentElement.GetAttribute("recordPattern"))
            For Each node As XmlElement In layout.DocumentElement.SelectNodes("Section")
                Dim section As Section = Section.Create(node.GetAttribute("type"))
                section.Name = node.GetAttribute("name")
                section.Height = Number(node, "height")
                section.DataField = node.GetAttribute("dataField")
                For Each item As XmlElement In node.SelectNodes("*")
                    Dim control As ARControl = ARControl.Create(item.Name)
                    control.Name = item.GetAttribute("name")
                    control.Top = Number(item, "top")
                    control.Left = Number(item, "left")
                    control.Height = Number(item, "height")
                    control.DataField = item.GetAttribute("dataField")
                    control.Summary = item.GetAttribute("summary")
                    control.Text = item.GetAttribute("text")
                    section.Controls.Add(control)
                Next
                m_sections.Add(section)
            Next
        End Sub

        Private Shared Function Number(ByVal node As XmlElement, ByVal name As String) As Single
            If node.GetAttribute(name) = "" Then Return 0
            Return Single.Parse(node.GetAttribute(name), CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Formats every section in report order and pages the result into Document.</summary>
        Public Sub Run()
            Dim body As List(Of String) = RunBody()
            Dim pageHeader As List(Of String) = m_pageHeaderLines
            Dim pageFooter As Section = FindSection(GetType(PageFooter))
            Dim pageCount As Integer = Math.Max(1, CInt(Math.Ceiling(body.Count / LinesPerPage)))
            m_document = New Global.DataDynamics.ActiveReports.Document.Document
            For number As Integer = 1 To pageCount
                Dim page As New Global.DataDynamics.ActiveReports.Document.Page
                ' The page header is formatted once, with the first record current, and its lines
                ' are repeated on every page; ActiveReports formats the page header and raises its
                ' Format event for each page.
                page.Lines.AddRange(pageHeader)
                page.Lines.AddRange(body.GetRange((number - 1) * LinesPerPage, Math.Min(LinesPerPage, body.Count - (number - 1) * LinesPerPage)))
                If pageFooter IsNot Nothing Then
                    For Each control As ARControl In pageFooter.Controls
                        If control.Summary = "PageNumber" Then control.Text = CStr(number)
                        If control.Summary = "PageCount" Then control.Text = CStr(pageCount)
                    Next
                    page.Lines.AddRange(FormatSection(pageFooter))
                End If
                m_document.Pages.Add(page)
            Next
        End Sub

        Private m_pageHeaderLines As New List(Of String)

        ''' <summary>
        ''' ReportStart, then with the first record current the report header and page header, then
        ''' per record the changed groups' headers (outer to inner), Detail, and the ending groups'
        ''' footers (inner to outer, still on the group's last record), then the report footer.
        ''' </summary>
        Friend Function RunBody() As List(Of String)
            Dim lines As New List(Of String)
            Dim ds As DataSources.XMLDataSource = TryCast(DataSource, DataSources.XMLDataSource)
            Dim records As New List(Of XmlNode)
            Dim headers As New List(Of Section)
            Dim footers As New List(Of Section)
            RaiseEvent ReportStart(Me, EventArgs.Empty)
            If ds IsNot Nothing Then records = ds.Records()
            For Each section As Section In m_sections
                If TypeOf section Is GroupHeader Then headers.Add(section)
                If TypeOf section Is GroupFooter Then footers.Insert(0, section)
            Next
            SetCurrent(ds, If(records.Count > 0, records(0), Nothing))
            lines.AddRange(FormatSection(FindSection(GetType(ReportHeader))))
            m_pageHeaderLines = FormatSection(FindSection(GetType(PageHeader)))
            Dim keys As List(Of String) = Nothing
            For index As Integer = 0 To records.Count - 1
                SetCurrent(ds, records(index))
                Dim current As List(Of String) = GroupKeys(ds, headers)
                Dim changed As Integer = FirstChange(keys, current)
                For level As Integer = changed To headers.Count - 1
                    lines.AddRange(FormatSection(headers(level)))
                Next
                lines.AddRange(FormatSection(FindSection(GetType(Detail))))
                Dim nextKeys As List(Of String) = Nothing
                If index < records.Count - 1 Then
                    SetCurrent(ds, records(index + 1))
                    nextKeys = GroupKeys(ds, headers)
                    SetCurrent(ds, records(index))
                End If
                Dim ending As Integer = FirstChange(current, nextKeys)
                For level As Integer = Math.Min(headers.Count, footers.Count) - 1 To ending Step -1
                    lines.AddRange(FormatSection(footers(level)))
                Next
                keys = current
            Next
            lines.AddRange(FormatSection(FindSection(GetType(ReportFooter))))
            Return lines
        End Function

        Private Shared Sub SetCurrent(ByVal ds As DataSources.XMLDataSource, ByVal record As XmlNode)
            If ds IsNot Nothing Then ds.Current = record
        End Sub

        Private Shared Function GroupKeys(ByVal ds As DataSources.XMLDataSource, ByVal headers As List(Of Section)) As List(Of String)
            Dim keys As New List(Of String)
            For Each header As Section In headers
                keys.Add(If(header.DataField = "", "", CStr(ds.Field(header.DataField))))
            Next
            Return keys
        End Function

        ''' <summary>The first group level whose key differs; 0 when either side has no record.</summary>
        Private Shared Function FirstChange(ByVal before As List(Of String), ByVal after As List(Of String)) As Integer
            If before Is Nothing Or after Is Nothing Then Return 0
            For level As Integer = 0 To before.Count - 1
                If before(level) <> after(level) Then Return level
            Next
            Return before.Count
        End Function

        Private Function FindSection(ByVal type As Type) As Section
            For Each section As Section In m_sections
                If section.GetType() Is type Then Return section
            Next
            Return Nothing
        End Function

        ''' <summary>Fills the bound controls, raises Format (also for a hidden section), then
        ''' prints the visible controls and runs the visible sub-reports.</summary>
        Private Function FormatSection(ByVal section As Section) As List(Of String)
            Dim lines As New List(Of String)
            If section Is Nothing Then Return lines
            Dim ds As DataSources.XMLDataSource = TryCast(DataSource, DataSources.XMLDataSource)
            For Each control As ARControl In section.Controls
                If control.DataField <> "" And ds IsNot Nothing Then
                    Dim value As Object = ds.Field(control.DataField)
                    control.Text = If(value Is Nothing, "", CStr(value))
                End If
            Next
            section.RaiseFormat()
            If Not section.Visible Then Return lines
            Dim rows As New SortedDictionary(Of Single, List(Of ARControl))
            For Each control As ARControl In section.Controls
                If control.Visible Then
                    Dim top As Single = CSng(Math.Round(control.Top, 3))
                    If Not rows.ContainsKey(top) Then rows.Add(top, New List(Of ARControl))
                    rows(top).Add(control)
                End If
            Next
            For Each row As List(Of ARControl) In rows.Values
                row.Sort(Function(a, b) a.Left.CompareTo(b.Left))
                Dim indent As New String(" "c, Math.Max(0, CInt(row(0).Left * 10)))
                Dim text As New List(Of String)
                For Each control As ARControl In row
                    Dim subReport As SubReport = TryCast(control, SubReport)
                    If subReport IsNot Nothing Then
                        If subReport.Report IsNot Nothing Then
                            subReport.Report.ParentReport = Me
                            For Each line As String In subReport.Report.RunBody()
                                lines.Add(indent & line)
                            Next
                        End If
                    ElseIf control.Printed <> "" Then
                        text.Add(control.Printed)
                    End If
                Next
                If text.Count > 0 Then
                    For Each line As String In String.Join("  ", text.ToArray()).Replace(vbCrLf, vbLf).Split(ControlChars.Lf, ControlChars.Cr)
                        lines.Add(indent & line)
                    Next
                End If
            Next
            Return lines
        End Function
    End Class

    ''' <summary>Sections or controls in layout order, also found by Name.</summary>
    Public Class NamedCollection(Of T)
        Inherits List(Of T)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                For Each entry As T In Me
                    If CallByName(entry, "Name", CallType.Get) = name Then Return entry
                Next
                Throw New ArgumentException("Nothing named " & name)
            End Get
        End Property
    End Class

    Public MustInherit Class Section
        Public Event Format(ByVal sender As Object, ByVal e As EventArgs)

        Public Property Name As String
        Public Property Visible As Boolean = True
        Public Property Height As Single
        ''' <summary>Group key of a GroupHeader.</summary>
        Public Property DataField As String
        Public ReadOnly Property Controls As New NamedCollection(Of ARControl)

        Friend Sub RaiseFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub

        Friend Shared Function Create(ByVal type As String) As Section
            Select Case type
                Case "ReportHeader" : Return New ReportHeader
                Case "ReportFooter" : Return New ReportFooter
                Case "PageHeader" : Return New PageHeader
                Case "PageFooter" : Return New PageFooter
                Case "GroupHeader" : Return New GroupHeader
                Case "GroupFooter" : Return New GroupFooter
                Case "Detail" : Return New Detail
            End Select
            Throw New ArgumentException("Unknown section type " & type)
        End Function
    End Class

    Public Class ReportHeader
        Inherits Section
    End Class

    Public Class ReportFooter
        Inherits Section
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class GroupHeader
        Inherits Section
        ''' <summary>
        ''' Nothing in this stub reads GroupKeepTogether, so a group may break across pages
        ''' anywhere; in ActiveReports it keeps a group header with its first detail, or the whole
        ''' group, on one page where it fits.
        ''' </summary>
        Public Property GroupKeepTogether As GroupKeepTogether = GroupKeepTogether.None
    End Class

    Public Class GroupFooter
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section
    End Class

    Public MustInherit Class ARControl
        Public Property Name As String
        Public Property Top As Single
        Public Property Left As Single
        Public Property Height As Single
        Public Property Visible As Boolean = True
        Public Property DataField As String
        Friend Property Summary As String
        Public Property Text As String

        ''' <summary>What the control prints on its row.</summary>
        Friend Overridable ReadOnly Property Printed As String
            Get
                Return Text
            End Get
        End Property

        Friend Shared Function Create(ByVal type As String) As ARControl
            Select Case type
                Case "TextBox" : Return New TextBox
                Case "Label" : Return New Label
                Case "CheckBox" : Return New CheckBox
                Case "Line" : Return New Line
                Case "SubReport" : Return New SubReport
            End Select
            Throw New ArgumentException("Unknown control type " & type)
        End Function
    End Class

    Public Class TextBox
        Inherits ARControl
    End Class

    Public Class Label
        Inherits ARControl
    End Class

    Public Class CheckBox
        Inherits ARControl
        Public Property Checked As Boolean

        Friend Overrides ReadOnly Property Printed As String
            Get
                ' A CheckBox prints a text mark ahead of its Text, where ActiveReports draws a
                ' check box.
                Return If(Checked, "[x] ", "[ ] ") & Text
            End Get
        End Property
    End Class

    Public Class Line
        Inherits ARControl

        Friend Overrides ReadOnly Property Printed As String
            Get
                ' A Line prints as a fixed row of 60 dashes whatever its position and size, where
                ' ActiveReports draws the line between its own end points.
                Return New String("-"c, 60)
            End Get
        End Property
    End Class

    Public Class SubReport
        Inherits ARControl
        Public Property Report As ActiveReport
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.DataSources

    ''' <summary>
    ''' Records are the nodes the layout's record pattern selects in the loaded document, or the
    ''' nodes of NodeList, which stay in their own document so that ../ and absolute paths work.
    ''' </summary>
    Public Class XMLDataSource
        Private m_pattern As String
        Private m_document As XmlDocument
        Private m_nodeList As XmlNodeList

        Friend Sub New(ByVal recordPattern As String)
            m_pattern = recordPattern
        End Sub

        Friend Property Current As XmlNode

        Public Sub LoadXML(ByVal xml As String)
            m_document = New XmlDocument
            m_document.LoadXml(xml)
            m_nodeList = Nothing
        End Sub

        Public Property NodeList As XmlNodeList
            Get
                Return m_nodeList
            End Get
            Set(ByVal value As XmlNodeList)
                m_nodeList = value
            End Set
        End Property

        Friend Function Records() As List(Of XmlNode)
            Dim list As New List(Of XmlNode)
            Dim nodes As XmlNodeList = m_nodeList
            If nodes Is Nothing And m_document IsNot Nothing Then nodes = m_document.SelectNodes(m_pattern)
            If nodes IsNot Nothing Then
                For Each node As XmlNode In nodes
                    list.Add(node)
                Next
            End If
            Return list
        End Function

        ''' <summary>
        ''' The text of the first node the XPath selects from the current record, Nothing when none;
        ''' with isList the XmlNodeList itself (empty when none).
        ''' </summary>
        Public Function Field(ByVal xpath As String, Optional ByVal isList As Boolean = False) As Object
            Dim context As XmlNode = Current
            If context Is Nothing Then context = m_document
            If isList Then
                If context Is Nothing Then Return New XmlDocument().ChildNodes
                Return context.SelectNodes(xpath)
            End If
            If context Is Nothing Then Return Nothing
            Dim node As XmlNode = context.SelectSingleNode(xpath)
            If node Is Nothing Then Return Nothing
            Return node.InnerText
        End Function
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Document

    Public Class Document
        Public ReadOnly Property Pages As New List(Of Page)
    End Class

    Public Class Page
        Public ReadOnly Property Lines As New List(Of String)
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Viewer

    ''' <summary>Shows a document's pages as read-only text, pages divided by a rule.</summary>
    Public Class Viewer
        Inherits System.Windows.Forms.TextBox
        Private m_document As Global.DataDynamics.ActiveReports.Document.Document

        Public Sub New()
            ' This viewer is a read-only monospace text box showing each page's lines, unlike the
            ' ActiveReports viewer, which draws each rendered page as laid out.
            Multiline = True
            Me.ReadOnly = True
            ScrollBars = System.Windows.Forms.ScrollBars.Both
            WordWrap = False
            Font = New System.Drawing.Font(System.Drawing.FontFamily.GenericMonospace, 9)
        End Sub

        Public Property Document As Global.DataDynamics.ActiveReports.Document.Document
            Get
                Return m_document
            End Get
            Set(ByVal value As Global.DataDynamics.ActiveReports.Document.Document)
                m_document = value
                Dim pages As New List(Of String)
                If value IsNot Nothing Then
                    For Each page As Global.DataDynamics.ActiveReports.Document.Page In value.Pages
                        pages.Add(String.Join(vbCrLf, page.Lines.ToArray()))
                    Next
                End If
                Text = String.Join(vbCrLf & New String("="c, 60) & vbCrLf, pages.ToArray())
            End Set
        End Property

        ''' <summary>Shows the report from its top, nothing selected.</summary>
        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            [Select](0, 0)
        End Sub
    End Class

End Namespace

Namespace DataDynamics.ActiveReports.Export.Pdf

    ''' <summary>Writes a document as a PDF of text pages (Courier 9 pt, Latin-1).</summary>
    Public Class PdfExport
        Public Sub Export(ByVal document As Global.DataDynamics.ActiveReports.Document.Document, ByVal filePath As String)
            Dim latin1 As Encoding = Encoding.GetEncoding(28591)
            Dim objects As New List(Of String)
            Dim pageIds As New List(Of String)
            objects.Add("<< /Type /Catalog /Pages 2 0 R >>")
            objects.Add("")
            objects.Add("<< /Type /Font /Subtype /Type1 /BaseFont /Courier /Encoding /WinAnsiEncoding >>")
            For Each page As Global.DataDynamics.ActiveReports.Document.Page In document.Pages
                ' Each page becomes Courier 9 pt lines of text set from the top left, not the
                ' placed controls, fonts and graphics that the ActiveReports PDF export renders.
                Dim content As New StringBuilder("BT /F1 9 Tf 10 TL 36 756 Td" & vbLf)
                For Each line As String In page.Lines
                    content.Append("(" & line.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj T*" & vbLf)
                Next
                content.Append("ET")
                objects.Add("<< /Length " & latin1.GetByteCount(content.ToString()) & " >>" & vbLf & "stream" & vbLf & content.ToString() & vbLf & "endstream")
                objects.Add("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 792] /Resources << /Font << /F1 3 0 R >> >> /Contents " & objects.Count & " 0 R >>")
                pageIds.Add(objects.Count & " 0 R")
            Next
            objects(1) = "<< /Type /Pages /Kids [" & String.Join(" ", pageIds.ToArray()) & "] /Count " & pageIds.Count & " >>"
            Using file As New FileStream(filePath, FileMode.Create)
                Dim offsets As New List(Of Long)
                Dim write As Action(Of String) = Sub(s As String)
                                                     Dim bytes() As Byte = latin1.GetBytes(s)
                                                     file.Write(bytes, 0, bytes.Length)
                                                 End Sub
                write("%PDF-1.4" & vbLf)
                For index As Integer = 0 To objects.Count - 1
                    offsets.Add(file.Position)
                    write((index + 1) & " 0 obj" & vbLf & objects(index) & vbLf & "endobj" & vbLf)
                Next
                Dim xref As Long = file.Position
                write("xref" & vbLf & "0 " & (objects.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
                For Each offset As Long In offsets
                    write(offset.ToString("0000000000") & " 00000 n " & vbLf)
                Next
                write("trailer" & vbLf & "<< /Size " & (objects.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            End Using
        End Sub
    End Class

End Namespace
