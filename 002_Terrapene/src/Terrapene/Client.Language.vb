' Declares the text keys the client uses and loads their translated collections through a shared
' language engine at startup. Each group of public string constants sits beside a private
' collection ID, and only those private IDs, plus three inline literal IDs, are passed to
' liLanguageEngine.PutCollectionInArray. LoadSplashFormValues loads only the splash collection, so
' it can run on its own. LoadAllLanguageValues loads the other twenty-seven collections and
' reports False if any one of them fails. Every loader turns its own failure or exception into a
' False result, so one bad collection does not stop the others from loading.
Namespace Terrapene
    Public Class clsLanguageClient
        Inherits clsLanguageInterface

#Region "Declarations"
        ''' <summary>
        ''' Passes isMain and the fixed configuration file name "app.cnfg.xml" straight to the base
        ''' constructor and does nothing else here. Any setup the loaders below depend on must
        ''' therefore come from clsLanguageInterface.
        ''' </summary>
        Public Sub New(ByVal isMain As Boolean)
            MyBase.New(isMain, "app.cnfg.xml")
        End Sub

        'Collections
        'frmMain   Menu
        Private Const sMenuCollectionID As String = "542d277d-e14f-416f-9d54-532a8383d869"
        ''' <summary>
        ''' The public constants in this region are not read anywhere in this class; only the
        ''' private collection IDs reach the language engine, through the Load methods further down.
        ''' Changing a public value affects only outside code that uses it, while changing a private
        ''' collection ID changes which collection gets loaded.
        ''' </summary>
        Public Const sMNU_SysMenu As String = "ca937d25-c33a-4025-b0f4-49b76d66e36a"

        ''' <summary>
        ''' These four entries, and the groups after them down to the languages entry, are loaded
        ''' together with sMenuCollectionID by LoadMenuLanguage, which is the first operand in
        ''' LoadAllLanguageValues.
        ''' </summary>
        Public Const sMNU_System_ConnectToServer As String = "edb9ba69-003f-4d6b-9142-6a3ee11c912e"
        Public Const sMNU_System_DisconnectFromServer As String = "0fc3d189-d4f0-4472-bdf7-c5b1ee739149"
        Public Const sMNU_System_SwitchProject As String = "b718a2fb-b988-43ae-8ca5-5ad41096779e"
        Public Const sMNU_System_Exit As String = "cdae8433-669c-4832-a495-32b13fd769fa"


        ''' <summary>
        ''' A single entry standing apart from the five sMNU_Edit_ values that follow; the prefixes
        ''' are the only link between them, so keep the naming when adding a new entry.
        ''' </summary>
        Public Const sMNU_EditMenu As String = "4bc25bcf-7bf0-45af-9ca0-b37b77212748"

        Public Const sMNU_Edit_MoveProcesses As String = "3a23a555-f963-429a-a25e-f94083a31319"
        Public Const sMNU_Edit_DuplicateProcesses As String = "34e0c9fa-d7e7-437f-8265-6793ed1a579a"
        Public Const sMNU_Edit_ImportProcesses As String = "564adea6-dadb-4a07-be92-44e1e25def9f"
        Public Const sMNU_Edit_ExportProcesses As String = "499e239c-4912-4921-a894-67dacf081ca0"
        Public Const sMNU_Edit_RemoveProcesses As String = "4caafa7b-85b9-4438-8a58-a0b8103c824a"

        ''' <summary>
        ''' Entries for the view menu, including the six sMNU_View_TurtleBoxes_ sub-entries below;
        ''' they belong to the same menu collection and need no loader of their own.
        ''' </summary>
        Public Const sMNU_ViewMenu As String = "d1d31938-e5db-4cea-a8e3-e465481f02ec"

        Public Const sMNU_View_CoreProcesses As String = "5c6e65ae-00e4-41e7-9340-efb7a9495720"
        Public Const sMNU_View_ManagementProcesses As String = "55e0bba1-8588-4674-9cff-17c9c09166fa"
        Public Const sMNU_View_ProcessMap As String = "2bef4457-aeba-49c2-b654-d7bc40775e31"
        Public Const sMNU_View_TurtleView As String = "03c34c6b-21ae-4a22-980a-d76a5bbfe4c5"
        Public Const sMNU_View_TurtleBoxes As String = "71101d46-ba09-4e7c-a581-d03296fb64c0"
        Public Const sMNU_View_SupportProcesses As String = "ef91695f-487a-414b-b7f8-291fe83f6017"
        Public Const sMNU_View_ToggleConnectionsView As String = "87e89866-0a14-4e06-9f53-4b909b69b2c9"
        Public Const sMNU_View_TurtleBoxes_Input As String = "9d2dbef0-af09-4756-9953-e168d73fadae"
        Public Const sMNU_View_TurtleBoxes_Output As String = "8d97b8df-8f1c-4023-baab-b81306d79ae0"
        Public Const sMNU_View_TurtleBoxes_What As String = "b5a0eb62-6f31-4603-bc3d-d48b63a2d291"
        Public Const sMNU_View_TurtleBoxes_Who As String = "582652de-5184-41f5-81ef-127e8df5be11"
        Public Const sMNU_View_TurtleBoxes_How As String = "2ac27e5e-fed2-4673-9854-3e66a4fbbc33"
        Public Const sMNU_View_TurtleBoxes_Measure As String = "97e1a485-d900-43aa-8e8c-48a22225a805"

        ''' <summary>
        ''' Project menu keys; sMNU_Project_Switch and sMNU_System_SwitchProject are separate
        ''' constants with different values, so code that refers to one does not pick up the other.
        ''' </summary>
        Public Const sMNU_ProjectMenu As String = "40118715-1449-4cef-81dd-aeb204318284"

        Public Const sMNU_Project_Properties As String = "15264b5c-918b-451a-a7bc-b9b397a2aec4"
        Public Const sMNU_Project_Permissions As String = "bf9a4697-7cfc-474d-94a3-2261c1bf2704"
        Public Const sMNU_Project_Switch As String = "15ae4245-6109-4c7a-926b-c83c33e4ffd8"

        ''' <summary>
        ''' Process menu keys, loaded with the rest of the menu collection by LoadMenuLanguage.
        ''' </summary>
        Public Const sMNU_ProcessMenu As String = "b894084f-9566-44e5-b11d-bf9ba1d3c170"
        Public Const sMNU_Process_NewProcess As String = "c73e7865-48a5-4895-ac12-d33d56f51c55"
        Public Const sMNU_Process_NewSubProcess As String = "f6018152-4a48-45cf-8b32-b54c29106752"
        Public Const sMNU_Process_Properties As String = "b187579c-13ed-4af7-a288-645403b43bee"
        Public Const sMNU_Process_Permissions As String = "cd8e3ad8-5d1c-439d-b0fb-ad214d1cd16b"

        ''' <summary>
        ''' Tools menu keys; the Packages, Snapshots and Reports sub-entries further down continue
        ''' this group under longer prefixes.
        ''' </summary>
        Public Const sMNU_ToolsMenu As String = "24f7ff81-f5be-4304-bfea-c7adf7975d8c"
        Public Const sMNU_Tools_Packages As String = "c6d1ea64-09da-4868-92bf-65c6ec2aeb0a"
        Public Const sMNU_Tools_Snapshots As String = "189537b9-6f30-43ef-a2a5-ab732b93efa9"
        Public Const sMNU_Tools_Reports As String = "35a176c5-ef90-490e-b740-a4ed38362d8a"
        Public Const sMNU_Tools_MessageViewer As String = "bc8e6c7d-4077-4dc5-90c4-3308dcbf21c8"
        Public Const sMNU_Tools_RemoveBrokenProcessLinks As String = "cb970466-2f9c-4355-920e-f97ee9f903ee"
        Public Const sMNU_Tools_ChangePassword As String = "e7fdfdf5-d76f-4970-96fa-e76a26eb411f"
        Public Const sMNU_Tools_ServerAdministration As String = "fc7c82f9-644f-4509-998e-1fd84fb2b911"
        Public Const sMNU_Tools_StandardsTool As String = "0c0f018f-bcd4-4f87-acee-ce0f5cc2982c"

        ''' <summary>
        ''' Sub-entries are flat constants too; nothing in the code nests them under
        ''' sMNU_Tools_Packages apart from the shared prefix.
        ''' </summary>
        Public Const sMNU_Tools_Packages_CreatePackage As String = "a65b6f44-2c4b-48aa-a2c8-67b328c48457"
        Public Const sMNU_Tools_Packages_ImportPackage As String = "f74236be-0a89-4007-8558-6d056ec43478"

        Public Const sMNU_Tools_Snapshots_CreateSnapshot As String = "8a6221df-4a60-4670-9f2f-e5762a25835b"
        Public Const sMNU_Tools_Snapshots_SelectSnapshot As String = "ba5edaa0-4515-44ef-bffd-55730899af6e"

        Public Const sMNU_Tools_Reports_ProcessReport As String = "a253fb49-ff98-4799-9adf-87b3d134bb3e"
        Public Const sMNU_Tools_Reports_ClauseUsageReport As String = "d1f45b1e-4813-4f63-8b80-71e1cf735cd7"

        ''' <summary>
        ''' Help menu keys, still part of the menu collection.
        ''' </summary>
        Public Const sMNU_HelpMenu As String = "39566e2a-01b8-4581-b4e3-c50685d75303"
        Public Const sMNU_Help_UserGuide As String = "3ea9f3bb-3da1-45f6-8f94-f49aec18ec99"
        Public Const sMNU_Help_ExploringGuide As String = "a89e58b8-b702-44dc-8a19-7966b9422551"
        Public Const sMNU_Help_TechnicalManual As String = "3937e238-7001-4495-ae95-ff4503faae95"
        Public Const sMNU_Help_Resources As String = "1f8079c6-0580-431e-8964-e0d456c0e45f"
        Public Const sMNU_Help_AdditionalTraining As String = "48c8c42f-bd7b-4c4b-9def-0e518c3bb26a"
        Public Const sMNU_Help_TerrapeneWebsite As String = "c16b47cd-103d-453d-b6f4-7e92d5543571"
        Public Const sMNU_Help_QuaroRioWebsite As String = "35418019-7955-42fc-9832-d281a1d57f45"
        Public Const sMNU_Help_CheckForSoftwareUpdates As String = "b9e135aa-4fcd-463a-aa0b-436e8696d2e7"
        Public Const sMNU_Help_About As String = "8a8a29ec-8eb7-4005-a0b9-90e998917c7d"

        ''' <summary>
        ''' Last key of the menu block; the constants after it belong to a different private
        ''' collection ID.
        ''' </summary>
        Public Const sMNU_LanguagesMenu As String = "5f6b3246-e7f6-44ff-8fbe-a475f2b23a93"


        'frmCreatePackage
        Private Const sCreatePackageCollectionID As String = "3966bc00-df9a-487e-9d42-a0265b5fcdcd"
        ''' <summary>
        ''' These keys sit beside sCreatePackageCollectionID. LoadCreatePackageLanguage loads that
        ''' collection and the two after it in a single method.
        ''' </summary>
        Public Const Form_CreatePackage_Title As String = "61d926df-6afb-47e6-9d6e-6ed75d724534"
        Public Const Form_CreatePackage_lblSaveAS As String = "b68d0797-1901-4767-8a4c-5f69ceafbb84"
        Public Const Form_CreatePackage_cmdBrowse As String = "e6ed568c-e2a1-4acb-b474-cfb73db341b1"
        Public Const Form_CreatePackage_chkEncrypt As String = "77b8a2bb-7f23-4fb6-aee3-c22e2d7eafc2"
        Public Const Form_CreatePackage_lblPass1 As String = "e945a83d-7011-461d-a127-05ee91cc8550"
        Public Const Form_CreatePackage_lblPass2 As String = "68a4bf18-8d4c-4fe8-ae95-067a836df31e"
        Public Const Form_CreatePackage_cmdOK As String = "166d1c50-1768-40bc-a814-6f6070755f41"
        Public Const Form_CreatePackage_cmdCancel As String = "19d2e46f-27ec-4cc0-a9a3-1093251f85e4"
        Public Const Form_CreatePackage_lblCreatePackage As String = "819147c1-3a7b-461f-8770-1dad3b06f071"
        ''' <summary>
        ''' The four Status values are grouped with the form's other keys; the lowercase "status" in
        ''' the last name is part of the identifier and must be spelled that way by callers.
        ''' </summary>
        Public Const Form_CreatePackage_Status_Finalize As String = "feafced8-b63b-46b0-ac28-838d1606cd0f"
        Public Const Form_CreatePackage_Status_Copy As String = "1c64d378-4f07-40fa-8b0f-d5854527fef3"
        Public Const Form_CreatePackage_Status_Download As String = "6a360efb-eac3-4724-b98f-e17fd100ec64"
        Public Const Form_CreatePackage_status_Process As String = "29722bf2-ceae-4479-beaa-c6e02b87141e"

        'frmCreatePackageSaveAs
        Private Const sCreatePackageSaveAsCollectionID As String = "14ea4390-088f-45ce-8a33-3909d3cf8547"
        ''' <summary>
        ''' Keys for the save-as step, declared beside sCreatePackageSaveAsCollectionID, which is
        ''' the second of the three collections LoadCreatePackageLanguage asks the engine for.
        ''' </summary>
        Public Const Form_CreatePackage_SaveAs_Title As String = "07592599-0421-4149-8d02-dd5eaa4a1af4"
        Public Const Form_CreatePackage_SaveAs_FileType As String = "fb93f818-99cf-4873-8218-9d770be08ebd"
        Public Const Form_CreatePackage_SaveAs_AllFileType As String = "e07b754a-7621-4443-a5fc-9034974ef775"
        Public Const Form_CreatePackage_SaveAs_Import As String = "5b737617-e129-45b6-99c6-62666fdb59fa"

        'FrmCreatePackageConfirm
        Private Const sCreatePackageConfirmCollectionID As String = "6a93ca67-2b59-404c-bffd-7c8779f593d4"
        ''' <summary>
        ''' Keys declared beside sCreatePackageConfirmCollectionID, the third collection loaded by
        ''' LoadCreatePackageLanguage.
        ''' </summary>
        Public Const Form_CreatePackage_Msgbox_Title As String = "97befe50-c5f8-426b-923a-9cea245ad928"
        Public Const Form_CreatePackage_Msgbox_Message As String = "8185d161-29f1-46cf-95fb-25eeb986c414"
        Public Const Form_CreatePackage_Msgbox_MessageSecurity As String = "a96cf838-9d55-4e7b-b8a5-1a7c1945ebe1"
        Public Const Form_CreatePackage_Msgbox_ButtonOk As String = "818e5160-ea93-4fc4-801a-47ca673cd720"

        'Modules
        Public Const Form_CreatePackage_FileExists As String = "f09392aa-bbdd-4663-a570-9da9912b323a"
        ''' <summary>
        ''' Keys listed under the Modules heading have no collection ID of their own in this class;
        ''' they follow the confirm collection's declarations.
        ''' </summary>
        Public Const Form_CreatePackage_PassPhraseToShort As String = "24a17215-53e2-467c-8861-9f97498337be"
        Public Const Form_CreatePackage_PassPhraseNotMatch As String = "4a3f3c28-3ec6-4d02-8867-0570fe18d4fe"

        'frmAbout
        Private Const sAboutCollectionID As String = "419647ba-fe6e-4fae-b5ef-bba76b848505"
        ''' <summary>
        ''' Keys for the about form, loaded through sAboutCollectionID by LoadAboutFormLanguage.
        ''' </summary>
        Public Const Form_About_Simulation As String = "7d456404-98d2-42fa-9844-5904f2e94024"

        Public Const Form_About_Title As String = "4ec99532-3b5e-470b-816d-390d4372cea9"
        Public Const Form_About_lblSerial As String = "406b980b-5dd2-4177-bbbc-af15ffef61be"
        Public Const Form_About_lblCopyRight As String = "03212f74-4639-4a8c-a212-1255d8d43594"
        Public Const Form_About_cmdOK As String = "67243e28-3c28-4619-97a9-ddc7858ad3d5"
        Public Const Form_About_cmdVersionCheck As String = "6ec5b860-5e66-4e51-ab88-c5c0133ccc7f"
        Public Const Form_About_cmdSysInfo As String = "9ccf0cdf-0259-4793-a49d-42d15653d62a"
        Public Const Form_About_lblVersion As String = "1069320b-906e-4c72-bd57-1ca736550318"
        Public Const Form_About_txtCopyrightInfo As String = "bfe97c12-1edc-4644-9056-e9296337eb85"

        'frmDownloadExec
        Private Const sDownloadExecuteCollectionID As String = "99dede80-b433-4153-b95b-c5f919b20f8e"
        ''' <summary>
        ''' Keys for the download-and-run form, whose collection is loaded by
        ''' LoadDownloadExecuteFormLanguage.
        ''' </summary>
        Public Const Form_DownloadExec_Title As String = "efa8e177-6e0d-4471-98a4-1bce3bf2fdb8"
        Public Const Form_DownloadExec_lblStatusTitle As String = "a854052b-5974-428e-aa0d-16dfcf322634"
        Public Const Form_DownloadExec_lblDescription1 As String = "86fc3651-04ee-4214-b04f-d16730a0abe1"
        Public Const Form_DownloadExec_lblDescription2 As String = "3d5bb3e4-0c19-4129-ad06-74f0e47d55a4"
        Public Const Form_DownloadExec_cmdDontUpdate As String = "9609a435-c392-4acb-9aca-8921d0600833"
        Public Const Form_DownloadExec_cmdUpdate As String = "781b7a43-e172-4c37-bb6e-293299abf98d"
        Public Const Form_DownloadExec_lblStatus_Message1 As String = "99f3f34b-c921-4259-8c3a-305eabaeebd2"
        Public Const Form_DownloadExec_lblStatus_Message2 As String = "6458a7d8-f146-4f80-aa3a-fac93287519c"
        Public Const Form_DownloadExec_lblStatus_Message3 As String = "09a96cb0-50ce-468f-886a-be41f1caf958"

        'frmError
        Private Const sErrorFormCollectionID As String = "8e113846-e94d-4476-b2b6-38d94f16ad32"

        'ImportPackageForm
        Private Const sImportPackageFormCollectionID As String = "0e333d34-fe52-40ea-a2e5-01494e34b367"
        ''' <summary>
        ''' Only two keys are declared for the import package collection;
        ''' LoadImportPackageFormLanguage loads the whole collection whatever it holds.
        ''' </summary>
        Public Const Form_Import_Msgbox_Title As String = "0fcd6182-4bf4-4660-9034-0c14bef88512"
        Public Const Form_Import_Msgbox_MsgError As String = "b286fceb-0fff-4fea-bbfa-1926b9103370"

        'Exporting
        Private Const sExportProcessFormCollectionID As String = "0f1547bf-edb7-4a05-b9bc-beee5e905635"
        ''' <summary>
        ''' Export keys; the collection ID above them is loaded by LoadExportProcessFormLanguage.
        ''' Form_Export_Messaage_Copy is spelled as declared, and callers must use that spelling.
        ''' </summary>
        Public Const Form_Export_Message_Export As String = "996b140d-15b0-4a59-b8dc-085dbcd398ac"
        Public Const Form_Export_Message_Init As String = "b608b9cf-3d30-412b-bef6-e5c9f7f443d5"
        Public Const Form_Export_Message_Final As String = "129aab06-a9b1-4c65-a9bb-af81ecc16ac7"
        Public Const Form_Export_Message_Please As String = "d880bbea-29da-4412-8f35-5a01666751ff"
        Public Const Form_Export_Cancel As String = "cd8378cc-8453-47f0-8577-52a1f635c96b"
        Public Const Form_Export_Title As String = "e9d1ae8c-0f0b-4697-b3a1-ac1ad027d61a"

        Public Const Form_Export_Messaage_Copy As String = "0629e2e4-41c5-4385-8db7-1fa8c5167b35"
        Public Const Form_Export_Message_Download As String = "4e815940-fb2f-4bca-9ee0-d51464dbcd0b"

        Public Const Form_Export_Cancel_Title As String = "2954eb1c-4c28-43d7-aa35-3f0eac4f8a61"
        Public Const Form_Export_Cancel_Message As String = "320f11ac-d551-471d-9a2f-55bde0756119"

        'frmImportDocuments
        Private Const sImportDocumentsFormCollectionID As String = "05cf5271-4cd6-4656-a15d-03abef855a54"
        ''' <summary>
        ''' Document import keys, loaded through sImportDocumentsFormCollectionID by
        ''' LoadImportDocumentsFormLanguage.
        ''' </summary>
        Public Const Form_ImportDoc_Importing_Doc As String = "c966a8b0-425f-4ee1-a450-824cd4842618"
        Public Const Form_ImportDoc_Init As String = "766749c5-5799-4de7-9263-0399c374d0b6"
        Public Const Form_ImportDoc_Error As String = "bb641b6b-fb3f-43c5-bc6e-5d83794b653d"
        Public Const Form_ImportDoc_Uploading As String = "556dd8af-ae77-465f-9c43-2254e237be94"
        Public Const Form_ImportDoc_Importing_File As String = "41c9d07b-693a-4bcf-9836-3b83f19b5562"
        Public Const Form_ImportDoc_Please As String = "abe90f9e-1352-4d45-9520-20407d5c94ae"
        Public Const Form_ImportDoc_Title As String = "30948eb4-d781-44ee-a54c-1cf76b5f490e"
        Public Const Form_ImportDoc_Cancel As String = "c23025b1-35e0-48ca-9184-12c9af50a7d4"
        Public Const Form_ImportDoc_Cancel_Title As String = "b6290b4f-0594-4262-85b2-3ba8a65226ba"
        Public Const Form_ImportDoc_Cancel_Message As String = "afa3a4c9-37ba-45ec-a8b0-5dbb0121c9a4"

        'frmProgress
        Private Const sProgressCollectionID As String = "f47b5ec4-4fff-4e84-8fd8-8f1f2af642a0"
        ''' <summary>
        ''' The progress collection contributes a single public key here.
        ''' </summary>
        Public Const Form_Progress_Title As String = "8892283b-d09a-42d8-ab76-a1ea98cfc8e2"

        'frmUploadFile
        Private Const sUploadFileCollectionID As String = "e02bea1b-b52e-402c-bfe1-4418ae218d98"
        ''' <summary>
        ''' Upload form keys; LoadUploadFileFormLanguage loads this collection.
        ''' </summary>
        Public Const Form_UploadFile_Title As String = "65203d3d-fb36-432e-ba01-9525039ab3ff"
        Public Const Form_UploadFile_Cancel_Button As String = "076ec7d9-821a-4a83-b481-1afcac184c0e"
        Public Const Form_UploadFile_Cancel_Title As String = "c55252e3-8e58-4a68-962f-d23641e556ec"
        Public Const Form_UploadFile_Cancel_Message As String = "cd16fbb8-d39e-42ee-bb74-983d4922d754"

        Public Const Form_UploadFile_Filename As String = "4358a142-a809-4361-8cf6-165c64448791"
        Public Const Form_UploadFile_Status_Copy As String = "06a4ba60-c86c-4088-afc7-0237b1c21c0e"
        Public Const Form_UploadFile_Status_Upload As String = "116b0798-22fa-42bb-ac2c-5057925799d2"

        'frmDownloadFile
        Private Const sDownloadFileCollectionID As String = "2e0843bc-0da7-45dc-ad22-07aeef6e1fad"
        ''' <summary>
        ''' Download form keys, loaded by LoadDownloadFileFormLanguage.
        ''' </summary>
        Public Const Form_DownloadFile_Status_Download As String = "4360f787-0149-4f5f-9e10-a9b770ca8325"
        Public Const Form_DownloadFile_Title As String = "0c8a8a44-394b-405f-be47-a4016915a6bd"
        Public Const Form_DownloadFile_Cancel_Button As String = "1bcdc861-ae70-4682-8d03-1aff136c4b82"
        Public Const Form_DownloadFile_Cancel_Message As String = "b5d3a04c-e2ce-447d-bf5b-552f7c88583d"
        Public Const Form_DownloadFile_Cancel_Title As String = "651f5c8e-a789-4ece-a01d-894576f0e557"

        'frmSplash
        Private Const sSplashCollectionID As String = "a6fb9426-5bd6-4059-951f-8e136d4beb68"
        ''' <summary>
        ''' Splash keys are the only ones outside LoadAllLanguageValues; they come in through
        ''' LoadSplashFormValues, so the splash screen can be labelled before the full load runs.
        ''' </summary>
        Public Const Form_Splash_Simulation As String = "a3d83964-6535-4569-8361-6c315f7cca48"
        Public Const Form_Splash_Version As String = "4c257b5f-cc0d-4413-a6aa-c1ca0f12d481"
        Public Const Form_Splash_SerialNumber As String = "118f5631-77d5-4f01-b1bd-36de51b8cda0"

        'frmUpdaterDownload
        Private Const sUpdaterFormCollectionID As String = "1da03572-8aee-49f5-8ab4-97e6426635f3"
        ''' <summary>
        ''' Updater download keys, loaded by LoadUpdaterDownloadFormFormLanguage.
        ''' </summary>
        Public Const Form_Updater_Title As String = "aa25e092-acad-4f08-aeb5-0cc239a4ec5e"
        Public Const Form_Updater_lblDownloadUpdater As String = "c5cf6ee1-6d24-467b-b3f2-574749ad9b9a"

        'frmVersion
        Private Const sVersionCheckerCollectionID As String = "4a8339fd-bf9c-4c92-9ee8-1f65b22e7ba2"
        ''' <summary>
        ''' Version form keys use a frmVersion_ prefix rather than Form_, but they are loaded like
        ''' the rest, through sVersionCheckerCollectionID.
        ''' </summary>
        Public Const frmVersion_BTN_Copy As String = "7ee83e7e-8e7a-400c-ab2c-66c61e48f7cf"
        Public Const frmVersion_BTN_OK As String = "7a54e9b0-6022-4cab-951b-65dce486a7b9"

        'CheckUpdateModule
        Private Const sCheckUpdateCollectionID As String = "b2edbd9d-0bf3-4590-acfd-05d41b3f8d1a"
        ''' <summary>
        ''' Update-check message keys, loaded by LoadCheckUpdateLanguage. Msg_UpdatesNoAvaiable is
        ''' spelled as declared.
        ''' </summary>
        Public Const Msg_UpdatesButNoUpdater As String = "b6494a1c-b9f9-4dc3-b546-7d5147a4749f"
        Public Const Msg_UpdatesAvailable As String = "d1aa4b86-5981-49f3-baed-fd5261fd16b4"
        Public Const Msg_UpdatesNoAvaiable As String = "ed882b95-349d-47ca-9587-564b8662a2ea"
        Public Const Msg_UpdatesUnableToConnect As String = "e8a34fe5-1b5b-4313-b237-c15c5aedcba1"
        Public Const Msg_UpdateAvailableNoInstaller As String = "003061ca-0269-4c9e-9e24-5fc52a8d051a"

        'NonErrorMessagesModule
        Private Const sNonErrorMessagesCollectionID As String = "fbc65563-f340-40f9-ba29-250abb2f6885"

        'Titles
        Private Const sTitleCollectionID As String = "5c0e8f4a-2d7b-4e36-9a1c-6f3b8d2e4a17"
        ''' <summary>
        ''' Title keys; their collection is loaded last in the LoadAllLanguageValues chain, by
        ''' LoadTitlesLanguage.
        ''' </summary>
        Public Const Terrapene_Title As String = "c3062556-e0d2-4938-a00b-c1e0dcfeea44"
        Public Const TerrapeneSimulation_Title As String = "871d5bde-61c3-46b9-beb9-dff730a1af2b"

        'GenearlErrorMessages collection
        Private Const sErrorMessagesCollectionID As String = "b52f63c3-1561-40af-824e-55cedecdc202"
        ''' <summary>
        ''' Keys for general error messages, loaded through sErrorMessagesCollectionID by
        ''' LoadErrorMessagesLanguage.
        ''' </summary>
        Public Const Err_FileAccess_SaveString As String = "3f010e96-42d4-4815-a3ec-ea568746216b"
        Public Const Err_frmMain_OpenReport As String = "6d6d6e01-c7c3-450b-af13-b8537d0b1ef4"
        Public Const Err_Title As String = "a91a6e9b-b665-44bd-98fb-2be51faaf13e"
        Public Const Err_UploadEmptyFile As String = "c7ef1f62-e82c-479b-9a34-3e97d4738018"
        Public Const Err_NoSystemInfo As String = "98bc41dd-e56c-4bb2-9fa3-e1798c90ebfc"
        Public Const Err_MissingFiles As String = "3a92a924-e2af-4e80-aa77-202274340d03"
        Public Const Err_MissingPackage As String = "421eaf23-d060-462a-aeaf-c38ed36e2826"
        Public Const Err_ERROR As String = "33ad620-e028-4cae-886a-ee5e49b49eec"

        'frmProcessReport
        Private Const sProcessReportCollectionID As String = "aff49e15-428d-4672-9e5f-5d8f738eb387"
        ''' <summary>
        ''' Process report keys, loaded by LoadReportProcessLanguage. The four lblNotesFindings and
        ''' txtAuditFindingLevel values are numbered 1 to 4 only by name.
        ''' </summary>
        Public Const Report_Process_Title As String = "954e1650-5e60-47ac-91f6-8e9aa1d5f53f"
        Public Const Report_Process_chkQuestions As String = "6ff5fb6b-105c-4e44-b652-871d31a437d8"
        Public Const Report_Process_chkDocuments As String = "1072c0cd-169b-4ae8-b5ff-a275d43852bb"
        Public Const Report_Process_chkNotes As String = "50bd39cc-5eeb-4ffe-99d2-87b6ac2e8d1a"
        Public Const Report_Process_chkFindings As String = "de8e466d-c9d9-40d3-841a-4cffcebdf9d8"
        Public Const Report_Process_ProcessTypeCore As String = "d30b90b5-4b90-449d-a35b-25c6bc93213a"
        Public Const Report_Process_ProcessTypeManagement As String = "9ab696cd-aa54-4af8-a3b1-db33470b90fc"
        Public Const Report_Process_lblDocuments As String = "36977af9-47b9-4f4c-9401-2a2109bd1f68"
        Public Const Report_Process_lblNotesFindings1 As String = "511bd9f0-6dc8-445a-a60e-a14e3aa2dae3"
        Public Const Report_Process_lblNotesFindings2 As String = "fd78ff6c-0c5c-4956-8eff-b9d1f2cb0616"
        Public Const Report_Process_lblNotesFindings3 As String = "80c07bf2-4fee-4092-a53d-a5935e7c177c"
        Public Const Report_Process_lblNotesFindings4 As String = "0118d3b8-9ab5-4f8d-a64f-d9ba455ee7e8"
        Public Const Report_Process_lblCommentBy As String = "061aec97-d40b-4434-8416-49714e1cf089"
        Public Const Report_Process_lblNonconformity As String = "a0ca5c09-a5fe-439f-b3a2-e2fb21598a59"
        Public Const Report_Process_lblCriteria As String = "35603aab-bcdc-4f33-830e-021cdcf44e3b"
        Public Const Report_Process_lblLocation As String = "8812fc6d-60bd-4990-a7e6-65f981403274"
        Public Const Report_Process_lblFinding As String = "543bdb1d-b12e-4764-93c6-1e79c66fd0fc"
        Public Const Report_Process_lblConclusions As String = "83a7632d-9d39-43ed-9de0-a3e639a03998"
        Public Const Report_Process_lblComment As String = "3a0f04b2-da5c-4b2a-bf5d-e4c03373159b"
        Public Const Report_Process_txtAuditFindingLevel1 As String = "461a2de7-0ce4-41de-aacf-747844cc5e29"
        Public Const Report_Process_txtAuditFindingLevel2 As String = "3970320b-0913-411f-9f55-974fb393c231"
        Public Const Report_Process_txtAuditFindingLevel3 As String = "5a45b0be-2b8e-43d1-8f74-5bea22109f97"
        Public Const Report_Process_txtAuditFindingLevel4 As String = "e4938154-0abd-4970-aa06-19fd60c3e58f"

        'frmClauseReport
        Private Const sClauseCollectionID As String = "a81e5c6b-31f0-4167-a5af-a23a3480cb13"
        ''' <summary>
        ''' Clause report keys, loaded by LoadReportClauseLanguage.
        ''' </summary>
        Public Const Report_Clause_Title As String = "186ca045-ae10-4824-81db-b0801b84bd75"
        Public Const Report_Clause_lblSelectedProcesses As String = "048d802f-d1b8-4f70-83ea-657a4964e59d"
        Public Const Report_Clause_txtProcessTypeManagement As String = "44f27a0c-6993-4b6c-a4c9-aa93ad444c22"
        Public Const Report_Clause_txtProcessTypeCore As String = "845b82af-a2e2-4b0b-ab10-39548a4d3ef7"
        Public Const Report_Clause_lblSelectedTurtle As String = "184fd226-313d-40de-9b59-5adea6d9bcaa"
        Public Const Report_Clause_lblSelectedClauses As String = "439add37-7751-44d9-90da-7f666f5cb6ac"
        Public Const Report_Clause_Unknown As String = "60e8a7ea-3b16-47de-b11f-193315eb26dc"
        Public Const Report_Clause_lblTurtleBox As String = "5e5bf4f0-69fd-4d09-b0b1-9431cb7a9844"
        Public Const Report_Clause_Criteria_CumulativeSummary As String = "fac4de0d-4ae9-4d07-8ca2-f0d7025b2351"
        Public Const Report_Clause_Criteria_Summary As String = "dbba5779-2f59-432f-91a6-4790b5dead2d"
        Public Const Report_Clause_Criteria_Standard As String = "6aec9d0a-a560-4cca-bbce-cd33cd9c9986"
        Public Const Report_Clause_Criteria_ClausedUsed As String = "dcc7f561-b634-47cf-a005-9f4bab60fed0"
        Public Const Report_Clause_Criteria_Yes As String = "9c6e7a00-eb09-4c13-a6d9-8580aac906d1"
        Public Const Report_Clause_Criteria_No As String = "2966cab7-6896-462c-9b23-861f27c076d5"
        Public Const Report_Clause_Criteria_TurtleBox As String = "1b4c2c60-5c27-45ba-8130-d163040fd7b9"
        Public Const Report_Clause_Criteria_Process As String = "00b7a85c-82e9-42b5-96ef-394804b3832c"
        Public Const Report_Clause_Criteria_ARE As String = "baba4ae7-4b99-4778-8730-2cdcfcc8845f"
        Public Const Report_Clause_Criteria_ARENOT As String = "1ef0b1cc-a6b2-4e0e-99b7-2d0136f420f8"

        'DocumentErrorReport
        Private Const sDocumentErrorReportCollectionID As String = "1546d220-9fa9-4d0c-a62d-bb38341e904d"

        'Turtle box names
        Private Const sTurtleBoxNameCollectionID As String = "749f2fba-c3b8-4a72-a562-b6598a6c67c8"
        ''' <summary>
        ''' These keys carry the Report_Clause_ prefix but sit beside sTurtleBoxNameCollectionID,
        ''' which LoadTurtleBoxNamesLanguage loads rather than LoadReportClauseLanguage.
        ''' </summary>
        Public Const Report_Clause_Input As String = "d26f9bbd-55ff-4263-8705-03eaf2700073"
        Public Const Report_Clause_What As String = "41f3d5eb-55d0-4391-8e44-613b2dee8e75"
        Public Const Report_Clause_How As String = "e6c4b20d-51aa-4382-9035-f322ab807895"
        Public Const Report_Clause_Who As String = "4814ed4d-0021-4177-9f02-2e78e13c0af3"
        Public Const Report_Clause_Measure As String = "fa459574-6ac0-4aef-bafd-6a263388cd32"
        Public Const Report_Clause_Output As String = "d56c627e-3cd6-45a9-bca6-82fe72d9c722"

        'frmReportViewer
        Private Const sReportViewerID As String = "f65d40c5-d94d-4776-a2c3-6413e1875849"
        ''' <summary>
        ''' Report viewer keys; the private ID above them is loaded by LoadReportViewerFormLanguage.
        ''' </summary>
        Public Const Form_ReportViewer_PDFButton As String = "9bd92744-37d3-4309-899a-1f363f826ec8"
        Public Const Form_ReportViewer_PDFToolTip As String = "9d15ea81-c999-46ff-9a26-46e0f00be29d"
        Public Const Form_ReportViewer_Title As String = "7a0784f5-e31f-4ccc-be33-79c09ca3cebd"

        ''' <summary>
        ''' The File_ keys have no private collection constant next to them; LoadFileValues loads
        ''' two collections by inline literal IDs instead.
        ''' </summary>
        Public Const File_NotFound As String = "267ac5ab-3131-4985-a368-c2190c37edfa"
        Public Const File_DoesNotExist As String = "c8da1ec2-db4c-472d-acd6-39d61fe4091a"
        Public Const File_FailedToOpen As String = "64570395-9538-40b9-861d-242e032ff901"
        Public Const File_NoAssociatedApplication As String = "2ed5a125-6755-46e6-a590-606b4850c53a"
        Public Const File_TranslationNotAvailable As String = "9d833761-aee0-4e9b-b2d8-ed70d049ae4a"

#End Region

#Region "Methods"
        ''' <summary>
        ''' Loads every collection except the splash one and returns True only if each loader
        ''' reports success. Call it after the constructor; it can run after LoadSplashFormValues
        ''' without reloading the splash collection.
        ''' </summary>
        Public Function LoadAllLanguageValues() As Boolean
            Dim bRet As Boolean = True

            Try
                ' VB's And does not short-circuit, so all twenty-four loaders are called left to
                ' right even after one returns False. For example, if LoadAboutFormLanguage, the
                ' third operand, returns False, the other twenty-one still run, the whole
                ' expression is False, and bRet becomes False. Switching to AndAlso would stop
                ' loading at the first failure.
                If Not (LoadMenuLanguage() And LoadCreatePackageLanguage() And _
                    LoadAboutFormLanguage() And LoadDownloadExecuteFormLanguage() And _
                    LoadImportPackageFormLanguage() And LoadProgressFormLanguage() And _
                    LoadUpdaterDownloadFormFormLanguage() And LoadVersionCheckerFormLanguage() And _
                    LoadCheckUpdateLanguage() And LoadReportProcessLanguage() And _
                    LoadReportClauseLanguage() And LoadExportProcessFormLanguage() And _
                    LoadImportDocumentsFormLanguage() And LoadReportViewerFormLanguage() And _
                    LoadNonErrorMessagesLanguage() And LoadTurtleBoxNamesLanguage() And _
                    LoadErrorMessagesLanguage() And LoadUploadFileFormLanguage() And _
                    LoadDownloadFileFormLanguage() And LoadDocumentErrorReportLanguage() And _
                    LoadErrorFormLanguage() And LoadFileValues() And loadGlobalValues() And LoadTitlesLanguage()) Then

                    ' Which collection failed is not recorded; the caller only learns that at
                    ' least one of the twenty-seven did not load.
                    bRet = False
                End If

            Catch Ex As Exception
                ' Each loader already catches its own exceptions, so reaching this handler means
                ' something outside them threw. That case is reported the same way as an ordinary
                ' failure.
                bRet = False
            End Try

            Return bRet
        End Function

        ''' <summary>
        ''' Loads only the splash collection so the splash screen can be labelled early. Its success
        ''' or failure does not affect the result of LoadAllLanguageValues.
        ''' </summary>
        Public Function LoadSplashFormValues() As Boolean
            Dim bRet As Boolean = True

            Try
                ' LoadSplashFormLanguage already returns False on any exception, so this check
                ' covers both a failed load and a thrown one.
                If Not LoadSplashFormLanguage() Then
                    bRet = False
                End If
            Catch Ex As Exception
                bRet = False
            End Try

            Return bRet
        End Function

        ''' <summary>
        ''' Unlike the other loaders this method is an instance member, but it uses the same engine
        ''' and the same True/False contract, so it can be called alongside the Shared ones.
        ''' </summary>
        Private Function LoadMenuLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                ' PutCollectionInArray's Boolean result is the only failure signal used; True
                ' means the engine accepted the collection.
                If Not liLanguageEngine.PutCollectionInArray(sMenuCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads three collections under one Try. A False from one still lets the next be
        ''' attempted, but an exception in an earlier call skips the calls after it, and the method
        ''' then returns False.
        ''' </summary>
        Private Shared Function LoadCreatePackageLanguage() As Boolean
            Dim bRet As Boolean = True

            Try

                ' The main create-package collection; its keys are the Form_CreatePackage_
                ' constants at the top of that group.
                If Not liLanguageEngine.PutCollectionInArray(sCreatePackageCollectionID) Then
                    bRet = False
                End If

                ' Kept as a separate If so that a failure here does not stop the confirm
                ' collection from being requested.
                If Not liLanguageEngine.PutCollectionInArray(sCreatePackageSaveAsCollectionID) Then
                    bRet = False
                End If

                ' Last of the three calls; bRet stays False if either earlier call failed, even
                ' when this one succeeds.
                If Not liLanguageEngine.PutCollectionInArray(sCreatePackageConfirmCollectionID) Then
                    bRet = False
                End If

            Catch ex As Exception
                ' Any exception marks the whole create-package load as failed; there is no
                ' per-collection result.
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Shared loaders can reach liLanguageEngine only because it is itself Shared or
        ''' module-level, so it holds state for the whole process rather than for one instance.
        ''' </summary>
        Private Shared Function LoadAboutFormLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sAboutCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Same single-collection pattern: True only when the engine accepts
        ''' sDownloadExecuteCollectionID.
        ''' </summary>
        Private Shared Function LoadDownloadExecuteFormLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sDownloadExecuteCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the error form collection, which has no public key constants in this class; it is
        ''' loaded whatever entries it contains.
        ''' </summary>
        Private Shared Function LoadErrorFormLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sErrorFormCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Single-collection loader; a thrown exception and a False from the engine give the same
        ''' result.
        ''' </summary>
        Private Shared Function LoadImportPackageFormLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sImportPackageFormCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the export collection; it runs twelfth in the LoadAllLanguageValues chain.
        ''' </summary>
        Private Shared Function LoadExportProcessFormLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sExportProcessFormCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the document import collection under the same contract as the other single
        ''' loaders.
        ''' </summary>
        Private Shared Function LoadImportDocumentsFormLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sImportDocumentsFormCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the progress collection; returns False on engine refusal or exception.
        ''' </summary>
        Private Shared Function LoadProgressFormLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sProgressCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the upload form collection; eighteenth operand of the main chain.
        ''' </summary>
        Private Shared Function LoadUploadFileFormLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sUploadFileCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the download form collection; nineteenth operand of the main chain.
        ''' </summary>
        Private Shared Function LoadDownloadFileFormLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sDownloadFileCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Called only from LoadSplashFormValues, never from LoadAllLanguageValues, so a full load
        ''' alone leaves the splash collection unrequested.
        ''' </summary>
        Private Shared Function LoadSplashFormLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sSplashCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the updater download collection, which is seventh in the main chain.
        ''' </summary>
        Private Shared Function LoadUpdaterDownloadFormFormLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sUpdaterFormCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the version form collection; the frmVersion_ keys depend on it.
        ''' </summary>
        Private Shared Function LoadVersionCheckerFormLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sVersionCheckerCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the update-check messages used by the Msg_ keys.
        ''' </summary>
        Private Shared Function LoadCheckUpdateLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sCheckUpdateCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads a collection that has no public keys declared in this class; failure still makes
        ''' LoadAllLanguageValues return False.
        ''' </summary>
        Private Shared Function LoadNonErrorMessagesLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sNonErrorMessagesCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the titles collection; as the last operand it runs only after all the others have
        ''' been attempted.
        ''' </summary>
        Private Shared Function LoadTitlesLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sTitleCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the general error message collection that the Err_ keys belong to.
        ''' </summary>
        Private Shared Function LoadErrorMessagesLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sErrorMessagesCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the process report collection for the Report_Process_ keys.
        ''' </summary>
        Private Shared Function LoadReportProcessLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sProcessReportCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the clause report collection; the turtle box name keys with the same prefix come
        ''' from LoadTurtleBoxNamesLanguage instead.
        ''' </summary>
        Private Shared Function LoadReportClauseLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sClauseCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads a collection that has no public keys declared in this class; the result feeds the
        ''' main chain like any other loader.
        ''' </summary>
        Private Shared Function LoadDocumentErrorReportLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sDocumentErrorReportCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function


        ''' <summary>
        ''' Loads the collection that sTurtleBoxNameCollectionID points to, which the
        ''' Report_Clause_Input through Report_Clause_Output keys are declared beside.
        ''' </summary>
        Private Shared Function LoadTurtleBoxNamesLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sTurtleBoxNameCollectionID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet

        End Function

        ''' <summary>
        ''' Loads the report viewer collection referenced by sReportViewerID.
        ''' </summary>
        Private Shared Function LoadReportViewerFormLanguage() As Boolean
            Dim bRet As Boolean = True

            Try
                If Not liLanguageEngine.PutCollectionInArray(sReportViewerID) Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet
        End Function

        ''' <summary>
        ''' Loads two collections whose IDs are written inline rather than declared as constants.
        ''' They are tried in order, and an exception in the first skips the second.
        ''' </summary>
        Private Shared Function LoadFileValues() As Boolean
            Dim bRet As Boolean = True

            Try
                ' The first inline collection ID. Changing it here is the only way to point this
                ' loader at another collection, since no constant refers to it.
                If Not liLanguageEngine.PutCollectionInArray("74e0aff3-3640-4c0d-b5f9-cf02263ccb10") Then
                    bRet = False
                End If

                ' The second inline ID. A False from the first call does not prevent this one from
                ' running.
                If Not liLanguageEngine.PutCollectionInArray("409dbfe7-8c33-4f91-92d7-07b0241b2fa8") Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet
        End Function

        ''' <summary>
        ''' Loads one more collection by an inline ID; it is the twenty-third operand in
        ''' LoadAllLanguageValues. The name starts with a lowercase letter, so callers must use that
        ''' spelling.
        ''' </summary>
        Private Shared Function loadGlobalValues() As Boolean
            Dim bRet As Boolean = True

            Try
                ' As with the other loaders, a refusal from the engine and an exception both leave
                ' bRet False.
                If Not liLanguageEngine.PutCollectionInArray("cdedf13d-ad88-42c1-9dd4-c07a3560ee05") Then
                    bRet = False
                End If
            Catch ex As Exception
                bRet = False
            End Try

            Return bRet
        End Function

#End Region

    End Class
End Namespace
