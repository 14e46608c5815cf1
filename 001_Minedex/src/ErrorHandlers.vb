Imports System.Reflection

Public Class ErrorHandlers

    ''' <summary>
    ''' The error handler assigned to the Application domain
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Shared Sub AppExceptionHandler(ByVal sender As Object, ByVal e As System.UnhandledExceptionEventArgs)
        Dim ex As Exception = e.ExceptionObject

        ' With no arguments, the ParamArray gives an empty array, not Nothing. The Parameters
        ' section is still written, and every parameter shows as Nothing.
        showErrorMessage(ex, createParameterObjectArray())
    End Sub

    Public Shared Sub showErrorMessage(ByRef ex As Exception, ByRef parameterValues() As Object, Optional ByRef additionalVariables() As Object = Nothing, Optional ByRef iconID As Integer = 0)
        Try

            'Miscellaneous variables...
            Dim i As Integer
            Dim errorText As String
            Dim parameters As ParameterInfo()

            'Did the user cancel an action?
            If ex.GetType.Name = "ThreadAbortException" Then Exit Sub

            'Create an error message object to store any displayed message...
            Dim errorMessage As frmError

            'Default error text, with location and generic details...
            errorText = replaceBlankTermWithValue("a727d27b-68eb-4509-9235-0c8a2afc1741", "Application:") & " " & ex.Source & vbNewLine & replaceBlankTermWithValue("dbbb4a99-2bd7-4096-bf6d-a79921a4231f", "Error Message:") & " " & ex.Message & vbNewLine & replaceBlankTermWithValue("2c243158-d5ef-431d-8148-66cde74273c9", "Error Located") & " " & ex.StackTrace.TrimStart() & vbNewLine & replaceBlankTermWithValue("81d3d818-a7f7-4035-b75b-8ea8bf57c205", "Help Link:") & " "
            ' In Visual Basic, a HelpLink of Nothing also equals "", so it shows as None.
            If ex.HelpLink = "" Then
                errorText &= replaceBlankTermWithValue("e37fb07b-d6f7-487d-9bd1-6cf1d5bec4c4", "None")
            Else
                errorText &= ex.HelpLink
            End If

            'Add in parameter and value information...
            If parameterValues IsNot Nothing Then
                errorText &= vbNewLine & vbNewLine & replaceBlankTermWithValue("441e791b-f3da-44f8-9e2f-219e515238a7", "Parameters:") & " " & vbNewLine
                ' TargetSite can be Nothing, which sends the whole report to the fallback. Values
                ' are matched to the failing method's parameters by position only.
                parameters = ex.TargetSite.GetParameters
                For i = 0 To parameters.Length - 1
                    errorText &= replaceBlankTermWithValue("42354ba5-8a04-4388-b5d5-103810bf3537", "Name:") & " " & parameters(i).Name & vbNewLine
                    ' If fewer values than parameters are passed, the rest show as Nothing. Any
                    ' extra values are ignored.
                    If parameterValues.Length - 1 >= i Then
                        If parameterValues(i) Is Nothing Then
                            errorText &= replaceBlankTermWithValue("9f52e8bc-02ba-40e5-aa0d-36896245bdc5", "Value:") & " " & replaceBlankTermWithValue("5932036a-8400-4395-84b7-2ffc081ab145", "Nothing")
                        Else
                            ' A value's ToString can itself throw. It is then shown as Unknown so
                            ' the report still completes.
                            Try
                                errorText &= replaceBlankTermWithValue("9f52e8bc-02ba-40e5-aa0d-36896245bdc5", "Value:") & " " & parameterValues(i).ToString
                            Catch e As Exception
                                errorText &= replaceBlankTermWithValue("9f52e8bc-02ba-40e5-aa0d-36896245bdc5", "Value:") & " " & replaceBlankTermWithValue("db35b4fc-ac67-4c14-a482-a6ed30bc3c81", "Unknown")
                            End Try
                        End If
                    Else
                        errorText &= replaceBlankTermWithValue("9f52e8bc-02ba-40e5-aa0d-36896245bdc5", "Value:") & " " & replaceBlankTermWithValue("5932036a-8400-4395-84b7-2ffc081ab145", "Nothing")
                    End If
                    If i < parameters.Length - 1 Then errorText &= vbNewLine
                Next
            End If

            'Add in any additional variable details
            If additionalVariables IsNot Nothing Then
                errorText &= vbNewLine & vbNewLine & replaceBlankTermWithValue("052d2a39-5ce8-4f6c-b494-41d079aa731a", "Additional Variable Information:") & vbNewLine
                ' Numbering starts at 1, so i < Length is false only for the last item. This keeps
                ' a trailing newline off the end.
                i = 1
                For Each variable As Object In additionalVariables
                    If variable IsNot Nothing Then
                        Try
                            errorText &= replaceBlankTermWithValue("6a6a575b-fa88-4190-adf8-173355935723", "Value") & " " & i & ": " & variable.ToString
                        Catch e As Exception
                            errorText &= replaceBlankTermWithValue("6a6a575b-fa88-4190-adf8-173355935723", "Value") & " " & i & ": " & replaceBlankTermWithValue("db35b4fc-ac67-4c14-a482-a6ed30bc3c81", "Unknown")
                        End Try
                    Else
                        errorText &= replaceBlankTermWithValue("6a6a575b-fa88-4190-adf8-173355935723", "Value") & " " & i & ": " & replaceBlankTermWithValue("5932036a-8400-4395-84b7-2ffc081ab145", "Nothing")
                    End If
                    If i < additionalVariables.Length Then errorText &= vbNewLine
                    i += 1
                Next
            End If

            errorMessage = New frmError(errorText, iconID)
            errorMessage.ShowDialog()
            errorMessage.Dispose()

        Catch ex2 As Exception
            Try
                ' Mid also takes an exception that was never thrown and has no trace. If this
                ' fails too, the inner fallback reports ex2 instead of ex.
                showMessage(replaceBlankTermWithValue("2647181a-a63d-4725-bb2e-3b8a5ad4c751", "An error has occurred") & vbNewLine & replaceBlankTermWithValue("2c243158-d5ef-431d-8148-66cde74273c9", "Error Located") & Mid(ex.StackTrace, 3) & vbNewLine & replaceBlankTermWithValue("dbbb4a99-2bd7-4096-bf6d-a79921a4231f", "Error Message:") & " " & ex.Message)
            Catch ex3 As Exception
                ' This uses literal English text and only ex2's details, so it does not repeat the
                ' lookup or the values that just failed.
                showMessage("An error has occurred" & vbNewLine & "Error Located" & ex2.StackTrace.Substring(2) & vbNewLine & "Error Message: " & ex2.Message)
            End Try
        End Try
    End Sub

    Public Shared Function createParameterObjectArray(ByVal ParamArray objArray As Object()) As Object()

        Return objArray

    End Function

    ''' <summary>
    ''' Standard function for showing generic message boxes...
    ''' </summary>
    ''' <param name="message">The message to display</param>
    ''' <returns>Nothing</returns>
    ''' <remarks></remarks>
    Public Shared Function showMessage(ByRef message As String, Optional ByVal title As String = "")

        ' A blank or Nothing title falls back to the updater's name.
        If title = "" Then title = "Minedex Software Updater"
        MsgBox(message, , title)

    End Function

    ''' <summary>
    ''' Takes a string term and replaces it with a term from the loaded language file (if possible).
    ''' </summary>
    ''' <param name="termID">The ID of the term to replace (or null).</param>
    ''' <param name="defaultString">The English default term.</param>
    ''' <returns>A string.</returns>
    ''' <remarks></remarks>
    Public Shared Function replaceBlankTermWithValue(ByRef termID As String, ByVal defaultString As String) As String

        'Try to load in a list item...
        Try
            Dim strListItem As String = clsLanguageInterface.GetListItem(termID)
            ' An empty result, Nothing or a failed lookup all return the English default.
            If strListItem = "" Then
                Return defaultString
            Else
                Return strListItem
            End If
        Catch ex As Exception
            Return defaultString
        End Try

    End Function

End Class
