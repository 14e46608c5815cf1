Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Xml

Namespace UpdateService

    ''' <summary>
    ''' What both updaters share: the updates found by the last check (title, description, installer
    ''' location), one download at a time and running the downloaded installer. A download started on
    ''' the UI thread raises its events there (WebClient posts them to that thread).
    ''' </summary>
    Public MustInherit Class UpdateBase
        Public Event OnDownloadBegin()
        Public Event OnDownloadComplete(ByVal nResultCode As Integer)
        Public Event OnUpdateBegin()
        Public Event OnUpdateComplete()

        Protected m_updates As New List(Of String())
        Protected m_error As String = ""
        Protected m_started As DateTime
        Protected WithEvents m_client As WebClient
        Private m_file As String
        Private m_installer As String

        Public Function UpdateTitle(ByVal index As Integer) As String
            Return Field(index, 0)
        End Function

        ''' <summary>"" for an index out of range.</summary>
        Public Function UpdateDescription(ByVal index As Integer) As String
            Return Field(index, 1)
        End Function

        Private Function Field(ByVal index As Integer, ByVal part As Integer) As String
            If index < 0 OrElse index >= m_updates.Count Then Return ""
            Return m_updates(index)(part)
        End Function

        ''' <summary>Returns at once; ends in one OnDownloadComplete, 0 when the installer was downloaded, 1 on failure.</summary>
        Public Sub DownloadUpdate(ByVal index As Integer)
            m_installer = Nothing
            If index < 0 OrElse index >= m_updates.Count Then
                m_error = "No update at index " & index
                RaiseEvent OnDownloadComplete(1)
                Return
            End If
            Dim source As New Uri(m_updates(index)(2))
            m_file = Path.Combine(Path.GetTempPath(), Path.GetFileName(source.LocalPath))
            m_started = Now
            m_client = New WebClient
            m_client.DownloadFileAsync(source, m_file)
            RaiseEvent OnDownloadBegin()
        End Sub

        Private Sub m_client_DownloadProgressChanged(ByVal sender As Object, ByVal e As DownloadProgressChangedEventArgs) Handles m_client.DownloadProgressChanged
            ReportProgress(e)
        End Sub

        Protected MustOverride Sub ReportProgress(ByVal e As DownloadProgressChangedEventArgs)

        Private Sub m_client_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles m_client.DownloadFileCompleted
            m_client = Nothing
            If e.Error Is Nothing Then
                m_installer = m_file
                RaiseEvent OnDownloadComplete(0)
            Else
                m_error = e.Error.Message
                RaiseEvent OnDownloadComplete(1)
            End If
        End Sub

        ''' <summary>Runs the downloaded installer and waits for it; does nothing without a completed download.</summary>
        Public Sub InstallUpdate()
            If m_installer Is Nothing Then Return
            RaiseEvent OnUpdateBegin()
            Try
                ' A downloaded file is not executable on Unix until it is marked so.
                If Path.DirectorySeparatorChar = "/"c Then Process.Start("chmod", "+x """ & m_installer & """").WaitForExit()
                Process.Start(m_installer).WaitForExit()
            Catch ex As Exception
                m_error = ex.Message
            End Try
            m_installer = Nothing
            RaiseEvent OnUpdateComplete()
        End Sub
    End Class

    Public Class UpdateOffline
        Inherits UpdateBase
        Public Event OnProgressChanged(ByVal bytesRead As Integer, ByVal totalBytes As Integer)

        ''' <summary>Lists the entries of updates.xml at the location (http URL or folder) newer than version.</summary>
        Public Function CheckForUpdate(ByVal serverLocation As String, ByVal version As String) As Integer
            m_updates.Clear()
            Try
                Dim location As New Uri(serverLocation.TrimEnd("/"c, "\"c) & "/")
                Dim listing As New XmlDocument
                listing.Load(New Uri(location, "updates.xml").AbsoluteUri)
                For Each entry As XmlElement In listing.DocumentElement.SelectNodes("update")
                    If New System.Version(entry("version").InnerText) > New System.Version(version) Then
                        m_updates.Add(New String() {entry("title").InnerText, entry("description").InnerText.Replace(vbLf, vbCrLf), New Uri(location, entry("file").InnerText).AbsoluteUri})
                    End If
                Next
            Catch
                ' An unreadable listing lists what was read before the fault.
            End Try
            Return m_updates.Count
        End Function

        Protected Overrides Sub ReportProgress(ByVal e As DownloadProgressChangedEventArgs)
            RaiseEvent OnProgressChanged(CInt(e.BytesReceived), CInt(Math.Max(e.BytesReceived, e.TotalBytesToReceive)))
        End Sub
    End Class

    Public Class UpdateOnline
        Inherits UpdateBase
        Public Event OnProgressChanged(ByVal nPercent As Integer, ByVal strTimeRemaining As String)
        Private m_productCode As String

        Public Sub New(ByVal productCode As String)
            m_productCode = productCode
        End Sub

        ''' <summary>Lists the product's updates as the update service agent finds them.</summary>
        Public Function CheckForUpdate() As Integer
            m_updates.Clear()
            Try
                For Each found As DWUpdateServiceLib.Update In New DWUpdateServiceLib.Agent().EnumUpdates(m_productCode)
                    m_updates.Add(New String() {found.Title, found.Description, found.Location})
                Next
            Catch ex As Exception
                m_error = ex.Message
            End Try
            Return m_updates.Count
        End Function

        ''' <summary>Stops the download; no OnDownloadComplete follows. Nothing when idle.</summary>
        Public Sub CancelUpdate()
            If m_client IsNot Nothing Then
                m_client.CancelAsync()
                m_client = Nothing
            End If
        End Sub

        ''' <summary>The last error, "" when none.</summary>
        Public Function GetErrorDescription() As String
            Return m_error
        End Function

        Protected Overrides Sub ReportProgress(ByVal e As DownloadProgressChangedEventArgs)
            Dim remaining As Double = 0
            If e.BytesReceived > 0 AndAlso e.TotalBytesToReceive > 0 Then
                remaining = (Now - m_started).TotalSeconds * (e.TotalBytesToReceive - e.BytesReceived) / e.BytesReceived
            End If
            RaiseEvent OnProgressChanged(e.ProgressPercentage, TimeSpan.FromSeconds(Math.Ceiling(remaining)).ToString())
        End Sub
    End Class

End Namespace
