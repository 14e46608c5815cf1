' Keeps an in-memory registry of files and folders, each identified by its SHA-1 content hash and
' its final name and paired with a link string. addFile and addFolder hash a path once and append
' an entry. fileExists and folderExists rehash a path and scan the entries in insertion order. On
' the first match they store that entry's link in currentLink, which getCurrentLink returns. A
' folder's hash comes only from the files directly inside it, so subfolders play no part.
Imports System.IO
Imports System.Security.Cryptography

Namespace Terrapene
Public Class HashInfo

    ''' <summary>
    ''' One SHA-1 instance serves every hash method here, so one HashInfo should not hash from
    ''' several threads at once.
    ''' </summary>
    Private mySHA As New SHA1Managed()
    Private file As System.IO.File
    Private stream As Stream
    Public Structure hashObj
        Dim hash As String
        Dim isFolder As Boolean
        Dim remapLink As String
        Dim fullPath As String
        Dim shortPath As String
    End Structure
    ''' <summary>
    ''' Starts with one empty slot that the first add overwrites by resizing to 0 To 0; until then
    ''' the lookups still scan that empty slot.
    ''' </summary>
    Private hashObjects(0) As hashObj
    Private numObjects As Integer

    Public currentLink As String


    Public Sub New()
        SHA1.Create()
        numObjects = 0
    End Sub

    Private Sub addHashObject(ByVal pathName As String, ByVal remapLink As String, ByVal isFolder As Boolean)
        ' Forward slashes become backslashes so the stored path matches the form folderExists
        ' derives before hashing.
        pathName = pathName.Replace("/", "\")


        numObjects = numObjects + 1
        ReDim Preserve hashObjects(0 To numObjects - 1)
        hashObjects(numObjects - 1).fullPath = pathName
        hashObjects(numObjects - 1).isFolder = isFolder
        hashObjects(numObjects - 1).remapLink = remapLink
        ' The separator from General.strDirSep is trimmed first, so a folder path such as
        ' C:\data\logs\ yields logs rather than an empty name.
        hashObjects(numObjects - 1).shortPath = Path.GetFileName(pathName.TrimEnd(Char.Parse(General.strDirSep)))
        If (isFolder) Then
            hashObjects(numObjects - 1).hash = generateFolderHashString(pathName)
        Else
            hashObjects(numObjects - 1).hash = generateFileHashString(pathName)
        End If
    End Sub

    Public Sub addFile(ByVal fileName As String, ByVal fileLink As String)
        If (IO.File.Exists(fileName)) Then
            addHashObject(fileName, fileLink, False)
        End If
    End Sub

    Public Sub addFolder(ByVal folderName As String, ByVal folderLink As String)
        If (IO.Directory.Exists(folderName)) Then
            addHashObject(folderName, folderLink, True)
        End If
    End Sub

    Public Function generateFolderHashString(ByVal folderName As String) As String
        Dim files() As String
        Dim fileStr As String
        Dim hashString As String

        hashString = ""

        If (IO.Directory.Exists(folderName)) Then
            ' Only top-level files count, in the order Directory.GetFiles returns them, each
            ' adding its 40-character hex digest; an empty folder gives an empty string.
            files = Directory.GetFiles(folderName)
            For Each fileStr In files
                hashString = hashString & generateFileHashString(fileStr)
            Next
        End If

        Return hashString
    End Function

    Public Function generateFileHashString(ByVal fileName As String) As String
        Dim hash As Byte()
        Dim hashString As String
        Dim i As Integer


        hashString = ""

        If (IO.File.Exists(fileName)) Then

            stream = IO.File.OpenRead(fileName)
            hash = mySHA.ComputeHash(stream)
            stream.Close()

            For i = 0 To hash.Length - 1
                ' Hex drops leading zeros, so padding keeps every byte at two characters: byte 10
                ' gives A, padded to 0A, and a SHA-1 digest becomes 40 uppercase hex characters.
                hashString = hashString & Hex(hash(i)).PadLeft(2, "0"c)
            Next
        End If


        Return hashString
    End Function

    Public Function generateFileHashStringWithAdditionalString(ByVal fileName As String, Optional ByVal hashString As String = "") As String
        Dim fileHash As String
        Dim combo As String
        Dim stringHash As String
        Dim result As String

        If (IO.File.Exists(fileName)) Then
            fileHash = generateFileHashString(fileName)
            ' With no extra string, the path itself is mixed in; the result is the SHA-1 of the
            ' file digest followed by the digest of the path or extra string.
            If (Not hashString = "") Then
                fileName = hashString
            End If
            stringHash = generateHashString(fileName)
            combo = fileHash + stringHash
            result = generateHashString(combo)
            Return result
        End If
    End Function

    Public Function generateFolderHashStringWithAdditionalString(ByVal folderName As String, Optional ByVal hashString As String = "") As String
        Dim folderHash As String
        Dim combo As String
        Dim stringHash As String
        Dim result As String

        If (IO.Directory.Exists(folderName)) Then
            folderHash = generateFolderHashString(folderName)
            If (Not hashString = "") Then
                folderName = hashString
            End If
            stringHash = generateHashString(folderName)
            combo = folderHash + stringHash
            result = generateHashString(combo)
            Return result
        End If

    End Function

    Public Function generateHashString(ByVal theString As String) As String
        Dim hash As Byte()
        Dim hashString As String
        Dim i As Integer


        ' Text is hashed as UTF-16 little-endian bytes, so the same text hashed as UTF-8 would
        ' give a different digest.
        hash = mySHA.ComputeHash(New System.Text.UnicodeEncoding().GetBytes(theString))
        hashString = ""

        For i = 0 To hash.Length - 1
            hashString = hashString & Hex(hash(i)).PadLeft(2, "0"c)
        Next

        Return hashString
    End Function

    Public Function fileExists(ByVal fileName As String) As Boolean
        Dim hash As Object
        Dim i As Integer


        If (IO.File.Exists(fileName)) Then
            hash = generateFileHashString(fileName)
            For i = 0 To hashObjects.Length - 1
                ' A match needs the same content hash, a file entry and the same file name; among
                ' duplicate entries the one added first wins.
                If (hash = hashObjects(i).hash And Not hashObjects(i).isFolder And Path.GetFileName(fileName) = hashObjects(i).shortPath) Then
                    currentLink = hashObjects(i).remapLink
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    Public Function folderExists(ByVal folderName As String) As Boolean
        Dim hash As Object
        Dim i As Integer

        If (IO.Directory.Exists(folderName)) Then
            folderName = folderName.Replace("/", "\")
            hash = generateFolderHashString(folderName)
            i = 0
            For i = 0 To hashObjects.Length - 1
                ' Same test for folders, with the trailing separator trimmed so the name lines up
                ' with the stored shortPath.
                If (hash = hashObjects(i).hash And hashObjects(i).isFolder And Path.GetFileName(folderName.TrimEnd(Char.Parse(General.strDirSep))) = hashObjects(i).shortPath) Then
                    currentLink = hashObjects(i).remapLink
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns the link from the latest successful lookup; a failed lookup leaves the earlier value
    ''' in place.
    ''' </summary>
    Public Function getCurrentLink() As String
        Return currentLink
    End Function
End Class
End Namespace
