Imports System.IO

''' <summary>The standards commands: the file check against the document server stand-in, and a standard's own language packs.</summary>
Public Class StandardTests
    ''' <summary>
    ''' xUnit creates a new instance of the class for each test, so the constructor empties this
    ''' temp folder before every test.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "TerrapeneStandardTests")

    Public Sub New()
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
    End Sub

    Private Function Hash(ByVal file As String) As String
        ' The program's own HashInfo computes the value written into the file list below.
        Return (New HashInfo).generateFileHashString(file)
    End Function

    ''' <summary>END stops the check thread with abortThread while it runs, not paused.</summary>
    <Fact>
    Public Sub AbortThreadEndsARunningThread()
        ' The thread sleeps in an endless loop, so it is running, not paused, when abortThread
        ' reaches it. IsBackground keeps a surviving thread from holding the process open.
        Dim running As New Threading.Thread(Sub()
                                                Do
                                                    Threading.Thread.Sleep(10)
                                                Loop
                                            End Sub) With {.IsBackground = True}
        running.Start()
        abortThread(running)
        ' Join returns True only if the thread ended within 5 seconds.
        Assert.True(running.Join(5000))
    End Sub

    ''' <summary>A missing or stale file is downloaded, a current one is left alone; the awaited language's last file ends the loading screen.</summary>
    <Fact>
    Public Sub TheCheckDownloadsMissingAndStaleFilesOnly()
        Dim f As frmMain = TerrapeneHost.Start()
        ' Port 0 lets the system pick a free port. The listener is then stopped so that the server
        ' can bind that port.
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim server As New DocumentServer.Server(port, Path.Combine(folder, "server"))
        server.Start()
        Try
            Dim list As String = "<StandardFiles>"
            For Each name As String In New String() {"app.cnfg.xml", "eng.us.xml", "deu.de.xml"}
                Dim served As String = Path.Combine(folder, "server", "files", name)
                File.WriteAllText(served, "<" & name & "/>")
                ' Each entry names its local target and the lower-case hash of the served content.
                ' LanguageID and CountryID are the first two dot-separated parts of the name, so
                ' eng.us.xml gives eng and us.
                list &= "<File Filename=""" & name & """ LocalFilename=""" & Path.Combine(folder, "local", "s1", name) & """ HashValue=""" & Hash(served).ToLower & """ LanguageID=""" & name.Split("."c)(0) & """ CountryID=""" & name.Split("."c)(1) & """/>"
            Next
            ' There are three local states: app.cnfg.xml already holds the served content,
            ' eng.us.xml holds other content, and deu.de.xml is absent.
            Directory.CreateDirectory(Path.Combine(folder, "local", "s1"))
            Dim current As String = Path.Combine(folder, "local", "s1", "app.cnfg.xml")
            File.WriteAllText(current, "<app.cnfg.xml/>")
            ' An old write time lets the test see whether the check rewrote the current file.
            File.SetLastWriteTime(current, New Date(2001, 1, 1))
            File.WriteAllText(Path.Combine(folder, "local", "s1", "eng.us.xml"), "<old/>")

            ' FSMENU is emptied and the wait index is set to 1 beforehand, so the later assertions
            ' show what the check itself changed.
            TerrapeneHost.OnUI(Sub()
                                   f.sf.SetVariable("FSMENU", "")
                                   gStandardsDownloadQueueWaitIndex = 1
                               End Sub)
            ' The argument is the file list and the base URL, joined by '|'. The check runs on
            ' gStandardsFileCheckThread, which is joined for up to 30 seconds.
            TerrapeneHost.Command("STANDARDFILECHECK", list & "</StandardFiles>|http://127.0.0.1:" & port & "/standards")
            Assert.True(gStandardsFileCheckThread.Join(30000))

            For Each name As String In New String() {"app.cnfg.xml", "eng.us.xml", "deu.de.xml"}
                Assert.Equal("<" & name & "/>", File.ReadAllText(Path.Combine(folder, "local", "s1", name)))
            Next
            ' The unchanged write time shows that the current file was not downloaded again.
            Assert.Equal(New Date(2001, 1, 1), File.GetLastWriteTime(current))
            Assert.True(gStandardsDownloadQueue.isEmpty)
            Assert.Equal(0, gStandardsDownloadQueueWaitIndex)
            Assert.Equal("CHANGEDLANGUAGE", f.sf.GetVariable("FSMENU"))
        Finally
            server.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' In German: a standard with a German pack gives German terms, AVAILABLE; one with only an
    ''' English pack, or a German pack without the collection, gives the English terms, NOTAVAILABLE.
    ''' </summary>
    <Fact>
    Public Sub AStandardWithoutTheCurrentLanguageFallsBackToEnglish()
        Dim f As frmMain = TerrapeneHost.Start()
        ' Every test on the host shares these language globals, so they are saved here and
        ' restored in Finally.
        Dim languageID As String = globalCurrentLanguageID, countryID As String = globalCurrentCountryID
        For Each standard As String In New String() {"both", "english", "nocollection"}
            Dim dir As String = Path.Combine(folder, standard, "h")
            Directory.CreateDirectory(dir)
            File.WriteAllText(Path.Combine(dir, "eng.us.xml"), "<pack><collection id=""c" & standard & """><term id=""t" & standard & """>English</term></collection></pack>")
            ' 'both' has a German pack with a matching collection. 'english' has a German file,
            ' but its config lists only English. 'nocollection' has a German pack whose collection
            ' is cother, not cnocollection.
            File.WriteAllText(Path.Combine(dir, "deu.de.xml"), "<pack><collection id=""c" & If(standard = "nocollection", "other", standard) & """><term id=""t" & standard & """>Deutsch</term></collection></pack>")
            File.WriteAllText(Path.Combine(dir, "app.cnfg.xml"), "<languages default=""eng"" defaultCountry=""us""><language id=""eng"" country=""us"" name=""English"" pack=""eng.us.xml""/>" & If(standard = "english", "", "<language id=""deu"" country=""de"" name=""Deutsch"" pack=""deu.de.xml""/>") & "</languages>")
        Next
        Try
            globalCurrentLanguageID = "deu"
            globalCurrentCountryID = "de"
            For Each standard As String In New String() {"both", "english", "nocollection"}
                ' The arguments, split by '|', are: the base folder with a trailing separator, the
                ' Standard element whose HeaderFolder is relative to that folder, the variable
                ' path the results go under, and a final 1.
                TerrapeneHost.Command("LOADSTANDARDLANGUAGE", folder & Path.DirectorySeparatorChar & "|<Standard fkStandardID=""" & standard & """ HeaderCollectionID=""c" & standard & """ HeaderFolder=""" & Path.Combine(standard, "h") & """ HeaderConfigFile=""app.cnfg.xml""/>|_root.std|1")
            Next
        Finally
            globalCurrentLanguageID = languageID
            globalCurrentCountryID = countryID
        End Try
        ' Terms are stored at the path plus .languageTerms.<term id>, and the availability flag at
        ' the path plus .HEADER<fkStandardID>.
        Assert.Equal("Deutsch|AVAILABLE", f.sf.GetVariable("_root.std.languageTerms.tboth") & "|" & f.sf.GetVariable("_root.std.HEADERboth"))
        Assert.Equal("English|NOTAVAILABLE", f.sf.GetVariable("_root.std.languageTerms.tenglish") & "|" & f.sf.GetVariable("_root.std.HEADERenglish"))
        Assert.Equal("English|NOTAVAILABLE", f.sf.GetVariable("_root.std.languageTerms.tnocollection") & "|" & f.sf.GetVariable("_root.std.HEADERnocollection"))
    End Sub
End Class
