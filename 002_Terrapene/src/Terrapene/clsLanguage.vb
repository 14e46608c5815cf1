Imports System.Collections.Generic
Imports System.Collections.ArrayList
Imports System.IO
Namespace Terrapene
''' <summary>
''' Adds four standard-related values to the language interface. The constructor forwards both
''' arguments to the base class unchanged.
''' </summary>
Public Class clsLanguageStandard : Inherits clsLanguageInterface
    Sub New(ByVal isMain As Boolean, ByVal configFilename As String)
        MyBase.New(isMain, configFilename)
    End Sub
    Private m_StandardID As String
    Private m_IsHeader As String
    Private m_HeaderCollectionID As String
    Private m_ContentCollectionID As String

    ''' <summary>
    ''' Each Object property is backed by a String field, so any assigned value is converted to text
    ''' on Set.
    ''' </summary>
    Public Property StandardID() As Object
        Get
            Return m_StandardID
        End Get
        Set(ByVal Value As Object)
            m_StandardID = Value
        End Set
    End Property

    Public Property IsHeader() As Object
        Get
            Return m_IsHeader
        End Get
        Set(ByVal Value As Object)
            m_IsHeader = Value
        End Set
    End Property

    Public Property HeaderCollectionID() As Object
        Get
            Return m_HeaderCollectionID
        End Get
        Set(ByVal Value As Object)
            m_HeaderCollectionID = Value
        End Set
    End Property

    Public Property ContentCollectionID() As Object
        Get
            Return m_ContentCollectionID
        End Get
        Set(ByVal Value As Object)
            m_ContentCollectionID = Value
        End Set
    End Property
End Class

''' <summary>
''' Wraps a PLENGINELib.Engine that holds the language data. SetUpEngineInterface must run before
''' ChangeLanguage or GetCollectionOfTerms, because the engine object is created there. The class
''' keeps three parallel lists of language IDs, names and country IDs, plus a cache of translated
''' terms.
''' </summary>
Public Class clsLanguageInterface
    ''' <summary>
    ''' Shared object handed out by Instance; it is created on the first call.
    ''' </summary>
    Protected Shared FInstance As clsLanguageInterface = Nothing
    Protected m_engine As PLENGINELib.Engine
    ''' <summary>
    ''' Maps term ID to translated text. PutCollectionInArray fills it and ChangeLanguage empties
    ''' it.
    ''' </summary>
    Protected m_lstTerms As New System.Collections.SortedList
    ''' <summary>
    ''' When True, the fallbacks in SetUpEngineInterface also overwrite the global language and
    ''' country variables.
    ''' </summary>
    Protected isMain As Boolean
    'Language configuration info
    Public Sub New(ByVal myIsMain As Boolean, ByVal configFilename As String)
        'Get our globalvars
        m_CurrentLanguageID = globalCurrentLanguageID
        ' The globals are copied once at construction, so later changes to them are not seen by
        ' this object.
        m_CurrentCountryID = globalCurrentCountryID
        m_CurrentLanguageName = globalCurrentLanguageName
        ' The field is a String, so this stores the text "False".
        m_lastLanguageChangeSucceeded = False
        m_LanguageConfigFile = configFilename
        m_LangIDs = New System.Collections.ArrayList
        m_LangNames = New System.Collections.ArrayList
        m_CtyIDs = New System.Collections.ArrayList
        isMain = myIsMain
    End Sub
    ''' <summary>
    ''' Only the first call's arguments are used; later calls return the existing object whatever
    ''' they pass.
    ''' </summary>
    Public ReadOnly Property Instance(ByVal myIsMain As Boolean, ByVal configFilename As String)
        Get
            If FInstance Is Nothing Then
                FInstance = New clsLanguageInterface(myIsMain, configFilename)
                'Get our globalvars
                FInstance.m_CurrentLanguageID = globalCurrentLanguageID
                FInstance.m_CurrentCountryID = globalCurrentCountryID
                FInstance.m_CurrentLanguageName = globalCurrentLanguageName
                FInstance.m_LanguageConfigFile = configFilename
                FInstance.m_LangIDs = New System.Collections.ArrayList
                FInstance.m_LangNames = New System.Collections.ArrayList
                FInstance.m_CtyIDs = New System.Collections.ArrayList
            End If
            Return FInstance
        End Get
    End Property
    'Property added to make it easier to use as an array.
    Public ReadOnly Property GetListItem(ByVal Key As String) As String
        Get
            ' A missing key gives Nothing from SortedList, which Convert.ToString turns into an
            ' empty string.
            Return Convert.ToString(m_lstTerms.Item(Key))
        End Get
    End Property
    'Gets the Language Standard
    'Gets the Language standard that has been setup.
    Dim m_CurrentLanguageID As String
    Public Property CurrentLanguageID() As Object
        Get
            Return m_CurrentLanguageID
        End Get
        Set(ByVal Value As Object)
            m_CurrentLanguageID = Value
        End Set
    End Property

    Dim m_CurrentCountryID As String
    Public Property CurrentCountryID() As Object
        Get
            Return m_CurrentCountryID
        End Get
        Set(ByVal Value As Object)
            m_CurrentCountryID = Value
        End Set
    End Property
    Dim m_CurrentLanguageName As String
    Public Property CurrentLanguageName() As Object
        Get
            Return m_CurrentLanguageName
        End Get
        Set(ByVal Value As Object)
            m_CurrentLanguageName = Value
        End Set
    End Property
    Dim m_lastLanguageChangeSucceeded As String
    Public Property lastLanguageChangeSucceeded() As Object
        Get
            Return m_lastLanguageChangeSucceeded
        End Get
        Set(ByVal Value As Object)
            m_lastLanguageChangeSucceeded = Value
        End Set
    End Property
    ''' <summary>
    ''' The constructor always replaces this default with its configFilename argument.
    ''' </summary>
    Dim m_LanguageConfigFile As String = "app.cnfg.xml"
    Public Property LanguageConfigFile() As Object
        Get
            Return m_LanguageConfigFile
        End Get
        Set(ByVal Value As Object)
            m_LanguageConfigFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaces al with a fresh list before copying. If sa is Nothing, the Length call throws and
    ''' the method returns False, leaving al as the new empty list.
    ''' </summary>
    Protected Function ConvertStringsToArrayList(ByRef al As ArrayList, ByVal sa() As String) As Boolean
        Dim retVal As Boolean = True
        Dim i As Integer
        Try
            al = New ArrayList
            For i = 0 To sa.Length - 1
                al.Add(sa(i))
            Next
        Catch ex As Exception
            retVal = False
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Returns 0 when the config file or language is empty or on any exception. It returns the
    ''' engine's code if setup or listing fails, 1 when the requested language loads, and 2 when a
    ''' fallback language was loaded instead.
    ''' </summary>
    Public Function SetUpEngineInterface(Optional ByVal Path As String = "") As Integer
        Dim retVal As Integer = -1
        Try
            ' If m_CurrentLanguageID is Nothing, Length throws and the Catch makes the result 0.
            If m_LanguageConfigFile.Length = 0 Or m_CurrentLanguageID.Length = 0 Then
                'Setup
                retVal = False
            Else
                'setup the Engine
                m_engine = New PLENGINELib.Engine
                'setup the engine
                If Path <> "" Then
                    ' A non-empty Path selects the engine setup that takes an explicit path.
                    retVal = m_engine.SetupEngineWithPath(Path, m_LanguageConfigFile, m_CurrentLanguageID, m_CurrentCountryID) 'Path, bstrConfigFile, bstrDefaultLangID, bstrDefaultCountryID
                Else
                    retVal = m_engine.SetupEngine(m_LanguageConfigFile, m_CurrentLanguageID, m_CurrentCountryID)
                End If

                ' Any nonzero setup result counts as success.
                If retVal <> 0 Then
                    'Get the current list of languages that have been set-up.
                    Dim asCtyIDs() As String
                    Dim asLangIDs() As String
                    Dim asLangNames() As String
                    ' The engine fills the three arrays ByRef; index i in each describes the same
                    ' language.
                    retVal = m_engine.GetLanguageList(asLangNames, asLangIDs, asCtyIDs)

                    If retVal = 1 Then
                        ' AndAlso skips the remaining conversions once one fails. The order is
                        ' IDs, then names, then countries.
                        retVal = Me.ConvertStringsToArrayList(m_LangIDs, asLangIDs) AndAlso Me.ConvertStringsToArrayList(m_LangNames, asLangNames) AndAlso Me.ConvertStringsToArrayList(m_CtyIDs, asCtyIDs)
                        'Now load the current language
                        Me.FilterLanguagesIfFontMissing()
                        retVal = m_engine.LoadLanguage(m_CurrentLanguageID, m_CurrentCountryID)
                        ' Fallback order is the requested pair, then eng/us, then the first
                        ' remaining list entry. For example, a failed "kor"/"kr" load that is
                        ' followed by a failed eng/us load picks up m_LangIDs(0).
                        If retVal <> 1 Then
                            m_CurrentLanguageID = "eng"
                            m_CurrentCountryID = "us"
                            If isMain Then
                                globalCurrentLanguageID = "eng"
                                globalCurrentCountryID = "us"
                            End If

                            retVal = m_engine.LoadLanguage(m_CurrentLanguageID, m_CurrentCountryID)
                            If retVal = 1 Then
                                m_CurrentLanguageName = "English (United States)"
                            Else
                                ' If the filtered list is empty, Item(0) throws and the Catch
                                ' makes the method return 0.
                                m_CurrentLanguageID = m_LangIDs.Item(0)
                                m_CurrentCountryID = m_CtyIDs.Item(0)
                                'Set our global vars if we are the main window.
                                If isMain Then
                                    globalCurrentLanguageID = m_LangIDs.Item(0)
                                    globalCurrentCountryID = m_CtyIDs.Item(0)
                                End If
                                m_engine.LoadLanguage(m_CurrentLanguageID, m_CurrentCountryID)
                                m_CurrentLanguageName = m_LangNames.Item(0)
                            End If
                            ' Reports 2 for any fallback, even if the last LoadLanguage call did
                            ' not succeed.
                            retVal = 2
                        End If
                    End If
                End If
            End If
            ' The numeric result code is stored as text in this String field.
            m_lastLanguageChangeSucceeded = retVal
        Catch ex As Exception
            retVal = False
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Removes index i from all three lists so they stay aligned.
    ''' </summary>
    Private Function RemoveLanguageFromList(ByRef i As Integer) As Boolean
        Dim retVal As Boolean = True
        Try
            m_LangIDs.RemoveAt(i)
            m_LangNames.RemoveAt(i)
            m_CtyIDs.RemoveAt(i)
            ' Decrementing the caller's counter makes the next loop step revisit index i, which
            ' now holds the following language.
            i = i - 1 'back up our counter one.
        Catch ex As Exception
            retVal = False
        End Try
        Return retVal
    End Function

    'Makes sure the to make sure that the specific fonts are installed before allowing that language to be used.
    Private Function AreFontsInstalled(ByVal sCode As String) As Boolean
        Dim retVal As Boolean = True
        Try
            'Get the fonts path from the registry
            Dim sPath As Object = QueryValue(Microsoft.Win32.RegistryHive.Users, ".DEFAULT\Software\Microsoft\Windows\CurrentVersion\Explorer\Shell Folders", "Fonts")
            If (Not sPath = Nothing) And TypeOf sPath Is String Then
                sPath = Convert.ToString(sPath)
                Select Case sCode
                    Case "kor"
                        If Not File.Exists(sPath & "\app949.fon") And Not File.Exists(sPath & "\gulimche.ttf") And Not File.Exists(sPath & "\gulim.ttc") Then
                            retVal = False
                        End If
                    Case "jpn"
                        'Try MS Mincho or Gothic font for Japanese
                        If Not File.Exists(sPath & "\app932.fon") And Not File.Exists(sPath & "\msgothic.ttf") And Not File.Exists(sPath & "\msgothic.ttc") Then
                            retVal = False
                        End If
                End Select
            End If
        Catch ex As Exception
            retVal = False
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Removes a Korean or Japanese entry when AreFontsInstalled reports its fonts absent.
    ''' Exceptions are swallowed, so the lists stay as they were at the point of failure.
    ''' </summary>
    Private Sub FilterLanguagesIfFontMissing()
        Dim i As Integer
        Try
            For i = 0 To m_LangIDs.Count - 1
                If m_LangIDs.Item(i) = "kor" Then
                    If Not Me.AreFontsInstalled(m_LangIDs.Item(i)) Then
                        Me.RemoveLanguageFromList(i)
                    End If
                ElseIf m_LangIDs.Item(i) = "jpn" Then
                    If Not Me.AreFontsInstalled(m_LangIDs.Item(i)) Then
                        Me.RemoveLanguageFromList(i)
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private m_LangIDs As System.Collections.ArrayList
    Public Property LanguageIDs()
        Get
            Return m_LangIDs
        End Get
        Set(ByVal Value)
            m_LangIDs = Value
        End Set
    End Property
    ''' <summary>
    ''' An index outside 0 to Count-1 yields an empty string instead of throwing; the two country
    ''' and name getters below follow the same rule.
    ''' </summary>
    Public Function GetLanguageID(ByVal Idx As Integer) As String
        If m_LangIDs.Count > Idx And Idx > -1 Then
            Return m_LangIDs.Item(Idx)
        Else
            Return ""
        End If
    End Function
    Private m_CtyIDs As System.Collections.ArrayList
    Public Property CountryIDs()
        Get
            Return m_CtyIDs
        End Get
        Set(ByVal Value)
            m_CtyIDs = Value
        End Set
    End Property
    Public Function GetCountryID(ByVal Idx As Integer) As String
        If m_CtyIDs.Count > Idx And Idx > -1 Then
            Return m_CtyIDs.Item(Idx)
        Else
            Return ""
        End If
    End Function
    Private m_LangNames As System.Collections.ArrayList
    Public Property LanguageNames()
        Get
            Return m_LangNames
        End Get
        Set(ByVal Value)
            m_LangNames = Value 'As System.Collections.ArrayList
        End Set
    End Property
    Public Function GetLanguageName(ByVal Idx As Integer) As String
        If m_LangNames.Count > Idx And Idx > -1 Then
            Return m_LangNames.Item(Idx)
        Else
            Return ""
        End If
    End Function
    Public Function GetNumberOfLanguages() As Integer
        Return m_LangNames.Count
    End Function
    ''' <summary>
    ''' Current IDs change only on a successful load, but the term cache is cleared in every case,
    ''' so terms must be reloaded through PutCollectionInArray. If SetUpEngineInterface has not run,
    ''' m_engine is Nothing and the call returns False.
    ''' </summary>
    Public Function ChangeLanguage(ByVal sNewLangID As String, ByVal sNewCtyID As String) As Boolean
        Dim retVal As Boolean = True
        Try
            retVal = m_engine.LoadLanguage(sNewLangID, sNewCtyID)
            ' The current language changes only when the engine has loaded the new one.
            If retVal Then
                m_CurrentLanguageID = sNewLangID
                m_CurrentCountryID = sNewCtyID
            End If
            m_lastLanguageChangeSucceeded = retVal
            m_lstTerms.Clear()
        Catch ex As Exception
            retVal = False
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' A comma-separated ID list is merged in order. For example, "A,B" with 2 and 3 terms yields 5
    ''' entries, A's first. The first failing or Nothing-valued collection stops the loop and leaves
    ''' aIds and aVals untouched. A single ID, or one whose only comma is at index 0, goes straight
    ''' to the engine without the \n replacement.
    ''' </summary>
    Public Function GetCollectionOfTerms(ByVal sColID As String, ByRef aIds() As String, ByRef aVals() As String) As Boolean
        Dim retVal As Boolean = True
        Try
            If sColID.IndexOfAny(",") > 0 Then
                Dim asColIDs As String() = sColID.Split(",")
                Dim aNewIDs As New ArrayList
                Dim aNewVals As New ArrayList
                Dim asIds() As String
                Dim asVals() As String
                Dim i As Integer
                Dim x As Integer
                For i = 0 To asColIDs.Length - 1
                    If retVal Then
                        retVal = m_engine.GetCollectionOfTerms(asColIDs(i), asIds, asVals)
                        If retVal And Not asVals Is Nothing Then
                            If asVals.Length > 0 Then
                                For x = 0 To asIds.Length - 1
                                    If asVals(x).IndexOf("\n") > -1 Then
                                        ' The two-character sequence backslash-n becomes two
                                        ' carriage returns.
                                        asVals(x) = asVals(x).Replace("\n", ControlChars.Cr & ControlChars.Cr)
                                    End If
                                    aNewIDs.Add(asIds(x))
                                    aNewVals.Add(asVals(x))
                                Next
                            End If
                        Else
                            retVal = False
                        End If
                    End If
                Next
                If retVal Then
                    Dim iNumItems As Integer = aNewVals.Count
                    ' With zero merged items, ReDim to -1 produces empty arrays instead of
                    ' Nothing.
                    ReDim aIds(iNumItems - 1)
                    ReDim aVals(iNumItems - 1)
                    For i = 0 To iNumItems - 1
                        If aNewVals.Item(i).indexof("\n") > -1 Then aNewVals.Item(i) = aNewVals.Item(i).Replace("\n", ControlChars.Cr & ControlChars.Cr)
                        aIds(i) = aNewIDs.Item(i)
                        aVals(i) = aNewVals.Item(i)
                    Next
                End If

            Else
                retVal = m_engine.GetCollectionOfTerms(sColID, aIds, aVals)
            End If

        Catch ex As Exception
            retVal = False
        End Try
        Return retVal
    End Function

    ''' <summary>
    ''' Loads a collection, or a comma-separated list of them, into the term cache that GetListItem
    ''' reads. Errors are reported through showErrorMessage and return False.
    ''' </summary>
    Public Function PutCollectionInArray(ByVal ID As String) As Boolean
        Dim retVal As Boolean = True
        Try
            Dim asIDs() As String
            Dim asVals() As String
            retVal = GetCollectionOfTerms(ID, asIDs, asVals)
            If retVal And Not asVals Is Nothing Then
                If asVals.Length > 0 Then
                    Dim i As Integer
                    For i = 0 To asIDs.Length - 1
                        ' SortedList.Add throws on a duplicate key, so an existing entry is
                        ' removed first and the newer value wins.
                        If Not m_lstTerms.Item(asIDs(i)) Is Nothing Then m_lstTerms.Remove(asIDs(i))
                        m_lstTerms.Add(asIDs(i), asVals(i))
                    Next
                End If
            Else
                retVal = False
            End If
        Catch ex As Exception
            retVal = False
            showErrorMessage(ex, createParameterObjectArray(ID), Nothing, 0)
        End Try
        Return retVal
    End Function

End Class
End Namespace
