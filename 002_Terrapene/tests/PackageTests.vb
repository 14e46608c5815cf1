Imports System.IO
Imports System.Linq

''' <summary>The package commands as the movie sends them: process files, create and import packages.</summary>
Public Class PackageTests
    Implements IDisposable
    ''' <summary>
    ''' The trailing strDirSep lets paths be built by plain concatenation throughout.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "terrapene-packages-" & Guid.NewGuid().ToString()) & strDirSep

    Public Sub Dispose() Implements IDisposable.Dispose
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' Runs the command, closing each error dialog and message box it shows; returns FSReturnValue
    ''' and how many dialogs were closed.
    ''' </summary>
    Private Function CommandClosingDialogs(ByVal name As String, ByVal args As String, ByRef dialogs As Integer) As String
        Dim main As frmMain = TerrapeneHost.Start()
        Dim closed As Integer = 0
        ' Ticks at 300 ms, marshalled onto the UI thread through BeginInvoke. closed changes only
        ' there, and it is read after the Using block has disposed the timer.
        Using closer As New Threading.Timer(Sub() main.BeginInvoke(New Action(Sub()
                                                                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                                                       ' In a single-line If, both statements after Then
                                                                                       ' run only when the condition holds, so only closed
                                                                                       ' dialogs are counted.
                                                                                       If f.GetType().Name = "frmError" OrElse f.GetType().Name = "MessageBoxForm" Then f.Close() : closed += 1
                                                                                   Next
                                                                               End Sub)), Nothing, 300, 300)
            CommandClosingDialogs = TerrapeneHost.Command(name, args)
        End Using
        ' The count comes back through the ByRef parameter, beside the command's answer.
        dialogs = closed
    End Function

    ''' <summary>An offline project as an import leaves it: two processes (one inside the other) and three documents, two of them alike.</summary>
    Private Function OfflineProject() As String
        ' Layout: projects.txml at the root, and files under documents/a and documents/b, indexed
        ' by documents.txml.
        Dim source As String = folder & "offline" & strDirSep
        Directory.CreateDirectory(source & "documents" & strDirSep & "a")
        Directory.CreateDirectory(source & "documents" & strDirSep & "b")
        ' p-child names p-top as its ParentProcessID, which gives the nested pair.
        File.WriteAllText(source & "projects.txml", "<Projects><Project ProjectID=""11111111-2222-3333-4444-555555555555"" ProjectName=""Small"">" &
                          "<Process ProcessID=""p-top"" ProcessName=""Top"" /><Process ProcessID=""p-child"" ProcessName=""Child"" ParentProcessID=""p-top"" /></Project></Projects>")
        File.WriteAllText(source & "documents" & strDirSep & "a" & strDirSep & "plan.txt", "plan")
        File.WriteAllText(source & "documents" & strDirSep & "a" & strDirSep & "notes.txt", "notes")
        ' Same content as a/plan.txt: this is the pair of alike documents.
        File.WriteAllText(source & "documents" & strDirSep & "b" & strDirSep & "plan.txt", "plan")
        ' Links are relative to the project folder and URL-encoded, with %2f for "/". Each
        ' fkProcessID ties a document to a process.
        File.WriteAllText(source & "documents" & strDirSep & "documents.txml", "<Documents>" &
                          "<Document DocumentLink=""documents%2fa%2fplan.txt"" Title=""Plan"" fkProcessID=""p-top"" CreateDate=""2024-01-01"" />" &
                          "<Document DocumentLink=""documents%2fa%2fnotes.txt"" Title=""Notes"" fkProcessID=""p-child"" CreateDate=""2024-01-02"" />" &
                          "<Document DocumentLink=""documents%2fb%2fplan.txt"" Title=""Plan again"" fkProcessID=""p-child"" CreateDate=""2024-01-03"" /></Documents>")
        Return source
    End Function

    Private Function CreatePackage(ByVal password As String) As String
        Dim package As String = folder & "small.tpkg"
        ' Arguments: an empty first field | source folder | package path | password | standards
        ' XML | project ID; "0" means created.
        Assert.Equal("0", TerrapeneHost.Command("CREATEPACKAGE", "|" & OfflineProject() & "|" & package & "|" & password & "|<Standards />|11111111-2222-3333-4444-555555555555"))
        Return package
    End Function

    ''' <summary>Both commands unlock the zip component first; the unlock is refused, so they end in their own error path.</summary>
    <Fact>
    Public Sub ProcessFileCommandsEndAtTheRefusedUnlock()
        Dim dialogs As Integer
        ' Each command shows one dialog before answering its error code: 7 and 5. The zip paths
        ' are never reached.
        Assert.Equal("7", CommandClosingDialogs("CHECKFILEENCRYPTION", "/nowhere/export.zip|DO_NOT_CHECK", dialogs))
        Assert.Equal(1, dialogs)
        Assert.Equal("5", CommandClosingDialogs("IMPORTPROCESSFILE", "/nowhere/export.zip|", dialogs))
        Assert.Equal(1, dialogs)
    End Sub

    ''' <summary>
    ''' A package created with a password imports into an empty folder: new IDs that the flat
    ''' processes and the documents follow, each document once however often the package holds it.
    ''' </summary>
    <Fact>
    Public Sub CreatedPackageImportsIntoAnEmptyFolder()
        Dim package As String = CreatePackage("secret")
        Dim target As String = folder & "imported" & strDirSep
        Directory.CreateDirectory(target)

        ' Arguments: target folder | empty | user | package | password.
        Assert.Equal("0", TerrapeneHost.Command("IMPORTPACKAGE", target & "||user|" & package & "|secret"))
        Dim project As New Chilkat.Xml
        project.LoadXmlFile(target & "projects.txml")
        ' FirstChild of the loaded file is the Project element.
        project = project.FirstChild
        Assert.Equal("Small", project.GetAttrValue("ProjectName"))
        Assert.NotEqual("11111111-2222-3333-4444-555555555555", project.GetAttrValue("ProjectID"))
        Assert.Equal(2, project.NumChildrenHavingTag("Process"))
        Dim child As Chilkat.Xml = project.SearchForAttribute(Nothing, "Process", "ProcessName", "Child")
        Dim top As Chilkat.Xml = project.SearchForAttribute(Nothing, "Process", "ProcessName", "Top")
        ' Child's parent link follows Top's new ID, and Top has no ParentProcessID at all.
        Assert.Equal(top.GetAttrValue("ProcessID"), child.GetAttrValue("ParentProcessID"))
        Assert.Null(top.GetAttrValue("ParentProcessID"))

        Dim documents As New Chilkat.Xml
        documents.LoadXmlFile(target & "documents" & strDirSep & "documents.txml")
        ' Documents keep their order, so entry 1 is Notes, whose fkProcessID follows Child's new
        ' ID.
        Assert.Equal(child.GetAttrValue("ProcessID"), documents.GetChild(1).GetAttrValue("fkProcessID"))
        ' The two alike plan documents share one link, so only two .txt files are written.
        Assert.Equal(documents.GetChild(0).GetAttrValue("DocumentLink"), documents.GetChild(2).GetAttrValue("DocumentLink"))
        Assert.Equal(2, Directory.GetFiles(target & "documents", "*.txt", SearchOption.AllDirectories).Length)
        ' The stored link is URL-encoded and relative to the target, so it is decoded before being
        ' joined.
        Assert.Equal("notes", File.ReadAllText(target & UrlDecode(documents.GetChild(1).GetAttrValue("DocumentLink"))))
        Assert.True(File.Exists(target & "standards.txml"))
        Assert.StartsWith("<DocumentErrors ReportType=""3""", TerrapeneHost.Command("GETDOCUMENTERRORS"))

        ' A document whose place is taken by a folder is reported under its process's new ID.
        Dim blocked As String = folder & "blocked" & strDirSep
        ' A directory where the Notes file would go keeps that document from being written, yet
        ' the import still answers 0.
        Directory.CreateDirectory(blocked & UrlDecode(documents.GetChild(1).GetAttrValue("DocumentLink")))
        Assert.Equal("0", TerrapeneHost.Command("IMPORTPACKAGE", blocked & "||user|" & package & "|secret"))
        Dim report As New Chilkat.Xml
        report.LoadXml(TerrapeneHost.Command("GETDOCUMENTERRORS"))
        Assert.Equal("Notes", report.GetChild(0).GetAttrValue("DocumentTitle"))
        project.LoadXmlFile(blocked & "projects.txml")
        ' The ProcessID in the report is looked up in the new projects.txml and leads back to
        ' Child.
        Assert.Equal("Child", project.FirstChild.SearchForAttribute(Nothing, "Process", "ProcessID", report.GetChild(0).GetAttrValue("ProcessID")).GetAttrValue("ProcessName"))
    End Sub

    ''' <summary>A wrong password gives 2; a zip that is no package gives 6 after the dialog's own message.</summary>
    <Fact>
    Public Sub ImportRefusesAWrongPasswordAndAZipThatIsNoPackage()
        Dim package As String = CreatePackage("secret")
        Dim dialogs As Integer
        ' A wrong password answers 2 without showing any dialog.
        Assert.Equal("2", CommandClosingDialogs("IMPORTPACKAGE", folder & "||user|" & package & "|wrong", dialogs))
        Assert.Equal(0, dialogs)

        ' This zip holds only the documents folder, with no projects.txml.
        Dim notPackage As New Chilkat.Zip
        notPackage.NewZip(folder & "other.zip")
        notPackage.AppendFromDir = folder & "offline" & strDirSep & "documents"
        notPackage.AppendFiles("*", True)
        notPackage.WriteZipAndClose()
        ' Passed with an empty password; one dialog is shown before code 6.
        Assert.Equal("6", CommandClosingDialogs("IMPORTPACKAGE", folder & "||user|" & folder & "other.zip|", dialogs))
        Assert.Equal(1, dialogs)
        ' folder itself was the target, and no projects.txml was written there.
        Assert.False(File.Exists(folder & "projects.txml"))
    End Sub
End Class
