''' <summary>
''' The movie's OPENREPORT (by ReportType) and OPENANNOTATIONSREPORT: each report, run on XML shaped
''' as the movie sends it, shows its values in the report viewer.
''' </summary>
Public Class ReportTests
    ''' <summary>Sends the command on the UI thread and returns the viewer's text.</summary>
    Private Shared Function Open(ByVal command As String, ByVal xml As String) As String
        ' Start returns the one shared main window, so the command has to run on that window's UI
        ' thread.
        Dim f As frmMain = TerrapeneHost.Start()
        Dim text As String = Nothing
        ' BeginInvoke is used instead of Invoke so this thread can give up: a command that shows a
        ' modal error dialog keeps the delegate blocked inside SendCommand.
        Dim done As IAsyncResult = f.BeginInvoke(New Action(Sub()
                                                                f.sf.SendCommand(command, xml)
                                                                ' The text is read while the report form is still
                                                                ' open. Closing it afterwards leaves no report
                                                                ' window for the next test.
                                                                text = TerrapeneFormsClass.ReportForm.arvMain.Text
                                                                TerrapeneFormsClass.ReportForm.Close()
                                                            End Sub))
        ' A True result means the delegate finished within 30 000 ms, so text holds what it
        ' assigned.
        If Not done.AsyncWaitHandle.WaitOne(30000) Then
            ' The error dialog is modal: close it, so that the next tests reach the UI thread.
            f.Invoke(New Action(Sub() Application.OpenForms(Application.OpenForms.Count - 1).Close()))
            Throw New Exception(command & " showed an error instead of the report")
        End If
        Return text
    End Function

    ''' <summary>
    ''' Each value must occur after the end of the previous match, so this checks order as well as
    ''' presence. The failure message gives the value, the position and the whole text.
    ''' </summary>
    Private Shared Sub InOrder(ByVal text As String, ParamArray ByVal values() As String)
        Dim position As Integer = 0
        For Each value As String In values
            Dim found As Integer = text.IndexOf(value, position, StringComparison.Ordinal)
            Assert.True(found >= 0, "'" & value & "' missing after position " & position & " in:" & vbLf & text)
            ' Going on from the end of the match means a repeated value needs a second occurrence.
            ' Both '- Supplier audit' entries below must be found, at two different places.
            position = found + value.Length
        Next
    End Sub

    <Fact>
    Public Sub ProcessReportPutsAnswersByTypeDocumentsAndMessagesUnderEachProcess()
        ' ReportType 2 is the process report. P2 and P4 name P1 as their parent, and P2's name is
        ' URL-encoded with %20. P3's Q1 answer points at P9, which is not in ProcessMap. P3 has no
        ' fkOwnerID and is Management='true'. Q4 has no answer of its own but is the
        ' fkProcessOwnerQuestionID, and Q8 has no answer at all.
        Dim text As String = Open("OPENREPORT", "<Report ReportType='2' ProjectName='Demo'><Criteria processtext='2 processes' sectiontext='All' datetext='All' startdate='null' enddate='' sortorder='1' showQuestions='1' showDocuments='1' showNotes='1' showFindings='1'/>" &
            "<ProcessMap><Process ProcessID='P1' ProcessName='Purchasing' fkOwnerID='U1'/><Process ProcessID='P2' ProcessName='Supplier%20audit' ParentProcessID='P1'/><Process ProcessID='P3' ProcessName='Review'/><Process ProcessID='P4' ProcessName='Receiving' ParentProcessID='P1'/></ProcessMap>" &
            "<Users><User UserID='U1' LastName='Smith' FirstName='John'/><User UserID='U2' LastName='Doe' FirstName='Jane'/></Users><Standards><Standard fkStandardID='S9' StandardName='ISO 9001'/></Standards>" &
            "<Processes><Process ProcessID='P1' Management='false' Birdseed='Purchasing'/><Process ProcessID='P3' Management='true' Birdseed='Review'/></Processes>" &
            "<Questions fkFromProcessQuestionID='Q1' fkToProcessQuestionID='Q2' fkProcessOwnerQuestionID='Q4'><TurtleBox TurtleBoxID='6' TurtleBoxName='Output'><Section SectionID='S6'><Question QuestionID='Q9' QuestionText='Outputs?'/></Section></TurtleBox>" &
            "<TurtleBox TurtleBoxID='1' TurtleBoxName='Input'><Section SectionID='S1'><Question QuestionID='Q1' fkAnswerTypeID='1'/><Question QuestionID='Q3' fkAnswerTypeID='3'/><Question QuestionID='Q5' fkAnswerTypeID='5'/><Question QuestionID='Q8' fkAnswerTypeID='8'/><Question QuestionID='Q4' fkAnswerTypeID='0'/></Section></TurtleBox></Questions>" &
            "<Answers><QuestionAnswer fkProcessID='P1' fkQuestionID='Q1' AnswerResponse='P2'/><QuestionAnswer fkProcessID='P1' fkQuestionID='Q3' AnswerResponse='U2'/><QuestionAnswer fkProcessID='P1' fkQuestionID='Q5' AnswerResponse='S9'><Clause StandardClauseNo='4.1'/><Clause StandardClauseNo='7.2'/></QuestionAnswer><QuestionAnswer fkProcessID='P3' fkQuestionID='Q1' AnswerResponse='P9'/></Answers>" &
            "<Documents><Document fkProcessID='P1' fkTurtleBoxID='1' Title='Procedure'/></Documents>" &
            "<Messages><Message fkProcessID='P1' fkTurtleBoxID='1' UpdateDate='2007-03-14 13:45:00' MessageTitle='Review due' UserName='Ann Lee' MessageText='Out of date' IsFinding='1' AuditDetails='No review' AuditReportNumber='AR-7' AuditClauseDocument='7.4.1' AuditFindingLevel='2' AuditLocation='Office'/></Messages></Report>")

        ' U2 comes out as the user's last and first name, and Q5 as the standard's name with its
        ' clauses. The unanswered type-8 Q8 lists P1's two children, Q4 gives the owner U1, P9
        ' gives '--Unknown--' and the missing owner gives 'User not Found'. AuditFindingLevel 2
        ' reads 'Minor nonconformity'. 'None.' stands once for a box's missing documents and once
        ' for its missing messages, so it comes in pairs.
        Dim none As String = "None."
        ' Boxes in the order 1, 6; answers rewritten by their question's type; the owner question
        ' answered from the process map; documents and messages under their box, "none" elsewhere.
        InOrder(text, "Process Report", "Demo", "Core Process", "Purchasing", "Input",
                "- Supplier audit", "Doe, Jane", "ISO 9001: 4.1, 7.2", "- Supplier audit", "- Receiving", "Smith, John",
                "- Procedure", "Notes and Findings", "Review due", "Comment by", "Ann Lee", "Out of date", "AR-7", "7.4.1", "Office", "No review", "Minor nonconformity",
                "Output", "Outputs?", none, none,
                "Management Process", "Review", "Input", "--Unknown--", "User not Found", none, none, "Output", none, none)
    End Sub

    <Fact>
    Public Sub ClauseUsageReportShowsTheSummaryItsSortOrderAsksFor()
        ' ReportType 1 with sortorder 0 groups by turtle box. Only the StandardSectionSummary
        ' entries are shown, each under the section its sectionid names: 1 is Input, 4 is Who and
        ' 7 is Unknown.
        Dim text As String = Open("OPENREPORT", "<Report ReportType='1' ProjectName='Demo'><Criteria sortorder='0' standardtext='STD-A' clausetype='ARE' clausetext='4.1, 7.2' processtext='2 processes' sectiontext='Input, Who'/>" &
            "<Process ProcessID='P1' Management='false' Birdseed='Purchasing'><StandardProcessSummary data='4.1 used 3 times'/><StandardSectionSummary sectionid='1' data='4.1'/><StandardSectionSummary sectionid='4' data='7.2'/></Process>" &
            "<Process ProcessID='P2' Management='true' Birdseed='Review'><StandardSectionSummary sectionid='7' data='9.9'/></Process><StandardSummary data='4.1: 3, 7.2: 1'/></Report>")

        ' The selected processes appear under Core or Management headings taken from each
        ' Process's Management attribute. Clausetype 'ARE' reads 'Clauses that are used'.
        InOrder(text, "Clause Usage Report", "Demo", "Summary", "Standard: STD-A", "Clauses that are used", "Grouped by turtle box",
                "Selected processes:", "Core Process", "Purchasing", "Management Process", "Review",
                "Selected turtle box sections:", "Input, Who", "Selected clauses:", "4.1, 7.2",
                "Core Process", "Purchasing", "Turtle box:", "Input", "4.1", "Turtle box:", "Who", "7.2",
                "Management Process", "Review", "Turtle box:", "Unknown", "9.9")
        ' With this sort order, neither StandardProcessSummary nor the overall StandardSummary
        ' appears.
        Assert.DoesNotContain("4.1 used 3 times", text)
        Assert.DoesNotContain("4.1: 3, 7.2: 1", text)
    End Sub

    <Fact>
    Public Sub DocumentErrorReportListsEachDocumentWithItsProblem()
        ' The first document has ErrorType 3 and full location data. The second has ErrorType 7,
        ' an empty DocumentLink, IsManagement 1 and no process, box or section names.
        Dim text As String = Open("OPENREPORT", "<DocumentErrors ReportType='3' Filename='C:\Packages\demo.tpkg' ProjectName='Demo'>" &
            "<Document ErrorType='3' DocumentLink='documents\P1\procedure.doc' DocumentTitle='Procedure' TurtleBoxID='1' ProcessID='P1' IsManagement='0' ProcessName='Purchasing' TurtleBoxName='Input' SectionName='Sources'/>" &
            "<Document ErrorType='7' DocumentLink='' DocumentTitle='Form' ProcessID='P2' IsManagement='1'/></DocumentErrors>")

        InOrder(text, "Package Import Document Errors", "Demo", "Package: C:\Packages\demo.tpkg",
                "Document:", "Procedure", "File location:", "documents\P1\procedure.doc", "Problem:", "Access to the file is denied",
                "Core process:", "Purchasing", "Turtle box:", "Input", "Section:", "Sources",
                "Document:", "Form", "Problem:", "Server - The document could not be uploaded", "Management process:", "(not available)")
        ' Split gives one piece more than there are occurrences, so 2 pieces mean the label
        ' appears once. The document with the empty DocumentLink gets no location line.
        Assert.Equal(1, Split(text, "File location:").Length - 1)
    End Sub

    <Fact>
    Public Sub AnnotationsReportGroupsMessagesByProcessNewestFirst()
        ' The process name comes from Bridseed, spelled as it stands. Both P1 messages fall under
        ' Core Processes. The newer box-1 finding comes before the box-3 note, and box 9 shows as
        ' 'Unknown'.
        Dim text As String = Open("OPENANNOTATIONSREPORT", "<Report ProjectName='Demo'><Criteria sortorder='1' usertext='All users' processtext='All' sectiontext='All' datetext='Custom' startdate='2007-01-01' enddate='2007-12-31'/>" &
            "<Message fkProcessID='P3' Bridseed='Review' Management='true' fkTurtleBoxID='9' UpdateDate='2007-04-01 10:00:00' MessageText='Fine' IsFinding='0'/>" &
            "<Message fkProcessID='P1' Bridseed='Purchasing' Management='false' fkTurtleBoxID='3' UpdateDate='2007-02-01 09:00:00' MessageText='Check done' IsFinding='0'/>" &
            "<Message fkProcessID='P1' Bridseed='Purchasing' Management='false' fkTurtleBoxID='1' UpdateDate='2007-03-14 13:45:00' MessageText='Out of date' IsFinding='1' AuditFindingLevel='1'/></Report>")

        InOrder(text, "Annotations Report", "Demo", "All users, All, All, Custom", " to ",
                "Core Processes:", "Purchasing", "Input", "Out of date", "Major nonconformity", "How", "Check done",
                "Management Processes:", "Review", "Unknown", "Fine")
        ' Only the IsFinding='1' message gets a level label, and level 1 reads 'Major
        ' nonconformity'.
        Assert.Equal(1, Split(text, "nonconformity").Length - 1)
    End Sub
End Class
