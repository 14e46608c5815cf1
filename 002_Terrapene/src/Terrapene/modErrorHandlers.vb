' Installs a process-wide handler for unhandled exceptions and turns any exception into a readable
' error report. MyExceptionHandler forwards the exception to showErrorMessage. showErrorMessage
' closes any splash form first. It then builds the report from the exception, from the caller's
' values matched by position to the throwing method's parameters, and from optional extra values,
' and shows the report in a modal frmError. If building or showing the report fails, it falls back
' to showMessage. showMessage picks a window title and shows a plain message box. Every label goes
' through replaceBlankTermWithValue with a key and fallback text.
Option Strict On
Option Explicit On

Imports System.Reflection
Imports System.Threading

Namespace Terrapene
Module modErrorHandlers
    ''' <summary>
    ''' Each call adds one more subscription to the AppDomain event, so this belongs in one place at
    ''' startup. Calling it twice would deliver each unhandled exception to MyExceptionHandler
    ''' twice.
    ''' </summary>
    Public Sub gLoadErrorEventHandlers()
        'add the exception event handler
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf MyExceptionHandler
        
    End Sub

    Public Sub MyExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        ' ExceptionObject is typed Object, and Option Strict On requires this explicit conversion.
        ' The cast fails if the thrown object is not an Exception.
        Dim ex As Exception = CType(e.ExceptionObject, Exception)
        ' Calling with no arguments yields an empty but non-Nothing array. The Parameters section
        ' is therefore still written, and every parameter of the throwing method is reported as
        ' Nothing.
        showErrorMessage(ex, createParameterObjectArray())
    End Sub

    Public Sub MYThreadHandler(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        'This is called when a thread throws a cross-thread call error
        Dim ex As Exception = e.Exception
    End Sub

    ''' <summary>
    ''' ParamArray gathers inline arguments into an array, which is returned as is. For example,
    ''' createParameterObjectArray(strURL) gives a one-element array.
    ''' </summary>
    Public Function createParameterObjectArray(ByVal ParamArray objArray() As Object) As Object()
        Return objArray
	End Function

    Public Sub showErrorMessage(ByRef ex As Exception, ByRef parameterValues() As Object, Optional ByRef additionalVariables() As Object = Nothing, Optional ByRef iconID As Integer = 0)
        Try

            'display the error message to the user
            Dim strMessage As String
            Dim locDialog As frmError
            Dim loopCounter As Integer

            'Using replaceBlank methods so that extracted documents will be complete in every language
            If Not fSplash Is Nothing Then
                splashOverride = True
                fSplash.Close()
                fSplash = Nothing
            End If

            'Added for internal purposes. If the error occurs with the ThreadAbortException we shouldn't re-throw but.....
            If ex.GetType().Name = "ThreadAbortException" Then
                Exit Sub
            End If

            ' Substring(2) drops the first two characters of the stack trace. A Nothing trace
            ' makes this throw, which moves control to the fallback in the Catch block.
            strMessage = replaceBlankTermWithValue("5852ab1d-cabd-4e97-b034-9801cea50691", "Application:") + " " + ex.Source + vbCrLf + replaceBlankTermWithValue("960a3260-a8a4-4671-afee-b5c9a5eb0608", "Error Message:") + " " + ex.Message + vbCrLf + replaceBlankTermWithValue("bf1ee835-ba36-4d5f-ac9a-6958fcb9838f", "Error Located") + ex.StackTrace.Substring(2) + vbCrLf + replaceBlankTermWithValue("c6abf3c8-ae66-4d0a-9b2a-907ea34cc3a5", "Help Link:") + " "

            ' In VB, comparing Nothing with "" is True, so a missing help link also prints the
            ' None text.
            If (ex.HelpLink = "") Then
                strMessage = strMessage + replaceBlankTermWithValue("5416f55f-7d61-4665-9b25-cb0a54b749d3", "None")
            Else
                strMessage = strMessage + ex.HelpLink
            End If

            If Not parameterValues Is Nothing Then
                strMessage = strMessage & vbCrLf & vbCrLf & replaceBlankTermWithValue("04aad4df-fdff-47ec-9780-b78105982cb5", "Parameters:") & " " & vbCrLf

                ' TargetSite describes the method that threw, which is not necessarily the caller
                ' of showErrorMessage, so values pair with names only by position. For example,
                ' with three parameters and one supplied value, the second and third are reported
                ' as Nothing. Values beyond the parameter count are ignored. A Nothing TargetSite
                ' throws and leads to the fallback.
                Dim myParams() As Reflection.ParameterInfo = ex.TargetSite.GetParameters
                For loopCounter = 0 To myParams.Length - 1
                    strMessage = strMessage & replaceBlankTermWithValue("7b977fdd-ced4-4d4a-b59d-e2a98030cb00", "Name:") & " " & myParams(loopCounter).Name & vbCrLf
                    If parameterValues.Length - 1 >= loopCounter Then
                        If parameterValues(loopCounter) Is Nothing Then
                            strMessage = strMessage & replaceBlankTermWithValue("fff40055-3883-448d-b001-516a804e19d9", "Value:") & " " & replaceBlankTermWithValue("5932036a-8400-4395-84b7-2ffc081ab145", "Nothing")
                        Else
                            ' The inner Try keeps one failing ToString from discarding the whole
                            ' report; that value is printed as Unknown instead.
                            Try
                                strMessage = strMessage & replaceBlankTermWithValue("fff40055-3883-448d-b001-516a804e19d9", "Value:") & " " & parameterValues(loopCounter).ToString
                            Catch exToString As Exception
                                strMessage = strMessage & replaceBlankTermWithValue("fff40055-3883-448d-b001-516a804e19d9", "Value:") & " " & replaceBlankTermWithValue("db35b4fc-ac67-4c14-a482-a6ed30bc3c81", "Unknown")
                            End Try
                        End If
                    Else
                        strMessage = strMessage & replaceBlankTermWithValue("fff40055-3883-448d-b001-516a804e19d9", "Value:") & " " & replaceBlankTermWithValue("5932036a-8400-4395-84b7-2ffc081ab145", "Nothing")
                    End If
                    ' A line break goes between entries but not after the last one.
                    If loopCounter < myParams.Length - 1 Then
                        strMessage = strMessage & vbCrLf
                    End If
                Next loopCounter
            End If

            If Not additionalVariables Is Nothing Then
                strMessage = strMessage & vbCrLf & vbCrLf & replaceBlankTermWithValue("16002ae6-2b9f-4bf3-8910-d4b18e9a3e16", "Additional Variable Information:") + vbCrLf

                ' Numbering starts at 1, so the check against Length puts a break after every
                ' value except the last. Three values print as Value 1 to Value 3 with two breaks.
                loopCounter = 1

                For Each loopValue As Object In additionalVariables
                    If Not loopValue Is Nothing Then
                        Try
                            strMessage = strMessage & replaceBlankTermWithValue("d1e18205-5d10-4e6e-b978-2fdf25684c7f", "Value") + " " + CStr(loopCounter) + ": " & loopValue.ToString
                        Catch excToString As Exception
                            strMessage = strMessage & replaceBlankTermWithValue("d1e18205-5d10-4e6e-b978-2fdf25684c7f", "Value") + " " + CStr(loopCounter) + ": " & replaceBlankTermWithValue("db35b4fc-ac67-4c14-a482-a6ed30bc3c81", "Unknown")
                        End Try
                    Else
                        strMessage = strMessage & replaceBlankTermWithValue("d1e18205-5d10-4e6e-b978-2fdf25684c7f", "Value") + " " + CStr(loopCounter) + ": " & replaceBlankTermWithValue("5932036a-8400-4395-84b7-2ffc081ab145", "Nothing")
                    End If

                    If loopCounter < additionalVariables.Length Then
                        strMessage = strMessage & vbCrLf
                    End If

                    loopCounter = loopCounter + 1
                Next
            End If

            ' iconID is passed through to the dialog unchanged. ShowDialog blocks until the user
            ' closes the dialog.
            locDialog = New frmError(strMessage, iconID)
            locDialog.ShowDialog()
        Catch exCaught As Exception
            ' If building or showing the dialog fails, show the original exception in a plain
            ' message box (Mid also takes an exception that was never thrown and has no trace). If
            ' that also fails, use untranslated text with the exception from the first attempt.
            Try
                showMessage(replaceBlankTermWithValue("5d21d958-b580-43a7-bc06-3d962a92b411", "An error has occurred") + vbCrLf + replaceBlankTermWithValue("bf1ee835-ba36-4d5f-ac9a-6958fcb9838f", "Error Located") + Mid(ex.StackTrace, 3) & vbCrLf & replaceBlankTermWithValue("960a3260-a8a4-4671-afee-b5c9a5eb0608", "Error Message:") & " " & ex.Message)
            Catch ex2 As Exception
                showMessage("An error has occurred" + vbCrLf + "Error Located" + exCaught.StackTrace.Substring(2) & vbCrLf & "Error Message: " & exCaught.Message)
            End Try
        End Try
    End Sub

    Public Function showMessage(ByRef message As String, Optional ByVal title As String = "") As Object
        Dim messageText As String = message
        Dim messageTitle As String

        ' An empty title falls back to the main form's caption, or to a fixed default when no main
        ' form exists yet.
        If title = "" Then
            'the message title is not set therefore we will get it because we like to make assumptions
            If TerrapeneFormsClass.MainForm IsNot Nothing Then
                messageTitle = TerrapeneFormsClass.MainForm.Text
            Else
                messageTitle = "Terrapene Process Management Suite"
            End If

        Else
            'the title has been set so then it is used as it is
            messageTitle = title
        End If

        ' The splash is closed here but the fSplash reference is not cleared, unlike in
        ' showErrorMessage.
        If Not fSplash Is Nothing Then
            splashOverride = True
            fSplash.Close()
        End If

        TerrapeneDialog.Dialog.MsgBox.Show(messageText, messageTitle)
    End Function
End Module
End Namespace
