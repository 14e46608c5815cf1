' Shows a version dialog. On load it fills a list box with version strings for the application, a
' variable read from the main form, several shared and bundled files, and the runtime. At the same
' time it builds a plain-text copy of those entries in a private field. The copy button takes that
' text, appends operating system, computer and processor details from WMI plus the current
' language, and puts the result on the clipboard. Copying depends on the load handler having
' filled the field first.
Option Explicit On 

Imports System.Management

Namespace Terrapene
Public Class frmVersion

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Plain-text twin of the list box contents, without the tab characters. It is written only by
    ''' BuildVersionList and read by the copy handler, so it stays Nothing until the form has
    ''' loaded.
    ''' </summary>
    Private sCopyVersion As String

    Private Sub frmVersion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetFormVersionLanguageValues(Me)
        BuildVersionList()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            ' Strings are immutable and BuildSysInfo appends to this local through ByRef, so the
            ' field itself is unchanged and repeated copies don't pile up system details.
            Dim sContent As String = Me.sCopyVersion
            BuildSysInfo(sContent)
            sContent += vbCrLf
            sContent += "Current Language: " & General.liLanguageEngine.CurrentLanguageID & " (" & General.liLanguageEngine.CurrentCountryID & ")"

            ' The second argument True keeps the text on the clipboard after the application
            ' exits.
            Clipboard.SetDataObject(sContent, True)
        Catch ex As Exception
            ' Errors go to the shared error display instead of propagating, so the cursor reset
            ' below still runs.
            showErrorMessage(ex, createParameterObjectArray(), Nothing, 0)
        End Try

        ' Runs after every copy attempt, because the Catch above reports the error and goes on.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default()

    End Sub

    Private Sub BuildVersionList()

        Dim sVersion As String
        Dim sCommonFilesDir As String
        Dim sWinDir As String
        Dim sSystemDir As String
        Dim sProgramFilesDir As String

        ' The common program files folder is the base for the two shared component paths below.
        sCommonFilesDir = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles)

        sWinDir = Environ("windir")

        sSystemDir = System.Environment.GetFolderPath(Environment.SpecialFolder.System)
        sProgramFilesDir = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)


        ' A tab separates label and value in the list so values line up in one column. The
        ' clipboard text uses no tabs.
        lstVersion.Items.Add("Terrapene: " + Chr(9) + Application.ProductVersion)

        Me.sCopyVersion = "Terrapene: " + Application.ProductVersion + vbCrLf


        ' Empty list items separate groups, matched by a blank line in the copied text.
        lstVersion.Items.Add("")
        Me.sCopyVersion += vbCrLf


        ' Reads the "$version" variable through the main form's sf member.
        sVersion = General.TerrapeneFormsClass.MainForm.sf.GetVariable("$version")

        lstVersion.Items.Add("Flash Player: " + Chr(9) + sVersion)

        Me.sCopyVersion += "Flash Player: " + sVersion + vbCrLf

        ' GetFileVersionInfo returns an empty string when the file can't be read, so a missing
        ' file still gets a line, just with no value.
        sVersion = GetFileVersionInfo(sCommonFilesDir + strDirSep + "InstallShield" + strDirSep + "UpdateService" + strDirSep + "agent.exe")
        lstVersion.Items.Add("Agent.exe: " + Chr(9) + sVersion)

        Me.sCopyVersion += "Agent.exe: " + sVersion + vbCrLf


        lstVersion.Items.Add("")
        Me.sCopyVersion += vbCrLf

        sVersion = GetFileVersionInfo(sCommonFilesDir + strDirSep + "Minedex International" + strDirSep + "PLEngine.dll")
        lstVersion.Items.Add("PLEngine.dll: " + Chr(9) + sVersion)

        Me.sCopyVersion += "PLEngine.dll: " + sVersion + vbCrLf


        lstVersion.Items.Add("")
        Me.sCopyVersion += vbCrLf

        sVersion = System.Environment.Version.ToString()
        ' Shorter labels get a second tab so their values reach the same column as the others.
        lstVersion.Items.Add("CLR: " + Chr(9) + Chr(9) + sVersion)

        Me.sCopyVersion += "CLR: " + System.Environment.Version.ToString() + vbCrLf

        lstVersion.Items.Add("")
        Me.sCopyVersion += vbCrLf


        ' These files are looked up in the "system" subfolder of the application's startup folder.
        sVersion = GetFileVersionInfo(Application.StartupPath + strDirSep + "system" + strDirSep + "ChilkatDotNet.dll")
        lstVersion.Items.Add("ChilkatDotNet.dll: " + Chr(9) + sVersion)

        Me.sCopyVersion += "ChilkatDotNet.dll: " + sVersion + vbCrLf

        lstVersion.Items.Add("")
        Me.sCopyVersion += vbCrLf


        sVersion = GetFileVersionInfo(Application.StartupPath + strDirSep + "system" + strDirSep + "ActiveReports.dll")
        lstVersion.Items.Add("ActiveReports.dll: " + Chr(9) + Chr(9) + sVersion)

        Me.sCopyVersion += "ActiveReports.dll: " + sVersion + vbCrLf

        sVersion = GetFileVersionInfo(Application.StartupPath + strDirSep + "system" + strDirSep + "ActiveReports.PdfExport.dll")
        lstVersion.Items.Add("ActiveReports.PdfExport.dll: " + Chr(9) + sVersion)

        Me.sCopyVersion += "ActiveReports.PdfExport.dll: " + sVersion + vbCrLf


        sVersion = GetFileVersionInfo(Application.StartupPath + strDirSep + "system" + strDirSep + "ActiveReports.Viewer.dll")
        lstVersion.Items.Add("ActiveReports.Viewer.dll: " + Chr(9) + sVersion)

        Me.sCopyVersion += "ActiveReports.Viewer.dll: " + sVersion + vbCrLf

        sVersion = GetFileVersionInfo(Application.StartupPath + strDirSep + "system" + strDirSep + "TerrapeneDialog.dll")
        lstVersion.Items.Add("TerrapeneDialog.dll: " + Chr(9) + sVersion)

        Me.sCopyVersion += "TerrapeneDialog.dll: " + sVersion + vbCrLf


        Exit Sub
    End Sub


    Private Function GetFileVersionInfo(ByVal sFilename As String) As String
        Try
            Dim fvi As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(sFilename)
            Return CStr(fvi.FileMajorPart) + "." + CStr(fvi.FileMinorPart) + "." + CStr(fvi.FileBuildPart) + "." + CStr(fvi.FilePrivatePart)
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Takes a speed in MHz. 999 gives "999 MHz"; 2400 becomes the Double 2.4 and gives "2.4 GHz",
    ''' and 3000 gives "3 GHz". Double.ToString follows the current culture, so the decimal
    ''' separator can differ.
    ''' </summary>
    Private Function formatSpeed(ByVal lSpeed As Long) As String
        Dim dblTemp As Double = 0
        Dim sTempValue As String = ""

        Dim myNumberFormat As New System.Globalization.NumberFormatInfo


        If lSpeed < 1000 Then
            sTempValue = lSpeed.ToString() + " MHz"
        Else
            dblTemp = lSpeed / 1000
            sTempValue = dblTemp.ToString() + " GHz"
        End If

        Return sTempValue

    End Function

    ''' <summary>
    ''' Returns a size in KB. Byte sizes under 1024 show as "0" or "1", so anything nonzero rounds
    ''' up to 1 KB. When booleanFormatOnly is True, lSize is taken as KB already and only formatted.
    ''' </summary>
    Private Function formatSize(ByVal lSize As Long, ByVal booleanFormatOnly As Boolean) As String
        Dim sTempValue As String = ""
        Dim lTemp As Long = 0

        Dim myNumberFormat As New System.Globalization.NumberFormatInfo


        lTemp = 0

        ' Zero and negative sizes also land here. Zero shows "0" and any other value below 1024
        ' shows "1".
        If lSize < 1024 And Not booleanFormatOnly Then
            If lSize = 0 Then
                sTempValue = "0"
            Else
                sTempValue = "1"
            End If
        Else
            If Not (booleanFormatOnly) Then
                ' CLng rounds half to even: 1536 bytes (1.5) gives 2 KB, and 2560 bytes (2.5) also
                ' gives 2 KB.
                lTemp = CLng(lSize / 1024)
            Else
                lTemp = lSize
            End If

            ' A new NumberFormatInfo is culture-invariant, so "n" gives comma groups and two
            ' decimals, e.g. 8388608 becomes "8,388,608.00". The Replace then strips the ".00".
            sTempValue = lTemp.ToString("n", myNumberFormat)
            sTempValue = sTempValue.Replace(".00", "")
        End If

        Return sTempValue + " KB"

    End Function

    ''' <summary>
    ''' Appends the operating system, computer system and processor as WMI reports them.
    ''' </summary>
    Private Sub BuildSysInfo(ByRef sContent As String)
        ' Each lambda turns one WMI object into text. CSDVersion goes through Convert.ToString,
        ' which gives "" for Nothing. The other properties use ToString, which throws on Nothing,
        ' and QuerySysInfo catches that.
        sContent += QuerySysInfo("Operating System", "Win32_OperatingSystem", Function(mo) _
            "Operating System: " + mo("Caption").ToString() + vbCrLf + _
            "Version: " + mo("Version").ToString() + " " + Convert.ToString(mo("CSDVersion")) + vbCrLf + _
            "Computer name: " + mo("CSName").ToString() + vbCrLf + _
            "Locale: " + mo("Locale").ToString() + vbCrLf)
        ' TotalPhysicalMemory comes in bytes, so formatSize converts it (False).
        sContent += QuerySysInfo("Computer System", "Win32_ComputerSystem", Function(mo) _
            "System Type: " + mo("SystemType").ToString() + vbCrLf + _
            "Total Physical Memory: " + formatSize(CLng(mo("TotalPhysicalMemory")), False) + vbCrLf)
        ' L2CacheSize is already in KB, so formatSize only formats it (True).
        sContent += QuerySysInfo("System Processor", "Win32_Processor", Function(mo) _
            "Manufacturer: " + mo("Manufacturer").ToString() + vbCrLf + _
            "Computer Processor: " + mo("Caption").ToString() + vbCrLf + _
            "CPU Speed: " + formatSpeed(CLng(mo("MaxClockSpeed"))) + vbCrLf + _
            "L2 Cache Size: " + formatSize(CLng(mo("L2CacheSize")), True) + vbCrLf)
    End Sub

    ''' <summary>
    ''' The heading, then the lines for each object of the WMI class. A query that fails (no WMI, as
    ''' under Mono) leaves the heading without values.
    ''' </summary>
    Private Function QuerySysInfo(ByVal heading As String, ByVal wmiClass As String, ByVal lines As Func(Of ManagementObject, String)) As String
        ' The leading line break separates this section from the text before it.
        Dim sInfo As String = vbCrLf + heading + vbCrLf
        Try
            For Each mo As ManagementObject In New ManagementObjectSearcher("SELECT * FROM " + wmiClass).Get()
                ' A class can return several objects, such as one per processor, and each is
                ' appended under the same heading. An exception partway through keeps the lines
                ' already added.
                sInfo += lines(mo)
            Next
        Catch ex As Exception
        End Try
        Return sInfo
    End Function
End Class
End Namespace
