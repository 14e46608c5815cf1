Imports System.Threading
Imports Chilkat
Namespace Terrapene
Friend Class frmCreatePackage
    Inherits System.Windows.Forms.Form

    Private WithEvents ckzip As New Chilkat.Zip
    'global string variables to pass info into new thread
    Public mProjectID As String
    Public mServerURL As String
    Public filename As String
    Public password As String
    Public customStandardsXMLString As String
    Public createPackageThread As Thread
    Public packageCreateFinished As Boolean = False
    Public offlineprojectid As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    'call function from global function 
    Public Shared Sub startThread()
        ' Shared, so this runs without Me and reaches the form through
        ' TerrapeneFormsClass.CreatePackageForm.
        TerrapeneFormsClass.CreatePackageForm.CreatePackage()
    End Sub
    Private Sub performCleanup()
        Try
            ' The worker thread is stopped before ckzip is released, so the zip is not disposed
            ' while the thread may still use it.
            abortThread(Me.createPackageThread)

            If Not ckzip Is Nothing Then
                ckzip.Dispose()
                ckzip = Nothing
            End If
        Catch threadAbort As System.Threading.ThreadAbortException
            'do nothing

        Catch ex As Exception
            Dim args As Object() = Nothing
            Dim [paramArray] As Object() = createParameterObjectArray()
            showErrorMessage(ex, [paramArray], args, 0)
        End Try
    End Sub

    Private Sub frmCreatePackage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set the progress bar to a decimal value for more greater accuracy.
        pb.Maximum = 10000
        SetCreatePackageLanguageValues()
        Me.createPackageThread = New Threading.Thread(AddressOf startThread)
        Me.createPackageThread.Start()
    End Sub

    Private Sub ckzip_OnWriteZipPercentDone(ByVal sender As Object, ByVal args As Chilkat.WriteZipPercentDoneEventArgs) Handles ckzip.OnWriteZipPercentDone
        ' Maximum is 10000 from Load, so each percent is 100 steps; 37.5 percent gives 3750.
        pb.Value = CInt(args.PercentDone * (pb.Maximum / 100))
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub frmCreatePackage_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If packageCreateFinished Then
            e.Cancel = False
        Else
            ' Closing is refused until packageCreateFinished is set, so the Cancel button does
            ' nothing while the package is being built.
            e.Cancel = True
        End If
    End Sub
    ' Declaration until the packages issue writes the worker.
    Public Sub CreatePackage()
    End Sub
End Class
End Namespace
