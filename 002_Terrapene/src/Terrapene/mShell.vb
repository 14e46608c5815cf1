Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Security.Permissions

Namespace Terrapene
Module mShell
    ''' <summary>
    ''' Returns 0 when the process was started, 1 for Win32Exception (for example the file cannot be
    ''' found), 2 for ArgumentException, 3 for ObjectDisposedException and 4 for any other failure.
    ''' A Nothing params throws inside the Try and yields 4.
    ''' </summary>
    Function cmdExecute(ByRef file As String, Optional ByRef params As String = "") As Integer

        Try


            'Execute passing no params
            If params.Length = 0 Then
                Process.Start(file)
                cmdExecute = 0
            Else

                Process.Start(file, params)
                cmdExecute = 0

            End If


        Catch ex As Win32Exception
            cmdExecute = 1
        Catch ex As ArgumentException
            cmdExecute = 2
        Catch ex As ObjectDisposedException
            cmdExecute = 3
        Catch ex As Exception
            cmdExecute = 4
        End Try
    End Function

    ''' <summary>
    ''' strURL is ByRef, so the caller's variable receives the URL with the language suffix added.
    ''' Returns False if anything fails, including Process.Start.
    ''' </summary>
    Function openWebPage(ByRef strURL As String, ByRef addLanguageVars As String) As Boolean
        Try
            Dim tempLanguageID As String
            Dim tempCountryID As String

            tempLanguageID = CStr(General.liLanguageEngine.CurrentLanguageID)
            tempCountryID = CStr(General.liLanguageEngine.CurrentCountryID)

            ' check if we are in simulation mode
            If globalIsSimulation = True Then
                ' Simulation values replace the language engine's IDs, so the page sees the
                ' simulated language and country.
                tempLanguageID = simLanguageID
                tempCountryID = simCountryID
            End If


            ' add the language suffix here
            If addLanguageVars = "1" Then
                ' Append with "&" when a query string already exists. For example "page?x=1"
                ' becomes "page?x=1&lid=L&cid=C", and "page" becomes "page?lid=L&cid=C".
                If strURL.IndexOf("?") >= 0 Then
                    strURL = strURL & "&lid=" & tempLanguageID & "&cid=" & tempCountryID
                Else
                    strURL = strURL & "?lid=" & tempLanguageID & "&cid=" & tempCountryID
                End If
            End If

            Process.Start(strURL)

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Function validateWebPage(ByRef strURL As String, ByRef hasUnicode As Integer) As Object
        Dim result As String
        'Used for Determining if the Web Page is valid

        result = CStr(0)
        Try
            'conver any backslashes to normal forward slashes. 
            strURL = strURL.Replace("\", "/")

            ' Backslashes were already converted, so "http:\\x" counts as http here.
            If (strURL.IndexOf("://") <> -1) Then
                'this is probably someone's attempt to do some hanky panky
                Dim itHTTPP As Integer
                Dim itHTTPS As Integer
                itHTTPP = 0
                itHTTPS = 0

                ' The length checks stop Substring from throwing on strings shorter than the
                ' scheme.
                If (strURL.Length >= 7) Then
                    'check the beginning of the string for http://
                    If (strURL.ToLower().Substring(0, 7) = "http://") Then
                        itHTTPP = 1
                    End If
                End If

                If (strURL.Length >= 8) Then
                    'check the beginning of the string for https://
                    If (strURL.ToLower().Substring(0, 8) = "https://") Then
                        itHTTPS = 1
                    End If
                End If


                'determine if the URL is valid
                If (itHTTPP Or itHTTPS) <> 0 Then
                    result = CStr(1)
                Else
                    result = CStr(0)
                End If

            Else
                'the user assumes they only have to enter text and the like. Courageous

                strURL = "http://" & strURL
                'the assumption is that someone can simply type text
                result = CStr(2)
            End If

            hasUnicode = 0

        Catch ex As Exception
            result = CStr(0)
            showErrorMessage(ex, modErrorHandlers.createParameterObjectArray(strURL))
        End Try

        Return result
    End Function
End Module
End Namespace
