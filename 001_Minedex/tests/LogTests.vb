Imports System.IO
Imports System.Text.RegularExpressions

Public Class LogTests

    <Fact>
    Public Sub WriteToLogAppendsATimestampedLine()
        Dim file As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Minedex International", "Updater.log")
        ' The earlier length, or -1 when no log exists, lets Finally undo the write: a log this
        ' test created is deleted, and an existing one is cut back to its old size.
        Dim before As Long = If(IO.File.Exists(file), New FileInfo(file).Length, -1)
        Try
            Call New Log().WriteToLog("Download Started: " & vbTab & "Update 1")
            Dim lines() As String = IO.File.ReadAllLines(file)
            Dim m As Match = Regex.Match(lines(lines.Length - 1), "^\[(.+)\] Download Started: \tUpdate 1$")
            Assert.True(m.Success)
            ' Parse reads the G-formatted stamp back in the same culture that wrote it, and the
            ' stamp must fall between a minute ago and now.
            Assert.InRange(Now - DateTime.Parse(m.Groups(1).Value), TimeSpan.Zero, TimeSpan.FromMinutes(1))
        Finally
            If before < 0 Then
                IO.File.Delete(file)
            Else
                Using s As New FileStream(file, FileMode.Open)
                    s.SetLength(before)
                End Using
            End If
        End Try
    End Sub

End Class
