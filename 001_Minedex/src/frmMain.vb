' Drives a software updater window. It lists products recorded in the registry, asks an offline or
' online update service how many updates exist for the chosen product, shows their titles and
' descriptions, and downloads and installs the one selected. The offline and online service
' objects sit in WithEvents fields, and shared handlers react to their events to move the progress
' bar, write log lines and decide whether to exit. The flag bUpdateInProgress ties the pieces
' together: while it is set, the form refuses to close, the tab control snaps back to the updates
' page and the exit menu does nothing. Switches and values such as remote mode, online mode, the
' product code and the update count live in General, and CheckForUpdates writes them before the
' other handlers read them.
Imports Microsoft.Win32
Imports Minedex.UpdateService


Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Variables and Procedures "

    ''' <summary>
    ''' Set when an install starts and cleared after a failed download, a cancel or a finished
    ''' update. Closing, tab changes and the exit menu all check it.
    ''' </summary>
    Private bUpdateInProgress As Boolean
    Private objLog As New Log


#End Region

#Region " Form Handlers "

    ''' <summary>
    ''' Language strings are applied only when the menu was built without error, and a failure to
    ''' apply them is reported but does not stop loading. The form is shown and repainted first so
    ''' it is visible while the update query runs.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bUpdateInProgress = False
        If BuildLanguageMenu() Then
            If Not General.SetAllLanuageValues() Then
                MessageBox.Show(clsLanguageInterface.GetListItem("08abab7f-ad74-4215-86d2-eb9e19972b61"), "Minedex Software Updater", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        Show()
        Refresh()

        ' Remote mode has no product list, so the updates page is prepared and queried at once,
        ' using the product code already held in General.
        If General.bRemote Then
            TabControl.TabPages.Remove(tpgProducts)
            ' Mono leaves the remaining page hidden after the selected page is removed.
            tpgUpdates.Show()
            txtUpdateDescription.Text = ""
            lblStep.Text = ""
            lblStatus.Text = ""
            ProgressBar.Value = 0
            btnUpdate.Enabled = False
            CheckForUpdates()

        Else
            GetInstalledProducts()

        End If

    End Sub

    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Cancelling the close keeps the window open until the download or install reports back.
        If bUpdateInProgress Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        General.ExitApp()
    End Sub

#End Region

#Region " List of Products "

    ''' <summary>
    ''' One entry per kept registry subkey. The array position matches the item's position in
    ''' lstProducts, which CheckForUpdates relies on.
    ''' </summary>
    Public Structure Product
        Public Name As String
        Public Version As String
        Public Code As String
    End Structure
    Private _Products() As Product

    ''' <summary>
    ''' Reads each subkey under the products key in HKLM and keeps it when at least one of its three
    ''' values exists. It then fills lstProducts in the same order, so the list index equals the
    ''' array index.
    ''' </summary>
    Private Sub GetInstalledProducts()
        Dim KeyNames() As String
        Dim ID As String
        Dim Name As String
        Dim Version As String

        ' Open Registry Key containing list of installed products
        Dim root As RegistryKey = Registry.LocalMachine
        Dim subKey As RegistryKey = root.OpenSubKey("Software\Minedex\Products")

        ' Get List of Installed Product Registry Keys (none while no product has been installed)
        KeyNames = If(subKey Is Nothing, New String() {}, subKey.GetSubKeyNames())
        If subKey IsNot Nothing Then subKey.Close()

        ' Populate Products list
        Dim S As Integer
        For S = 0 To KeyNames.Length - 1
            ' Open Each Registry Key
            subKey = root.OpenSubKey("Software\Minedex\Products\" & KeyNames(S))

            ' Get Product Registry Details
            ID = CStr(subKey.GetValue("ProductCode"))
            Name = CStr(subKey.GetValue("Name"))
            Version = CStr(subKey.GetValue("Version"))
            subKey.Close()

            ' Add Product into array
            If ID IsNot Nothing Or Name IsNot Nothing Or Version IsNot Nothing Then
                ' Missing values stay Nothing. The array grows by one for each kept entry: with
                ' three kept entries it goes from Nothing to lengths 1, 2 and 3, and the new slot
                ' is always the last one.
                If _Products Is Nothing Then ' Array empty
                    ReDim _Products(0)

                Else    ' Array not empty
                    ReDim Preserve _Products(_Products.Length)

                End If

                ' Add product to list
                _Products(_Products.Length - 1).Code = ID
                _Products(_Products.Length - 1).Name = Name
                _Products(_Products.Length - 1).Version = Version

            End If

        Next S


        ' List items in Products List
        If _Products IsNot Nothing AndAlso _Products.Length > 0 Then
            Dim X As Integer
            For X = 0 To _Products.Length - 1
                ' Concatenating an empty string turns a Nothing name into an empty list entry.
                lstProducts.Items.Add(_Products(X).Name & "")

            Next X
            ' Selecting the first product gives CheckForUpdates a valid index if the user goes
            ' straight to the updates page.
            lstProducts.SelectedIndex = 0
            lstProducts.Focus()

        Else
            ' With no products, the updates page is removed, so CheckForUpdates can never index
            ' the empty array.
            lblProducts.Text = clsLanguageInterface.GetListItem("2a2c67d7-f5e2-4478-a9c8-c3e8e7cf6a17")

            lstProducts.Enabled = False
            btnProduct.Enabled = False
            TabControl.TabPages.Remove(tpgUpdates)

        End If


    End Sub


#End Region

#Region " Update List of Available Updates "

    ''' <summary>
    ''' Clears the list, stores the product code in local mode, asks a newly created offline or
    ''' online service for its update count and lists one title per update. That same service object
    ''' is later used for descriptions, download and install, so every check replaces it.
    ''' </summary>
    Private Sub CheckForUpdates()
        Dim N As Integer

        Me.Cursor = Cursors.WaitCursor
        lblUpdates.Text = clsLanguageInterface.GetListItem("3d07f59b-fd9f-465d-a3aa-37d16addaf55")
        lstUpdates.Items.Clear()
        txtUpdateDescription.Clear()

        Me.Refresh()

        If General.bRemote = False Then
            ' Requires a selected product, because lstProducts.SelectedIndex is used as the index
            ' into _Products.
            General.m_sProductCode = _Products(lstProducts.SelectedIndex).Code
        End If
        General.m_iUpdates = 0

        If General.bOnline = False Then
            objUpdateOffline = New Minedex.UpdateService.UpdateOffline()
            ' The offline check uses the server location and installed version rather than the
            ' product code.
            General.m_iUpdates = objUpdateOffline.CheckForUpdate(General.m_sServerLocation, General.m_sVersion)

        Else
            objUpdateOnline = New Minedex.UpdateService.UpdateOnline(General.m_sProductCode)
            General.m_iUpdates = objUpdateOnline.CheckForUpdate()

            ' In remote mode, an online check that finds nothing is asked once more before the
            ' count is taken.
            If General.bRemote And General.m_iUpdates = 0 Then
                General.m_iUpdates = objUpdateOnline.CheckForUpdate()

            End If
        End If


        'Add any updates to menu and checkboxes
        If General.m_iUpdates > 0 Then
            lblUpdates.Text = clsLanguageInterface.GetListItem("dbffc078-be16-427a-a1ef-407d7581c861")
            lstUpdates.Enabled = True

            ' Titles are added by index, from 0 to the count minus one, so a title's list position
            ' is the index later passed back to the service for description and download.
            For N = 0 To General.m_iUpdates - 1
                If General.bOnline = False Then
                    lstUpdates.Items.Add(objUpdateOffline.UpdateTitle(N))

                Else
                    lstUpdates.Items.Add(objUpdateOnline.UpdateTitle(N))

                End If
            Next N

        Else
            lblUpdates.Text = clsLanguageInterface.GetListItem("b2791d6f-d7e2-4e3b-84c9-c37eaf6cef8d")
            lstUpdates.Enabled = False

        End If

        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Moving to the second page raises SelectedIndexChanged, which runs the update check for the
    ''' selected product.
    ''' </summary>
    Private Sub btnProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProduct.Click
        TabControl.SelectedIndex = 1

    End Sub

    Private Sub TabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl.SelectedIndexChanged
        ' While an update runs, any page change is undone by forcing the updates page back.
        ' Setting the same index again raises no further change.
        If bUpdateInProgress Then
            TabControl.SelectedIndex = 1

        Else
            ' Each visit to the updates page resets the detail area and buttons and checks again,
            ' so a different product choice takes effect.
            If (TabControl.SelectedIndex = 1) Then
                txtUpdateDescription.Text = ""
                lblStep.Text = ""
                lblStatus.Text = ""
                ProgressBar.Value = 0
                btnUpdate.Enabled = False
                btnCancel.Enabled = False
                CheckForUpdates()

            End If
        End If
    End Sub


#End Region

#Region " Display Update Details "

    Private Sub lstUpdates_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstUpdates.SelectedIndexChanged
        ' Clearing the list for a new check leaves no update selected.
        If lstUpdates.SelectedIndex < 0 Then Exit Sub

        ' Online descriptions are split at line feeds into separate lines, while offline text is
        ' assigned as it comes.
        If General.bOnline = False Then
            txtUpdateDescription.Text = objUpdateOffline.UpdateDescription(lstUpdates.SelectedIndex)

        Else
            txtUpdateDescription.Lines = objUpdateOnline.UpdateDescription(lstUpdates.SelectedIndex).Split(ControlChars.Lf)

        End If
        ' Update stays disabled until an update is selected, which gives btnUpdate_Click a valid
        ' index.
        btnUpdate.Enabled = True
    End Sub


#End Region

#Region " Install Updates "

    ''' <summary>
    ''' CheckForUpdates creates only the field that matches General.bOnline. Both fields are wired
    ''' with Handles, so whichever one raises events reaches the shared handlers below.
    ''' </summary>
    Private WithEvents objUpdateOffline As UpdateOffline
    Private WithEvents objUpdateOnline As UpdateOnline

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        ' Check if User has Administrator Rights
        Dim User As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent
        Dim Role As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(User)
        ' A user outside the built-in Administrators role is warned and nothing else changes.
        If Not Role.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator) Then
            MessageBox.Show(clsLanguageInterface.GetListItem("b7f8538b-7e8f-4616-ac6d-cf9fc2c01cfb"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub

        End If

        ' Start Update
        Me.Cursor = Cursors.WaitCursor
        btnUpdate.Enabled = False
        btnCancel.Enabled = True
        ' Setting the flag before the download starts locks the window until the completion
        ' handler or a cancel clears it.
        bUpdateInProgress = True
        If General.bOnline = False Then
            objUpdateOffline.DownloadUpdate(lstUpdates.SelectedIndex)

        Else
            objUpdateOnline.DownloadUpdate(lstUpdates.SelectedIndex)

        End If

    End Sub


#Region " OnDownloadBegin "


    Private Sub OnDownloadBegin() Handles objUpdateOffline.OnDownloadBegin, objUpdateOnline.OnDownloadBegin
        ' The log line names the update by the text of the selected list item.
        objLog.WriteToLog("Download Started: " & vbTab & Convert.ToString(lstUpdates.SelectedItem))
        lblStep.Text = clsLanguageInterface.GetListItem("1ce0f8a8-9156-45c9-ba0c-eba5aa213c05")
        ProgressBar.Value = 0

    End Sub

#End Region


#Region " OnProgressChanged "

    'Online Progress Changed
    Private Sub Online_OnProgressChanged( _
     ByVal nPercent As Integer, _
     ByVal strTimeRemaining As String) Handles objUpdateOnline.OnProgressChanged

        ' The localised label text is followed by the time-remaining string exactly as the service
        ' supplies it.
        lblStatus.Text = clsLanguageInterface.GetListItem("47019cac-0bce-4f20-99b1-6faf764704fd") & " " & strTimeRemaining
        ProgressBar.Value = nPercent

    End Sub


    'Offline Progress Changed
    Private Sub Offline_OnProgressChanged( _
            ByVal bytesRead As Integer, _
            ByVal totalBytes As Integer) Handles objUpdateOffline.OnProgressChanged

        ' Maximum is set before Value, so a larger byte count fits the new range. The label shows
        ' rounded kilobytes: 51200 of 102400 bytes reads 50/100.
        ProgressBar.Maximum = totalBytes
        ProgressBar.Value = bytesRead
        lblStatus.Text = Math.Round(bytesRead / 1024) & "/" & Math.Round(totalBytes / 1024)

    End Sub


#End Region

#Region " OnDownloadComplete "

    ' Handle the Download Complete event
    Private Sub OnDownloadComplete( _
                ByVal nResultCode As Integer) Handles objUpdateOffline.OnDownloadComplete, objUpdateOnline.OnDownloadComplete

        ' A nonzero result code takes this path. Both branches report the failure, clear the
        ' in-progress flag and rebuild the update list.
        If nResultCode <> 0 Then
            ' Only the online branch logs the service's error description and tells the service to
            ' cancel.
            If General.bOnline = False Then
                MsgBox(clsLanguageInterface.GetListItem("471a4d2f-e7c0-4744-85b8-1c1cb6000de8"), MsgBoxStyle.Exclamation, Application.ProductName)
                objLog.WriteToLog("Download Error: " & vbTab & Convert.ToString(lstUpdates.SelectedItem))

            Else
                MsgBox(clsLanguageInterface.GetListItem("471a4d2f-e7c0-4744-85b8-1c1cb6000de8"), MsgBoxStyle.Exclamation, Application.ProductName)
                objLog.WriteToLog("Download Error: " & vbTab & Convert.ToString(lstUpdates.SelectedItem) & vbTab & objUpdateOnline.GetErrorDescription())
                objUpdateOnline.CancelUpdate()

            End If

            ' Clearing the flag before the fresh check lets the user pick an update again.
            bUpdateInProgress = False
            CheckForUpdates()

        Else
            objLog.WriteToLog("Download Completed: " & vbTab & Convert.ToString(lstUpdates.SelectedItem))
            lblStep.Text = clsLanguageInterface.GetListItem("985325f3-41ab-48c6-9b88-f293bd5e8c75")

            If General.bOnline = False Then
                ' After a successful download, the matching service installs the update and the
                ' application then exits.
                objUpdateOffline.InstallUpdate()

            Else
                objUpdateOnline.InstallUpdate()
            End If


            General.ExitApp()

        End If

    End Sub

#End Region

#Region " OnUpdateBegin "

    Private Sub OnUpdateBegin() Handles objUpdateOffline.OnUpdateBegin, objUpdateOnline.OnUpdateBegin
        objLog.WriteToLog("Update Started: " & vbTab & Convert.ToString(lstUpdates.SelectedItem))
    End Sub

#End Region

#Region " OnUpdateComplete "
    ' Handle Update Complete Event
    Private Sub OnUpdateComplete() Handles objUpdateOffline.OnUpdateComplete, objUpdateOnline.OnUpdateComplete
        txtUpdateDescription.Text = ""
        lblStep.Text = ""
        lblStatus.Text = ""
        ProgressBar.Value = 0

        objLog.WriteToLog("Update Completed: " & vbTab & Convert.ToString(lstUpdates.SelectedItem))

        Dim message As String = ""
        ' A non-empty General.m_sApp means there is a program to offer to start. Either answer
        ' ends the application, and a launch failure is reported first.
        If General.m_sApp <> "" Then
            message = clsLanguageInterface.GetListItem("7024d00e-fa4d-4c12-88f4-a57d47e0dd23")
            If MsgBox(message, MsgBoxStyle.YesNo, "Minedex Software Updater") = MsgBoxResult.Yes Then
                ' They clicked Yes
                Try
                    Process.Start(General.m_sApp)
                Catch ex As Exception
                    message = clsLanguageInterface.GetListItem("cb9c716d-0ec8-45ea-bb6e-b4ef618e73a1")
                    MessageBox.Show(message, "Minedex Software Updater", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If
            General.ExitApp()

        Else
            ' With no program to start, the user is told, and the form stays open with a freshly
            ' checked list.
            message = clsLanguageInterface.GetListItem("f489a9b0-57f1-4e22-b3c2-ec167425d91f")
            MsgBox(message, MsgBoxStyle.OkOnly, "Minedex Software Updater")

        End If

        bUpdateInProgress = False
        CheckForUpdates()

    End Sub

#End Region

#End Region

#Region " Language Selection "

    ''' <summary>
    ''' Builds one menu item per language, checking the current one. Returns False if anything
    ''' throws, which makes Load skip applying language strings.
    ''' </summary>
    Private Function BuildLanguageMenu() As Boolean
        Dim Success As Boolean = True

        Try
            Dim LastLanguage As Integer = clsLanguageInterface.GetNumberOfLanguages - 1
            Dim LanguageItems(LastLanguage) As MenuItem

            ' The menu is filled only for two or more languages. One language gives LastLanguage 0
            ' and none gives -1 (an empty array), and both hide the menu.
            If LastLanguage > 0 Then
                Dim N As Integer

                ' Loop through all the objLanguages
                For N = 0 To LastLanguage
                    Dim objMenu As New MenuItem()
                    objMenu.Text = clsLanguageInterface.GetLanguageName(N)
                    ' Index holds the language position N, which LanguageItem_Click later passes
                    ' to LoadValuesForALanguage.
                    objMenu.Index = N

                    AddHandler objMenu.Click, AddressOf LanguageItem_Click

                    ' The current language is the one whose language ID and country ID both match.
                    If clsLanguageInterface.CurrentLanguageID = clsLanguageInterface.GetLanguageID(N) And clsLanguageInterface.CurrentCountryID = clsLanguageInterface.GetCountryID(N) Then
                        objMenu.Checked = True
                    End If
                    LanguageItems(N) = objMenu
                Next N

                'Add Items
                Me.mnuLanguages.MenuItems.AddRange(LanguageItems)

            Else
                Me.mnuLanguages.Visible = False

            End If
        Catch
            Success = False

        End Try

        Return Success


    End Function

    Private Sub UncheckMenuLanguages()
        Dim i As Integer

        For i = 0 To mnuLanguages.MenuItems.Count - 1
            mnuLanguages.MenuItems.Item(i).Checked = False
        Next i
    End Sub

    ''' <summary>
    ''' Leaves only the clicked item checked, stores its name as the current language and loads the
    ''' strings at its position.
    ''' </summary>
    Private Sub LanguageItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim objMenu As MenuItem = CType(eventSender, MenuItem)

        UncheckMenuLanguages()
        objMenu.Checked = True
        clsLanguageInterface.CurrentLanguageName = objMenu.Text

        If General.LoadValuesForALanguage(objMenu.Index) Then
        End If


    End Sub

#End Region

#Region " Help Menu "

    Private Sub mnuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpAbout.Click
        Dim objAbout As New frmAbout()
        objAbout.ShowDialog(Me)

    End Sub

#End Region

#Region " System Menu "

    Private Sub mnuSystemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSystemExit.Click
        ' Exit is ignored while an update is in progress.
        If bUpdateInProgress = False Then
            General.ExitApp()
        End If
    End Sub

#End Region

#Region " Cancel "

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim DR As DialogResult

        ' No is the default button, so pressing Enter keeps the update running.
        DR = MessageBox.Show("Are you sure you wish to cancel the update?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        If DR = DialogResult.Yes Then
            ' For an online update, the service is told to cancel and the form returns to its
            ' state before Update was clicked, with the same update still selected.
            If General.bOnline Then
                objUpdateOnline.CancelUpdate()

                lblStatus.Text = ""
                lblStep.Text = ""
                ProgressBar.Value = 0
                bUpdateInProgress = False
                btnUpdate.Enabled = True
                btnCancel.Enabled = False
                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub

#End Region


End Class
