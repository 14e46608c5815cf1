Imports System.Collections.Generic
Imports Microsoft.Win32

''' <summary>Starts the updater as the program does. It starts once per process, so each start first
''' empties the term cache that an earlier start in this test process filled.</summary>
Module Updater
    Function Start(Optional ByVal remote As Boolean = False) As frmMain
        clsLanguageInterface.ChangeLanguage("eng", "us")
        General.bRemote = remote
        clsLanguageInterface.CurrentLanguageID = "eng"
        clsLanguageInterface.CurrentCountryID = "us"
        Assert.True(clsLanguageInterface.SetUpEngineInterface())
        General.mFrmMain = New frmMain
        General.mFrmMain.Show()
        Return General.mFrmMain
    End Function

    ''' <summary>Runs General.Main with the arguments; when its first window waits for the user, check
    ''' runs and every open window is closed, which ends Main.</summary>
    Sub RunMain(ByVal check As Action, ByVal ParamArray args() As String)
        Dim failure As Exception = Nothing
        Dim ran As Boolean = False
        Dim onIdle As EventHandler = Nothing
        onIdle = Sub(sender As Object, e As EventArgs)
                     RemoveHandler Application.Idle, onIdle
                     ran = True
                     Try
                         check()
                     Catch ex As Exception
                         failure = ex
                     End Try
                     For i As Integer = Application.OpenForms.Count - 1 To 0 Step -1
                         If i < Application.OpenForms.Count Then Application.OpenForms(i).Close()
                     Next
                 End Sub
        clsLanguageInterface.ChangeLanguage("eng", "us")
        General.bRemote = False
        General.bOnline = True
        AddHandler Application.Idle, onIdle
        Try
            General.Main(args)
        Finally
            RemoveHandler Application.Idle, onIdle
        End Try
        Assert.True(ran)
        If failure IsNot Nothing Then Throw New Exception("check failed", failure)
    End Sub

    ''' <summary>Runs body, then puts the user's HKCU\Software\Minedex\Updater back as it was.</summary>
    Sub KeepUserSettings(ByVal body As Action)
        Const path As String = "Software\Minedex\Updater"
        Dim saved As New List(Of String())
        SaveValues(Registry.CurrentUser.OpenSubKey(path), "", saved)
        Try
            body()
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(path, False)
            For Each v As String() In saved
                Registry.CurrentUser.CreateSubKey(path & v(0)).SetValue(v(1), v(2))
            Next
        End Try
    End Sub

    Private Sub SaveValues(ByVal key As RegistryKey, ByVal subPath As String, ByVal saved As List(Of String()))
        If key Is Nothing Then Return
        For Each name As String In key.GetValueNames()
            saved.Add(New String() {subPath, name, CStr(key.GetValue(name))})
        Next
        For Each subName As String In key.GetSubKeyNames()
            SaveValues(key.OpenSubKey(subName), subPath & "\" & subName, saved)
        Next
    End Sub
End Module
