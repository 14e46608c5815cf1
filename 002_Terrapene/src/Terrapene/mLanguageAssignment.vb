' Maps the language engine's current language to a culture code and writes localized text from
' liLanguageEngine onto the application's forms and menus. Each text is fetched by a fixed key
' through GetListItem and assigned straight to a control's Text. The values must be loaded before
' they are applied: SetAllLanuageValues loads the full set and only then sets the main form's menu
' and caption, while LoadValuesForSplashForm loads the splash-form values without touching any
' control. The routines for the version, report viewer, create-package and download forms are
' called separately, and each touches only its own form. The main-window title is kept in the
' shared terrapeneTitle.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Namespace Terrapene
Module mLanguageAssignment
	
	''' <summary>
	''' Returns two-letter codes for eng, ger, jpn and kor, but language-region tags for por (pt-BR)
	''' and esp (es-MX), so callers cannot assume a two-character result; any other ID falls back to
	''' en.
	''' </summary>
	Function getTwoLetterCode() As String
		
		Dim strTwoLetter As String
		
		strTwoLetter = "en"
		' The three-letter IDs are matched exactly, case-sensitive under the default Option
		' Compare Binary, so "ENG" would fall through to the default.
		Select Case liLanguageEngine.CurrentLanguageID
			Case "eng"
				strTwoLetter = "en"
			Case "ger"
				strTwoLetter = "de"
			Case "jpn"
				strTwoLetter = "ja"
			Case "kor"
                strTwoLetter = "ko"
            Case "por"
                strTwoLetter = "pt-BR"
            Case "esp"
                strTwoLetter = "es-MX"
			Case Else
				strTwoLetter = "en"
		End Select
		
		getTwoLetterCode = strTwoLetter
		
	End Function
	
	''' <summary>
	''' Returns True only when the full value set loads and is applied without an exception. A False
	''' from LoadAllLanguageValues, or any exception (including one thrown while the menu and form
	''' texts are being set), makes the result False, and controls already renamed keep their new
	''' text.
	''' </summary>
	Function SetAllLanuageValues() As Boolean
		
		' Starts True so that only the failure paths below need to change it.
		SetAllLanuageValues = True
        Try
            ' Controls are filled only after a successful load, so a failed load writes nothing to
            ' the menus.
            If liLanguageEngine.LoadAllLanguageValues = True Then
                'The options have been loaded so lets set our items now
                Call SetAllLanguageItems()
            Else
                'Error loading the language values
                SetAllLanuageValues = False
            End If
        Catch ex As Exception
            SetAllLanuageValues = False
        End Try
		
	End Function
	
	''' <summary>
	''' Only loads the splash-form values and reports the outcome; an exception counts as a failure,
	''' the same as a False from the engine.
	''' </summary>
	Function LoadValuesForSplashForm() As Boolean
		
		LoadValuesForSplashForm = True
        Try
            ' The empty Then branch keeps the initial True.
            If liLanguageEngine.LoadSplashFormValues = True Then
            Else
                'Error loading the language values
                LoadValuesForSplashForm = False
            End If
        Catch ex As Exception
            LoadValuesForSplashForm = False
        End Try

	End Function
	
	''' <summary>
	''' Sets the menu texts first, then the main form's caption; both steps do nothing until
	''' MainForm exists.
	''' </summary>
	Sub SetAllLanguageItems()
		
		Call SetMenuLanguageValues()
		Call SetFormObjectLanguageValues()
		
	End Sub
	
	
	''' <summary>
	''' Chooses the title key by globalIsSimulation and stores the text in the shared terrapeneTitle
	''' before writing it to the main form's caption.
	''' </summary>
	Sub SetFormObjectLanguageValues()

        ' Without a main form nothing is set, and terrapeneTitle also keeps its previous value.
        If TerrapeneFormsClass.MainForm Is Nothing = False Then
            If globalIsSimulation = True Then
                terrapeneTitle = liLanguageEngine.GetListItem("871d5bde-61c3-46b9-beb9-dff730a1af2b")
            Else
                terrapeneTitle = liLanguageEngine.GetListItem("c3062556-e0d2-4938-a00b-c1e0dcfeea44")
            End If

            TerrapeneFormsClass.MainForm.mnuSystem.Text = liLanguageEngine.GetListItem("ca937d25-c33a-4025-b0f4-49b76d66e36a")
            TerrapeneFormsClass.MainForm.Text = terrapeneTitle
        End If

	End Sub
	
	''' <summary>
	''' Renames the main form's menu items in place with one GetListItem lookup per item, grouped
	''' under their top-level menus. A menu item added to the form is translated only if it gets a
	''' matching line and key here.
	''' </summary>
	Sub SetMenuLanguageValues()
		
        If TerrapeneFormsClass.MainForm Is Nothing = False Then
            With TerrapeneFormsClass.MainForm
                .mnuSystem.Text = liLanguageEngine.GetListItem("ca937d25-c33a-4025-b0f4-49b76d66e36a")
                .mnuSystemConnectToServer.Text = liLanguageEngine.GetListItem("edb9ba69-003f-4d6b-9142-6a3ee11c912e")
                .mnuSystemDisconnectFromServer.Text = liLanguageEngine.GetListItem("0fc3d189-d4f0-4472-bdf7-c5b1ee739149")
                .mnuSystemSwitchProject.Text = liLanguageEngine.GetListItem("b718a2fb-b988-43ae-8ca5-5ad41096779e")
                .mnuSystemExit.Text = liLanguageEngine.GetListItem("cdae8433-669c-4832-a495-32b13fd769fa")

                .mnuEdit.Text = liLanguageEngine.GetListItem("4bc25bcf-7bf0-45af-9ca0-b37b77212748")
                .mnuEditMoveProcesses.Text = liLanguageEngine.GetListItem("3a23a555-f963-429a-a25e-f94083a31319")
                .mnuEditDuplicateProcesses.Text = liLanguageEngine.GetListItem("34e0c9fa-d7e7-437f-8265-6793ed1a579a")
                .mnuEditImportProcesses.Text = liLanguageEngine.GetListItem("564adea6-dadb-4a07-be92-44e1e25def9f")
                .mnuEditExportProcesses.Text = liLanguageEngine.GetListItem("499e239c-4912-4921-a894-67dacf081ca0")
                .mnuEditRemoveProcesses.Text = liLanguageEngine.GetListItem("4caafa7b-85b9-4438-8a58-a0b8103c824a")

                .mnuView.Text = liLanguageEngine.GetListItem("d1d31938-e5db-4cea-a8e3-e465481f02ec")
                .mnuViewCoreProcesses.Text = liLanguageEngine.GetListItem("5c6e65ae-00e4-41e7-9340-efb7a9495720")
                .mnuViewManagementProcesses.Text = liLanguageEngine.GetListItem("55e0bba1-8588-4674-9cff-17c9c09166fa")
                .mnuViewProcessMap.Text = liLanguageEngine.GetListItem("2bef4457-aeba-49c2-b654-d7bc40775e31")
                .mnuViewTurtleView.Text = liLanguageEngine.GetListItem("03c34c6b-21ae-4a22-980a-d76a5bbfe4c5")
                .mnuViewTurtleBoxes.Text = liLanguageEngine.GetListItem("71101d46-ba09-4e7c-a581-d03296fb64c0")
                .mnuViewSupportProcesses.Text = liLanguageEngine.GetListItem("ef91695f-487a-414b-b7f8-291fe83f6017")
                .mnuViewToggleConnectionsView.Text = liLanguageEngine.GetListItem("87e89866-0a14-4e06-9f53-4b909b69b2c9")

                .mnuViewTurtleBoxesInput.Text = liLanguageEngine.GetListItem("9d2dbef0-af09-4756-9953-e168d73fadae")
                .mnuViewTurtleBoxesOutput.Text = liLanguageEngine.GetListItem("8d97b8df-8f1c-4023-baab-b81306d79ae0")
                .mnuViewTurtleBoxesWhat.Text = liLanguageEngine.GetListItem("b5a0eb62-6f31-4603-bc3d-d48b63a2d291")
                .mnuViewTurtleBoxesWho.Text = liLanguageEngine.GetListItem("582652de-5184-41f5-81ef-127e8df5be11")
                .mnuViewTurtleBoxesHow.Text = liLanguageEngine.GetListItem("2ac27e5e-fed2-4673-9854-3e66a4fbbc33")
                .mnuViewTurtleBoxesMeasure.Text = liLanguageEngine.GetListItem("97e1a485-d900-43aa-8e8c-48a22225a805")

                .mnuProject.Text = liLanguageEngine.GetListItem("40118715-1449-4cef-81dd-aeb204318284")
                .mnuProjectProperties.Text = liLanguageEngine.GetListItem("15264b5c-918b-451a-a7bc-b9b397a2aec4")
                .mnuProjectPermissions.Text = liLanguageEngine.GetListItem("bf9a4697-7cfc-474d-94a3-2261c1bf2704")
                .mnuProjectSwitch.Text = liLanguageEngine.GetListItem("15ae4245-6109-4c7a-926b-c83c33e4ffd8")

                .mnuProcess.Text = liLanguageEngine.GetListItem("b894084f-9566-44e5-b11d-bf9ba1d3c170")
                .mnuProcessNewProcess.Text = liLanguageEngine.GetListItem("c73e7865-48a5-4895-ac12-d33d56f51c55")
                .mnuProcessProperties.Text = liLanguageEngine.GetListItem("b187579c-13ed-4af7-a288-645403b43bee")
                .mnuProcessPermissions.Text = liLanguageEngine.GetListItem("cd8e3ad8-5d1c-439d-b0fb-ad214d1cd16b")

                .mnuProcess.Text = liLanguageEngine.GetListItem("b894084f-9566-44e5-b11d-bf9ba1d3c170")
                .mnuProcessNewProcess.Text = liLanguageEngine.GetListItem("c73e7865-48a5-4895-ac12-d33d56f51c55")
                .mnuProcessProperties.Text = liLanguageEngine.GetListItem("b187579c-13ed-4af7-a288-645403b43bee")
                .mnuProcessPermissions.Text = liLanguageEngine.GetListItem("cd8e3ad8-5d1c-439d-b0fb-ad214d1cd16b")

                .mnuTools.Text = liLanguageEngine.GetListItem("24f7ff81-f5be-4304-bfea-c7adf7975d8c")
                .mnuToolsPackages.Text = liLanguageEngine.GetListItem("c6d1ea64-09da-4868-92bf-65c6ec2aeb0a")
                .mnuToolsSnapshots.Text = liLanguageEngine.GetListItem("189537b9-6f30-43ef-a2a5-ab732b93efa9")
                .mnuToolsReports.Text = liLanguageEngine.GetListItem("35a176c5-ef90-490e-b740-a4ed38362d8a")
                .mnuToolsMessageViewer.Text = liLanguageEngine.GetListItem("bc8e6c7d-4077-4dc5-90c4-3308dcbf21c8")
                .mnuToolsRemoveBrokenProcessLinks.Text = liLanguageEngine.GetListItem("cb970466-2f9c-4355-920e-f97ee9f903ee")
                .mnuToolsChangePassword.Text = liLanguageEngine.GetListItem("e7fdfdf5-d76f-4970-96fa-e76a26eb411f")
                .mnuToolsServerAdministration.Text = liLanguageEngine.GetListItem("fc7c82f9-644f-4509-998e-1fd84fb2b911")
                .mnuToolsStandardsLookup.Text = liLanguageEngine.GetListItem("0c0f018f-bcd4-4f87-acee-ce0f5cc2982c")
                .mnuPackageCreate.Text = liLanguageEngine.GetListItem("a65b6f44-2c4b-48aa-a2c8-67b328c48457")
                .mnuPackageImport.Text = liLanguageEngine.GetListItem("f74236be-0a89-4007-8558-6d056ec43478")

                .mnuSnapshotCreate.Text = liLanguageEngine.GetListItem("8a6221df-4a60-4670-9f2f-e5762a25835b")
                .mnuSnapshotViewer.Text = liLanguageEngine.GetListItem("ba5edaa0-4515-44ef-bffd-55730899af6e")

                .mnuToolsReportsProcess.Text = liLanguageEngine.GetListItem("a253fb49-ff98-4799-9adf-87b3d134bb3e")
                .mnuToolsReportsClauseUsage.Text = liLanguageEngine.GetListItem("d1f45b1e-4813-4f63-8b80-71e1cf735cd7")

                .mnuHelp.Text = liLanguageEngine.GetListItem("39566e2a-01b8-4581-b4e3-c50685d75303")
                .mnuHelpPAM.Text = liLanguageEngine.GetListItem("3ea9f3bb-3da1-45f6-8f94-f49aec18ec99")
                .mnuHelpGuide.Text = liLanguageEngine.GetListItem("a89e58b8-b702-44dc-8a19-7966b9422551")
                .mnuHelpManual.Text = liLanguageEngine.GetListItem("3937e238-7001-4495-ae95-ff4503faae95")
                .mnuHelpResources.Text = liLanguageEngine.GetListItem("1f8079c6-0580-431e-8964-e0d456c0e45f")
                .mnuHelpAdditional.Text = liLanguageEngine.GetListItem("48c8c42f-bd7b-4c4b-9def-0e518c3bb26a")
                .mnuHelpTerrapeneWebsite.Text = liLanguageEngine.GetListItem("c16b47cd-103d-453d-b6f4-7e92d5543571")
                .mnuHelpQuaneLioWebsite.Text = liLanguageEngine.GetListItem("35418019-7955-42fc-9832-d281a1d57f45")
                .mnuHelpUpdates.Text = liLanguageEngine.GetListItem("b9e135aa-4fcd-463a-aa0b-436e8696d2e7")
                .mnuHelpAbout.Text = liLanguageEngine.GetListItem("8a8a29ec-8eb7-4005-a0b9-90e998917c7d")

                ' Only the language menu's own caption is set here; its entries are not touched.
                .mnuLanguage.Text = liLanguageEngine.GetListItem("5f6b3246-e7f6-44ff-8fbe-a475f2b23a93")


            End With
        End If

    End Sub

    ''' <summary>
    ''' Unlike the main-form routines, this has no Nothing check, so CreatePackageForm must already
    ''' exist when it is called.
    ''' </summary>
    Sub SetCreatePackageLanguageValues()

        TerrapeneFormsClass.CreatePackageForm.Text = liLanguageEngine.GetListItem("61d926df-6afb-47e6-9d6e-6ed75d724534")
        TerrapeneFormsClass.CreatePackageForm.lblCreatePackage.Text = liLanguageEngine.GetListItem("819147c1-3a7b-461f-8770-1dad3b06f071")

    End Sub

    ''' <summary>
    ''' Also unguarded, so DownloadExecuteForm must already exist when this is called.
    ''' </summary>
    Sub SetFormDownloadExecuteLanguageValues()

        TerrapeneFormsClass.DownloadExecuteForm.Text = liLanguageEngine.GetListItem("efa8e177-6e0d-4471-98a4-1bce3bf2fdb8")
        TerrapeneFormsClass.DownloadExecuteForm.lblStatusTitle.Text = liLanguageEngine.GetListItem("a854052b-5974-428e-aa0d-16dfcf322634")
        TerrapeneFormsClass.DownloadExecuteForm.lblDescription1.Text = liLanguageEngine.GetListItem("86fc3651-04ee-4214-b04f-d16730a0abe1")
        TerrapeneFormsClass.DownloadExecuteForm.lblDescription2.Text = liLanguageEngine.GetListItem("3d5bb3e4-0c19-4129-ad06-74f0e47d55a4")
        TerrapeneFormsClass.DownloadExecuteForm.cmdDontUpdate.Text = liLanguageEngine.GetListItem("9609a435-c392-4acb-9aca-8921d0600833")
        TerrapeneFormsClass.DownloadExecuteForm.cmdUpdate.Text = liLanguageEngine.GetListItem("781b7a43-e172-4c37-bb6e-293299abf98d")

    End Sub

    Sub SetFormDownloadLanguageValues()

    End Sub

    ''' <summary>
    ''' Works on the instance passed in rather than on a shared form; the caption reuses the key of
    ''' the non-simulation main-window title.
    ''' </summary>
    Sub SetFormVersionLanguageValues(ByVal frm As frmVersion)

        frm.Text = liLanguageEngine.GetListItem("c3062556-e0d2-4938-a00b-c1e0dcfeea44")
        frm.btnCopy.Text = liLanguageEngine.GetListItem("7ee83e7e-8e7a-400c-ab2c-66c61e48f7cf")
        frm.btnOK.Text = liLanguageEngine.GetListItem("7a54e9b0-6022-4cab-951b-65dce486a7b9")

    End Sub

    ''' <summary>
    ''' Keys come from named constants on clsLanguageClient instead of literals. The PDF tooltip is
    ''' attached through the form's ToolTip component, which stores its text per control.
    ''' </summary>
    Sub SetFormReportViewerLanguageValues(ByVal frm As frmReportViewer)

        frm.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_ReportViewer_Title)
        frm.cmdPDF.Text = liLanguageEngine.GetListItem(clsLanguageClient.Form_ReportViewer_PDFButton)
        frm.tipPDF.SetToolTip(frm.cmdPDF, liLanguageEngine.GetListItem(clsLanguageClient.Form_ReportViewer_PDFToolTip))

    End Sub
End Module
End Namespace
