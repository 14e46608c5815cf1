''' <summary>
''' Opens the about form over the form that Updater.Start returns and checks the product, the
''' version and the five-line version list. It then checks that Copy puts that list on the clipboard
''' joined by CR-LF.
''' </summary>
Public Class AboutBoxTests

    <Fact>
    Public Sub AboutBoxListsVersionsAndCopiesThem()
        Dim f As New frmAbout
        Try
            f.Show(Updater.Start())
            Assert.Equal("Minedex Software Updater", f.lblProductVal.Text)
            Assert.Equal("Version 1.0.0.0", f.lblVersionVal.Text)
            Assert.Equal(5, f.lstVersion.Items.Count)
            Assert.StartsWith("CLR Version: " & vbTab & "4.", CStr(f.lstVersion.Items(0)))
            f.btnCopy.PerformClick()
            Dim lines(4) As String
            f.lstVersion.Items.CopyTo(lines, 0)
            Assert.Equal(String.Join(vbCrLf, lines), Clipboard.GetText())
        Finally
            f.Dispose()
            General.mFrmMain.Dispose()
        End Try
    End Sub

End Class
