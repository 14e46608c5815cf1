' Sets the main form's menu items from the current connection, screen and permission state, and
' builds and shows reports from XML strings. MenuUpdate records its arguments in form fields,
' enables each menu item from a Boolean rule over them, and finally applies the simulation
' overrides. OpenReport reads the root ReportType attribute and passes the raw XML to a report
' method. Each report method loads XML into an ActiveReports XMLDataSource, runs the report, hands
' its Document to the shared report form's viewer and shows that form. OpenProcessReport first
' reshapes the XML with Chilkat: it copies turtle-box question templates under each process, turns
' answer IDs into names, and moves documents and messages under their turtle boxes.
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Management

Imports Microsoft
Imports System.Xml
Imports System.Diagnostics
Imports DataDynamics.ActiveReports
Imports Scripting

Namespace Terrapene
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region "System Curser Setup"
    ''' <summary>
    ''' Four integer edges stored in left, top, right, bottom order; a VB structure keeps its
    ''' declared field order as its memory layout by default.
    ''' </summary>
    Public Structure Rect
        Dim left As Integer
        Dim top As Integer
        Dim right As Integer
        Dim bottom As Integer
    End Structure

#End Region
#Region "Common Menu Settings"
    
    ''' <summary>
    ''' These help items are declared here because MenuUpdate changes their Visible state in both
    ''' the simulation and non-simulation branches.
    ''' </summary>
    Public WithEvents mnuHelpUpdates As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpSep2 As System.Windows.Forms.MenuItem
    Public WithEvents mnuHelpGuide As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' Every argument is first copied into a bLast/iLast form field, so the state from the latest
    ''' call is kept after it returns. screenMode is compared as a level: 1 or more opens most
    ''' top-level menus, 2 and 3 or more enable different items, and 4 enables Turtle View. A lower
    ''' admin level grants more: 2 or less allows editing and 1 or less allows server
    ''' administration. When offline, many rules ignore the admin level. For example, online with
    ''' screenMode 2, one process selected, admin level 3 and no snapshot, Move Processes gives
    ''' (False Or True) And True And (False Or False), which is False.
    ''' </summary>
    Sub MenuUpdate(ByRef IsOnline As Boolean, ByRef screenMode As Short, ByRef numProcessesSelected As Short, ByRef turtleBoxSelected As Short, _
                   ByRef projectAdminLevel As Short, ByRef processAdminLevel As Short, ByRef IsInSnapshot As Boolean, ByRef ProcessesInBuffer As Boolean, _
                   Optional ByVal inProject As Boolean = False, Optional ByVal canEditProcessProperties As Boolean = False, Optional ByVal canEditProcessPermissions As Boolean = False)

        'Get Last Settings
        bLastIsOnline = IsOnline
        iLastScreenMode = screenMode
        iLastNumProcessesSelected = numProcessesSelected
        iLastTurtleBoxSelected = turtleBoxSelected
        iLastProjectAdminLevel = projectAdminLevel
        iLastProcessAdminLevel = processAdminLevel
        bLastIsInSnapshot = IsInSnapshot
        bLastProcessesInBuffer = ProcessesInBuffer
        bLastInProject = inProject
        bLastCanEditProcessProperties = canEditProcessProperties
        bLastCanEditProcessPermissions = canEditProcessPermissions

        'Connect to Server

        mnuSystemConnectToServer.Enabled = Not IsOnline

        'Disconnect from Server

        mnuSystemDisconnectFromServer.Enabled = IsOnline

        'Switch Project

        mnuSystemSwitchProject.Enabled = (screenMode >= 1)

        'Edit Properties

        mnuEdit.Enabled = (screenMode >= 1)

        'Move Processes        

        mnuEditMoveProcesses.Enabled = ((screenMode >= 3 Or numProcessesSelected > 0) And (Not IsInSnapshot) And _
                                        ((Not IsOnline) Or (projectAdminLevel <= 2)))

        'Duplicate Processes

        mnuEditDuplicateProcesses.Enabled = ((screenMode >= 3 Or numProcessesSelected > 0) And (Not IsInSnapshot) And _
                                             ((Not IsOnline) Or (projectAdminLevel <= 2)))

        'Export Processes

        mnuEditExportProcesses.Enabled = ((screenMode >= 3 Or numProcessesSelected > 0) And (Not IsInSnapshot))

        'Import Processes

        mnuEditImportProcesses.Enabled = ((Not IsInSnapshot) And (screenMode >= 1) And (screenMode >= 3 Or numProcessesSelected = 0) And _
                                          ((Not IsOnline) Or (projectAdminLevel <= 2)))

        'Search-Remove Processes

        mnuEditRemoveProcesses.Enabled = ((Not IsInSnapshot) And (screenMode >= 3 Or numProcessesSelected > 0))

        'Standards

        mnuToolsStandardsLookup.Enabled = (screenMode >= 1)

        'View Screens

        mnuView.Enabled = (screenMode >= 1)

        'View Process Map

        mnuViewProcessMap.Enabled = (screenMode >= 3)

        'View Turtle View

        mnuViewTurtleView.Enabled = ((screenMode < 3 And numProcessesSelected = 1) Or (screenMode = 4))

        'Turtle Boxes List

        mnuViewTurtleBoxes.Enabled = ((screenMode >= 3) Or (numProcessesSelected = 1))
        ' All six turtle-box items are enabled first, so the item disabled by a previous call does
        ' not stay disabled. The Select then disables only the item matching turtleBoxSelected (1
        ' Input, 2 What, 3 How, 4 Who, 5 Measure, 6 Output). Any other value, such as 0, leaves
        ' all six enabled.
        mnuViewTurtleBoxesInput.Enabled = True
        mnuViewTurtleBoxesWhat.Enabled = True
        mnuViewTurtleBoxesHow.Enabled = True
        mnuViewTurtleBoxesWho.Enabled = True
        mnuViewTurtleBoxesMeasure.Enabled = True
        mnuViewTurtleBoxesOutput.Enabled = True

        Select Case turtleBoxSelected
            Case 1
                mnuViewTurtleBoxesInput.Enabled = False
            Case 2
                mnuViewTurtleBoxesWhat.Enabled = False
            Case 3
                mnuViewTurtleBoxesHow.Enabled = False
            Case 4
                mnuViewTurtleBoxesWho.Enabled = False
            Case 5
                mnuViewTurtleBoxesMeasure.Enabled = False
            Case 6
                mnuViewTurtleBoxesOutput.Enabled = False
        End Select

        'View Support Processes

        mnuViewSupportProcesses.Enabled = ((screenMode >= 3) Or (numProcessesSelected = 1))

        'Toggle Connection View

        mnuViewToggleConnectionsView.Enabled = (screenMode = 2)

        'Project

        mnuProject.Enabled = (screenMode >= 1)

        'Project Properties

        mnuProjectProperties.Enabled = ((Not IsOnline) Or (projectAdminLevel <= 2)) And (Not IsInSnapshot)

        'Edit Permissions

        mnuProjectPermissions.Enabled = (IsOnline And (projectAdminLevel <= 2) And (screenMode >= 1) And (Not IsInSnapshot))

        'Processes

        mnuProcess.Enabled = (screenMode >= 1)

        'New Process

        mnuProcessNewProcess.Enabled = (Not IsInSnapshot)


        ' The New Process caption changes only for screenMode 2 and for 3 or more. Below 2, the
        ' item keeps whatever text an earlier call gave it.
        If screenMode = 2 Then
            mnuProcessNewProcess.Text = liLanguageEngine.GetListItem("c73e7865-48a5-4895-ac12-d33d56f51c55")
        ElseIf screenMode >= 3 Then
            mnuProcessNewProcess.Text = liLanguageEngine.GetListItem("f6018152-4a48-45cf-8b32-b54c29106752")
        End If

        'Edit Process Properties

        mnuProcessProperties.Enabled = ((screenMode >= 3 Or numProcessesSelected = 1) And (Not IsInSnapshot) And canEditProcessProperties)

        'Edit Process Permissons

        mnuProcessPermissions.Enabled = (IsOnline And (screenMode >= 3 Or numProcessesSelected = 1) And (Not IsInSnapshot) And canEditProcessPermissions)

        'Packages

        mnuToolsPackages.Enabled = ((Not IsOnline) Or (projectAdminLevel <= 2)) And (screenMode >= 1) And (Not IsInSnapshot)

        'Create Package

        mnuPackageCreate.Enabled = (projectAdminLevel <= 2)

        'Import Package

        mnuPackageImport.Enabled = (Not IsOnline)

        'Snapshots

        mnuToolsSnapshots.Enabled = ((IsOnline And (screenMode >= 1) And (projectAdminLevel <= 2)) Or IsInSnapshot)

        'Snapshots Viewer
        mnuSnapshotViewer.Enabled = ((projectAdminLevel <= 2) Or IsInSnapshot)

        'Snapshots Create
        mnuSnapshotCreate.Enabled = ((Not IsInSnapshot) And projectAdminLevel <= 2)

        'Reports

        mnuToolsReports.Enabled = (screenMode >= 1)

        'Remove Broken Process Links

        mnuToolsRemoveBrokenProcessLinks.Enabled = ((screenMode >= 1) And (Not IsInSnapshot))

        'Output viewer
        mnuToolsMessageViewer.Enabled = ((screenMode >= 3) Or (numProcessesSelected = 1))

        'administration

        mnuToolsServerAdministration.Enabled = (IsOnline And projectAdminLevel <= 1)
        ' Change Password needs both online and inProject. inProject defaults to False when the
        ' caller leaves it out, so it must be passed explicitly to enable this item.
        mnuToolsChangePassword.Enabled = ((IsOnline) And (inProject))

        ' globalIsOnline changes only once a screen is open (mode 1 or more). At mode 0 it keeps
        ' its earlier value.
        If screenMode >= 1 Then globalIsOnline = IsOnline

        ' The simulation overrides run after all the rules above, so they win over any earlier
        ' Enabled value. Visible is only ever set to False in this method, so an item hidden by
        ' one call is not shown again by a later call.
        If globalIsSimulation Then
            mnuSystemConnectToServer.Enabled = False
            mnuSystemDisconnectFromServer.Enabled = False
            mnuSystemSwitchProject.Enabled = False
            mnuEditExportProcesses.Enabled = False
            mnuProjectPermissions.Enabled = False
            mnuProjectSwitch.Enabled = False
            mnuProcessPermissions.Enabled = False
            mnuPackageCreate.Enabled = False
            mnuPackageImport.Enabled = False
            mnuSnapshotCreate.Enabled = False
            mnuSnapshotViewer.Enabled = False
            mnuToolsServerAdministration.Enabled = False
            mnuToolsChangePassword.Enabled = False
            mnuHelpPAM.Visible = False
            mnuHelpResources.Visible = False
            mnuHelpUpdates.Visible = False
            mnuHelpSep2.Visible = False
        Else
            mnuHelpGuide.Visible = False
        End If
    End Sub


#End Region

#Region "Open Report"
    ''' <summary>
    ''' The XML is parsed here only to read the ReportType attribute. The handler receives the
    ''' original string, not this parsed object. Type "0" does nothing, and types 3 to 6 share the
    ''' document-error report. Any other value throws a localized message, which the Catch passes to
    ''' showErrorMessage.
    ''' </summary>
    Sub OpenReport(ByRef xmldata As String)
        Try
            Dim xml As Chilkat.Xml
            xml = New Chilkat.Xml
            xml.LoadXml(xmldata)

            Select Case xml.GetAttrValue("ReportType")
                Case "0"
                Case "1"
                    OpenClauseUsageReport(xmldata)
                Case "2"
                    OpenProcessReport(xmldata)
                Case "3"
                    OpenDocumentErrorReport(xmldata)
                Case "4"
                    OpenDocumentErrorReport(xmldata)
                Case "5"
                    OpenDocumentErrorReport(xmldata)
                Case "6"
                    OpenDocumentErrorReport(xmldata)
                Case Else
                    Throw New Exception(liLanguageEngine.GetListItem("6d6d6e01-c7c3-450b-af13-b8537d0b1ef4"))
            End Select
        Catch ex As Exception

            ' The error handler receives the exception together with the input XML, wrapped as the
            ' parameter array.
            showErrorMessage(ex, _
                             createParameterObjectArray(New Object() {xmldata}), _
                             Nothing, _
                             0)
        End Try
    End Sub


    ''' <summary>
    ''' The clause-usage XML already has the report's shape (Criteria, Process with its
    ''' summaries, StandardSummary under the root), so it is loaded as it comes.
    ''' </summary>
    Sub OpenClauseUsageReport(ByRef xmldata As String)
        Try
            Dim rpt As arClauseUsage
            rpt = New arClauseUsage

            ' The designer-set DataSource is cast to XMLDataSource. A different source type throws
            ' InvalidCastException, which ends in the Catch. The report must Run before its
            ' Document is taken, because Document holds the rendered pages.
            DirectCast(rpt.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).LoadXML(xmldata)
            rpt.Run()

            ' The report form is shared: each report replaces the viewer's document before the
            ' form is shown. GC.Collect then runs once the report has been handed over.
            TerrapeneFormsClass.ReportForm.arvMain.Document = rpt.Document
            TerrapeneFormsClass.ReportForm.Show()
            GC.Collect()

        Catch ex As Exception

            showErrorMessage(ex, _
                             createParameterObjectArray(New Object() {xmldata}), _
                             Nothing, _
                             0)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the document-error report used for ReportType 3 to 6, loading it from the input after
    ''' a Chilkat parse.
    ''' </summary>
    Sub OpenDocumentErrorReport(ByRef xmldata As String)
        Try
            Dim xml As Chilkat.Xml
            Dim xmlChild As Chilkat.Xml
            Dim i As Integer
            Dim rpt As arDocumentErrors
            xml = New Chilkat.Xml
            xml.LoadXml(xmldata)
            For i = 0 To xml.GetChildWithTag("Document").NumChildren - 1
                xmlChild = xml.GetChildWithTag("Document").GetChild(i)
            Next

            ' The data source receives xml.GetXml(), which is the parsed tree written back out,
            ' rather than the raw input string.
            rpt = New arDocumentErrors

            'Set the ActiveReport#.DataSource to load the xml from a string    
            DirectCast(rpt.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).LoadXML(xml.GetXml())

            'Run the ActiveReports object
            rpt.Run()

            TerrapeneFormsClass.ReportForm.arvMain.Document = rpt.Document
            TerrapeneFormsClass.ReportForm.Show()
            GC.Collect()


        Catch ex As Exception

            showErrorMessage(ex, _
                             createParameterObjectArray(New Object() {xmldata}), _
                             Nothing, _
                             0)
        End Try
    End Sub

    ''' <summary>
    ''' Reshapes the process-report XML before binding it to arProcess. Turtle-box templates from
    ''' Questions are copied under every process. Answers move under their copied questions, with
    ''' process, user and standard IDs turned into readable text. Generated answers are added for
    ''' type-8 and owner questions. Documents and Messages move under their turtle boxes, and
    ''' placeholder children are added where a question or turtle box would otherwise have none.
    ''' </summary>
    Sub OpenProcessReport(ByRef xmldata As String)
        Try
            Dim turtleBoxNode As Chilkat.Xml, processNode As Chilkat.Xml, tmpProcessNode As Chilkat.Xml
            Dim answerTypeID As String, indexProcessID As String, ownerID As String
            Dim turtlebox As Chilkat.Xml, processMap As Chilkat.Xml
            Dim ownerNode As Chilkat.Xml
            Dim processID As String
            Dim i As Integer
            Dim reportXML As Chilkat.Xml, turtleBoxNodes As Chilkat.Xml
            Dim fromProcessQuestionID As String
            Dim ownerQuestionID As String
            Dim toProcessQuestionID As String
            Dim arprocess As arProcess
            reportXML = New Chilkat.Xml
            turtleBoxNodes = New Chilkat.Xml
            reportXML.LoadXml(xmldata)


            ' ExtractChildByName takes ProcessMap out of the tree and returns it. Later searches
            ' over reportXML therefore do not match the map's Process elements, and every name
            ' lookup goes through processMap instead.
            processMap = reportXML.ExtractChildByName("ProcessMap", "", "")

            ' The logged figure is NumChildren minus one, so three processes log "There are 2
            ' children".
            log("There are " & CStr(reportXML.GetChildWithTag("Processes").NumChildren - 1) & " children", 5)
            ' Each search starts from Nothing, so it finds the first TurtleBox with that ID in
            ' Questions every time. Every process gets the same templates, added in the ID order
            ' 1, 6, 2, 4, 3, 5. An ID with no template is skipped.
            For i = 0 To reportXML.GetChildWithTag("Processes").NumChildren - 1
                processNode = reportXML.GetChildWithTag("Processes").GetChild(i)
                log("Loading process " & i, 5)
                turtlebox = reportXML.GetChildWithTag("Questions").SearchForAttribute(Nothing, "TurtleBox", "TurtleBoxID", "1")
                If Not turtlebox Is Nothing Then

                    turtleBoxNodes.LoadXml(turtlebox.GetXml())
                    processNode.AddChildTree(turtleBoxNodes)
                End If

                'get turtlebox nodes
                turtlebox = reportXML.GetChildWithTag("Questions").SearchForAttribute(Nothing, "TurtleBox", "TurtleBoxID", "6")
                If Not turtlebox Is Nothing Then

                    turtleBoxNodes.LoadXml(turtlebox.GetXml())
                    processNode.AddChildTree(turtleBoxNodes)
                End If

                turtlebox = reportXML.GetChildWithTag("Questions").SearchForAttribute(Nothing, "TurtleBox", "TurtleBoxID", "2")
                If Not turtlebox Is Nothing Then

                    turtleBoxNodes.LoadXml(turtlebox.GetXml())
                    processNode.AddChildTree(turtleBoxNodes)
                End If


                turtlebox = reportXML.GetChildWithTag("Questions").SearchForAttribute(Nothing, "TurtleBox", "TurtleBoxID", "4")
                If Not turtlebox Is Nothing Then

                    turtleBoxNodes.LoadXml(turtlebox.GetXml())
                    processNode.AddChildTree(turtleBoxNodes)
                End If

                turtlebox = reportXML.GetChildWithTag("Questions").SearchForAttribute(Nothing, "TurtleBox", "TurtleBoxID", "3")
                If Not turtlebox Is Nothing Then

                    turtleBoxNodes.LoadXml(turtlebox.GetXml())
                    processNode.AddChildTree(turtleBoxNodes)
                End If

                turtlebox = reportXML.GetChildWithTag("Questions").SearchForAttribute(Nothing, "TurtleBox", "TurtleBoxID", "5")
                If Not turtlebox Is Nothing Then

                    turtleBoxNodes.LoadXml(turtlebox.GetXml())
                    processNode.AddChildTree(turtleBoxNodes)

                End If

            Next
            'process answers here
            fromProcessQuestionID = reportXML.GetChildWithTag("Questions").GetAttrValue("fkFromProcessQuestionID")
            ' The three question-ID attributes must be read before Questions is removed just
            ' below. After that removal, any Question search finds only the copies placed under
            ' processes.
            toProcessQuestionID = reportXML.GetChildWithTag("Questions").GetAttrValue("fkToProcessQuestionID")
            ownerQuestionID = reportXML.GetChildWithTag("Questions").GetAttrValue("fkProcessOwnerQuestionID")

            reportXML.GetChildWithTag("Questions").RemoveFromTree()
            ' The loop always takes child 0 and ends only when Answers is empty. It therefore
            ' relies on each pass taking that child out of Answers, either by attaching it under a
            ' question or by RemoveFromTree in the Else branch.
            If reportXML.NumChildrenHavingTag("Answers") > 0 Then
                Do While reportXML.GetChildWithTag("Answers").NumChildren <> 0
                    processNode = reportXML.GetChildWithTag("Answers").GetChild(0)
                    ' The answer is matched first to its process by fkProcessID, then to the
                    ' question copy by fkQuestionID inside that process. This way the same
                    ' question ID resolves separately for each process.
                    turtleBoxNode = reportXML.GetChildWithTag("Processes").SearchForAttribute(Nothing, "Process", "ProcessID", processNode.GetAttrValue("fkProcessID"))
                    turtleBoxNode = turtleBoxNode.SearchForAttribute(Nothing, "Question", "QuestionID", processNode.GetAttrValue("fkQuestionID"))


                    ' An answer whose question is not found in its process is removed and left out
                    ' of the report.
                    If Not turtleBoxNode Is Nothing Then
                        'get answer type
                        answerTypeID = turtleBoxNode.GetAttrValue("fkAnswerTypeID")
                        ' For types 1 and 2, AnswerResponse holds a process ID that becomes "- "
                        ' plus the URL-decoded map name, for example 17 with ProcessName
                        ' "Order%20Entry" gives "- Order Entry", or "--Unknown--" when no match
                        ' exists. Type 3 becomes "LastName, FirstName" or "User not Found". Type 7
                        ' text is passed through generateValidString. Type 8 and any other type
                        ' are attached unchanged.
                        Select Case answerTypeID
                            Case "1" 'process
                                'get processID
                                indexProcessID = processNode.GetAttrValue("AnswerResponse")

                                'get Process Name on process Map
                                tmpProcessNode = processMap.SearchForAttribute(Nothing, "Process", "ProcessID", indexProcessID)
                                If tmpProcessNode Is Nothing Then
                                    processNode.UpdateAttribute("AnswerResponse", "--Unknown--")
                                Else
                                    processNode.UpdateAttribute("AnswerResponse", "- " & mHTTP.UrlDecode(tmpProcessNode.GetAttrValue("ProcessName")))
                                End If
                                turtleBoxNode.AddChildTree(processNode)
                            Case "2" 'Process List
                                'get processID
                                indexProcessID = processNode.GetAttrValue("AnswerResponse")

                                'get Process Name on process Map
                                tmpProcessNode = processMap.SearchForAttribute(Nothing, "Process", "ProcessID", indexProcessID)
                                If tmpProcessNode Is Nothing Then
                                    processNode.UpdateAttribute("AnswerResponse", "--Unknown--")
                                Else
                                    processNode.UpdateAttribute("AnswerResponse", "- " & mHTTP.UrlDecode(tmpProcessNode.GetAttrValue("ProcessName")))
                                End If
                                turtleBoxNode.AddChildTree(processNode)
                            Case "3" 'User
                                tmpProcessNode = reportXML.SearchForAttribute(Nothing, "User", "UserID", processNode.GetAttrValue("AnswerResponse"))

                                If tmpProcessNode Is Nothing Then
                                    ownerID = "User not Found"
                                Else
                                    ownerID = tmpProcessNode.GetAttrValue("LastName") & ", " & tmpProcessNode.GetAttrValue("FirstName")
                                End If
                                processNode.UpdateAttribute("AnswerResponse", ownerID)
                                turtleBoxNode.AddChildTree(processNode)
                            Case "5"
                                ' Type 5 holds a standard ID. The standard's name, or a localized
                                ' fallback, is followed by each child's StandardClauseNo joined
                                ' with ", ". For example, "Quality" with clauses 4.1 and 7.2 gives
                                ' "Quality: 4.1, 7.2". The clause children are removed as they are
                                ' read, so the answer is left with no children.
                                tmpProcessNode = reportXML.SearchForAttribute(Nothing, "Standard", "fkStandardID", processNode.GetAttrValue("AnswerResponse"))
                                If tmpProcessNode Is Nothing Then
                                    ownerID = liLanguageEngine.GetListItem("96a5e70c-cb54-4456-81f7-328aef6b8498") & " "
                                Else
                                    ownerID = tmpProcessNode.GetAttrValue("StandardName") & ": "
                                End If

                                Do While processNode.NumChildren <> 0

                                    ownerID += processNode.GetChild(0).GetAttrValue("StandardClauseNo")
                                    processNode.GetChild(0).RemoveFromTree()
                                    If processNode.NumChildren > 0 Then
                                        ownerID += ", "
                                    End If
                                Loop
                                processNode.UpdateAttribute("AnswerResponse", ownerID)
                                turtleBoxNode.AddChildTree(processNode)


                            Case "7"

                                If Not (processNode.GetAttrValue("AnswerResponse") = "") Then
                                    processNode.UpdateAttribute("AnswerResponse", generateValidString(processNode.GetAttrValue("AnswerResponse")))
                                End If
                                turtleBoxNode.AddChildTree(processNode)
                            Case "8"

                                turtleBoxNode.AddChildTree(processNode)


                            Case Else
                                turtleBoxNode.AddChildTree(processNode)
                        End Select
                    Else
                        reportXML.GetChildWithTag("Answers").GetChild(0).RemoveFromTree()
                    End If
                Loop

                ' For every type-8 question copy, the element three parents up supplies ProcessID.
                ' Each map process whose ParentProcessID equals that ID adds a "- name" answer.
                ' Passing the current node to SearchForAttribute continues the search after it,
                ' which is how both loops walk every match.
                processNode = reportXML.SearchForAttribute(Nothing, "Question", "fkAnswerTypeID", "8")
                Do While Not processNode Is Nothing
                    ownerID = processNode.GetParent().GetParent().GetParent().GetAttrValue("ProcessID")
                    tmpProcessNode = processMap.SearchForAttribute(Nothing, "Process", "ParentProcessID", ownerID)

                    Do While Not tmpProcessNode Is Nothing

                        processNode.NewChild("QuestionAnswer", "").AddAttribute("AnswerResponse", "- " & mHTTP.UrlDecode(tmpProcessNode.GetAttrValue("ProcessName")))
                        tmpProcessNode = processMap.SearchForAttribute(tmpProcessNode, "Process", "ParentProcessID", ownerID)
                    Loop


                    processNode = reportXML.SearchForAttribute(processNode, "Question", "fkAnswerTypeID", "8")
                Loop

                ' Every copy of the owner question gets answers built from the map entries with
                ' the same ProcessID. Each answer is the fkOwnerID user's "LastName, FirstName",
                ' or "User not Found" when no user matches.
                processNode = reportXML.SearchForAttribute(Nothing, "Question", "QuestionID", ownerQuestionID)
                Do While Not processNode Is Nothing
                    processID = processNode.GetParent().GetParent().GetParent().GetAttrValue("ProcessID")
                    tmpProcessNode = processMap.SearchForAttribute(Nothing, "Process", "ProcessID", processID)
                    Do While Not tmpProcessNode Is Nothing
                        ownerNode = reportXML.SearchForAttribute(Nothing, "User", "UserID", tmpProcessNode.GetAttrValue("fkOwnerID"))

                        If ownerNode Is Nothing Then
                            ownerID = "User not Found"
                        Else
                            ownerID = ownerNode.GetAttrValue("LastName") & ", " & ownerNode.GetAttrValue("FirstName")
                        End If
                        ownerNode = Nothing
                        processNode.NewChild("QuestionAnswer", "").AddAttribute("AnswerResponse", ownerID)
                        tmpProcessNode = processMap.SearchForAttribute(tmpProcessNode, "Process", "ProcessID", processID)
                    Loop


                    processNode = reportXML.SearchForAttribute(processNode, "Question", "QuestionID", ownerQuestionID)
                Loop
            End If
            ' Any Question still without a QuestionAnswer gets an empty one, so each question
            ' carries at least one answer node in the data handed to the report.
            processNode = reportXML.SearchForTag(Nothing, "Question")
            Do While Not processNode Is Nothing
                If processNode.NumChildrenHavingTag("QuestionAnswer") = 0 Then
                    processNode.NewChild("QuestionAnswer", "")
                End If

                processNode = reportXML.SearchForTag(processNode, "Question")
            Loop

            'Late addition, going to just put it here so I can finish this damn report up
            If reportXML.NumChildrenHavingTag("Documents") > 0 Then
                Do While reportXML.GetChildWithTag("Documents").NumChildren <> 0
                    processNode = reportXML.GetChildWithTag("Documents").GetChild(0)
                    processNode.UpdateAttribute("Title", generateValidString(processNode.GetAttrValue("Title")))

                    processNode.UpdateAttribute("Title", "- " & processNode.GetAttrValue("Title"))
                    turtleBoxNode = reportXML.GetChildWithTag("Processes").SearchForAttribute(Nothing, "Process", "ProcessID", processNode.GetAttrValue("fkProcessID"))
                    turtleBoxNode = turtleBoxNode.SearchForAttribute(Nothing, "TurtleBox", "TurtleBoxID", processNode.GetAttrValue("fkTurtleBoxID"))

                    turtleBoxNode.AddChildTree(processNode)
                Loop
                processNode = reportXML.SearchForTag(Nothing, "TurtleBox")
                Do While Not processNode Is Nothing
                    If processNode.NumChildrenHavingTag("Document") = 0 Then
                        processNode.NewChild("Document", "").AddAttribute("Title", "none")
                    End If

                    processNode = reportXML.SearchForTag(processNode, "TurtleBox")
                Loop

            End If

            ' order is 0 when Criteria's sortorder is "1" and 1 otherwise. It is passed to
            ' SortByAttribute as its ascending flag, converted to a Boolean. Sorting happens
            ' before the move loop, which always takes child 0, so messages leave Messages in
            ' UpdateDate order.
            If reportXML.NumChildrenHavingTag("Messages") > 0 Then
                Dim order As Integer = 1
                If reportXML.GetChildWithTag("Criteria").GetAttrValue("sortorder") = "1" Then order = 0
                reportXML.GetChildWithTag("Messages").SortByAttribute("UpdateDate", order)

                Do While reportXML.GetChildWithTag("Messages").NumChildren <> 0
                    processNode = reportXML.GetChildWithTag("Messages").GetChild(0)

                    ' Six text attributes of each message are passed through generateValidString
                    ' before the message is attached to its process's turtle box.
                    processNode.UpdateAttribute("MessageText", generateValidString(processNode.GetAttrValue("MessageText")))
                    processNode.UpdateAttribute("MessageTitle", generateValidString(processNode.GetAttrValue("MessageTitle")))

                    processNode.UpdateAttribute("AuditDetails", generateValidString(processNode.GetAttrValue("AuditDetails")))
                    processNode.UpdateAttribute("AuditLocation", generateValidString(processNode.GetAttrValue("AuditLocation")))
                    processNode.UpdateAttribute("AuditClauseDocument", generateValidString(processNode.GetAttrValue("AuditClauseDocument")))
                    processNode.UpdateAttribute("AuditReportNumber", generateValidString(processNode.GetAttrValue("AuditReportNumber")))


                    turtleBoxNode = reportXML.GetChildWithTag("Processes").SearchForAttribute(Nothing, "Process", "ProcessID", processNode.GetAttrValue("fkProcessID"))
                    turtleBoxNode = turtleBoxNode.SearchForAttribute(Nothing, "TurtleBox", "TurtleBoxID", processNode.GetAttrValue("fkTurtleBoxID"))
                    turtleBoxNode.AddChildTree(processNode)
                Loop
                ' After the move, any TurtleBox without a Message gets a placeholder with
                ' MessageText "none". As with documents, this runs only when a Messages element
                ' existed.
                processNode = reportXML.SearchForTag(Nothing, "TurtleBox")
                Do While Not processNode Is Nothing
                    If processNode.NumChildrenHavingTag("Message") = 0 Then
                        processNode.NewChild("Message", "").AddAttribute("MessageText", "none")
                    End If

                    processNode = reportXML.SearchForTag(processNode, "TurtleBox")
                Loop

            End If

            ' The reshaped tree, not the input string, is serialized into the data source. The
            ' report is then run and shown like the other reports.
            arprocess = New arProcess
            DirectCast(arprocess.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).LoadXML(reportXML.GetXml())
            arprocess.Run()
            
            TerrapeneFormsClass.ReportForm.arvMain.Document = arprocess.Document
            TerrapeneFormsClass.ReportForm.Show()
            GC.Collect()

        Catch ex As Exception

            showErrorMessage(ex, _
                             createParameterObjectArray(New Object() {xmldata}), _
                             Nothing, _
                             0)
        End Try
    End Sub

    ''' <summary>
    ''' OpenReport never calls this method. rpt is created in its declaration, before the Try block,
    ''' so an exception from the arAnnotations constructor is not handled here.
    ''' </summary>
    Sub OpenAnnotationsReport(ByRef xmldata As String)
        Dim i As Integer, order As Integer
        Dim rpt As New arAnnotations
        Dim xmlNodes As Chilkat.Xml
        Dim reportXML As Chilkat.Xml
        Dim Text As String
        Try
            xmlNodes = New Chilkat.Xml
            reportXML = New Chilkat.Xml

            xmlNodes.LoadXml(xmldata)
            order = 1
            ' Criteria's sortorder "1" gives order 0 and any other value gives 1. order is later
            ' used as the UpdateDate sort flag for each process.
            If xmlNodes.GetChildWithTag("Criteria").GetAttrValue("sortorder") = "1" Then order = 0

            ' The root's children are sorted by the Bridseed attribute before ExpandXML runs. The
            ' UpdateDate sort afterwards applies to each Process child that is directly under the
            ' root.
            xmlNodes.SortByAttribute("Bridseed", True)

            ExpandXML(xmlNodes, "Message", "Process", "fkProcessID")
            For i = 0 To xmlNodes.NumChildrenHavingTag("Process") - 1
                xmlNodes.GetNthChildWithTag("Process", i).SortByAttribute("UpdateDate", order)
            Next i
            
            ' The root is serialized after sorting, so the data source receives the reordered
            ' tree.
            Text = xmlNodes.GetXml
            DirectCast(rpt.DataSource, DataDynamics.ActiveReports.DataSources.XMLDataSource).LoadXML(Text)
            'Run the ActiveReports object
            rpt.Run()

            TerrapeneFormsClass.ReportForm.arvMain.Document = rpt.Document
            TerrapeneFormsClass.ReportForm.Show()
        Catch ex As Exception
            showErrorMessage(ex, _
                             createParameterObjectArray(New Object() {xmldata}), _
                             Nothing, _
                             0)
        End Try
    End Sub


#End Region

End Class
End Namespace
