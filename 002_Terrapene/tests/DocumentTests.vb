Imports System.IO

''' <summary>The server documents jobs against the document server stand-in, started on a free port.</summary>
Public Class DocumentTests
    Implements IDisposable
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "TerrapeneDocumentTests")
    Private ReadOnly server As DocumentServer.Server
    Private ReadOnly downloadURL, uploadURL As String

    Public Sub New()
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        server = New DocumentServer.Server(port, Path.Combine(folder, "server"))
        server.Start()
        downloadURL = "http://127.0.0.1:" & port & "/documents/download"
        uploadURL = "http://127.0.0.1:" & port & "/documents/upload"
        liLanguageEngine = New clsLanguageClient(True)
        TerrapeneForms = New TerrapeneFormsClass
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Stop()
    End Sub

    Private Function WriteFile(ByVal name As String, ByVal size As Integer) As String
        Dim data(size - 1) As Byte
        Call New Random(size).NextBytes(data)
        Dim file As String = Path.Combine(folder, name)
        IO.File.WriteAllBytes(file, data)
        Return file
    End Function

    <Fact>
    Public Sub UploadedFileViewsBackByteIdentical()
        Dim file As String = WriteFile("report.bin", 300 * 1024)
        Assert.Equal(0, uploadFile("doc1", file, uploadURL))
        ' 0 opened, 1 no program here to open it: downloaded either way
        Assert.InRange(fileView("doc1", downloadURL, "report.bin", 3, -1, False), 0, 1)
        Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(Path.Combine(Path.GetTempPath(), "ServerDownload", "report.bin")))
    End Sub

    <Fact>
    Public Sub UploadRefusesMissingTooLargeAndEmptyFiles()
        Dim file As String = WriteFile("large.bin", 1000)
        Assert.Equal(1, uploadFile("doc2", file & ".missing", uploadURL))
        Assert.Equal(2, uploadFile("doc2", file, uploadURL, "999"))
        Assert.Equal(3, uploadFile("doc2", WriteFile("empty.bin", 0), uploadURL))
        Assert.False(IO.File.Exists(Path.Combine(folder, "server", "documents", "doc2")))
    End Sub

    <Fact>
    Public Sub FailedDownloadIsReportedAsFailure()
        Assert.Equal(2, fileView("unknown", downloadURL, "unknown.bin", 1, -1, False))
        Assert.Equal(0, DownloadStandardFile(downloadURL, Path.Combine(folder, "unknown.xml"), "unknown.xml"))
    End Sub

    <Fact>
    Public Sub ImportDocumentsUploadsTheListedDocumentsWhenOnline()
        Dim first As String = WriteFile("first.bin", 200 * 1024), second As String = WriteFile("second.bin", 10)
        globalIsOnline = True
        TerrapeneForms.ImportDocumentsForm.documentString = "<Documents><Document DocumentLink=""" & URLEncode(first) & """ Title=""First""/><Document DocumentLink=""" & URLEncode(second) & """ Title=""Second""/></Documents>"
        TerrapeneForms.ImportDocumentsForm.ServerPath = uploadURL
        TerrapeneForms.ImportDocumentsForm.maxUpload = -1
        TerrapeneForms.ImportDocumentsForm.ShowDialog()

        Dim result As New Xml.XmlDocument
        result.LoadXml(importDocumentsXMLString)
        Dim documents As Xml.XmlNodeList = result.SelectNodes("/Documents/Document")
        Assert.Equal(2, documents.Count)
        For Each document As Xml.XmlElement In documents
            Assert.Equal("0", document.GetAttribute("ErrorType"))
            Assert.Equal(IO.File.ReadAllBytes(UrlDecode(document.GetAttribute("DocumentLink"))), IO.File.ReadAllBytes(Path.Combine(folder, "server", "documents", document.GetAttribute("DocumentID"))))
        Next
        Assert.Equal("2", documents(0).Attributes("NumParts").Value)
    End Sub
End Class
