Imports System.Collections.Generic
Imports Microsoft.Win32

Public Class ProductListTests

    <Fact>
    Public Sub LocalModeWithoutProductsShowsNoProductAndDropsUpdatesTab()
        ' DeleteSubKeyTree with False does not throw when the key is absent, so the test starts
        ' from no registered products whether or not any existed before.
        Registry.LocalMachine.DeleteSubKeyTree("Software\Minedex\Products", False)
        Try
            Dim f As frmMain = Updater.Start()
            Assert.Equal("No product installed", f.lblProducts.Text)
            ' With no product, the updates tab is expected to be taken out of the tab control
            ' altogether rather than just hidden.
            Assert.False(f.TabControl.TabPages.Contains(f.tpgUpdates))
        Finally
            General.mFrmMain.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub LocalModeListsRegisteredProductsByName()
        Const products As String = "Software\Minedex\Products"
        Registry.LocalMachine.DeleteSubKeyTree(products, False)
        Dim k As RegistryKey = Registry.LocalMachine.CreateSubKey(products & "\{0E23639D-3C73-4969-8990-7369A4B8822D}")
        k.SetValue("ProductCode", "{0E23639D-3C73-4969-8990-7369A4B8822D}") : k.SetValue("Name", "Terrapene") : k.SetValue("Version", "1.0.0.0")
        ' a key with a code but no name is listed blank; a key without values is not a product
        Registry.LocalMachine.CreateSubKey(products & "\{B}").SetValue("ProductCode", "{B}")
        Registry.LocalMachine.CreateSubKey(products & "\{C}")
        Try
            Dim f As frmMain = Updater.Start()
            Dim names As New List(Of String)
            For Each item As Object In f.lstProducts.Items : names.Add(CStr(item)) : Next
            ' Sorting makes the check independent of the order in which product keys are
            ' enumerated, and the nameless product sorts first as an empty string.
            names.Sort()
            Assert.Equal(New String() {"", "Terrapene"}, names.ToArray())
            Assert.Equal("List of Installed Products:", f.lblProducts.Text)
            ' Once at least one product is listed, the updates tab is expected to stay in the tab
            ' control.
            Assert.True(f.TabControl.TabPages.Contains(f.tpgUpdates))
        Finally
            General.mFrmMain.Dispose()
        End Try
    End Sub

End Class
