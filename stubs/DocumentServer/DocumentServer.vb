' Stand-in for the program's document server, which is not in the repository. It speaks what the
' host's code speaks (002_Terrapene/src/Terrapene/FileAccess.vb DownloadDocumentToFile and
' DownloadStandardFile, frmUploadFile.startUpload), on any path:
'   GET  ?docid=<id>&part=<n>  part n (from 1) of document <id>, cut in 128 KiB parts like the
'                              host's uploads; empty past its end; 404 when <id> is not stored
'   POST ?docid=<id>&part=<n>  appends the raw body to document <id> (part=1 starts it anew) and
'                              answers DONE
'   GET  ?file=<name>          the standards file <name>; 404 when it is not stored
' Documents are the files <folder>/documents/<id>, standards files <folder>/files/<name>.
' Start: DocumentServer.exe [port] [folder]   (defaults 8090 and ServerData), bound to 127.0.0.1.
Imports System.IO
Imports System.Net
Imports System.Threading

Namespace DocumentServer

    Public Class Server
        Public Const PartSize As Integer = 128 * 1024
        Private m_listener As New HttpListener
        Private m_documents As String
        Private m_files As String

        Public Sub New(ByVal port As Integer, ByVal folder As String)
            m_documents = Path.Combine(folder, "documents")
            m_files = Path.Combine(folder, "files")
            Directory.CreateDirectory(m_documents)
            Directory.CreateDirectory(m_files)
            m_listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        End Sub

        Public Sub Start()
            m_listener.Start()
            Dim listenThread As New Thread(AddressOf Listen)
            listenThread.IsBackground = True
            listenThread.Start()
        End Sub

        Public Sub [Stop]()
            m_listener.Close()
        End Sub

        Private Sub Listen()
            Dim context As HttpListenerContext
            Do
                Try
                    context = m_listener.GetContext()
                Catch ex As Exception
                    Return
                End Try
                Try
                    Answer(context.Request, context.Response)
                Catch ex As Exception
                    Console.Error.WriteLine(context.Request.RawUrl & ": " & ex.Message)
                    context.Response.StatusCode = 500
                Finally
                    context.Response.Close()
                End Try
            Loop
        End Sub

        Private Sub Answer(ByVal request As HttpListenerRequest, ByVal response As HttpListenerResponse)
            Dim docid As String = request.QueryString("docid")
            Dim part As Integer = CInt(Val(request.QueryString("part")))
            Dim body() As Byte = New Byte() {}

            If docid IsNot Nothing AndAlso request.HttpMethod = "POST" Then
                Using target As New FileStream(Path.Combine(m_documents, docid), If(part = 1, FileMode.Create, FileMode.Append))
                    request.InputStream.CopyTo(target)
                End Using
                body = Text.Encoding.ASCII.GetBytes("DONE")
            ElseIf docid IsNot Nothing Then
                Dim name As String = Path.Combine(m_documents, docid)
                If Not File.Exists(name) Then
                    response.StatusCode = 404
                    Return
                End If
                Using source As FileStream = File.OpenRead(name)
                    Dim start As Long = CLng(part - 1) * PartSize
                    If part >= 1 AndAlso start < source.Length Then
                        ReDim body(CInt(Math.Min(PartSize, source.Length - start)) - 1)
                        source.Position = start
                        Dim done As Integer = 0
                        While done < body.Length
                            done += source.Read(body, done, body.Length - done)
                        End While
                    End If
                End Using
            ElseIf request.QueryString("file") IsNot Nothing Then
                Dim name As String = Path.Combine(m_files, request.QueryString("file"))
                If Not File.Exists(name) Then
                    response.StatusCode = 404
                    Return
                End If
                body = File.ReadAllBytes(name)
            Else
                response.StatusCode = 400
                Return
            End If

            response.ContentType = "application/octet-stream"
            response.ContentLength64 = body.Length
            response.OutputStream.Write(body, 0, body.Length)
        End Sub
    End Class

    Module Program
        Sub Main(ByVal args() As String)
            Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8090)
            Dim folder As String = Path.GetFullPath(If(args.Length > 1, args(1), "ServerData"))
            Dim documentServer As New Server(port, folder)
            documentServer.Start()
            Console.WriteLine("Document server on http://127.0.0.1:" & port & "/, storing in " & folder)
            Thread.Sleep(Timeout.Infinite)
        End Sub
    End Module

End Namespace
