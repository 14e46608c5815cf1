Imports System.Threading

''' <summary>
''' Starts Terrapene once per test run the way General.Main does (its parts after the FPU call and
''' the single-instance check) on a UI thread of its own, and waits until the splash has closed
''' and the main window is shown. Then tests send the movie's commands through the stand-in.
''' </summary>
Module TerrapeneHost
    Private mainWindow As frmMain

    Function Start() As frmMain
        If mainWindow IsNot Nothing AndAlso Not mainWindow.IsDisposed Then Return mainWindow
        Dim failure As Exception = Nothing
        Dim ui As New Thread(Sub()
                                 Try
                                     ConfigData = CreateObject("Scripting.Dictionary")
                                     globalIsSimulation = False
                                     initClientGlobals()
                                     SetConfigurationData()
                                     liLanguageEngine = New clsLanguageClient(True)
                                     TerrapeneForms = New TerrapeneFormsClass
                                     If liLanguageEngine.SetUpEngineInterface(AppDomain.CurrentDomain.BaseDirectory & "\System\LanguagePacks\") <= 0 Then Throw New Exception("language engine")
                                     setAllLanuageValues()
                                     terrapeneTitle = liLanguageEngine.GetListItem(clsLanguageClient.Terrapene_Title)
                                     If setupOfflineSettings() = 0 Then Throw New Exception("setupOfflineSettings")
                                     mainWindow = New frmMain
                                     gTerrapeneSupport = New nsTerrapeneSupport.clsTerrapeneSupport
                                     Application.AddMessageFilter(New MessageFilter)
                                     Application.Run(mainWindow)
                                 Catch ex As Exception
                                     failure = ex
                                 End Try
                             End Sub)
        ui.IsBackground = True
        ui.SetApartmentState(ApartmentState.STA)
        ui.Start()
        Dim waited As Integer = 0
        Do Until failure IsNot Nothing OrElse (mainWindow IsNot Nothing AndAlso fSplash Is Nothing AndAlso mainWindow.Visible) OrElse waited > 90000
            Thread.Sleep(50)
            waited += 50
        Loop
        If failure IsNot Nothing Then Throw New Exception("Terrapene did not start", failure)
        Assert.True(mainWindow IsNot Nothing AndAlso mainWindow.Visible, "main window not shown within 90 s")
        Return mainWindow
    End Function

    ''' <summary>Runs the action on the main window's UI thread.</summary>
    Sub OnUI(ByVal action As Action)
        Start().Invoke(action)
    End Sub

    ''' <summary>
    ''' Raises FSCommand on the movie stand-in as the movie does and returns what the command left
    ''' in FSReturnValue ("" when it set none: the variable is emptied first).
    ''' </summary>
    Function Command(ByVal name As String, Optional ByVal args As String = "") As String
        Dim sf As AxShockwaveFlashObjects.AxShockwaveFlash = Start().sf
        OnUI(Sub()
                 sf.SetVariable("FSReturnValue", Nothing)
                 sf.SendCommand(name, args)
             End Sub)
        Return sf.GetVariable("FSReturnValue")
    End Function
End Module
