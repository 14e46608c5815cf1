''' <summary>
''' Dialog that displays an error text beside a chosen system icon, and lets the user copy that text
''' to the clipboard or enlarge the window. A caller constructs it with the text and an icon number.
''' The Load handler then sets each caption through ErrorHandlers.replaceBlankTermWithValue with a
''' default, puts the stored text into txtError and picks the icon. The details button toggles
''' showDetails and switches between two fixed window heights, which keeps the flag and the size in
''' step.
''' </summary>
Public Class frmError
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Copied into txtError only during Load, so changing it after the form has loaded does not
    ''' change the displayed text.
    ''' </summary>
    Public errorText As String = ""
    ''' <summary>
    ''' Load maps 0 to 7 to fixed system icons, and any other value falls back to the Error icon, so
    ''' 9 shows the same image as 0.
    ''' </summary>
    Public iconID As Integer = 0
    ''' <summary>
    ''' False pairs with the 144-pixel height and the "Show Details" caption, and True pairs with
    ''' 248 pixels and "Hide Details".
    ''' </summary>
    Public showDetails As Boolean = False

    Public Sub New(ByVal myErrorText As String, ByVal myIconID As Integer) 'Constructor used when calling this form
        MyBase.New()
        'InitializeComponent must be called when working with the Designer
        InitializeComponent()
        errorText = myErrorText
        iconID = myIconID
    End Sub

    Private Sub frmError_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Used to replace strings with common values
        Try
            Me.Text = ErrorHandlers.replaceBlankTermWithValue("451a534d-02cf-4084-aa5d-3068b3ae33ae", "Unexpected Error")
            lblError.Text = ErrorHandlers.replaceBlankTermWithValue("0d114fd0-fbef-4457-8fef-4193c1c99600", "An unexpected error has occurred.  Please contact Obvarix technical support")
            btnCopy.Text = ErrorHandlers.replaceBlankTermWithValue("597226e2-7a7a-46f3-8975-d5b597c22c30", "Copy Error Information to Clipboard")
            btnClose.Text = ErrorHandlers.replaceBlankTermWithValue("25865e1f-81c9-4eb1-8c44-dd56424ab853", "Close")
            btnDetails.Text = ErrorHandlers.replaceBlankTermWithValue("f835b97e-f271-47f8-8380-39cb7913f20e", "Show Details")
        Catch ex As Exception
            Me.Text = "Unexpected Error"
            lblError.Text = "An unexpected error has occurred.  Please contact Obvarix technical support."
            btnCopy.Text = "Copy Error Information to Clipboard"
            btnClose.Text = "Close"
            btnDetails.Text = "Show Details"
        End Try
        txtError.Text = errorText

        Select Case iconID
            Case 0
                pbIcon.Image = System.Drawing.SystemIcons.Error.ToBitmap
            Case 1
                pbIcon.Image = System.Drawing.SystemIcons.Asterisk.ToBitmap
            Case 2
                pbIcon.Image = System.Drawing.SystemIcons.Exclamation.ToBitmap
            Case 3
                pbIcon.Image = System.Drawing.SystemIcons.Hand.ToBitmap
            Case 4
                pbIcon.Image = System.Drawing.SystemIcons.Information.ToBitmap
            Case 5
                pbIcon.Image = System.Drawing.SystemIcons.Question.ToBitmap
            Case 6
                pbIcon.Image = System.Drawing.SystemIcons.Warning.ToBitmap
            Case 7
                pbIcon.Image = System.Drawing.SystemIcons.WinLogo.ToBitmap
            Case Else

                pbIcon.Image = System.Drawing.SystemIcons.Error.ToBitmap
        End Select
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Passing True asks the clipboard to keep the text after the application exits.
            Clipboard.SetDataObject(txtError.Text, True)
            Cursor.Current = Cursors.Default
        Catch ex As Exception
            ' The default cursor is restored on failure too, so a failed copy does not leave the
            ' wait cursor showing.
            Cursor.Current = Cursors.Default
            ErrorHandlers.showMessage(ex.Message)
        End Try

    End Sub

    Private Sub btnDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetails.Click
        ' The flag is flipped before the test, so the first click makes it True, sets the "Hide
        ' Details" caption and grows the window to 248.
        showDetails = Not showDetails

        If showDetails = True Then
            btnDetails.Text = ErrorHandlers.replaceBlankTermWithValue("62070ad0-a5c1-4f92-a303-0dd0f925d22c", "Hide Details")
            Me.Height = 248
        Else
            btnDetails.Text = ErrorHandlers.replaceBlankTermWithValue("c227cac7-28f2-455c-84fc-748added7474", "Show Details")
            Me.Height = 144
        End If
    End Sub
End Class
