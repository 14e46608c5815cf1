Option Strict On
Option Explicit On

Imports System.IO
Imports System.Resources
Imports System.Globalization
Imports System.Management

Public Class frmAbout
    Inherits System.Windows.Forms.Form

    'Define form level variables
    Private sVersions As String

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetAboutFormLanguage(Me)

        'Initialize strings
        lblProductVal.Text = Application.ProductName
        ' The prefix word comes from the language table by key and is joined with a space to the
        ' assembly version, so the label reads as that word followed by, say, 1.0.0.0.
        lblVersionVal.Text = clsLanguageInterface.GetListItem("3638c1b1-e38e-4bc3-a0cf-4acde9425254") + " " + Application.ProductVersion
        lblCopyrightVal.Text = clsLanguageInterface.GetListItem("d4aeb990-2961-4f34-85d6-2d6d4871b17f") + " 2006 Minedex Corporation Inc."

        'Create versions list
        BuildVersionList()

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub lnkCompanyVal_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' The shell opens the link's data string with its default handler, so a web address opens
        ' in the default browser.
        System.Diagnostics.Process.Start(CStr(e.Link.LinkData))
    End Sub

    Private Sub btnCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Try
            ' True keeps the text on the clipboard after the application exits. Any failure, such
            ' as another program holding the clipboard, is ignored, so the button then silently
            ' does nothing.
            Clipboard.SetDataObject(sVersions, True)
        Catch ex As Exception
        End Try
    End Sub

    Private Function formatSpeed(ByVal lSpeed As Long) As String
        Dim dGhz As Double
        Dim sSpeed As String
        Dim nfi As NumberFormatInfo

        nfi = New NumberFormatInfo
        dGhz = 0
        sSpeed = ""

        ' Input is in MHz, and values under 1000 are shown as they are, e.g. 800 gives "800 MHz".
        If lSpeed < 1000 Then
            sSpeed = lSpeed.ToString() & " MHz"
        Else
            ' VB's / yields a Double, so 2400 becomes 2.4 and 1000 becomes 1. ToString uses the
            ' current culture's decimal separator.
            dGhz = (lSpeed / 1000)
            sSpeed = dGhz.ToString() & " GHz"
        End If
        Return sSpeed

    End Function

    ''' <summary>
    ''' False takes bytes: under 1024 the result is "0 KB" or "1 KB", else it divides by 1024 and
    ''' rounds with CLng, so 2147483648 gives "2,097,152 KB" and 2560 gives "2 KB". True takes
    ''' kilobytes and uses lSize as it is, so 256 gives "256 KB".
    ''' </summary>
    Private Function formatSize(ByVal lSize As Long, ByVal booleanFormatOnly As Boolean) As String

        Dim lKiloBytes As Long
        Dim sSize As String
        Dim nfi As NumberFormatInfo

        ' A new NumberFormatInfo is culture-independent, so "n" below always groups with commas
        ' and writes two decimals after a period, whatever the user's culture.
        nfi = New NumberFormatInfo
        sSize = ""
        lKiloBytes = 0

        'Check the size
        If lSize < 1024 And Not booleanFormatOnly Then
            ' Only byte counts under one kilobyte reach here. Any non-zero value shows as 1, so a
            ' small value never reads as 0 KB.
            If lSize = 0 Then
                sSize = "0"
            Else
                sSize = "1"
            End If
        Else
            If Not booleanFormatOnly Then
                ' CLng rounds a .5 tie to the even number, so 1536 bytes gives 2 and 3584 bytes
                ' gives 4.
                lKiloBytes = CLng(lSize / 1024)
            Else
                lKiloBytes = lSize
            End If
            sSize = lKiloBytes.ToString("n", nfi)
            ' Strips the two zero decimals that "n" adds to a whole number, e.g. "2,097,152.00"
            ' becomes "2,097,152".
            sSize = sSize.Replace(".00", "")
        End If

        Return sSize & " KB"

    End Function

    Private Function GetFileVersionInfo(ByVal sfileName As String) As String

        Dim sFileVersionInfo As String
        Dim fileVersion As FileVersionInfo

        ' Builds major.minor.build.private from the file's version resource, e.g. 2.1.0.34.
        Try

            'Get version info object
            fileVersion = System.Diagnostics.FileVersionInfo.GetVersionInfo(sfileName)

            'Build version info
            sFileVersionInfo = fileVersion.FileMajorPart.ToString() + "." + _
                fileVersion.FileMinorPart.ToString() + "." + _
                fileVersion.FileBuildPart.ToString() + "." + _
                fileVersion.FilePrivatePart.ToString()

        Catch ex As Exception
            ' Any failure, for example a missing file, yields an empty string, so the list shows
            ' the label with nothing after the tab.
            sFileVersionInfo = ""
        End Try

        Return sFileVersionInfo

    End Function

    Private Sub BuildVersionList()

        Dim sFileVersionInfo As String
        Dim sCommonFilesDir As String
        Dim sPath As String
        Dim cDirSep As Char

        'Set the slash
        cDirSep = Path.DirectorySeparatorChar

        'Get the common program files directory
        sCommonFilesDir = Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFiles)

        'Add clr version
        lstVersion.Items.Add("CLR Version: " + ControlChars.Tab + Environment.Version.ToString())
        ' Each list entry is mirrored line for line into sVersions so the copy button gives
        ' exactly the text the list shows.
        sVersions = "CLR Version: " + ControlChars.Tab + Environment.Version.ToString() + Microsoft.VisualBasic.vbCrLf

        'Get plengine version
        sFileVersionInfo = GetFileVersionInfo(sCommonFilesDir + cDirSep + "Minedex International" + cDirSep + "PLEngine.dll")
        lstVersion.Items.Add("PLEngine.dll: " + ControlChars.Tab + sFileVersionInfo)
        sVersions = sVersions + "PLEngine.dll: " + ControlChars.Tab + sFileVersionInfo + Microsoft.VisualBasic.vbCrLf

        'Get the agent version
        sFileVersionInfo = GetFileVersionInfo(sCommonFilesDir + cDirSep + "InstallShield" + cDirSep + "UpdateService" + cDirSep + "agent.exe")
        lstVersion.Items.Add("Agent.exe: " + ControlChars.Tab + sFileVersionInfo)
        sVersions = sVersions + "Agent.exe: " + ControlChars.Tab + sFileVersionInfo + Microsoft.VisualBasic.vbCrLf

        'Get the Update Service version
        sPath = System.Windows.Forms.Application.StartupPath + cDirSep + "UpdateService.dll"
        ' These two files are looked up beside the running executable rather than under the common
        ' files folder.
        sFileVersionInfo = GetFileVersionInfo(sPath)
        lstVersion.Items.Add("UpdateService.dll: " + ControlChars.Tab + sFileVersionInfo)
        sVersions = sVersions + "UpdateService.dll: " + ControlChars.Tab + sFileVersionInfo + Microsoft.VisualBasic.vbCrLf

        'Get the web download version
        sPath = System.Windows.Forms.Application.StartupPath + cDirSep + "WebDownload.dll"
        sFileVersionInfo = GetFileVersionInfo(sPath)
        lstVersion.Items.Add("WebDownload.dll: " + ControlChars.Tab + sFileVersionInfo)
        ' The last line gets no trailing CrLf, so the copied text does not end with an empty line.
        sVersions = sVersions + "WebDownload.dll: " + ControlChars.Tab + sFileVersionInfo

    End Sub

    Private Sub btnSys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSys.Click

        Dim objQueryResult As ManagementObject
        Dim objOS As OperatingSystem

        Dim sSystemInfo As String

        'Set defaults
        objOS = Environment.OSVersion
        ' The report is plain text with a header per section and a blank line between sections. It
        ' is never displayed and only goes to the clipboard.
        sSystemInfo = "Operating System" + ControlChars.CrLf

        'Get the operating system
        Dim objOSSearcher As New ManagementObjectSearcher( _
            "SELECT * FROM Win32_OperatingSystem")
        For Each objQueryResult In objOSSearcher.Get()

            'Display the remaining properties.
            sSystemInfo = sSystemInfo + "Operating System: " + objQueryResult.Item("Caption").ToString() + ControlChars.CrLf
            ' Convert.ToString turns a missing service-pack value into an empty string rather than
            ' failing, which leaves a trailing space after the version.
            sSystemInfo = sSystemInfo + "Version: " + objQueryResult.Item("version").ToString() + " " + Convert.ToString(objQueryResult.Item("CSDVersion")) + ControlChars.CrLf
            sSystemInfo = sSystemInfo + "Manufacturer: " + objQueryResult.Item("manufacturer").ToString() + ControlChars.CrLf
            sSystemInfo = sSystemInfo + "Computer name: " + objQueryResult.Item("csname").ToString() + ControlChars.CrLf
            sSystemInfo = sSystemInfo + "Locale: " + objQueryResult.Item("Locale").ToString() + ControlChars.CrLf

        Next

        'Get the computer system (physical memory)
        sSystemInfo = sSystemInfo + ControlChars.CrLf + "Computer System" + ControlChars.CrLf
        Dim objCSSearcher As New ManagementObjectSearcher( _
        "SELECT * FROM Win32_ComputerSystem")
        For Each objQueryResult In objCSSearcher.Get()

            'Display the remaining properties.
            sSystemInfo = sSystemInfo + "System Type: " + objQueryResult.Item("SystemType").ToString() + ControlChars.CrLf
            ' WMI reports this total in bytes, so formatSize is called with False to convert it to
            ' KB.
            sSystemInfo = sSystemInfo + "Total Physical Memory: " + formatSize(Long.Parse(objQueryResult.Item("totalphysicalmemory").ToString()), False) + ControlChars.CrLf

        Next

        'Get processor
        sSystemInfo = sSystemInfo + ControlChars.CrLf + "System Processor" + ControlChars.CrLf
        Dim objProcessorSearcher As New ManagementObjectSearcher( _
        "SELECT * FROM Win32_processor")
        ' Each processor instance returned adds its own four lines, so a machine with several
        ' sockets gets several blocks.
        For Each objQueryResult In objProcessorSearcher.Get()

            'Display the remaining properties.
            sSystemInfo = sSystemInfo + "Manufacturer: " + objQueryResult.Item("Manufacturer").ToString() + ControlChars.CrLf
            sSystemInfo = sSystemInfo + "Computer Processor: " + objQueryResult.Item("Caption").ToString() + ControlChars.CrLf
            ' MaxClockSpeed is in MHz, which is the unit formatSpeed expects.
            sSystemInfo = sSystemInfo + "CPU Speed: " + formatSpeed(Long.Parse(objQueryResult.Item("MaxClockSpeed").ToString())) + ControlChars.CrLf
            ' L2CacheSize is already in KB, hence True so the value is only formatted.
            sSystemInfo = sSystemInfo + "L2 Cache Size: " + formatSize(Long.Parse(objQueryResult.Item("L2CacheSize").ToString()), True) + ControlChars.CrLf

        Next

        'Get page
        sSystemInfo = sSystemInfo + ControlChars.CrLf + "Logical Memory Configuration" + ControlChars.CrLf
        Dim objMemSearcher As New ManagementObjectSearcher( _
            "SELECT * FROM Win32_LogicalMemoryConfiguration")
        ' Only this query is guarded. A ManagementException, for example when the class is not
        ' available, leaves this section as just its header, and the report is still copied.
        Try
            For Each objQueryResult In objMemSearcher.Get()

                'Display the remaining properties.
                sSystemInfo = sSystemInfo + "Total Page File Space: " + formatSize(Long.Parse(objQueryResult.Item("TotalPageFileSpace").ToString()), True) + ControlChars.CrLf
                sSystemInfo = sSystemInfo + "Total Virtual Memory: " + formatSize(Long.Parse(objQueryResult.Item("TotalVirtualMemory").ToString()), True) + ControlChars.CrLf
                sSystemInfo = sSystemInfo + "Total Physical Memory: " + formatSize(Long.Parse(objQueryResult.Item("TotalPhysicalMemory").ToString()), True) + ControlChars.CrLf

            Next
        Catch ex As ManagementException
        End Try

        'Set the clipboard
        Try
            ' Clipboard errors are swallowed here too, so a failed copy gives the user no message.
            Clipboard.SetDataObject(sSystemInfo, True)
        Catch ex As Exception
        End Try

    End Sub
End Class
