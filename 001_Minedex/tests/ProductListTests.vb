Imports Microsoft.Win32

Public Class ProductListTests

    <Fact>
    Public Sub LocalModeWithoutProductsShowsNoProductAndDropsUpdatesTab()
        Registry.LocalMachine.DeleteSubKeyTree("Software\Minedex\Products", False)
        Dim f As frmMain = Updater.Start()
        Try
            Assert.Equal("No product installed", f.lblProducts.Text)
            Assert.False(f.TabControl.TabPages.Contains(f.tpgUpdates))
        Finally
            f.Dispose()
        End Try
    End Sub

End Class
