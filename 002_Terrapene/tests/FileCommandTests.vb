Imports System.IO

''' <summary>
''' The movie's file and string commands (SAVESTRING ... HASHMATCHESFILE) through sf_FSCommand, on
''' files in a folder of their own; FSReturnData carries the ByRef value beside the code.
''' </summary>
Public Class FileCommandTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own folder, named with a GUID in "N" format without hyphens. Nothing
    ''' creates it up front: the commands or the tests do.
    ''' </summary>
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), "i7-" & Guid.NewGuid.ToString("N"))

    ''' <summary>
    ''' Names with "/" put subfolders in the path, for example "data/process.txml".
    ''' </summary>
    Private Function P(ByVal name As String) As String
        Return Path.Combine(dir, name)
    End Function

    Private Function Data() As String
        ' FSReturnData carries the value a command returns beside its code, so it is read right
        ' after the command being checked.
        Return TerrapeneHost.Start().sf.GetVariable("FSReturnData")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The existence check is needed because a test may fail before anything creates the
        ' folder.
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub SavedStringLoadsBackAndEachFailureHasItsCode()
        ' Nothing has created dir or data yet, so answer 1 shows that SAVESTRING creates the
        ' folders. The text keeps its own "|", so everything after the path is the content.
        Assert.Equal("1", TerrapeneHost.Command("SAVESTRING", P("data/process.txml") & "|<p a=""1|2"">x</p>"))
        ' LOADSTRING answers only the code and puts the text in FSReturnData, while LOADBINARY
        ' answers with the content itself.
        Assert.Equal("1", TerrapeneHost.Command("LOADSTRING", P("data/process.txml")))
        Assert.Equal("<p a=""1|2"">x</p>", Data())
        Assert.Equal("<p a=""1|2"">x</p>", TerrapeneHost.Command("LOADBINARY", P("data/process.txml")))

        ' Malformed XML gives 6. The literal text "undefined" gives 3, and ISVALIDXML below also
        ' rejects it.
        Assert.Equal("6", TerrapeneHost.Command("SAVESTRING", P("data/bad.txml") & "|<p>"))
        Assert.Equal("3", TerrapeneHost.Command("SAVESTRING", P("data/undefined.txml") & "|<p/>"))
        Assert.Equal("False|True", TerrapeneHost.Command("ISVALIDXML", "undefined") & "|" & TerrapeneHost.Command("ISVALIDXML", "<a><b/></a>"))

        ' A file holding only whitespace loads as code 3, the same as the "undefined" save.
        File.WriteAllText(P("data/empty.txml"), "  ")
        Assert.Equal("3", TerrapeneHost.Command("LOADSTRING", P("data/empty.txml")))
        ' A missing file gives 4.
        Assert.Equal("4", TerrapeneHost.Command("LOADSTRING", P("data/none.txml")))
        ' a missing folder is a missing file too
        Assert.Equal("4", TerrapeneHost.Command("LOADSTRING", P("nodir/none.txml")))
    End Sub

    <Fact>
    Public Sub ExistsChecksAnswerSyncAndThreaded()
        ' sf is kept so the threaded answers can be polled in movie variables.
        Dim sf As AxShockwaveFlashObjects.AxShockwaveFlash = TerrapeneHost.Start().sf
        ' CREATEFOLDER answers "True", and later paths under docs rely on it.
        Assert.Equal("True", TerrapeneHost.Command("CREATEFOLDER", P("docs")))
        File.WriteAllText(P("docs/a.txt"), "a")

        ' FILEEXISTS gives 1 for an existing file, 0 for a missing one, and 5 when the path is a
        ' folder.
        Assert.Equal("1|0|5", TerrapeneHost.Command("FILEEXISTS", P("docs/a.txt")) & "|" & TerrapeneHost.Command("FILEEXISTS", P("docs/b.txt")) & "|" & TerrapeneHost.Command("FILEEXISTS", P("docs")))
        ' a file asked for as a folder: 3 (full rights), not 0
        Assert.Equal("1|0|3", TerrapeneHost.Command("FOLDEREXISTS", P("docs")) & "|" & TerrapeneHost.Command("FOLDEREXISTS", P("none")) & "|" & TerrapeneHost.Command("FOLDEREXISTS", P("docs/a.txt")))

        ' Each entry is command, path, expected answer. The threaded commands answer in a movie
        ' variable named after the command.
        For Each check As String() In {New String() {"FILEEXISTSTHREADED", P("docs/a.txt"), "1"}, New String() {"FOLDEREXISTSTHREADED", P("none"), "0"}}
            ' The variable is cleared first so the loop can tell when the answer has arrived.
            sf.SetVariable(check(0), "")
            TerrapeneHost.Command(check(0), check(1))
            Dim waited As Integer = 0
            ' Polls every 50 ms for up to 5000 ms; without an answer, the assert then sees "".
            Do While sf.GetVariable(check(0)) = "" AndAlso waited < 5000
                Threading.Thread.Sleep(50)
                waited += 50
            Loop
            Assert.Equal(check(2), sf.GetVariable(check(0)))
        Next
    End Sub

    <Fact>
    Public Sub CopyMoveAndDeleteTellTheMovieWhereTheFileWent()
        ' File.WriteAllText does not create folders, so dir is made here.
        Directory.CreateDirectory(dir)
        File.WriteAllText(P("a.txt"), "same")
        ' COPYFILE creates the missing "sub" folder of the destination.
        TerrapeneHost.Command("COPYFILE", P("a.txt") & "|" & P("sub/b.txt"))
        Assert.Equal("same", File.ReadAllText(P("sub/b.txt")))
        ' COPYFILERETURNEXISTS answers "False" for a missing source; the second call leaves c.txt
        ' in place for MOVEPATH.
        Assert.Equal("False|True", TerrapeneHost.Command("COPYFILERETURNEXISTS", P("none.txt") & "|" & P("c.txt")) & "|" & TerrapeneHost.Command("COPYFILERETURNEXISTS", P("a.txt") & "|" & P("c.txt")))

        ' Code 0 means the file moved to the requested name, and FSReturnData gives the final
        ' path.
        Assert.Equal("0", TerrapeneHost.Command("MOVEPATH", P("c.txt") & "|" & P("moved.txt") & "|0|1"))
        Assert.Equal(P("moved.txt"), Data())
        ' an identical file is already there: the source goes
        Assert.Equal("6", TerrapeneHost.Command("MOVEPATH", P("sub/b.txt") & "|" & P("moved.txt") & "|0|1"))
        Assert.False(File.Exists(P("sub/b.txt")))
        ' another file is there: the move takes the next free name
        File.WriteAllText(P("other.txt"), "other")
        Assert.Equal("1", TerrapeneHost.Command("MOVEPATH", P("other.txt") & "|" & P("moved.txt") & "|false"))
        ' The free name puts "(1)" before the extension, for example moved.txt becoming
        ' moved(1).txt.
        Assert.Equal(P("moved(1).txt"), Data())
        Assert.Equal("other", File.ReadAllText(P("moved(1).txt")))

        ' The second DELETEFILE finds the file gone and still answers "True".
        Assert.Equal("True|True", TerrapeneHost.Command("DELETEFILE", P("moved.txt")) & "|" & TerrapeneHost.Command("DELETEFILE", P("moved.txt")))
        Assert.Equal("True", TerrapeneHost.Command("DELETEFOLDER", P("sub")))
        Assert.False(Directory.Exists(P("sub")))
    End Sub

    <Fact>
    Public Sub StringCommandsAnswerTheEditedText()
        ' The GUID is removed together with the ";" after it: "ab" + GUID + ";c" becomes "abc".
        Assert.Equal("abc", TerrapeneHost.Command("REMOVEGUIDS", "ab0E23639D-3C73-4969-8990-7369A4B8822D;c"))
        ' "/" and ":" are dropped from the name, and the rest is kept.
        Assert.Equal("abc.txt", TerrapeneHost.Command("MAKEFILENAMEVALID", "a/b:c.txt"))
        ' control characters and listed UTF-16 units (here the two halves of U+1D54A) go
        Assert.Equal("ab", TerrapeneHost.Command("GENERATEVALIDSTRING", "a" & ChrW(1) & ChrW(&HD835) & ChrW(&HDD4A) & "b"))
        ' é is outside ASCII, so only "café" answers True.
        Assert.Equal("True|False", TerrapeneHost.Command("CONTAINSUNICODE", "café") & "|" & TerrapeneHost.Command("CONTAINSUNICODE", "cafe"))

        Directory.CreateDirectory(dir)
        File.WriteAllText(P("h.txt"), "abc")
        ' SHA-1 of "abc"; the file is open for reading elsewhere, which must not keep it from being hashed
        Using reader As New FileStream(P("h.txt"), FileMode.Open, IO.FileAccess.Read, FileShare.Read)
            Assert.Equal("True", TerrapeneHost.Command("HASHMATCHESFILE", "a9993e364706816aba3e25717850c26c9cd0d89d|" & P("h.txt")))
        End Using
        ' A missing file answers "False" rather than raising an error.
        Assert.Equal("False", TerrapeneHost.Command("HASHMATCHESFILE", "a9993e364706816aba3e25717850c26c9cd0d89d|" & P("none.txt")))
    End Sub

    <Fact>
    Public Sub ExecuteAndWebPagesAnswerTheirCodes()
        ' 0 means the program started. A missing program, with or without arguments, gives 1.
        Assert.Equal("0", TerrapeneHost.Command("EXECUTE", "/bin/true"))
        Assert.Equal("1", TerrapeneHost.Command("EXECUTE", P("none.exe") & "|-x"))

        Assert.Equal("2", TerrapeneHost.Command("VALIDATEWEBPAGE", "www.vendor.example\help"))
        Assert.Equal("http://www.vendor.example/help", Data())
        ' An upper-case HTTPS scheme is accepted as 1, while ftp is refused with 0.
        Assert.Equal("1|0", TerrapeneHost.Command("VALIDATEWEBPAGE", "HTTPS://a.example") & "|" & TerrapeneHost.Command("VALIDATEWEBPAGE", "ftp://a.example"))

        ' the page gets the language; no browser opens it here
        Dim url As String = "http://www.vendor.example/redirect/?page=home"
        openWebPage(url, "1")
        ' url is changed in place: "&" is used because a query already exists, then lid and cid
        ' carry the host's language, eng and us.
        Assert.Equal("http://www.vendor.example/redirect/?page=home&lid=eng&cid=us", url)
    End Sub
End Class
