' Stand-in for the maker's COM language engine (PLENGINELib.Engine / EngineClass).
' It reads plain XML files:
'   configuration file (e.g. app.cnfg.xml), the packs it names lie beside it:
'     <languages default="eng" defaultCountry="us">
'       <language id="eng" country="us" name="English (United States)" pack="eng.us.xml" />
'     </languages>
'   pack file, one per language:
'     <pack><collection id="guid"><term id="guid">text</term>...</collection>...</pack>
' Every member returns Integer 1 for success and 0 for failure.
Imports System.Collections.Generic
Imports System.IO
Imports System.Xml

Namespace PLENGINELib

    Public Class Engine
        Private m_folder As String
        Private m_names As New List(Of String)
        Private m_ids As New List(Of String)
        Private m_countries As New List(Of String)
        Private m_packs As New List(Of String)
        Private m_defaultID As String
        Private m_defaultCountry As String
        Private m_current As XmlDocument

        ''' <summary>The configuration file is looked for beside the program.</summary>
        Public Function SetupEngine(ByVal configFile As String, ByVal langID As String, ByVal countryID As String) As Integer
            Return SetupEngineWithPath(AppDomain.CurrentDomain.BaseDirectory, configFile, langID, countryID)
        End Function

        Public Function SetupEngineWithPath(ByVal path As String, ByVal configFile As String, ByVal langID As String, ByVal countryID As String) As Integer
            Try
                Dim config As New XmlDocument
                m_folder = LocalPath(path)
                config.Load(System.IO.Path.Combine(m_folder, LocalPath(configFile)))
                m_names.Clear() : m_ids.Clear() : m_countries.Clear() : m_packs.Clear()
                For Each node As XmlElement In config.DocumentElement.SelectNodes("language")
                    m_names.Add(node.GetAttribute("name"))
                    m_ids.Add(node.GetAttribute("id"))
                    m_countries.Add(node.GetAttribute("country"))
                    m_packs.Add(node.GetAttribute("pack"))
                Next
                m_defaultID = config.DocumentElement.GetAttribute("default")
                m_defaultCountry = config.DocumentElement.GetAttribute("defaultCountry")
                m_current = Nothing
                ' The requested language, else the configured default, else the first one.
                If LoadLanguage(langID, countryID) = 1 OrElse LoadLanguage(m_defaultID, m_defaultCountry) = 1 Then Return 1
                If m_ids.Count > 0 AndAlso LoadLanguage(m_ids(0), m_countries(0)) = 1 Then Return 1
            Catch ex As Exception
            End Try
            Return 0
        End Function

        Public Function GetLanguageList(ByRef names() As String, ByRef ids() As String, ByRef countries() As String) As Integer
            If m_folder Is Nothing Then Return 0
            names = m_names.ToArray()
            ids = m_ids.ToArray()
            countries = m_countries.ToArray()
            Return 1
        End Function

        ''' <summary>On failure the previous language stays loaded.</summary>
        Public Function LoadLanguage(ByVal langID As String, ByVal countryID As String) As Integer
            Try
                For i As Integer = 0 To m_ids.Count - 1
                    If String.Equals(m_ids(i), langID, StringComparison.OrdinalIgnoreCase) AndAlso String.Equals(m_countries(i), countryID, StringComparison.OrdinalIgnoreCase) Then
                        Dim pack As New XmlDocument
                        pack.Load(System.IO.Path.Combine(m_folder, LocalPath(m_packs(i))))
                        m_current = pack
                        Return 1
                    End If
                Next
            Catch ex As Exception
            End Try
            Return 0
        End Function

        Public Function GetCollectionOfTerms(ByVal collectionID As String, ByRef ids() As String, ByRef values() As String) As Integer
            If m_current Is Nothing OrElse collectionID Is Nothing Then Return 0
            Dim wanted As String = collectionID.Trim("{"c, "}"c, " "c)
            For Each collection As XmlElement In m_current.DocumentElement.SelectNodes("collection")
                If String.Equals(collection.GetAttribute("id"), wanted, StringComparison.OrdinalIgnoreCase) Then
                    Dim terms As XmlNodeList = collection.SelectNodes("term")
                    ReDim ids(terms.Count - 1)
                    ReDim values(terms.Count - 1)
                    For i As Integer = 0 To terms.Count - 1
                        ids(i) = CType(terms(i), XmlElement).GetAttribute("id")
                        values(i) = terms(i).InnerText
                    Next
                    Return 1
                End If
            Next
            Return 0
        End Function

        Private Shared Function LocalPath(ByVal p As String) As String
            Return p.Replace("\"c, System.IO.Path.DirectorySeparatorChar)
        End Function
    End Class

    Public Class EngineClass
        Inherits Engine
    End Class

End Namespace
