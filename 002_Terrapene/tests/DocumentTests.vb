Imports System.IO
Imports System.Linq
Imports System.Reflection

''' <summary>The server documents commands as the movie sends them, against the document server stand-in on a free port.</summary>
Public Class DocumentTests
    Implements IDisposable
    ''' <summary>
    ''' Each test instance gets its own folder under the temp path, made unique by a new GUID; the
    ''' server keeps its storage in the "server" subfolder, and Dispose deletes the whole tree.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "terrapene-documents-" & Guid.NewGuid().ToString())
    Private ReadOnly server As DocumentServer.Server
    Private ReadOnly downloadURL, uploadURL As String

    Public Sub New()
        ' Binding to port 0 lets the system pick a free loopback port. The listener is stopped
        ' right away, so the document server can bind that same port next.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        ' The server stores uploads beneath the "server" subfolder, and Stored builds paths into
        ' its "documents" folder from there.
        server = New DocumentServer.Server(port, Path.Combine(folder, "server"))
        server.Start()
        ' Both URLs point at the same server port. The commands receive them as plain arguments.
        downloadURL = "http://127.0.0.1:" & port & "/documents/download"
        uploadURL = "http://127.0.0.1:" & port & "/documents/upload"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The server is stopped first; then the folder with its storage is removed recursively.
        server.Stop()
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Fills size bytes from a Random seeded with size, so a given size always gives the same
    ''' content. Size 0 declares data(-1), an empty array, so the file is empty. The path comes back
    ''' through the function-name variable.
    ''' </summary>
    Private Function WriteFile(ByVal name As String, ByVal size As Integer) As String
        Dim data(size - 1) As Byte
        Call New Random(size).NextBytes(data)
        WriteFile = Path.Combine(folder, name)
        File.WriteAllBytes(WriteFile, data)
    End Function

    Private Function Stored(ByVal docid As String) As String
        Return Path.Combine(folder, "server", "documents", docid)
    End Function

    ''' <summary>
    ''' Runs the action while a timer plays the window manager, which Xvfb here
    ''' lacks: the dialogs start their work when first activated, so each open dialog is activated
    ''' once. The timer also closes error dialogs.
    ''' </summary>
    Private Shared Sub Activating(ByVal action As Action)
        Dim main As frmMain = TerrapeneHost.Start()
        Dim activated As New List(Of Form)
        ' The timer first fires after 200 ms and then every 200 ms on a pool thread. Each tick
        ' queues its work onto the UI thread through main.BeginInvoke. Leaving the Using block
        ' disposes the timer and stops the ticks.
        Using activator As New Threading.Timer(Sub() main.BeginInvoke(New Action(Sub()
                                                                                     ' ToList takes a copy of the open forms, because
                                                                                     ' closing a form while enumerating OpenForms would
                                                                                     ' change the collection.
                                                                                     For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                                                         If f.GetType().Name = "frmError" Then
                                                                                             f.Close()
                                                                                         ElseIf f IsNot main AndAlso Not activated.Contains(f) Then
                                                                                             ' activated is only touched inside the BeginInvoke
                                                                                             ' callback, so only on the UI thread. Because each
                                                                                             ' form is recorded here, a form gets OnActivated
                                                                                             ' once, and the main form never does.
                                                                                             activated.Add(f)
                                                                                             ' OnActivated is a protected Form method, so it is
                                                                                             ' called through reflection. This raises Activated
                                                                                             ' as a window manager would.
                                                                                             GetType(Form).GetMethod("OnActivated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {EventArgs.Empty})
                                                                                         End If
                                                                                     Next
                                                                                 End Sub)), Nothing, 200, 200)
            action()
        End Using
    End Sub

    Private Shared Function Command(ByVal name As String, ByVal args As String) As String
        Dim result As String = Nothing
        ' The lambda captures result, so the command's answer survives the Activating call.
        Activating(Sub() result = TerrapeneHost.Command(name, args))
        Return result
    End Function

    <Fact>
    Public Sub UploadedFileViewsBackByteIdentical()
        ' 300 KiB of data.
        Dim file As String = WriteFile("report.bin", 300 * 1024)
        ' The arguments are docid|local file|upload URL|maxUpload, and 536870912 is far above any
        ' file size used here.
        Assert.Equal("0", Command("UPLOADFILE", "doc1|" & file & "|" & uploadURL & "|536870912"))
        ' 0 opened, 1 no program here to open it: downloaded either way
        Assert.Contains(Command("FILEVIEW", "doc1|" & downloadURL & "|report.bin|3|-1|0"), {"0", "1"})
        ' FILEVIEW saves the download under ServerDownload in the temp path, using the given file
        ' name.
        Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(Path.Combine(Path.GetTempPath(), "ServerDownload", "report.bin")))
    End Sub

    ''' <summary>The checks before the dialog: missing, over maxUpload, empty; an error (maxUpload not a number) is no upload either.</summary>
    <Fact>
    Public Sub UploadRefusesMissingTooLargeAndEmptyFiles()
        ' 1000 bytes: above the maxUpload of 999 used in the third call.
        Dim file As String = WriteFile("large.bin", 1000)
        ' Appending ".missing" names a file that does not exist, which gives code 1.
        Assert.Equal("1", Command("UPLOADFILE", "doc2|" & file & ".missing|" & uploadURL & "|536870912"))
        ' no port given, a colon in the query
        Assert.Equal("1", Command("UPLOADFILE", "doc2|" & file & ".missing|http://127.0.0.1/documents/upload?title=Plan:draft|536870912"))
        Assert.Equal("2", Command("UPLOADFILE", "doc2|" & file & "|" & uploadURL & "|999"))
        ' WriteFile with size 0 gives the empty file, which gives code 3.
        Assert.Equal("3", Command("UPLOADFILE", "doc2|" & WriteFile("empty.bin", 0) & "|" & uploadURL & "|536870912"))
        Assert.Equal("4", Command("UPLOADFILE", "doc2|" & file & "|" & uploadURL & "|abc"))
        ' None of the refused calls stored anything under doc2.
        Assert.False(IO.File.Exists(Stored("doc2")))
    End Sub

    <Fact>
    Public Sub FailedDownloadIsReportedAsFailure()
        ' The server has no document "unknown": FILEVIEW answers 2, and DownloadStandardFile
        ' returns 0 for the same kind of request.
        Assert.Equal("2", Command("FILEVIEW", "unknown|" & downloadURL & "|unknown.bin|1|-1|0"))
        Assert.Equal(0, DownloadStandardFile(downloadURL, Path.Combine(folder, "unknown.xml"), "unknown.xml"))
    End Sub

    ''' <summary>The main window waits, disabled, for the answer; Update uploads the changed file and enables it again.</summary>
    <Fact>
    Public Sub DownloadExecuteUploadsTheChangesOnUpdate()
        Dim file As String = WriteFile("changed.bin", 1000)
        Dim main As frmMain = TerrapeneHost.Start()
        ' The answer is ignored; what the test checks is the disabled main window and, later, the
        ' stored file.
        Command("DOWNLOADEXECUTE", "doc3|" & file & "|" & uploadURL)
        Assert.False(main.Enabled)
        ' The click goes through OnUI on the UI thread, inside Activating so any dialog it opens
        ' gets activated.
        Activating(Sub() TerrapeneHost.OnUI(Sub() TerrapeneFormsClass.DownloadExecuteForm.cmdUpdate.PerformClick()))
        Assert.True(main.Enabled)
        ' After Update, the server holds doc3 with the file's exact bytes.
        Assert.Equal(IO.File.ReadAllBytes(file), IO.File.ReadAllBytes(Stored("doc3")))
    End Sub

    <Fact>
    Public Sub ImportDocumentsUploadsTheListedDocumentsWhenOnline()
        ' 200 KiB and 10 bytes.
        Dim first As String = WriteFile("first.bin", 200 * 1024), second As String = WriteFile("second.bin", 10)
        ' The flag is global, so Finally resets it and later tests see the offline state again.
        globalIsOnline = True
        Try
            ' Local paths are URL-encoded inside the XML, and they are decoded again when checked.
            Dim list As String = "<Documents><Document DocumentLink=""" & URLEncode(first) & """ Title=""First""/><Document DocumentLink=""" & URLEncode(second) & """ Title=""Second""/></Documents>"
            Dim result As New Xml.XmlDocument
            ' The arguments are list|upload URL|-1, and the answer is the document list as XML
            ' with attributes added per document.
            result.LoadXml(Command("IMPORTDOCUMENTS", list & "|" & uploadURL & "|-1"))
            Dim documents As Xml.XmlNodeList = result.SelectNodes("/Documents/Document")
            Assert.Equal(2, documents.Count)
            For Each document As Xml.XmlElement In documents
                Assert.Equal("0", document.GetAttribute("ErrorType"))
                ' Each DocumentID in the answer names the server copy, which must match the file
                ' its link points to.
                Assert.Equal(IO.File.ReadAllBytes(UrlDecode(document.GetAttribute("DocumentLink"))), IO.File.ReadAllBytes(Stored(document.GetAttribute("DocumentID"))))
            Next
            ' The first, 200 KiB document is reported with NumParts 2.
            Assert.Equal("2", documents(0).Attributes("NumParts").Value)
        Finally
            globalIsOnline = False
        End Try
    End Sub
End Class
