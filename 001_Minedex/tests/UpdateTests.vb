Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Reflection
Imports System.Reflection.Emit
Imports System.Threading
Imports Microsoft.Win32
Imports Minedex.UpdateService

Public Class UpdateTests
    ''' <summary>
    ''' The code serves as the registry key name, the ProductCode value and the product element of
    ''' the listings.
    ''' </summary>
    Const Code As String = "{0E23639D-3C73-4969-8990-7369A4B8822D}"

    ''' <summary>A folder holding updates.xml with the given entries (version, product, file); titles are "Update " &amp; version.</summary>
    Private Shared Function Listing(ByVal ParamArray entries()() As String) As String
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        ' Each description holds a bare LF, which offline mode turns into CR-LF. The file element
        ' is relative, so it resolves against the folder.
        File.WriteAllText(Path.Combine(folder, "updates.xml"), "<updates>" & String.Concat(entries.Select(Function(e) _
            "<update><title>Update " & e(0) & "</title><description>First line" & vbLf & "second line</description><version>" & e(0) &
            "</version><product>" & e(1) & "</product><file>" & e(2) & "</file></update>")) & "</updates>")
        Return folder
    End Function

    Private Shared Sub Register(ByVal location As String)
        ' Clearing the products key first leaves exactly one registered product, with its
        ' UpdateLocation set to the listing or server under test.
        Registry.LocalMachine.DeleteSubKeyTree("Software\Minedex\Products", False)
        Dim product As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Minedex\Products\" & Code)
        product.SetValue("ProductCode", Code)
        product.SetValue("Name", "Terrapene")
        product.SetValue("Version", "1.0.0.0")
        product.SetValue("UpdateLocation", location)
    End Sub

    ''' <summary>Events are posted to the test thread; this pumps them until the condition holds.</summary>
    Private Shared Function Pump(ByVal condition As Func(Of Boolean), Optional ByVal ms As Integer = 10000) As Boolean
        ' Messages are pumped every 10 ms until the condition holds or ms milliseconds pass.
        ' Returning the last value lets a caller also wait out a short window to show that nothing
        ' happened.
        Dim until As DateTime = Now.AddMilliseconds(ms)
        While Not condition() AndAlso Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Return condition()
    End Function

    <Fact>
    Public Sub OfflineModeListsOnlyNewerUpdatesWithTheirDescriptions()
        ' These globals are the ones that /s and /v would set, and they put the updater in offline
        ' mode against the test folder.
        General.bOnline = False
        General.m_sServerLocation = Listing({"1.2.0.0", "", "a.exe"}, {"0.9.0.0", "", "b.exe"}, {"1.3.0.0", "", "c.exe"})
        General.m_sVersion = "1.0.0.0"
        Dim f As frmMain = Updater.Start(remote:=True)
        Try
            Assert.Equal({"Update 1.2.0.0", "Update 1.3.0.0"}, f.lstUpdates.Items.Cast(Of String)())
            f.lstUpdates.SelectedIndex = 1
            Assert.Equal("First line" & vbCrLf & "second line", f.txtUpdateDescription.Text)
        Finally
            f.Dispose()
            General.bOnline = True
        End Try
    End Sub

    <Fact>
    Public Sub OnlineModeListsTheProductsNewerUpdatesAsTheAgentCountsThem()
        ' Of four entries, one is older and one belongs to another product, so the agent is
        ' expected to count two.
        Register(Listing({"1.2.0.0", Code, "a.exe"}, {"0.9.0.0", Code, "b.exe"}, {"2.0.0.0", "{other}", "c.exe"}, {"1.3.0.0", Code, "d.exe"}))
        Dim f As frmMain = Updater.Start()
        Try
            f.TabControl.SelectedIndex = 1
            Assert.Equal({"Update 1.2.0.0", "Update 1.3.0.0"}, f.lstUpdates.Items.Cast(Of String)())
            Assert.Equal(2, New DWUpdateServiceLib.Agent().EnumUpdates(Code).Count)
        Finally
            f.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub DownloadCompletesThenInstallRunsTheInstallerBeforeItReturns()
        ' A Windows Forms synchronization context makes WebClient post its events to this thread,
        ' where Pump runs them.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim installer As String = "setup-" & Path.GetRandomFileName() & ".exe"
        Dim folder As String = Listing({"1.2.0.0", "", installer})
        Dim mark As String = Path.Combine(folder, "installed")
        WriteInstaller(Path.Combine(folder, installer), mark)

        Dim u As New UpdateOffline
        Dim events As New List(Of String)
        Assert.Equal(1, u.CheckForUpdate(folder, "1.0.0.0"))
        AddHandler u.OnDownloadBegin, Sub() events.Add("download begin")
        ' Offline progress sends the larger of received and total as the total, so a read count
        ' outside 0 to total would record an event.
        AddHandler u.OnProgressChanged, Sub(bytesRead As Integer, totalBytes As Integer) If bytesRead < 0 OrElse bytesRead > totalBytes Then events.Add("progress out of range")
        ' InstallUpdate is called inside the completion handler, and because it waits for the
        ' installer process, "install returned" is added last.
        AddHandler u.OnDownloadComplete, Sub(nResultCode As Integer)
                                             events.Add("download complete " & nResultCode)
                                             u.InstallUpdate()
                                             events.Add("install returned")
                                         End Sub
        AddHandler u.OnUpdateBegin, Sub() events.Add("update begin")
        AddHandler u.OnUpdateComplete, Sub() events.Add("update complete, installed " & File.Exists(mark))
        u.DownloadUpdate(0)
        Assert.True(Pump(Function() events.Contains("install returned")))
        ' The order shows the whole chain: begin, code 0, install start, the mark present at
        ' completion, then the return.
        Assert.Equal({"download begin", "download complete 0", "update begin", "update complete, installed True", "install returned"}, events)
    End Sub

    ''' <summary>An offline download that fails is reported and logged, and nothing is installed.</summary>
    <Fact>
    Public Sub FailedOfflineDownloadIsReported()
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        General.bOnline = False
        ' The file element names an installer that does not exist in the folder, so the download
        ' fails.
        General.m_sServerLocation = Listing({"1.2.0.0", "", "missing-" & Path.GetRandomFileName() & ".exe"})
        General.m_sVersion = "1.0.0.0"
        Dim log As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Minedex International", "Updater.log")
        Dim shown As String = Nothing
        ' The timer closes any form other than the main one every 100 ms and records its title, so
        ' a message box cannot block the test.
        Dim closer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If open IsNot General.mFrmMain Then shown = open.Text : open.Close()
                                    Next
                                End Sub
        Dim f As frmMain = Updater.Start(remote:=True)
        Try
            closer.Start()
            f.lstUpdates.SelectedIndex = 0
            f.btnUpdate.PerformClick()
            Assert.True(Pump(Function() shown IsNot Nothing))
            ' The failure is expected as the last log line, and the update is expected to stay in
            ' the list.
            Assert.EndsWith("Download Error: " & vbTab & "Update 1.2.0.0", File.ReadAllLines(log).Last())
            Assert.Equal({"Update 1.2.0.0"}, f.lstUpdates.Items.Cast(Of String)())
        Finally
            closer.Dispose()
            f.Dispose()
            General.bOnline = True
        End Try
    End Sub

    <Fact>
    Public Sub CancelStopsTheOnlineDownloadWithoutACompletion()
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim port As Integer = FreePort()
        ' served counts the bytes written, and stopped turns True when the server thread hits any
        ' exception.
        Dim served As Integer, stopped As Boolean
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        listener.Start()
        Dim server As New Thread(
            Sub()
                Try
                    ' The first request gets the listing, whose single entry is version 2.0 for
                    ' this product, with a file named after the port.
                    Dim request As HttpListenerContext = listener.GetContext()
                    Dim body() As Byte = Text.Encoding.UTF8.GetBytes("<updates><update><title>Big</title><description/><version>2.0</version><product>" & Code & "</product><file>big-" & port & ".bin</file></update></updates>")
                    request.Response.OutputStream.Write(body, 0, body.Length)
                    request.Response.Close()
                    request = listener.GetContext()
                    ' The second response announces 100,000,000 bytes but sends 64 KiB every 20
                    ' ms, so the download is still running when it is cancelled.
                    request.Response.ContentLength64 = 100000000
                    While served < 100000000
                        request.Response.OutputStream.Write(New Byte(65535) {}, 0, 65536)
                        served += 65536
                        Thread.Sleep(20)
                    End While
                Catch
                    ' Any exception marks the server stopped, whether it comes from the client
                    ' dropping the connection or the listener closing.
                    stopped = True
                End Try
            End Sub)
        server.Start()
        Register("http://127.0.0.1:" & port)
        Try
            Dim u As New UpdateOnline(Code)
            Dim percent As Integer = -1, completed As Boolean
            AddHandler u.OnProgressChanged, Sub(nPercent As Integer, strTimeRemaining As String) percent = nPercent
            AddHandler u.OnDownloadComplete, Sub(nResultCode As Integer) completed = True
            Assert.Equal(1, u.CheckForUpdate())
            u.DownloadUpdate(0)
            ' Waiting for a first progress event shows that the download has begun before it is
            ' cancelled.
            Assert.True(Pump(Function() percent >= 0))
            u.CancelUpdate()
            Assert.True(Pump(Function() stopped))
            ' The half-second pump gives any late completion event time to arrive, and none
            ' should.
            Pump(Function() completed, 500)
            Assert.False(completed)
            Assert.InRange(served, 1, 99999999)
        Finally
            listener.Close()
        End Try
    End Sub

    <Fact>
    Public Sub FailuresGiveNoUpdatesOrANonZeroCodeAndNoInstall()
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        ' a location that does not answer
        Register("http://127.0.0.1:" & FreePort() & "/")
        Dim u As New UpdateOnline(Code)
        ' With nothing listening on the free port, the check finds no updates and records an
        ' error.
        Assert.Equal(0, u.CheckForUpdate())
        Assert.NotEqual("", u.GetErrorDescription())
        Assert.False(New DWUpdateServiceLib.Agent().IsConnectedEx(Code))

        ' an installer that is not there, and an index without an update
        Register(Listing({"1.2.0.0", Code, "missing.exe"}))
        ' A new instance starts with an empty error, so the later error check reflects only the
        ' failed download.
        u = New UpdateOnline(Code)
        Dim codes As New List(Of Integer), installs As Integer
        AddHandler u.OnDownloadComplete, Sub(nResultCode As Integer) codes.Add(nResultCode)
        AddHandler u.OnUpdateBegin, Sub() installs += 1
        Assert.Equal(1, u.CheckForUpdate())
        u.DownloadUpdate(0)
        Assert.True(Pump(Function() codes.Count = 1))
        Assert.NotEqual("", u.GetErrorDescription())
        ' An index of -1 raises OnDownloadComplete(1) at once, without starting a download.
        u.DownloadUpdate(-1)
        ' The pump waits 500 ms for a third code that should never come.
        Pump(Function() codes.Count = 3, 500)
        ' Both downloads failed, so no installer is held and InstallUpdate returns without raising
        ' anything.
        u.InstallUpdate()
        Assert.Equal({1, 1}, codes)
        Assert.Equal(0, installs)
    End Sub

    ''' <summary>
    ''' Binding to port 0 lets the system pick a free port, which is then released for the test to
    ''' use.
    ''' </summary>
    Private Shared Function FreePort() As Integer
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    ''' <summary>A .NET program (Mono runs it) that writes the mark file.</summary>
    Private Shared Sub WriteInstaller(ByVal target As String, ByVal mark As String)
        Dim name As New AssemblyName(Path.GetFileNameWithoutExtension(target))
        Dim assembly As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(name, AssemblyBuilderAccess.Save, Path.GetDirectoryName(target))
        Dim type As TypeBuilder = assembly.DefineDynamicModule(name.Name, Path.GetFileName(target)).DefineType("Setup")
        ' The method takes no arguments and becomes the entry point, so running the file calls it.
        Dim main As MethodBuilder = type.DefineMethod("Main", MethodAttributes.Public Or MethodAttributes.Static)
        Dim il As ILGenerator = main.GetILGenerator()
        il.Emit(OpCodes.Ldstr, mark)
        il.Emit(OpCodes.Ldstr, "installed")
        ' The IL pushes the mark path and the text, calls File.WriteAllText(String, String) and
        ' returns.
        il.Emit(OpCodes.Call, GetType(File).GetMethod("WriteAllText", {GetType(String), GetType(String)}))
        il.Emit(OpCodes.Ret)
        type.CreateType()
        assembly.SetEntryPoint(main)
        assembly.Save(Path.GetFileName(target))
    End Sub
End Class
