' Starts the manual payroll encumbering client and holds the state it shares as Friend fields.
' main installs exception handlers, turns command-line arguments into key pairs, registers the
' main form and callback objects, and connects to the server. It then pumps messages with DoEvents
' until the settings callback sets _SettingsReceived, requests user security and fiscal-year data,
' and waits again until the master-file callback sets _MasterfilesReceived. The callbacks fill the
' Settings* values, the district and field-master dictionaries, _dtM_Field_Master and the three
' mnemonic-keyed dictionaries before image lists are loaded and frmMain runs. Each step uses data
' the earlier steps produced, so main keeps this order.
Option Explicit On
Option Strict On

Imports System.Text
Imports TELTANORSystem.GUI.GlobalDialogs
Imports TELTANORSystem.DataMovement
Imports TELTANORSystem.Databases
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Everything here is module-level, so the fields below are shared by the whole program, are filled
''' once during startup or by the callbacks, and stay alive for the life of the process.
''' </summary>
Module EntryPoint
    ''' <summary>
    ''' Process exit codes; both exception handlers pass EXIT_ABNORMAL (-2) to Environment.Exit.
    ''' </summary>
    Public Const EXIT_NORMAL As Integer = 0
    Public Const EXIT_ABORTIVE As Integer = -1
    Public Const EXIT_ABNORMAL As Integer = -2

#Region "Constants"
    Friend Const EMP_EXT_REF_LEN As Integer = 6

    ''' <summary>
    ''' Image keys for the main form's tree: SetupImageLists turns each value into a string key, so
    ''' TREE_SUBMENU becomes key "0" and TREE_MACRONODE key "14". Each _D member is paired with the
    ''' icon whose resource name ends in _D. The values must stay distinct because they are looked
    ''' up as keys.
    ''' </summary>
    Friend Const TREE_SUBMENU As Integer = 0
    Friend Const TREE_SUBMENU_D As Integer = 1
    Friend Const TREE_LOCKED As Integer = 2
    Friend Const TREE_LOCKED_D As Integer = 3
    Friend Const TREE_NOACCESS As Integer = 4
    Friend Const TREE_NOACCESS_D As Integer = 5
    Friend Const TREE_REGULAR As Integer = 6
    Friend Const TREE_REGULAR_D As Integer = 7
    Friend Const TREE_SELECTED As Integer = 8
    Friend Const TREE_SELECTED_D As Integer = 9
    Friend Const TREE_EXPAND As Integer = 10
    Friend Const TREE_EXPAND_D As Integer = 11
    Friend Const TREE_COLLAPSE As Integer = 12
    Friend Const TREE_COLLAPSE_D As Integer = 13
    Friend Const TREE_MACRONODE As Integer = 14

    ''' <summary>
    ''' CHGDIS0 and CHGDIS1 are the two request codes that GetUserSecurity sends to
    ''' ProcessRequestForUSERSEC; CHGDIS is the key under which their combined result is stored in
    ''' _SecuritySettings.
    ''' </summary>
    Friend Const CHGDIS0 As String = "CHGDIS0"
    Friend Const CHGDIS1 As String = "CHGDIS1"
    Friend Const CHGDIS As String = "CHGDIS"
#End Region

#Region "Variables"
    ''' <summary>
    ''' Starts as an empty DISTRICT, so it holds an object from module initialization onward. main
    ''' later overwrites it with the district matching the user's padded district and year, or with
    ''' Nothing when no record matches.
    ''' </summary>
    Friend _AcctDist As GLDSYS.DISTRICT = New GLDSYS.DISTRICT(Nothing)
    ''' <summary>
    ''' Filled in _XDSCB_DoneGettingMF with every district record in the master-file reply. It is
    ''' the source from which objDistrict is picked.
    ''' </summary>
    Friend dctDistrict As New Dictionary(Of String, IMasterfileRetriever)
    ''' <summary>
    ''' _SortDictionary, _FieldPositions and _FieldSizes all use the same field-mnemonic keys and
    ''' are filled together in _XDSCB_DoneGettingMF. Because they are filled with Add, a mnemonic
    ''' that appears twice throws instead of overwriting the earlier entry.
    ''' </summary>
    Friend _SortDictionary As New Dictionary(Of String, IMasterfileRetriever)
    ''' <summary>
    ''' Starts as an empty dictionary. If loading the field masters throws in _XDSCB_DoneGettingMF,
    ''' it keeps that empty value instead of becoming Nothing.
    ''' </summary>
    Friend dctMFieldMaster As New Dictionary(Of String, IMasterfileRetriever)
    ''' <summary>
    ''' Holds the 1-based account-field slot for each mnemonic; slot index 0 is stored as 1.
    ''' </summary>
    Friend _FieldPositions As New Dictionary(Of String, Integer)
    Friend _FieldSizes As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' Set only by _XDSCB_DoneGettingSettings; main loops on DoEvents until it becomes True.
    ''' </summary>
    Private _SettingsReceived As Boolean = False
    Private _ReadyToShowForm As Boolean = False
    ''' <summary>
    ''' Set as the last step of _XDSCB_DoneGettingMF; main's second wait loop ends when it becomes
    ''' True.
    ''' </summary>
    Private _MasterfilesReceived As Boolean = False

    Private _theQuikPeekDicString As String = Nothing
    ''' <summary>
    ''' _PayrollEnc and _ProcessPE0010 are two separate ProcessPE0010 instances. Each is declared
    ''' WithEvents so handlers can attach to it with Handles clauses.
    ''' </summary>
    Friend WithEvents _PayrollEnc As New ProcessPE0010
    Friend _TELTANORStartup As New TELTANORStartup
    ''' <summary>
    ''' Created when the module initializes. The same instance is registered as main form and
    ''' terminator, receives the image lists, and is passed to Application.Run.
    ''' </summary>
    Friend _mainForm As New frmMain
    ''' <summary>
    ''' main fills App, Module and Task before SetupComms, then copies the value into the socket
    ''' proxy's TaskInfo.
    ''' </summary>
    Friend _TaskInformation As TELTANORDataStructures.ServerTaskInfo
    ''' <summary>
    ''' Taken from TELTANORStartup.ClientSocket after SetupComms. Its ServerDataType is read by the
    ''' master-file code, so that code can run only after main assigns this field.
    ''' </summary>
    Friend _MySocketProxy As TELTANORSocketProxy
    ''' <summary>
    ''' GetUserSecurity adds one entry here under the CHGDIS key.
    ''' </summary>
    Friend _SecuritySettings As New Dictionary(Of String, String)
    Friend _MyLargeStringSaver As LargeStringSaver

#Region "Callback"
    ''' <summary>
    ''' These callback objects are registered with TELTANORGlobal in main. WithEvents lets the
    ''' Handles clauses at the end of this module receive _XDSCB's DoneGettingMF and
    ''' DoneGettingSettings events and _SCB's notifications.
    ''' </summary>
    Friend WithEvents _SCB As New MySocketCallBack
    Friend WithEvents _XDSCB As New MyXDSCallBack
    Friend WithEvents _STCB As New MyServerTimerCallBack
    Friend WithEvents _SSCB As New MyServerStatusCallBack
#End Region

#Region "Child forms of main form"
    ''' <summary>
    ''' Reach it through the JobScriptForm property, which replaces it once it has been disposed.
    ''' </summary>
    Private _JobScriptForm As New frmJobScript
    Friend _ReportForm As New frmReport
    Friend WithEvents _ProcessPE0010 As New ProcessPE0010
#End Region

    ''' <summary>
    ''' Set in _XDSCB_DoneGettingMF by GetDistrict. Its AcFieldId slots, ObjectLoc and SubobjectLoc
    ''' decide which field masters reach _dtM_Field_Master and the mnemonic dictionaries.
    ''' </summary>
    Friend objDistrict As GLDSYS.DISTRICT

#End Region

#Region "Exception Handlers"
    ''' <summary>
    ''' Receives exceptions that no code caught on any thread. It logs first, so a record exists
    ''' whatever the user answers. A Yes to the first prompt emails the exception and offers to show
    ''' the text from GetExceptionDetail. A final prompt offers to exit with EXIT_ABNORMAL. The
    ''' outer Catch makes a failure while logging, emailing or showing dialogs end the process with
    ''' -2 instead of throwing inside the handler.
    ''' </summary>
    Private Sub TELTANORUnhandledExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        Try
            ' ExceptionObject is typed Object. If a non-Exception object was thrown, this CType
            ' throws, and the Catch below exits the process.
            Dim exc As Exception = CType(e.ExceptionObject, Exception)
            Dim strDetail As String = TELTANORExceptionManager.GetExceptionDetail(exc)
            Dim strMessage As String = "An exception has occurred in the program. " & vbCrLf & vbCrLf & "Would you like to let TELTANOR know about this?" & vbCrLf & vbCrLf

            TELTANORExceptionManager.LogException(exc, False)

            If MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                TELTANORExceptionManager.EmailException(exc)
                If MsgBox("Would you like to see the exception information?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                    MsgBox("Exception Information:" & vbCrLf & vbCrLf & strDetail & vbCrLf, MsgBoxStyle.Information)
                End If
            End If

            If MsgBox("Would you like to close the program? (Recommended)", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                Environment.Exit(EXIT_ABNORMAL)
            End If
        Catch ex As Exception
            Environment.Exit(EXIT_ABNORMAL)
        End Try
    End Sub

    ''' <summary>
    ''' Handles exceptions raised on the Windows Forms UI thread through
    ''' Application.ThreadException, using the same log, report, detail and close prompts as the
    ''' handler above. Answering No to closing returns to the message loop, because handling this
    ''' event counts as handling the exception.
    ''' </summary>
    Private Sub TELTANORThreadExceptionHandler(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        Try
            Dim exc As Exception = e.Exception
            Dim strDetail As String = TELTANORExceptionManager.GetExceptionDetail(exc)
            Dim strMessage As String = "An exception has occurred in the program. " & vbCrLf & vbCrLf & "Would you like to let TELTANOR know about this?" & vbCrLf & vbCrLf

            TELTANORExceptionManager.LogException(exc, False)

            If MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                TELTANORExceptionManager.EmailException(exc)
                If MsgBox("Would you like to see the exception information?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                    MsgBox("Exception Information:" & vbCrLf & vbCrLf & strDetail & vbCrLf, MsgBoxStyle.Information)
                End If
            End If

            If MsgBox("Would you like to close the program? (Recommended)", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = MsgBoxResult.Yes Then
                Environment.Exit(EXIT_ABNORMAL)
            End If
        Catch ex As Exception
            Environment.Exit(EXIT_ABNORMAL)
        End Try
    End Sub
#End Region

#Region "Main"
    ''' <summary>
    ''' Runs the whole startup in sequence on the UI thread and then blocks in Application.Run until
    ''' the main form closes. Each phase uses data produced by the one before it: the socket proxy
    ''' comes before task info, settings before user security, and master files before image lists
    ''' and the district lookup.
    ''' </summary>
    Sub main(ByVal cmdArgs As String())
        'multi-threaded exception handlers
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf TELTANORUnhandledExceptionHandler
        AddHandler Application.ThreadException, AddressOf TELTANORThreadExceptionHandler

        'Parse any passed command-line args by converting them into key pairs.
        'The program doesn't use the args, but TELTANORStartUp can.
        If cmdArgs.Length > 0 Then
            ' The arguments are rejoined with single spaces before parsing, so two arguments
            ' become one space-separated string. If ParseCmdLineString returns False,
            ' CmdLineDictionary keeps whatever it already held.
            If TELTANORCommandLineParser.ParseCmdLineString(Join(cmdArgs, " ")) Then TELTANORGlobal.CmdLineDictionary = TELTANORCommandLineParser.GetCmdLineKeyPairs
        Else
            ' With no arguments, PORT and SID come from string resources. Add throws if either key
            ' is already in CmdLineDictionary.
            TELTANORGlobal.CmdLineDictionary.Add("PORT", TELTANORGlobal.GetTELTANORStringRes("PORT"))
            TELTANORGlobal.CmdLineDictionary.Add("SID", TELTANORGlobal.GetTELTANORStringRes("SID"))
        End If

        'registers the program's main form and other callbacks with the TELTANOR System
        TELTANORClass.RegisterMainForm(CType(_mainForm, Form))
        ' The form registered here is the same object later passed to Application.Run, so the
        ' terminator and the running form are one instance.
        TELTANORGlobal.RegisterTerminator(_mainForm)
        TELTANORGlobal.RegisterSocketCallBack(_SCB)
        TELTANORGlobal.RegisterXDSCallBack(_XDSCB)
        TELTANORGlobal.RegisterServerTimerCallBack(_STCB)
        TELTANORGlobal.RegisterClientServerStatusCallBack(_SSCB)

        ' The trailing space is part of the name and appears in every ShowProgress title that uses
        ' it.
        TELTANORGlobal.ApplicationFriendlyName = "GL Manual Payroll Encumbering "

        'This StartUp call launches the status forms, but does not do any communication.
        'Parameters are 1) whether pProgram is currently running in verbose save mode; 2) product being used; 3) whether DevMode is on.
        TELTANORStartup.TELTANORStartUp(False, GlobalEnums.TELTANORProducts.GL, -1)

        'Connects to TELTANORControlCenter if it exists
        TELTANORStartup.SetupQCC()

        'Updates the startup form to indicate that TELTANORControlCenter has been contacted.
        'The startup screen is launched as part of the call to TELTANORStartup.TELTANORStartup.  This call
        'can be used in any program in the System.
        If Application.OpenForms.Count > 0 Then TELTANORGlobal.AddStatus(1, "Setup communication to TELTANORControlCenter")

        'Indicates to TELTANORNetServer what program and task are being run.  A pointer to
        'this variable will be passed to the QSSXDSProxy class to let that Class know
        'what program and task are being run.  
        _TaskInformation.Task_App = "GLD"  'The program or app being run (e.g. GL)
        _TaskInformation.Task_Module = "MPE" 'The module being run (all programs run under GL)
        _TaskInformation.Task_Task = "GENERAL" 'The task being run (e.g. BGT) (None = Default module under GL)

        'Actually connects to the server.  Note that the "App" and "Module"
        'used to connect are not necessarily the same as in Task_App and Task_Module.
        '  App = the project that will be started (e.g QFINANCE)
        '  Module = the exe to be used 
        _TELTANORStartup.SetupComms(_TaskInformation, "QFINANCE", "MPE")

        'Get the MySocketProxy object created in the SetupComms call.  This object
        'allows the program to communicate with TELTANORNetServer.
        _MySocketProxy = TELTANORStartup.ClientSocket

        'Put the Task info in the socket.  This is only needed when the program
        'is using masterfiles.  This call tells the server-side QSSXDSDataServer
        'which masterfile will be used based on which program/task is being run (MyServerTaskInfo)
        _MySocketProxy.TaskInfo = _TaskInformation

        'We're setup and communicating; get some settings (settings sent back to _XDSCB_DoneGettingSettings cb).
        Application.DoEvents()
        ' The reply is delivered to _XDSCB_DoneGettingSettings, which sets _SettingsReceived as
        ' its last step.
        TELTANORStartup.GetSettings(TELTANORClass.UserName, "GLD", "MPE", "GENERAL", Nothing, False, False)
        Application.DoEvents()
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Requested XDS for Settings. Waiting for reply...", 84, True, False, 0)
        'Wait until the settings have arrived.
        Do While _SettingsReceived = False
            ' DoEvents keeps Windows messages flowing while main waits, so the form repaints and
            ' callbacks dispatched through the message queue can run. The loop has no timeout, so
            ' if the flag is never set, main stays here.
            Application.DoEvents()
        Loop
        Application.DoEvents()
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Settings received. Requesting UserSec from XDS..", 90, True, False, 0)
        ' User security is requested only after every setting has arrived. See GetUserSecurity for
        ' the layout of the CHGDIS string it stores.
        Call GetUserSecurity()
        Application.DoEvents()
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received User Security...", 93, True, False, 0)
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Requesting Fiscal Year Info..", 72, True, False, 0)
        GetAppDates()
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received Fiscal Year Info..", 78, True, False, 0)
        ' LoadMasterFiles only queues and sends the request; the data is handled later in
        ' _XDSCB_DoneGettingMF.
        Call LoadMasterFiles()  'we have user security; get masterfiles (MF cb returns to _XDSCB)
        Application.DoEvents()
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Requested XDS for master files. Waiting for reply...", 96, True, False, 0)

        'wait till master files arrive to Show Main form
        Do While _MasterfilesReceived = False
            ' When this loop ends, dctDistrict, objDistrict, dctMFieldMaster and the mnemonic
            ' dictionaries have been filled, because the flag is set as the handler's final step.
            Application.DoEvents()
        Loop
        ' Runs after the master files and before Application.Run, so the tree and other image
        ' lists are populated before the form is shown.
        SetupImageLists()

        'We have masterfiles, start the app 

        Try
            ' Prefixing "00" and taking the last two characters always yields two characters. For
            ' example, "07" stays "07", "7" becomes "07", and an empty value becomes "00". If no
            ' district matches, _AcctDist becomes Nothing. If the call throws, _AcctDist keeps the
            ' empty DISTRICT it started with.
            _AcctDist = ReturnGLDSYSDistrictMF(Right("00" & TELTANORClass.UserDiNo, 2), Right("00" & TELTANORClass.UserYear, 2))
        Catch ex As Exception

        End Try

        ' Blocks until _mainForm closes; main returns afterwards.
        Application.Run(_mainForm)
    End Sub
#End Region

#Region "Methods"
    Friend Sub ShowAbout()
        TELTANORAbout.LaunchAbout()
    End Sub

    ''' <summary>
    ''' Builds one CHGDIS flag string from two server replies: the trimmed CHGDIS0 reply comes first
    ''' and the trimmed CHGDIS1 reply follows. Each reply passes through GetFixedLengthString with a
    ''' length of 50 and a space fill. The user's own district position is then forced to "Y". The
    ''' arguments 1 and 70 are passed to ProcessRequestForUSERSEC unchanged.
    ''' </summary>
    Friend Sub GetUserSecurity()
        Dim str As String = Nothing

        str = TELTANORClass.ProcessRequestForUSERSEC(EntryPoint.CHGDIS0, 1, 70)
        str = Trim(str)
        str = CoreRoutines.GetFixedLengthString(str, 50, " "c, True)
        Dim d As StringBuilder = New StringBuilder(str)

        str = TELTANORClass.ProcessRequestForUSERSEC(EntryPoint.CHGDIS1, 1, 70)
        str = Trim(str)
        str = CoreRoutines.GetFixedLengthString(str, 50, " "c, True)
        d = d.Append(str)

        Try
            ' The user's district number is used as a 1-based position; for example, district 7
            ' sets index 6, the seventh character, to "Y". A non-numeric district, or a number
            ' outside the builder's length, throws here and is swallowed, leaving the string
            ' unmarked.
            d(CInt(TELTANORClass.UserDiNo) - 1) = "Y"c
        Catch ex As Exception

        End Try

        ' Dictionary.Add throws if CHGDIS is already present, so this method can run only once per
        ' process.
        _SecuritySettings.Add(EntryPoint.CHGDIS, d.ToString())
    End Sub

    ''' <summary>
    ''' Returns the cached job script form and builds a new one when the field is Nothing or the
    ''' form has been disposed, for example after a modeless form was closed. Callers therefore get
    ''' a usable instance.
    ''' </summary>
    Friend ReadOnly Property JobScriptForm As frmJobScript
        Get
            If (_JobScriptForm Is Nothing OrElse _JobScriptForm.IsDisposed = True) Then
                _JobScriptForm = New frmJobScript
            End If

            Return _JobScriptForm
        End Get

    End Property

    ''' <summary>
    ''' Fills _mainForm.imgTree with the TREE_* images under their numeric string keys and imgOther
    ''' with named images. The icons are looked up by resource name through GetTELTANORIcon. A
    ''' second call would add every image again under the same keys.
    ''' </summary>
    Private Sub SetupImageLists()

        With _mainForm
            Dim TreeImages As ImageList = .imgTree

            TreeImages.Images.Add(EntryPoint.TREE_SUBMENU.ToString(), TELTANORGlobal.GetTELTANORIcon("icoCHILDMENU24"))
            TreeImages.Images.Add(EntryPoint.TREE_SUBMENU_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoCHILDMENU16_D"))

            TreeImages.Images.Add(EntryPoint.TREE_LOCKED.ToString(), TELTANORGlobal.GetTELTANORIcon("icoDOCLOCKED24"))
            TreeImages.Images.Add(EntryPoint.TREE_LOCKED_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoDOCLOCKED16_D"))

            TreeImages.Images.Add(EntryPoint.TREE_NOACCESS.ToString(), TELTANORGlobal.GetTELTANORIcon("icoDOCNOACCESS24"))
            TreeImages.Images.Add(EntryPoint.TREE_NOACCESS_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoDOCNOACCESS16_D"))

            TreeImages.Images.Add(EntryPoint.TREE_REGULAR.ToString(), TELTANORGlobal.GetTELTANORIcon("icoQSSJOBMENU24"))
            TreeImages.Images.Add(EntryPoint.TREE_REGULAR_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoQSSJOBMENU16_D"))

            TreeImages.Images.Add(EntryPoint.TREE_SELECTED.ToString(), TELTANORGlobal.GetTELTANORIcon("icoDOCRIGHTGREEN24"))
            TreeImages.Images.Add(EntryPoint.TREE_SELECTED_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoDOCRIGHTGREEN16_D"))

            TreeImages.Images.Add(EntryPoint.TREE_EXPAND.ToString(), TELTANORGlobal.GetTELTANORIcon("icoEXPANDBRANCHES24"))
            TreeImages.Images.Add(EntryPoint.TREE_EXPAND_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoEXPANDBRANCHES16_D"))

            TreeImages.Images.Add(EntryPoint.TREE_COLLAPSE.ToString(), TELTANORGlobal.GetTELTANORIcon("icoCOLLAPSEBRANCHES24"))
            TreeImages.Images.Add(EntryPoint.TREE_COLLAPSE_D.ToString(), TELTANORGlobal.GetTELTANORIcon("icoCOLLAPSEBRANCHES16_D"))

            TreeImages.Images.Add(EntryPoint.TREE_MACRONODE.ToString(), TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24"))

            Dim OtherImages As ImageList = .imgOther

            OtherImages.Images.Add("SEARCH4PEOPLE", TELTANORGlobal.GetTELTANORIcon("search"))
            OtherImages.Images.Add("BYEXTREF", TELTANORGlobal.GetTELTANORIcon("icoPASTE24"))
            OtherImages.Images.Add("BYSSN", TELTANORGlobal.GetTELTANORIcon("icoCREATERAWNOGROUP24"))
            OtherImages.Images.Add("BYEXTREF", TELTANORGlobal.GetTELTANORIcon("icoFONT24"))

        End With

    End Sub

    ''' <summary>
    ''' Queues the two master files by name and sends the request. GetRequestedMF passes True.
    ''' _XDSCB_DoneGettingMF reports progress against a total of two, so adding a master file here
    ''' also means changing that total and handling the new file there.
    ''' </summary>
    Private Sub LoadMasterFiles()

        'Request the masterfiles; they are returned to the _XDSCB callback.
        QSSXDSProxy.ADDMF("GLDSYS.DISTRICT", " ")
        QSSXDSProxy.ADDMF("GLDSYS.M_FIELD_MASTER", " ")

        QSSXDSProxy.GetRequestedMF(True)

    End Sub

    ''' <summary>
    ''' Builds its own "DISTRICTG" dictionary from the district master file, apart from DISTRICT1 in
    ''' the callback. It registers the dictionary with AddToMasterFileDictionary, reads it back with
    ''' GetMasterfileObjectsDictionary, and scans it. It returns the first record whose No and YrNo
    ''' equal the arguments exactly, so main pads both to two characters first. It returns Nothing
    ''' when no record qualifies.
    ''' </summary>
    Friend Function ReturnGLDSYSDistrictMF(district As String, year As String) As GLDSYS.DISTRICT

        Dim myDistrictDicSole As New Dictionary(Of String, IMasterfileRetriever)
        Dim MyDistrict As New GLDSYS.DISTRICT(Nothing)
        Dim MyMasterFileDictionary As New Dictionary(Of String, Object)

        'Clears the MasterFiles dict
        MyMasterFileDictionary.Clear()

        'Sets up the masterfile to be requested
        QSSXDSProxy.SetupMF("GLDSYS.DISTRICT", "DISTRICTG", MyMasterFileDictionary, "No", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")

        'Load the masterfile dictionary
        QSSXDSProxy.AddToMasterFileDictionary("DISTRICTG", QSSXDSProxy.ReturnMFAsObjectDictionary(MyMasterFileDictionary, New GLDSYS.DISTRICT(Nothing), _MySocketProxy.ServerDataType))

        'Get the RequestMF Dictionary for the DISTRICT Master File
        myDistrictDicSole = QSSXDSProxy.GetMasterfileObjectsDictionary("DISTRICTG")

        'Cycle through the districts to find the correct one
        For Each districtEntry As KeyValuePair(Of String, IMasterfileRetriever) In myDistrictDicSole
            ' CType throws if an entry is not a GLDSYS.DISTRICT; main's Try around the call
            ' catches that.
            MyDistrict = CType(districtEntry.Value, GLDSYS.DISTRICT)

            ' A record with the right number and year but AcctclassLen or AcNoFields of 0 is
            ' skipped, and the scan continues. For example, district "07" with AcNoFields 0 is not
            ' returned, but a later "07" record for the same year with positive values is. And
            ' evaluates every comparison without short-circuiting.
            If MyDistrict.No = district And MyDistrict.YrNo = year And MyDistrict.AcctclassLen > 0 And MyDistrict.AcNoFields > 0 Then
                Return MyDistrict
            End If
        Next

        Return Nothing


    End Function

    ''' <summary>
    ''' Returns Nothing for Nothing input; otherwise it splits on "|". For example, "A|B|C" gives
    ''' {"A","B","C"}, and a trailing bar adds a final empty element.
    ''' </summary>
    Private Function GetArrayOfQPColumnDictionaryKeys(ByVal pDicString As String) As String()
        If pDicString Is Nothing Then Return Nothing
        Return Split(pDicString, "|")

    End Function
#End Region

#Region "Callback Methods"

    'Master File Callback
    'You also need a settings call back, but you need to send a command with parameters for settings.
    'You don't necessarily need the settings callback to send complete records back, but the CHGDIS
    'setting and perhaps your own setting will need to be saved as record-specific.
    Private Sub _XDSCB_DoneGettingMF(ByVal sender As Object) Handles _XDSCB.DoneGettingMF


        '1st master file
        Dim intTotalMasterFileCountINITIAL As Integer = 2
        ' Runs when the master files requested by LoadMasterFiles arrive. It converts the district
        ' file into _DistrictsDictionary and dctDistrict and picks objDistrict. It then loads the
        ' field masters, rebuilds _dtM_Field_Master and fills the three mnemonic dictionaries.
        ' Setting _MasterfilesReceived last releases main. Progress counts two files, so it shows
        ' 50 percent and then 100.
        Dim intMasterFileCountSoFar As Integer = 0
        Dim percent As Integer = 0
        Dim MyMasterFileDictionary As New Dictionary(Of String, Object)


        'Clears the MasterFiles dict
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "XDS has responded. Starting to receive master files...", 0, True, False, 0)

        MyMasterFileDictionary.Clear()

        'Sets up the masterfile to be requested
        Dim LoadFieldsVal As Integer = CInt(IIf(Trim(_MySocketProxy.ServerDataType) = "MPE", 2, 3))
        ' LoadFieldsVal is 2 when the trimmed ServerDataType is "MPE" and 3 otherwise. IIf returns
        ' Object, so Option Strict requires the CInt.
        MyMasterFileDictionary.Add("KeyFieldsNET", QSSXDSProxy.SetListDisplay("No", 1, LoadFieldsVal, "", "", "", 0, 0, "", "", "", 0, 0, "", "", "", 0, 0, "", ""))

        QSSXDSProxy.SetupMF("GLDSYS.DISTRICT", "DISTRICT1", MyMasterFileDictionary, "No", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
        ' The same district setup is converted twice, once into _DistrictsDictionary and once
        ' below into dctDistrict.
        _DistrictsDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(MyMasterFileDictionary, New GLDSYS.DISTRICT, _MySocketProxy.ServerDataType)

        intMasterFileCountSoFar += 1
        ' Dividing with / gives a Double: 1/2*100 = 50 after the first file and 2/2*100 = 100
        ' after the second, and CInt turns each into an Integer.
        percent = CInt((intMasterFileCountSoFar / intTotalMasterFileCountINITIAL) * 100)
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
            intMasterFileCountSoFar.ToString() & " of " & intTotalMasterFileCountINITIAL.ToString() &
            " master files..", percent, True, False, 0)

        'Load the masterfile dictionary
        dctDistrict = QSSXDSProxy.ReturnMFAsObjectDictionary(MyMasterFileDictionary, New GLDSYS.DISTRICT(Nothing), _MySocketProxy.ServerDataType)

        ' GetDistrict receives the raw UserDiNo and UserYear, not the two-character padded values
        ' main uses. Both field-master blocks below read objDistrict.
        objDistrict = GetDistrict(TELTANORClass.UserDiNo, TELTANORClass.UserYear)


        Try


            'get m_field_masters
            MyMasterFileDictionary.Clear()
            ' Field masters are keyed by FieldId. If anything in this Try throws, dctMFieldMaster
            ' keeps its earlier value, and progress stays at 1 of 2.
            MyMasterFileDictionary.Add("KeyFieldsNET", QSSXDSProxy.SetListDisplay("FieldId", 1, 4, "", "", "", 0, 0, "", "", "", 0, 0, "", "", "", 0, 0, "", ""))

            QSSXDSProxy.SetupMF("GLDSYS.M_FIELD_MASTER", "M_FIELD_MASTER1", MyMasterFileDictionary, "FieldId", "No", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "Yes", "Yes", "NO VALUE!", "")
            dctMFieldMaster = QSSXDSProxy.ReturnMFAsObjectDictionary(MyMasterFileDictionary, New GLDSYS.M_FIELD_MASTER(Nothing), _MySocketProxy.ServerDataType)

            intMasterFileCountSoFar += 1
            percent = CInt((intMasterFileCountSoFar / intTotalMasterFileCountINITIAL) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intMasterFileCountSoFar.ToString() & " of " & intTotalMasterFileCountINITIAL.ToString() &
                " master files..", percent, True, False, 0)

        Catch ex As Exception

        End Try

        Try

            ' Clear removes rows only, so Columns.Add then runs against any existing columns. On a
            ' table that already has these columns, Add throws a DuplicateNameException, which the
            ' empty Catch swallows. The table is therefore built only on its first pass.
            Dim dtM_Field_Master As DataTable = _dtM_Field_Master
            dtM_Field_Master.Clear()
            dtM_Field_Master.Columns.Add("FieldMnemonic", Type.GetType("System.String"))
            dtM_Field_Master.Columns.Add("FieldName", Type.GetType("System.String"))
            dtM_Field_Master.Columns.Add("Description", Type.GetType("System.String"))

            ' The first row is blank, so row 0 never corresponds to a field.
            Dim drow As DataRow = dtM_Field_Master.NewRow()
            drow("FieldMnemonic") = ""
            drow("FieldName") = ""
            drow("Description") = ""
            dtM_Field_Master.Rows.Add(drow)

            If Not dctMFieldMaster Is Nothing Then
                Dim F As GLDSYS.M_FIELD_MASTER = Nothing

                'loop through ac no desc fields
                Dim i As Integer = 0

                ' Walks the 16 account-field slots, 0 to 15. Each non-blank id is compared,
                ' trimmed, with every field master's FieldId, and every match adds a row;
                ' duplicate FieldIds in the master file give duplicate rows. A mnemonic "FUND"
                ' named "Fund" gets the Description "FUND - Fund".
                For i = 0 To 15
                    ' If objDistrict is Nothing, this first access throws. The Catch below
                    ' swallows it, leaving only the blank row.
                    If Not objDistrict.AcFieldId(i).Trim() = "" Then
                        For Each fieldEntry As KeyValuePair(Of String, IMasterfileRetriever) In dctMFieldMaster
                            F = DirectCast(fieldEntry.Value, GLDSYS.M_FIELD_MASTER)
                            If objDistrict.AcFieldId(i).Trim() = F.FieldId.Trim() Then
                                ' add to row in datatable
                                drow = dtM_Field_Master.NewRow()
                                drow("FieldMnemonic") = F.FieldMnemonic
                                drow("FieldName") = F.FieldName
                                drow("Description") = F.FieldMnemonic & " - " & F.FieldName
                                dtM_Field_Master.Rows.Add(drow)

                            End If
                        Next
                    End If
                Next
            End If

            ' Clears only the local alias; the rows remain in _dtM_Field_Master.
            dtM_Field_Master = Nothing

        Catch ex As Exception

        End Try


        ' This block is outside any Try. A Nothing objDistrict, or a mnemonic matched twice,
        ' throws out of the handler before _MasterfilesReceived is set, and main's wait loop keeps
        ' running.
        If Not dctMFieldMaster Is Nothing Then

            Dim F As GLDSYS.M_FIELD_MASTER = Nothing

            'loop through ac no desc fields
            Dim i As Integer = 0

            For i = 0 To 15
                'skip the object/subobject fields
                If Not i = objDistrict.ObjectLoc - 1 And Not i = objDistrict.SubobjectLoc - 1 Then
                    If Not objDistrict.AcFieldId(i).Trim() = "" Then
                        For Each fieldEntry As KeyValuePair(Of String, IMasterfileRetriever) In dctMFieldMaster
                            F = DirectCast(fieldEntry.Value, GLDSYS.M_FIELD_MASTER)
                            If objDistrict.AcFieldId(i).Trim() = F.FieldId.Trim() Then
                                _SortDictionary.Add(F.FieldMnemonic, F)
                                ' Stores the 1-based slot; a field found at i = 0 is recorded as
                                ' position 1.
                                _FieldPositions.Add(F.FieldMnemonic, i + 1)
                                _FieldSizes.Add(F.FieldMnemonic, F.FieldSize)

                            End If

                        Next

                    End If
                End If
            Next
        End If


        ' Set only after every dictionary and the table are filled, so main resumes with complete
        ' data.
        _MasterfilesReceived = True
        Application.DoEvents()
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Done getting Masterfiles. Launching application..", 99, True, False, 0)

    End Sub

    ''' <summary>
    ''' FirstTime is Static, so it persists across calls: only the first DoneGettingSettings
    ''' notification reads settings, and later notifications do nothing. Each value comes from the
    ''' GENERAL section through SettingValue, and the third argument is the string used when the
    ''' setting is absent. Progress advances by one for every read.
    ''' </summary>
    Private Sub _XDSCB_DoneGettingSettings(sender As Object, settingsEntry() As QSSXDSProxy.SettingsEntryNET) Handles _XDSCB.DoneGettingSettings

        Static FirstTime As Boolean = False

        If FirstTime = False Then
            ' The 29 counts the fixed reads: 15 main-form values, 5 STRS values, 5 PERS values and
            ' the last 4. Column-width reads also advance the counter, so the total matches only
            ' when both column counts are 0. For example, 4 STRS widths bring the final count to
            ' 33 of 29.
            Dim TotalSettings As Integer = 29

            Dim intSettingsCountSoFar As Integer = 0
            Dim percent As Integer = 0
            Dim j As Integer = 0

            SettingsMainFormLocationX = QSSXDSProxy.SettingValue("GENERAL", "MainFormLocationX", "0")
            intSettingsCountSoFar += 1
            ' The first read gives 1/29*100 = 3.45, which CInt makes 3; the 29th read gives 100.
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsMainFormLocationY = QSSXDSProxy.SettingValue("GENERAL", "MainFormLocationY", "0")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsMainFormWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormWidth", "1041")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsMainFormHeight = QSSXDSProxy.SettingValue("GENERAL", "MainFormHeight", "626")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)


            SettingsMainFormTreeWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormTreeWidth", "319")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)


            SettingsMainFormGridColNameWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColNameWidth", "150")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsMainFormGridColIDWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColIDWidth", "85")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsMainFormGridColGWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColGWidth", "30")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsMainFormGridColTYWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColTYWidth", "35")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsMainFormGridColSiteWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColSiteWidth", "50")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsMainFormGridColBUWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColBUWidth", "35")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsMainFormGridColRCWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColRCWidth", "35")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsMainFormGridColLGWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColLGWidth", "35")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsMainFormGridColTerminatedWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColTerminatedWidth", "100")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsMainFormGridColWorkPhoneWidth = QSSXDSProxy.SettingValue("GENERAL", "MainFormGridColWorkPhoneWidth", "130")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            ' The STRS form's position and size default to empty strings, unlike the main form's
            ' numeric defaults.
            SettingsSTRSFormLocationX = QSSXDSProxy.SettingValue("GENERAL", "STRSFormLocationX", "")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsSTRSFormLocationY = QSSXDSProxy.SettingValue("GENERAL", "STRSFormLocationY", "")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsSTRSFormWidth = QSSXDSProxy.SettingValue("GENERAL", "STRSFormWidth", "")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsSTRSFormHeight = QSSXDSProxy.SettingValue("GENERAL", "STRSFormHeight", "")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            ' number of grid columns; if "0" the loop below doesn't execute and the default sizes are used
            SettingsSTRSFormColCount = QSSXDSProxy.SettingValue("GENERAL", "STRSFormColCount", "0")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            ' ok get count and loop thru and add the column widths to the string array variable
            Dim iGridColumnCount As Integer = CInt(SettingsSTRSFormColCount) - 1
            ' The count is converted with CInt, so a non-numeric value throws out of the handler
            ' before _SettingsReceived is set. A count of 3 gives a last index of 2 and reads
            ' STRSFormColWidths0 to STRSFormColWidths2, each defaulting to "0".
            j = 0
            Do While j <= iGridColumnCount
                ' ReDim Preserve sizes the array to the count on every pass. The size is the same
                ' each time, so the widths already read are kept.
                ReDim Preserve SettingsSTRSFormColWidths(CInt(SettingsSTRSFormColCount) - 1)
                SettingsSTRSFormColWidths(j) = QSSXDSProxy.SettingValue("GENERAL", "STRSFormColWidths" &
                    j.ToString(), "0")
                intSettingsCountSoFar += 1
                percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
                TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                    intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

                j += 1
            Loop

            SettingsPERSFormLocationX = QSSXDSProxy.SettingValue("GENERAL", "PERSFormLocationX", "")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsPERSFormLocationY = QSSXDSProxy.SettingValue("GENERAL", "PERSFormLocationY", "")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsPERSFormWidth = QSSXDSProxy.SettingValue("GENERAL", "PERSFormWidth", "")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsPERSFormHeight = QSSXDSProxy.SettingValue("GENERAL", "PERSFormHeight", "")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            ' number of grid columns
            SettingsPERSFormColCount = QSSXDSProxy.SettingValue("GENERAL", "PERSFormColCount", "0")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            Dim iPERSGridColumnCount As Integer = CInt(SettingsPERSFormColCount) - 1
            ' Same scheme as the STRS widths: a PERSFormColCount of 2 reads PERSFormColWidths0 and
            ' PERSFormColWidths1, and a count of 0 skips the loop.
            j = 0
            Do While j <= iPERSGridColumnCount
                ReDim Preserve SettingsPERSFormColWidths(CInt(SettingsPERSFormColCount) - 1)
                SettingsPERSFormColWidths(j) = QSSXDSProxy.SettingValue("GENERAL",
                    "PERSFormColWidths" & j.ToString(), "0")
                intSettingsCountSoFar += 1
                percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
                TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                    intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

                j += 1
            Loop


            ' Both saved lengths are kept as strings and default to "0" when absent.
            SettingsAppSettingsManagerSavedBytesCountU = QSSXDSProxy.SettingValue("GENERAL", "ALLSETTINGSLENGTH_U", "0")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)

            SettingsRecentlyViewedEmployeesManagerSavedBytesCount = QSSXDSProxy.SettingValue("GENERAL", "RECENTLYVIEWEDLENGTH", "0")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)


            ' Defaults to "10" when the setting is absent.
            SettingsNumberOfRecentlyViewedEmployees = QSSXDSProxy.SettingValue("GENERAL", "NoOfRecentlyViewedEmployees", "10")
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)


            ' Defaults to Boolean.TrueString, which is "True".
            SettingsSaveEmployeeHistoryList = QSSXDSProxy.SettingValue("GENERAL", "SaveEmployeeHistoryList", Boolean.TrueString)
            intSettingsCountSoFar += 1
            percent = CInt((intSettingsCountSoFar / TotalSettings) * 100)
            TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received " &
                intSettingsCountSoFar.ToString() & " of " & TotalSettings.ToString() & " settings..", percent, True, False, 0)


            ' The flag is raised after every read, and FirstTime is set with it, so later
            ' notifications leave these values untouched.
            _SettingsReceived = True
            FirstTime = True
        End If

    End Sub

    ''' <summary>
    ''' The Handles clause subscribes to _SCB's NotifyProcessCommand; the body is empty, so these
    ''' notifications cause no action.
    ''' </summary>
    Private Sub _SCB_NotifyProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Handles _SCB.NotifyProcessCommand

    End Sub

    ''' <summary>
    ''' Subscribes to _SCB's NotifyReceiveComplete with an empty body, so completed receives are
    ''' ignored here.
    ''' </summary>
    Private Sub _SCB_NotifyReceiveComplete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Handles _SCB.NotifyReceiveComplete

    End Sub
#End Region

End Module
