' Stand-in for the Chilkat .NET library (ChilkatDotNet.dll): Chilkat.Xml, Chilkat.Zip, ZipEntry and
' the zip event arguments, with the members the program calls.
' Xml is a handle on one element of a System.Xml tree: navigation returns Nothing when nothing is
' found, a node taken out of its tree stays usable, searches walk the whole subtree in document order.
' Zip hands the archive work on to DotNetZip (Ionic.Zip). A zip holding encrypted entries opens only
' with the right password set before (SetPassword); otherwise OpenZip fails and LastErrorText says
' that a password is needed. Entry names are given with "\" or "/". UnlockComponent is the library's
' licence unlock: this stand-in has no key and always refuses; nothing else depends on it.
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Text

Namespace Chilkat

    Public Class Xml
        Private m_node As System.Xml.XmlElement
        Public Property Encoding As String = "utf-8"

        Public Sub New()
            LoadXml("<root />")
        End Sub

        Private Sub New(ByVal node As System.Xml.XmlElement)
            m_node = node
        End Sub

        Private Shared Function Wrap(ByVal node As System.Xml.XmlNode) As Xml
            Dim element As System.Xml.XmlElement = TryCast(node, System.Xml.XmlElement)
            If element Is Nothing Then Return Nothing
            Return New Xml(element)
        End Function

        Private Function Elements() As List(Of System.Xml.XmlElement)
            Return m_node.ChildNodes.OfType(Of System.Xml.XmlElement)().ToList()
        End Function

        Private Function ElementsWithTag(ByVal tag As String) As List(Of System.Xml.XmlElement)
            Return Elements().Where(Function(e) e.Name = tag).ToList()
        End Function

        ''' <summary>Replaces what this handle points at with a new tree; False on bad XML.</summary>
        Public Function LoadXml(ByVal xmlData As String) As Boolean
            Return Load(Sub(doc) doc.LoadXml(xmlData))
        End Function

        Public Function LoadXmlFile(ByVal path As String) As Boolean
            Return Load(Sub(doc) doc.Load(path))
        End Function

        Private Function Load(ByVal reader As Action(Of System.Xml.XmlDocument)) As Boolean
            Try
                Dim doc As New System.Xml.XmlDocument
                reader(doc)
                m_node = doc.DocumentElement
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function GetXml() As String
            Return m_node.OuterXml
        End Function

        Public Property Content As String
            Get
                Return m_node.InnerText
            End Get
            Set(ByVal value As String)
                m_node.InnerText = value
            End Set
        End Property

        Public Function GetAttrValue(ByVal name As String) As String
            Dim attr As System.Xml.XmlAttribute = m_node.GetAttributeNode(name)
            If attr Is Nothing Then Return Nothing
            Return attr.Value
        End Function

        Public Function AddAttribute(ByVal name As String, ByVal value As String) As Boolean
            m_node.SetAttribute(name, value)
            Return True
        End Function

        Public Function UpdateAttribute(ByVal name As String, ByVal value As String) As Boolean
            m_node.SetAttribute(name, value)
            Return True
        End Function

        Public Function RemoveAttribute(ByVal name As String) As Boolean
            If Not m_node.HasAttribute(name) Then Return False
            m_node.RemoveAttribute(name)
            Return True
        End Function

        ''' <summary>Appends a child element and returns it.</summary>
        Public Function NewChild(ByVal tag As String, ByVal content As String) As Xml
            Dim child As System.Xml.XmlElement = m_node.OwnerDocument.CreateElement(tag)
            If content <> "" Then child.InnerText = content
            m_node.AppendChild(child)
            Return New Xml(child)
        End Function

        ''' <summary>Appends the tree as the last child; the tree's handle then points at the appended node.</summary>
        Public Function AddChildTree(ByVal tree As Xml) As Boolean
            Dim node As System.Xml.XmlElement = tree.m_node
            If node.ParentNode IsNot Nothing Then node.ParentNode.RemoveChild(node)
            If node.OwnerDocument IsNot m_node.OwnerDocument Then node = CType(m_node.OwnerDocument.ImportNode(node, True), System.Xml.XmlElement)
            m_node.AppendChild(node)
            tree.m_node = node
            Return True
        End Function

        ''' <summary>Takes this node out of its tree; the handle still points at it.</summary>
        Public Sub RemoveFromTree()
            If m_node.ParentNode IsNot Nothing Then m_node.ParentNode.RemoveChild(m_node)
        End Sub

        ''' <summary>Takes the first direct child with the tag (and attribute value, when given) out of the tree and returns it.</summary>
        Public Function ExtractChildByName(ByVal tag As String, ByVal attrName As String, ByVal attrValue As String) As Xml
            For Each child As System.Xml.XmlElement In ElementsWithTag(tag)
                If attrName = "" OrElse child.GetAttribute(attrName) = attrValue Then
                    m_node.RemoveChild(child)
                    Return New Xml(child)
                End If
            Next
            Return Nothing
        End Function

        Public Function FindChild(ByVal tag As String) As Xml
            Return GetChildWithTag(tag)
        End Function

        Public Function GetChild(ByVal index As Integer) As Xml
            Dim children As List(Of System.Xml.XmlElement) = Elements()
            If index < 0 OrElse index >= children.Count Then Return Nothing
            Return New Xml(children(index))
        End Function

        Public Function GetChildWithTag(ByVal tag As String) As Xml
            Return GetNthChildWithTag(tag, 0)
        End Function

        Public Function GetNthChildWithTag(ByVal tag As String, ByVal n As Integer) As Xml
            Dim children As List(Of System.Xml.XmlElement) = ElementsWithTag(tag)
            If n < 0 OrElse n >= children.Count Then Return Nothing
            Return New Xml(children(n))
        End Function

        Public Function GetParent() As Xml
            Return Wrap(m_node.ParentNode)
        End Function

        Public Function GetRoot() As Xml
            Dim node As System.Xml.XmlElement = m_node
            Do While TypeOf node.ParentNode Is System.Xml.XmlElement
                node = CType(node.ParentNode, System.Xml.XmlElement)
            Loop
            Return New Xml(node)
        End Function

        Public ReadOnly Property FirstChild As Xml
            Get
                Return GetChild(0)
            End Get
        End Property

        Public ReadOnly Property NumChildren As Integer
            Get
                Return Elements().Count
            End Get
        End Property

        Public Function NumChildrenHavingTag(ByVal tag As String) As Integer
            Return ElementsWithTag(tag).Count
        End Function

        ''' <summary>
        ''' This node and its subtree in document order; with a previous hit, the search goes on
        ''' after it.
        ''' </summary>
        Private Function Search(ByVal after As Xml, ByVal match As Func(Of System.Xml.XmlElement, Boolean)) As Xml
            Dim started As Boolean = after Is Nothing
            For Each node As System.Xml.XmlElement In New System.Xml.XmlElement() {m_node}.Concat(m_node.GetElementsByTagName("*").OfType(Of System.Xml.XmlElement)())
                If started AndAlso match(node) Then Return New Xml(node)
                If Not started AndAlso node Is after.m_node Then started = True
            Next
            Return Nothing
        End Function

        Public Function SearchForAttribute(ByVal after As Xml, ByVal tag As String, ByVal attr As String, ByVal value As String) As Xml
            Return Search(after, Function(e) e.Name = tag AndAlso e.HasAttribute(attr) AndAlso e.GetAttribute(attr) = value)
        End Function

        Public Function SearchForTag(ByVal after As Xml, ByVal tag As String) As Xml
            Return Search(after, Function(e) e.Name = tag)
        End Function

        ''' <summary>Sorts the direct children by the attribute's text (stable).</summary>
        Public Sub SortByAttribute(ByVal attr As String, ByVal ascending As Boolean)
            Dim children As List(Of System.Xml.XmlElement) = Elements()
            Dim sorted As IEnumerable(Of System.Xml.XmlElement)
            If ascending Then
                sorted = children.OrderBy(Function(e) e.GetAttribute(attr), StringComparer.Ordinal)
            Else
                sorted = children.OrderByDescending(Function(e) e.GetAttribute(attr), StringComparer.Ordinal)
            End If
            For Each child As System.Xml.XmlElement In sorted.ToList()
                m_node.AppendChild(child)
            Next
        End Sub
    End Class

    Public Class WriteZipPercentDoneEventArgs
        Inherits EventArgs
        Public Property PercentDone As Integer
    End Class

    Public Class ToBeUnzippedEventArgs
        Inherits EventArgs
        Public Property FileName As String
        Public Property Exclude As Boolean
    End Class

    Public Class UnzipPercentDoneEventArgs
        Inherits EventArgs
        Public Property PercentDone As Integer
    End Class

    Public Class ZipEntry
        Private m_owner As Zip
        Private m_entry As Ionic.Zip.ZipEntry
        Public Property LastErrorText As String = ""

        Friend Sub New(ByVal owner As Zip, ByVal entry As Ionic.Zip.ZipEntry)
            m_owner = owner
            m_entry = entry
        End Sub

        Public Function Inflate() As Byte()
            Using data As New MemoryStream
                m_entry.ExtractWithPassword(data, m_owner.Password)
                Return data.ToArray()
            End Using
        End Function

        ''' <summary>
        ''' The content as one-byte text (the encoding named in an XML declaration, else UTF-8), after
        ''' a byte order mark and up to the first zero byte: UTF-16 text therefore gives only its first character.
        ''' </summary>
        Public Function InflateToString2() As String
            Dim data As Byte() = Inflate()
            Dim start As Integer = 0
            If data.Length >= 2 AndAlso data(0) = &HFF AndAlso data(1) = &HFE Then start = 2
            If data.Length >= 3 AndAlso data(0) = &HEF AndAlso data(1) = &HBB AndAlso data(2) = &HBF Then start = 3
            Dim length As Integer = Array.IndexOf(data, CByte(0), start) - start
            If length < 0 Then length = data.Length - start
            Dim head As String = System.Text.Encoding.ASCII.GetString(data, start, Math.Min(length, 200))
            Dim declared As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(head, "^[^<]*<\?xml[^>]*encoding=[""']([^""']+)")
            Dim textEncoding As System.Text.Encoding = New UTF8Encoding(False)
            If declared.Success AndAlso Not declared.Groups(1).Value.ToLower().StartsWith("utf") Then textEncoding = System.Text.Encoding.GetEncoding(declared.Groups(1).Value)
            Return textEncoding.GetString(data, start, length)
        End Function

        ''' <summary>Writes the entry to dir &amp; its name (folders created). Errors carry the system's wording.</summary>
        Public Function Extract(ByVal dir As String) As Boolean
            Dim name As String = m_entry.FileName.Replace("/", Path.DirectorySeparatorChar)
            If Not m_owner.ToBeUnzipped(name) Then Return True
            Try
                Dim target As String = dir & name
                Directory.CreateDirectory(Path.GetDirectoryName(target))
                Using output As FileStream = File.Create(target)
                    m_entry.ExtractWithPassword(output, m_owner.Password)
                End Using
                m_owner.Unzipped()
                Return True
            Catch ex As UnauthorizedAccessException
                LastErrorText = "Access is denied. " & ex.Message
            Catch ex As DirectoryNotFoundException
                LastErrorText = "The system cannot find the path specified. " & ex.Message
            Catch ex As PathTooLongException
                LastErrorText = "The system cannot find the path specified. " & ex.Message
            Catch ex As IOException
                LastErrorText = "The process cannot access the file. " & ex.Message
            Catch ex As Exception
                LastErrorText = ex.Message
            End Try
            Return False
        End Function
    End Class

    Public Class Zip
        Implements IDisposable

        Private m_zip As Ionic.Zip.ZipFile
        Private m_path As String
        Private m_unzipped As Integer
        Friend Property Password As String = ""

        Public Event OnWriteZipPercentDone(ByVal sender As Object, ByVal args As WriteZipPercentDoneEventArgs)
        Public Event OnToBeUnzipped(ByVal sender As Object, ByVal args As ToBeUnzippedEventArgs)
        Public Event OnUnzipPercentDone(ByVal sender As Object, ByVal args As UnzipPercentDoneEventArgs)

        Public Property LastErrorText As String = ""
        ''' <summary>0 = not encrypted, 1 = zip 2.0 encryption, 4 = AES; set by OpenZip.</summary>
        Public Property Encryption As Integer
        Public Property EnableEvents As Boolean = True
        ''' <summary>The folder AppendFiles reads from; entry names are relative to it.</summary>
        Public Property AppendFromDir As String = ""

        ''' <summary>
        ''' Here every code is refused. Chilkat itself accepts any string to start a trial period
        ''' and returns True, so code that calls UnlockComponent behaves differently under this
        ''' stub.
        ''' </summary>
        Public Function UnlockComponent(ByVal code As String) As Boolean
            LastErrorText = "The component is not unlocked: this stand-in holds no unlock code."
            Return False
        End Function

        Public Sub SetPassword(ByVal password As String)
            Me.Password = password
        End Sub

        Private Function Files() As List(Of Ionic.Zip.ZipEntry)
            If m_zip Is Nothing Then Return New List(Of Ionic.Zip.ZipEntry)
            Return m_zip.Entries.Where(Function(e) Not e.IsDirectory).ToList()
        End Function

        ''' <summary>Fails on an encrypted zip unless the password set before is right.</summary>
        Public Function OpenZip(ByVal path As String) As Boolean
            CloseZip()
            Try
                m_zip = Ionic.Zip.ZipFile.Read(path)
                m_path = path
                m_unzipped = 0
                Dim encrypted As Ionic.Zip.ZipEntry = Files().FirstOrDefault(Function(e) e.UsesEncryption)
                Encryption = 0
                If encrypted IsNot Nothing Then
                    Encryption = If(encrypted.Encryption = Ionic.Zip.EncryptionAlgorithm.PkzipWeak, 1, 4)
                    If Password = "" OrElse Not Ionic.Zip.ZipFile.CheckZipPassword(path, Password) Then
                        CloseZip()
                        LastErrorText = "The zip is encrypted: a password is needed, none or a wrong password was given."
                        Return False
                    End If
                End If
                LastErrorText = ""
                Return True
            Catch ex As Exception
                CloseZip()
                LastErrorText = ex.Message
                Return False
            End Try
        End Function

        Public ReadOnly Property NumEntries As Integer
            Get
                ' Directory entries are left out of this count (see Files), while Chilkat's
                ' NumEntries counts folders and files alike. The indexes that GetEntryByIndex
                ' accepts can therefore differ from the library's.
                Return Files().Count
            End Get
        End Property

        Public Function GetEntryByIndex(ByVal index As Integer) As ZipEntry
            Dim entries As List(Of Ionic.Zip.ZipEntry) = Files()
            If index < 0 OrElse index >= entries.Count Then Return Nothing
            Return New ZipEntry(Me, entries(index))
        End Function

        Public Function GetEntryByName(ByVal name As String) As ZipEntry
            name = name.Replace("\", "/")
            Dim entry As Ionic.Zip.ZipEntry = Files().FirstOrDefault(Function(e) String.Equals(e.FileName, name, StringComparison.OrdinalIgnoreCase))
            If entry Is Nothing Then Return Nothing
            Return New ZipEntry(Me, entry)
        End Function

        ''' <summary>Root &lt;zip&gt; with &lt;file&gt;name&lt;/file&gt; and &lt;dir name="x"&gt; children, folders nested.</summary>
        Public Function GetDirectoryAsXML() As String
            Dim doc As New System.Xml.XmlDocument
            doc.AppendChild(doc.CreateElement("zip"))
            For Each entry As Ionic.Zip.ZipEntry In Files()
                Dim folder As System.Xml.XmlElement = doc.DocumentElement
                Dim parts As String() = entry.FileName.Split("/"c)
                For i As Integer = 0 To parts.Length - 2
                    Dim part As String = parts(i)
                    Dim child As System.Xml.XmlElement = folder.ChildNodes.OfType(Of System.Xml.XmlElement)().FirstOrDefault(Function(e) e.Name = "dir" AndAlso e.GetAttribute("name") = part)
                    If child Is Nothing Then
                        child = doc.CreateElement("dir")
                        child.SetAttribute("name", part)
                        folder.AppendChild(child)
                    End If
                    folder = child
                Next
                folder.AppendChild(doc.CreateElement("file")).InnerText = parts(parts.Length - 1)
            Next
            Return doc.OuterXml
        End Function

        Friend Function ToBeUnzipped(ByVal name As String) As Boolean
            If Not EnableEvents Then Return True
            Dim args As New ToBeUnzippedEventArgs With {.FileName = name}
            RaiseEvent OnToBeUnzipped(Me, args)
            Return Not args.Exclude
        End Function

        ''' <summary>Reports the share of the archive's files unzipped so far.</summary>
        Friend Sub Unzipped()
            m_unzipped += 1
            If EnableEvents Then RaiseEvent OnUnzipPercentDone(Me, New UnzipPercentDoneEventArgs With {.PercentDone = Math.Min(100, m_unzipped * 100 \ Math.Max(1, NumEntries))})
        End Sub

        ''' <summary>Starts a new, empty zip to be written to path by WriteZipAndClose.</summary>
        Public Function NewZip(ByVal path As String) As Boolean
            CloseZip()
            m_zip = New Ionic.Zip.ZipFile
            m_path = path
            Return True
        End Function

        ''' <summary>Adds the files under AppendFromDir matching pattern, named relative to it.</summary>
        Public Function AppendFiles(ByVal pattern As String, ByVal recurse As Boolean) As Boolean
            Try
                Dim root As String = Path.GetFullPath(AppendFromDir).TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
                For Each file As String In Directory.GetFiles(root, pattern, If(recurse, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly))
                    m_zip.AddEntry(file.Substring(root.Length).Replace(Path.DirectorySeparatorChar, "/"), System.IO.File.ReadAllBytes(file))
                Next
                Return True
            Catch ex As Exception
                LastErrorText = ex.Message
                Return False
            End Try
        End Function

        ''' <summary>Writes the zip (AES-encrypted when a password is set), raising OnWriteZipPercentDone.</summary>
        Public Function WriteZipAndClose() As Boolean
            Try
                ' Here a set password alone makes every entry WinZip AES-256, and the Encryption
                ' property is ignored. Chilkat encrypts only when its Encryption or
                ' PasswordProtect setting asks for it.
                If Password <> "" Then
                    m_zip.Password = Password
                    m_zip.Encryption = Ionic.Zip.EncryptionAlgorithm.WinZipAes256
                    For Each entry As Ionic.Zip.ZipEntry In m_zip.Entries
                        entry.Password = Password
                        entry.Encryption = Ionic.Zip.EncryptionAlgorithm.WinZipAes256
                    Next
                End If
                AddHandler m_zip.SaveProgress, AddressOf Saving
                m_zip.Save(m_path)
                CloseZip()
                Return True
            Catch ex As Exception
                LastErrorText = ex.Message
                CloseZip()
                Return False
            End Try
        End Function

        Private Sub Saving(ByVal sender As Object, ByVal e As Ionic.Zip.SaveProgressEventArgs)
            If EnableEvents AndAlso e.EventType = Ionic.Zip.ZipProgressEventType.Saving_AfterWriteEntry AndAlso e.EntriesTotal > 0 Then
                RaiseEvent OnWriteZipPercentDone(Me, New WriteZipPercentDoneEventArgs With {.PercentDone = e.EntriesSaved * 100 \ e.EntriesTotal})
            End If
        End Sub

        Private Sub CloseZip()
            If m_zip IsNot Nothing Then m_zip.Dispose()
            m_zip = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            CloseZip()
        End Sub
    End Class

End Namespace
