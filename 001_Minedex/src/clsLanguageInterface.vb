''' <summary>
''' Wraps a language engine object so the application can list the languages it offers and look up
''' localized strings by ID. Callers set LanguageConfigFile and CurrentLanguageID (and optionally
''' CurrentCountryID), then call SetUpEngineInterface, which starts the engine and copies its
''' language list into three parallel lists, dropping Korean or Japanese when their fonts are
''' absent. LoadAllLanguageValues then pulls six term collections into one shared sorted table that
''' GetListItem reads, returning an empty string for an unknown key. ChangeLanguage switches the
''' engine's language and empties that table, so the values must be loaded again afterwards. All
''' state is Shared; the Instance singleton only clears it on first use.
''' </summary>
Public Class clsLanguageInterface

#Region "Module's Private Variables."
    ''' <summary>
    ''' Created by SetUpEngineInterface. Until then it is Nothing, so ChangeLanguage and
    ''' GetCollectionOfTerms hit an exception, catch it and return False.
    ''' </summary>
    Private Shared m_engine As PLENGINELib.Engine
    Private Shared FInstance As clsLanguageInterface = Nothing
    ''' <summary>
    ''' Maps term ID to localized text. The Load functions fill it and ChangeLanguage clears it.
    ''' SortedList.Add throws on a key already present, so loading the same collection twice without
    ''' clearing fails.
    ''' </summary>
    Private Shared m_lstTerms As New SortedList
    Private Shared m_CurrentLanguageID As String
    Private Shared m_CurrentCountryID As String
    ''' <summary>
    ''' The constructor and the first Instance access both overwrite this default with an empty
    ''' string, so LanguageConfigFile must be set after Instance has been touched or
    ''' SetUpEngineInterface refuses to run.
    ''' </summary>
    Private Shared m_LanguageConfigFile As String = "app.cnfg.xml"
    ''' <summary>
    ''' m_LangIDs, m_CtyIDs and m_LangNames are parallel: position i in each describes the same
    ''' language, which is why RemoveLanguageFromList removes from all three at once.
    ''' </summary>
    Private Shared m_LangIDs As ArrayList
    Private Shared m_CtyIDs As ArrayList
    Private Shared m_LangNames As ArrayList
    Private Shared m_CurrentLanguageName As String
#End Region
#Region "IDs for each section of values."
    'Menu IDs
    Private Const sMenuCollectionID As String = "d0b14061-7a28-4cac-acc9-501713262e2b" '{d0b14061-7a28-4cac-acc9-501713262e2b}

    ''' <summary>
    ''' Each public ID is a key for GetListItem. It finds a value only if the engine returned that
    ''' ID inside one of the six collections loaded by LoadAllLanguageValues.
    ''' </summary>
    Public Const sMNU_System As String = "8f3ae5f8-4c84-4fca-8647-23b8f2c7645e" ' {8f3ae5f8-4c84-4fca-8647-23b8f2c7645e}
    Public Const sMNU_SystemExit As String = "6864d6c3-ffd1-4358-a7b0-b0e5185000c3" '{6864d6c3-ffd1-4358-a7b0-b0e5185000c3}
    Public Const sMNU_Languages As String = "82744ab3-23c4-46c2-ac02-3464f023bba0" '{82744ab3-23c4-46c2-ac02-3464f023bba0}
    Public Const sMNU_Help As String = "71aedf4b-f9f9-4ea5-98e0-be95726253ec" '{71aedf4b-f9f9-4ea5-98e0-be95726253ec}
    Public Const sMNU_HelpAbout As String = "ee8ed711-374a-446a-90df-474f0cff47ee" '{ee8ed711-374a-446a-90df-474f0cff47ee}


    'Button IDs
    Private Const sButtonsCollectionID As String = "64bee34d-3eba-4ff1-8e8d-37cf65505b95" '{64bee34d-3eba-4ff1-8e8d-37cf65505b95}
    Public Const sBTN_Upgrade As String = "085c2646-6389-407d-b2b5-ea1b9fabfcad" '{085c2646-6389-407d-b2b5-ea1b9fabfcad}
    Public Const sBTN_Search As String = "4c10b472-7048-4910-9a90-55ca6e831e6e" '{4c10b472-7048-4910-9a90-55ca6e831e6e}
    Public Const sTAB_Products As String = "ed8a6186-e438-4ff7-b9e6-764ad6a666cb"
    Public Const sTAB_Updates As String = "1f593f80-2a66-456a-943e-234e5b4622e8"
    Public Const sBTN_Cancel As String = "bcff76f6-62de-410a-85c4-3d1c9cccbc79" '{bcff76f6-62de-410a-85c4-3d1c9cccbc79}

    'Status Collection
    Private Const sStatusCollectionID As String = "3b7e787a-123d-41cc-ab8f-560e2208988d"
    Public Const sMSG_Checking As String = "3d07f59b-fd9f-465d-a3aa-37d16addaf55"
    Public Const sMSG_List As String = "dbffc078-be16-427a-a1ef-407d7581c861"
    Public Const sMSG_No As String = "b2791d6f-d7e2-4e3b-84c9-c37eaf6cef8d"
    Public Const sMSG_UpdateCompleteRestart As String = "7024d00e-fa4d-4c12-88f4-a57d47e0dd23"
    Public Const sMSG_UpdateComplete As String = "f489a9b0-57f1-4e22-b3c2-ec167425d91f"
    Public Const sMSG_NoProductInstalled As String = "2a2c67d7-f5e2-4478-a9c8-c3e8e7cf6a17" '{2a2c67d7-f5e2-4478-a9c8-c3e8e7cf6a17}
    Public Const sMSG_ListInstalledProducts As String = "4c26b775-53a6-46ff-bbe4-c0cb7e77d9b0" '{4c26b775-53a6-46ff-bbe4-c0cb7e77d9b0}
    Public Const sMSG_NotAnAdministrator As String = "b7f8538b-7e8f-4616-ac6d-cf9fc2c01cfb"
    'Progress Collection IDs
    Private Const sProgressCollectionID As String = "d2a49517-dc43-45d6-b6eb-2b3174a9b411"
    Public Const sMSG_Progress As String = "1ce0f8a8-9156-45c9-ba0c-eba5aa213c05"
    Public Const sMSG_Time As String = "47019cac-0bce-4f20-99b1-6faf764704fd"
    Public Const sMSG_Installation As String = "985325f3-41ab-48c6-9b88-f293bd5e8c75" '"{985325f3-41ab-48c6-9b88-f293bd5e8c75}"

    'Error Collection IDs
    Private Const sErrorCollectionID As String = "658127af-cddf-43d4-95b7-fd58e8d9eeed"
    ''' <summary>
    ''' Besides being a normal term key, LoadErrorLanguage inserts an English fallback under this ID
    ''' when the error collection cannot be loaded.
    ''' </summary>
    Public Const sERR_LanguageValues As String = "08abab7f-ad74-4215-86d2-eb9e19972b61"
    Public Const sERR_FailedLaunchApp As String = "cb9c716d-0ec8-45ea-bb6e-b4ef618e73a1"
    Public Const sErr_FileError As String = "471a4d2f-e7c0-4744-85b8-1c1cb6000de8"
    Public Const sErr_ServerError As String = "ce23f9a0-e16e-4826-8974-3d00f6765f6e"
    'About Form Values
    Private Const sAboutCollectionID As String = "5e87ce3e-33dc-4ee0-8d55-5b5a92513aab"
    Public Const sBTN_AboutOK As String = "7289d9db-f438-4fd9-8829-d44a77dfe6b5"
    Public Const sTIT_AboutForm As String = "009350fa-ed7b-45c6-88f7-fb4bb42e4a1d"
    Public Const sLBL_AboutVersion As String = "3638c1b1-e38e-4bc3-a0cf-4acde9425254"
    Public Const sLBL_AboutCopyright As String = "d4aeb990-2961-4f34-85d6-2d6d4871b17f"
    Public Const sBTN_AboutCopyInfo As String = "b02f3662-8445-4c51-892e-b8dba60b2195"
    Public Const sLBL_AboutNotice As String = "3534a039-41de-4c7f-b610-cb7b45e7bd20"
    Public Const sBTN_AboutCopySysInfo As String = "e65e8d84-afaa-4a75-9e57-f42598ee69e0"

#End Region
#Region "Properties"
    '==============================================
    Private Sub New()
        ' Private, so Instance is the only way to create the object; it clears the shared settings
        ' and replaces the three language lists with empty ones.
        MyBase.New()
        m_CurrentLanguageID = ""
        m_CurrentCountryID = ""
        m_LanguageConfigFile = ""
        m_LangIDs = New ArrayList
        m_LangNames = New ArrayList
        m_CtyIDs = New ArrayList
        m_CurrentLanguageName = ""

    End Sub
    '==============================================
    Public Shared ReadOnly Property Instance() As clsLanguageInterface
        Get
            ' Only the first access builds the object and clears the shared settings. Later
            ' accesses return the same object unchanged, so settings made after the first access
            ' persist.
            If FInstance Is Nothing Then
                FInstance = New clsLanguageInterface
                m_CurrentLanguageID = ""
                m_CurrentCountryID = ""
                m_LanguageConfigFile = ""
                m_LangIDs = New ArrayList
                m_LangNames = New ArrayList
                m_CtyIDs = New ArrayList
            End If
            Return FInstance
        End Get
    End Property
    '==============================================
    Public Shared ReadOnly Property GetListItem(ByVal Key As String) As String
        Get
            'this property has its own Get method.
            GetListItem = Convert.ToString(m_lstTerms(Key))
        End Get
    End Property
    '==============================================
    Public Shared Property CurrentLanguageID() As String
        Get
            'this property has its own Get method.
            Return m_CurrentLanguageID
        End Get
        Set(ByVal value As String)
            m_CurrentLanguageID = value
        End Set
    End Property
    '==============================================
    Public Shared Property CurrentCountryID() As String
        Get
            'this property has its own Get method.
            Return m_CurrentCountryID
        End Get
        Set(ByVal value As String)
            m_CurrentCountryID = value
        End Set
    End Property
    '==============================================
    Public Shared Property CurrentLanguageName() As String
        Get
            'this property has its own Get method.
            Return m_CurrentLanguageName
        End Get
        Set(ByVal value As String)
            m_CurrentLanguageName = value
        End Set
    End Property
    '==============================================
    Public Shared Property LanguageConfigFile() As String
        Get
            'this property has its own Get method.
            Return m_LanguageConfigFile
        End Get
        Set(ByVal value As String)
            m_LanguageConfigFile = value
        End Set
    End Property

    '==============================================
    Private Shared Function ConvertStringsToArrayList(ByRef al As ArrayList, ByVal sa() As String) As Boolean
        ConvertStringsToArrayList = True
        Dim i As Integer

        Try
            ' The caller's list is replaced before copying. If sa is Nothing, reading its Length
            ' throws, the function returns False and the caller is left holding the new empty
            ' list.
            al = New ArrayList
            For i = 0 To sa.Length - 1
                al.Add(sa(i))
            Next

        Catch ex As Exception
            ConvertStringsToArrayList = False
        End Try
    End Function
    '==============================================
    Public Shared Function SetUpEngineInterface() As Boolean
        SetUpEngineInterface = True
        Dim aIds As String()
        Dim aNames As String()
        Dim aCountries As String()

        Try
            ' Both the config file and the language ID must be non-empty; an empty country ID is
            ' allowed. If either check fails, no engine is created and m_engine keeps its previous
            ' value.
            If m_LanguageConfigFile.Length = 0 Or m_CurrentLanguageID.Length = 0 Then
                SetUpEngineInterface = False
                Exit Function
            End If
            m_engine = New PLENGINELib.EngineClass
            ' The language list is requested only when the engine reports a successful setup for
            ' the given file, language and country.
            SetUpEngineInterface = Convert.ToBoolean(m_engine.SetupEngine(m_LanguageConfigFile, m_CurrentLanguageID, m_CurrentCountryID))
            If SetUpEngineInterface = True Then
                ' The engine fills names, IDs and countries in that argument order. They are
                ' stored below as IDs, names and countries, with the positions kept aligned.
                SetUpEngineInterface = m_engine.GetLanguageList(aNames, aIds, aCountries)
                If SetUpEngineInterface = True Then
                    ' Each list is built only if the previous copy succeeded. A failed copy makes
                    ' the result False, but filtering at the end of this branch still runs on
                    ' whatever the lists hold.
                    If ConvertStringsToArrayList(m_LangIDs, aIds) = True Then
                        If ConvertStringsToArrayList(m_LangNames, aNames) = True Then
                            SetUpEngineInterface = ConvertStringsToArrayList(m_CtyIDs, aCountries)
                        Else
                            SetUpEngineInterface = False
                        End If
                    Else
                        SetUpEngineInterface = False
                    End If
                    ' Runs after all three lists exist, because removals must hit the same index
                    ' in each. Its outcome does not affect the returned value.
                    FilterLanguagesIfFontMissing()
                End If
            End If

        Catch ex As Exception
            SetUpEngineInterface = False
            Exit Function
        End Try


    End Function
    '==============================================
    Private Shared Function RemoveLanguageFromList(ByRef i As Integer) As Boolean
        ' Returns False only if one of the removals throws. A removal that succeeds on one list
        ' before a later one throws leaves the lists out of step.
        RemoveLanguageFromList = True
        Try
            m_LangIDs.RemoveAt(i)
            m_LangNames.RemoveAt(i)
            m_CtyIDs.RemoveAt(i)
            ' Stepping i back lets the caller's For loop, after its Next, look again at position
            ' i, which now holds the following language. Example: with [eng, kor, fra], removing
            ' at 1 sets i to 0, and Next brings it to 1, which is fra.
            i -= 1
        Catch ex As Exception
            RemoveLanguageFromList = False
        End Try

    End Function
    '==============================================
    Private Shared Function AreFontsInstalled(ByVal sCode As String) As Boolean
        AreFontsInstalled = True
        Try
            ' Reads the default user's "Fonts" shell-folder value through QueryValue. Font files
            ' are then checked by full path inside that folder.
            Dim oFontsFolder As Object = QueryValue(Microsoft.Win32.RegistryHive.Users, ".DEFAULT\Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", "Fonts")
            ' When no string folder path comes back, the result stays True, so missing registry
            ' data does not hide a language.
            If Not oFontsFolder = Nothing And TypeOf oFontsFolder Is String Then
                Dim sFontsFolder As String = Convert.ToString(oFontsFolder)
                If sCode = "kor" Then
                    ' Korean counts as available if any one of the three listed font files exists;
                    ' the result turns False only when all three are absent.
                    If Not System.IO.File.Exists(sFontsFolder + "\app949.fon") And Not System.IO.File.Exists(sFontsFolder + "\gulimche.ttf") And Not System.IO.File.Exists(sFontsFolder + "\gulim.ttc") Then
                        AreFontsInstalled = False
                    End If

                ElseIf sCode = "jpn" Then
                    ' Same rule for Japanese with its own three file names. Any code other than
                    ' kor or jpn is reported as installed.
                    If Not System.IO.File.Exists(sFontsFolder + "\app932.fon") And Not System.IO.File.Exists(sFontsFolder + "\msgothic.ttf") And Not System.IO.File.Exists(sFontsFolder + "\msgothic.ttc") Then
                        AreFontsInstalled = False
                    End If
                End If

            End If
        Catch ex As Exception
            AreFontsInstalled = False
        End Try
    End Function
    '==============================================
    Private Shared Sub FilterLanguagesIfFontMissing()
        'This function finds if there are any japanese
        'or korean languages and removes them from the list
        'if there are no east asian fonts on the machine.
        Try
            Dim i As Integer

            ' Only the IDs "kor" and "jpn" are tested; every other language is kept whatever fonts
            ' are present. Any exception inside the loop is swallowed, and the lists stay as they
            ' are at that point.
            For i = 0 To m_LangIDs.Count - 1
                If m_LangIDs(i) = "kor" Then
                    If AreFontsInstalled(m_LangIDs(i)) = False Then
                        RemoveLanguageFromList(i)
                    End If
                ElseIf m_LangIDs(i) = "jpn" Then
                    If AreFontsInstalled(m_LangIDs(i)) = False Then
                        RemoveLanguageFromList(i)
                    End If
                End If
            Next
        Catch ex As Exception
            'nothing
        End Try
    End Sub


    '==============================================
    Public Shared Function LoadAllLanguageValues() As Boolean
        LoadAllLanguageValues = True
        Try
            ' VB's Or evaluates every operand, so all six collections are loaded in this order
            ' even after an earlier one fails. The result is False if any load returned False.
            If LoadMenuLanguage() = False Or LoadButtonsLanguage() = False Or LoadMessagesLanguage() = False Or LoadProgressLanguage() = False Or LoadErrorLanguage() = False Or LoadAboutFormLanguage() = False Then
                LoadAllLanguageValues = False
            End If
        Catch ex As Exception
            LoadAllLanguageValues = False
        End Try
    End Function

    '=================================================================================
    'LanguageIDs are the 3 char type IDs.
    Public Shared Property LanguageIDs() As ArrayList
        Get
            'the language IDs are in codes.
            'Errors are not handled (in a class, I didn't want to create a form instance.)
            Return m_LangIDs

        End Get
        Set(ByVal value As ArrayList)
            m_LangIDs = value
        End Set
    End Property
    '==============
    Public Shared Function GetLanguageID(ByVal Idx As Integer) As String
        ' Out-of-range indexes give an empty string rather than throwing. Example: with three IDs,
        ' Idx 3 or Idx -1 returns "".
        If m_LangIDs.Count > Idx And Idx > -1 Then
            GetLanguageID = Convert.ToString(m_LangIDs(Idx))
        Else
            GetLanguageID = ""
        End If

    End Function

    '=================================================================================
    'CountryIDs  are the 2 char type IDs.
    Public Shared Property CountryIDs() As ArrayList
        Get
            'the ctry IDs are in codes.
            'Errors are not handled (in a class, I didn't want to create a form instance.)
            Return m_CtyIDs

        End Get
        Set(ByVal value As ArrayList)
            m_CtyIDs = value
        End Set
    End Property
    '==============
    Public Shared Function GetCountryID(ByVal Idx As Integer) As String
        ' Same bounds rule as GetLanguageID, applied to the country list.
        If m_CtyIDs.Count > Idx And Idx > -1 Then
            GetCountryID = Convert.ToString(m_CtyIDs(Idx))
        Else
            GetCountryID = ""
        End If
    End Function

    '=================================================================================
    'LanguageNames are the full names.
    Public Shared Property LanguageNames() As ArrayList
        Get
            'Errors are not handled (in a class, I didn't want to create a form instance.)
            Return m_LangNames

        End Get
        Set(ByVal value As ArrayList)
            m_LangNames = value
        End Set
    End Property
    '==============
    Public Shared Function GetLanguageName(ByVal Idx As Integer) As String
        If m_LangNames.Count > Idx And Idx > -1 Then
            GetLanguageName = Convert.ToString(m_LangNames(Idx))
        Else
            GetLanguageName = ""
        End If

    End Function

    '==============================================
    Public Shared Function GetNumberOfLanguages() As Integer

        ' Counted from the names list; thanks to the parallel-list rule this equals the number of
        ' IDs and countries.
        GetNumberOfLanguages = m_LangNames.Count

    End Function

    '==============================================
    Public Shared Function ChangeLanguage(ByVal sNewLangID As String, ByVal sNewCtyID As String) As Boolean
        ChangeLanguage = True
        Try
            ' The term table is cleared only when the engine accepts the new language, so on
            ' failure the old strings stay usable. After success, LoadAllLanguageValues must run
            ' again to refill it. CurrentLanguageID and CurrentCountryID are not updated here.
            ChangeLanguage = Convert.ToBoolean(m_engine.LoadLanguage(sNewLangID, sNewCtyID))
            If ChangeLanguage = True Then
                m_lstTerms.Clear()

            End If
        Catch ex As Exception
            ChangeLanguage = False

        End Try

    End Function
    '==============================================
    Public Shared Function GetCollectionOfTerms(ByVal sColID As String, ByRef aIds() As String, ByRef aVals() As String) As Boolean


        GetCollectionOfTerms = True

        Try
            ' A comma after the first character switches to merge mode: each comma-separated
            ' collection is fetched and the results are concatenated in list order. Example: "A,B"
            ' with 2 terms in A and 3 in B gives 5-entry arrays with A's terms first.
            If sColID.IndexOfAny(",") > 0 Then
                Dim JunkVals() As String
                Dim JunkIDs() As String

                Dim aNewIds As ArrayList
                Dim aNewVals As ArrayList
                Dim iIdx As Integer
                Dim lIdx As Integer
                Dim iCount As Integer
                Dim aColIDs() As String

                aColIDs = sColID.Split(","c)

                aNewIds = New ArrayList
                aNewVals = New ArrayList

                For lIdx = 0 To aColIDs.Length - 1
                    'Put each collection of values into arrays.
                    If GetCollectionOfTerms = True Then
                        GetCollectionOfTerms = m_engine.GetCollectionOfTerms(aColIDs(lIdx), JunkIDs, JunkVals)
                        ' A collection whose values come back as Nothing counts as a failure,
                        ' while an empty array counts as success and simply adds nothing.
                        If GetCollectionOfTerms = True And JunkVals Is Nothing = False Then
                            'the other call returned some values.
                            'Add these to the holding array lists.
                            If JunkVals.Length > 0 Then
                                'Put all the values in the gotten array list that come back from the above call to GetCollectionOfTerms.
                                For iIdx = 0 To JunkIDs.Length - 1
                                    aNewIds.Add(JunkIDs(iIdx))
                                    aNewVals.Add(JunkVals(iIdx))
                                Next

                            End If
                        Else
                            GetCollectionOfTerms = False
                        End If
                    End If
                Next
                'convert our new Id's and Values into arrays for the call back to the user.
                If GetCollectionOfTerms = False Then Exit Function
                iCount = aNewVals.Count

                ' If every collection was empty, iCount is 0 and ReDim with an upper bound of -1
                ' produces empty arrays rather than Nothing.
                ReDim aIds(iCount - 1)
                ReDim aVals(iCount - 1)

                For lIdx = 0 To iCount - 1
                    aIds(lIdx) = aNewIds(lIdx)
                    aVals(lIdx) = aNewVals(lIdx)
                Next
                Exit Function
            End If

            ' A single collection ID, with no comma past position 0, is passed straight to the
            ' engine, which fills the caller's arrays directly.
            GetCollectionOfTerms = m_engine.GetCollectionOfTerms(sColID, aIds, aVals)

        Catch ex As Exception
            GetCollectionOfTerms = False

        End Try

    End Function
    '==============================================
    Private Shared Function PutCollectionInArray(ByVal ID As String) As Boolean
        PutCollectionInArray = True
        Dim aIds() As String
        Dim aVals() As String
        Dim l As Integer
        Try
            ' Goes through GetCollectionOfTerms, so ID can also be a comma-separated list of
            ' collections.
            PutCollectionInArray = GetCollectionOfTerms(ID, aIds, aVals)

            ' Values of Nothing make this fail, but an empty array succeeds with nothing added.
            If PutCollectionInArray = True And aVals Is Nothing = False Then
                If aVals.Length > 0 Then
                    'Put all the values in the gotten array into a more useful list.
                    For l = 0 To aIds.Length - 1
                        ' A duplicate term ID makes Add throw; the catch returns False, and terms
                        ' added before the duplicate stay in the table.
                        m_lstTerms.Add(aIds(l), aVals(l))
                    Next

                End If
            Else
                PutCollectionInArray = False
            End If

        Catch ex As Exception
            PutCollectionInArray = False

        End Try
    End Function
    '==============================================
    Private Shared Function LoadMenuLanguage() As Boolean
        LoadMenuLanguage = True
        Try
            ' Each Load function below maps one private collection ID to PutCollectionInArray and
            ' reduces any failure or exception to False.
            If PutCollectionInArray(sMenuCollectionID) = False Then
                LoadMenuLanguage = False
            End If
        Catch ex As Exception
            LoadMenuLanguage = False

        End Try
    End Function

    '==============================================
    Private Shared Function LoadButtonsLanguage() As Boolean
        LoadButtonsLanguage = True
        Try
            If PutCollectionInArray(sButtonsCollectionID) = False Then
                LoadButtonsLanguage = False
            End If
        Catch ex As Exception
            LoadButtonsLanguage = False

        End Try
    End Function
    '==============================================
    Private Shared Function LoadMessagesLanguage() As Boolean
        LoadMessagesLanguage = True
        Try
            If PutCollectionInArray(sStatusCollectionID) = False Then
                LoadMessagesLanguage = False
            End If
        Catch ex As Exception
            LoadMessagesLanguage = False

        End Try

    End Function
    '==============================================
    Private Shared Function LoadProgressLanguage() As Boolean
        LoadProgressLanguage = True
        Try
            If PutCollectionInArray(sProgressCollectionID) = False Then
                LoadProgressLanguage = False
            End If
        Catch ex As Exception
            LoadProgressLanguage = False

        End Try

    End Function
    '==============================================
    Private Shared Function LoadErrorLanguage() As Boolean
        LoadErrorLanguage = True
        Try
            If PutCollectionInArray(sErrorCollectionID) = False Then
                LoadErrorLanguage = False
                ' The fallback text goes in only when the key is missing, so a localized version
                ' already loaded is never replaced. This lets callers still show a language-load
                ' error through GetListItem.
                If Not m_lstTerms.ContainsKey(sERR_LanguageValues) Then  'check to see if we need to be polite or not.
                    m_lstTerms.Add(sERR_LanguageValues, "Unable to get Language values from the Language Engine.")
                End If
            End If
        Catch ex As Exception
            LoadErrorLanguage = False
            ' The same fallback applies when an exception escapes, so every failure path of this
            ' loader leaves the message available.
            If Not m_lstTerms.ContainsKey(sERR_LanguageValues) Then  'check to see if we need to be polite or not.
                m_lstTerms.Add(sERR_LanguageValues, "Unable to get Language values from the Language Engine.")
            End If
        End Try

    End Function
    '==============================================
    Private Shared Function LoadAboutFormLanguage() As Boolean
        LoadAboutFormLanguage = True
        Try
            ' The About form collection is loaded last by LoadAllLanguageValues; it has no
            ' fallback text.
            If PutCollectionInArray(sAboutCollectionID) = False Then
                LoadAboutFormLanguage = False
            End If
        Catch ex As Exception
            LoadAboutFormLanguage = False

        End Try

    End Function
    '==============================================

#End Region

End Class
