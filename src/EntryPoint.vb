' Starts a Windows Forms client by installing exception handlers, reading the command line,
' registering callback objects and opening server communications, then loading settings,
' masterfiles and user security before running the main form. The settings and masterfile replies
' arrive through XDS callback events. For each one, main clears the shared _InfoReturned flag,
' sends the request, and pumps Application.DoEvents until the matching handler sets the flag to
' True. The order matters: settings come before masterfiles, and _MySocketProxy is assigned before
' the masterfile reply is handled, because that handler reads its ServerDataType. Masterfile
' results land in shared dictionaries and data tables, which ReturnGLDSYSDistrictMF later
' searches, while GetUserSecurity collects security strings into _SecuritySettings.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases

Module EntryPoint

    ''' <summary>
    ''' EMPMASK, GUIEMPID and GETEMX each serve twice: as the request name passed to
    ''' ProcessRequestForUSERSEC, and as the key under which GetUserSecurity stores that reply in
    ''' _SecuritySettings.
    ''' </summary>
    Friend Const EMPMASK = "EMPMASK"
    Friend Const GUIEMPID = "GUIEMPID"

    Friend Const TREE_MACRONODE As Integer = 14

    ''' <summary>
    ''' CHGDIS is only a storage key; its value is built by joining the CHGDIS0 and CHGDIS1 replies,
    ''' and it is never requested itself.
    ''' </summary>
    Friend Const CHGDIS = "CHGDIS"
    Friend Const CHGDIS0 = "CHGDIS0"
    Friend Const CHGDIS1 = "CHGDIS1"
    Friend Const GETEMX = "GETEMX"

    Public MasterLists As New TELTANORDictionaryNET
    ''' <summary>
    ''' These grid colours are assigned at the start of main, before the main form runs.
    ''' </summary>
    Public Fixed_Column_Color As System.Drawing.Color, _
           Editable_Column_Color_Odd As System.Drawing.Color, _
           Editable_Column_Color_Even As System.Drawing.Color

    ''' <summary>
    ''' Handshake flag between main and the XDS callbacks: main clears it, sends a request and loops
    ''' on DoEvents, and DoneGettingSettings or DoneGettingMF sets it to True to end the loop.
    ''' </summary>
    Private _InfoReturned As Boolean = False

    ''' <summary>
    ''' Filled by GetUserSecurity with four security strings, keyed by the request-name constants.
    ''' </summary>
    Friend _SecuritySettings As New Dictionary(Of String, String)
    Friend _QStartup As New TELTANORStartup
    ''' <summary>
    ''' Uses the My.Forms default instance, so the form registered in main and the one passed to
    ''' Application.Run are the same object.
    ''' </summary>
    Friend _mainForm As frmMain = My.Forms.frmMain
    Friend _TaskInformation As TELTANORDataStructures.ServerTaskInfo, _
                    _MySocketProxy As TELTANORSocketProxy
    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach to these callback objects, which main hands
    ''' to TELTANORGlobal.
    ''' </summary>
    Friend WithEvents _SocketCallBack As New MySocketCallBack
    Friend WithEvents _XDSCallBack As New MyXDSCallBack
    Friend WithEvents _ServerTimerCallBack As New MyServerTimerCallBack
    Friend WithEvents _ServerStatusCallBack As New MyServerStatusCallBack

    'Secondary Server Socket
    '-----------------------
    Friend _GLSocketProxy As TELTANORSocketProxy
    ''' <summary>
    ''' A separate callback set for the extra socket, so its events reach the _GLSCB handlers rather
    ''' than the primary ones.
    ''' </summary>
    Friend WithEvents _GLSCB As New MySocketCallBack
    Friend WithEvents _GLSTCB As New MyServerTimerCallBack
    Friend WithEvents _GLSSCB As New MyServerStatusCallBack

    Friend WithEvents _Node As New Node
    '-----------------------

    Private Sub ThreadExceptionHandler(ByVal sender As Object, _
            ByVal e As System.Threading.ThreadExceptionEventArgs)

        ' Logs the exception and asks whether to report it; on Yes it sends it and offers to show
        ' the details, then offers to end the process. The outer Try swallows anything thrown
        ' inside, so the handler itself does not raise.
        Try

            Dim strExceptionDetails As String
            Dim lngButtonPressed As MsgBoxResult
            Dim strMessage As String

            'Extract the exception object from the
            'ThreadExceptionEventArgs argument.
            Dim t As Exception = e.Exception

            'Obtain the exception details.
            strExceptionDetails = TELTANORExceptionManager.GetExceptionDetail(t)

            strMessage = "An exception has occurred in the program. " & vbCrLf & vbCrLf & _
                "Would you like to let TELTANOR know about this?" & vbCrLf & vbCrLf

            'Log the exception to a file.
            TELTANORExceptionManager.LogException(t, False)

            lngButtonPressed = MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.Critical)

            If lngButtonPressed = MsgBoxResult.Yes Then
                TELTANORExceptionManager.EmailException(t)

                lngButtonPressed = MsgBox("Would you like to see the exception information?", MsgBoxStyle.YesNo + MsgBoxStyle.Information)

                If lngButtonPressed = MsgBoxResult.Yes Then
                    MsgBox("Exception Information:" & vbCrLf & vbCrLf & strExceptionDetails & vbCrLf, MsgBoxStyle.Information)
                End If

            End If

            lngButtonPressed = MsgBox("Would you like to close the program? (Recommended)", MsgBoxStyle.YesNo + MsgBoxStyle.Information)

            ' End stops the process at once, without closing forms or returning to the caller.
            If lngButtonPressed = MsgBoxResult.Yes Then
                'The application will quit here.
                End
            End If

        Catch exp As Exception

        End Try

    End Sub

    Friend Sub ShowAbout()

        TELTANORSystem.GUI.GlobalDialogs.TELTANORAbout.LaunchAbout()

    End Sub

    ''' <summary>
    ''' Exception handlers are installed first so failures anywhere in startup are routed to
    ''' TELTANORExceptionManager.
    ''' </summary>
    Sub main(ByVal cmdArgs() As String)
        ' Install Global exception handler
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf TELTANORExceptionManager.TELTANORUnhandledApplicationExceptionHandler
        AddHandler Application.ThreadException, AddressOf TELTANORExceptionManager.TELTANORThreadExceptionHandler

        ' Initialize the global stopwatch
        myStopWatch.Start()

        ' Initialize the global colors
        Fixed_Column_Color = System.Drawing.Color.Gainsboro
        Editable_Column_Color_Odd = System.Drawing.SystemColors.Info
        Editable_Column_Color_Even = System.Drawing.SystemColors.Window

        ' Load the command-line dictionary from the arguments passed to main
        If cmdArgs.Length > 0 Then
            ' The arguments are rejoined with spaces and parsed as one string. If parsing fails,
            ' the dictionary keeps whatever it held and startup continues.
            If TELTANORCommandLineParser.ParseCmdLineString(Join(cmdArgs, " ")) Then
                TELTANORGlobal.CmdLineDictionary = TELTANORCommandLineParser.GetCmdLineKeyPairs
            End If
        Else
            ' For testing
            TELTANORGlobal.CmdLineDictionary.Add("PORT", TELTANORGlobal.GetTELTANORStringRes("PORT"))
            TELTANORGlobal.CmdLineDictionary.Add("SID", TELTANORGlobal.GetTELTANORStringRes("SID"))
        End If

        TELTANORClass.RegisterMainForm(_mainForm)

        TELTANORGlobal.RegisterTerminator(_mainForm)
        TELTANORGlobal.RegisterSocketCallBack(_SocketCallBack)
        TELTANORGlobal.RegisterXDSCallBack(_XDSCallBack)
        TELTANORGlobal.RegisterServerTimerCallBack(_ServerTimerCallBack)
        TELTANORGlobal.RegisterClientServerStatusCallBack(_ServerStatusCallBack)

        TELTANORGlobal.ApplicationFriendlyName = "HR Substitute Teacher Tracking"

        TELTANORStartup.TELTANORStartUp(False, 9, -1)
        TELTANORStartup.SetupQCC()

        ' AddStatus is called only when at least one form is already open at this point.
        If Application.OpenForms.Count > 0 Then
            TELTANORGlobal.AddStatus(1, "Setup communication to TELTANORControlCenter")
        End If

        ' The task identity set here is passed to SetupComms and is later assigned to the client
        ' socket's TaskInfo.
        With _TaskInformation
            .Task_App = "HRE"
            .Task_Module = "HRSTT"
            .Task_Task = "GENERAL"
        End With

        _QStartup.SetupComms(_TaskInformation, "QPERSONNEL", "HRSTT")

        System.Windows.Forms.Application.DoEvents()

        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Requesting settings from XDS..", 10, True, False, 0)

        ' Cleared before the request so that a True left from an earlier reply cannot skip the
        ' wait below.
        _InfoReturned = False
        'Get settings
        TELTANORStartup.GetSettings(TELTANORClass.UserName, "HRE", "HRSTT", "GENERAL", "", False, False)

        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Waiting for settings..", 20, True, False, 0)

        ' Busy-waits while pumping the message queue so the settings callback can run. There is no
        ' timeout, so the loop ends only when a callback sets the flag.
        While _InfoReturned = False
            System.Windows.Forms.Application.DoEvents()
        End While

        Dim largeStringSaver = New LargeStringSaver("HRE", "HRSTT")
        Try

            ' Check for saved MRU List and load it
            Dim savedMRUAccountList = largeStringSaver.RetrieveLargeStringSetting("GENERAL", "ACCTMRU", Nothing)
            ' The saved list is one string with entries separated by backquotes, so "A`B" yields
            ' two entries. A missing or empty value leaves the list unchanged, and any exception
            ' during retrieval is ignored so startup continues.
            If Not String.IsNullOrEmpty(savedMRUAccountList) Then
                Dim mruList = Split(savedMRUAccountList, "`")
                If Not mruList Is Nothing AndAlso mruList.Length > 0 Then
                    __mruAccounts.AddRange(mruList)
                End If
            End If

        Catch ex As Exception

        End Try

        ' Taken only after settings arrive, and it must be set before the masterfile reply,
        ' because DoneGettingMF reads _MySocketProxy.ServerDataType.
        _MySocketProxy = TELTANORStartup.ClientSocket

        _MySocketProxy.TaskInfo = _TaskInformation

        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Connecting to secondary database..", 65, True, False, 0)

        ' The extra socket is opened before the external-report check, so it exists on that path
        ' too.
        SetupGLSocket2()

        'E X I T   P O I N T  for requests received to run external 
        If (ExternalReportRequestManager.ProcessExternalReportRequest(cmdArgs)) Then
            ' When an external report request is handled, main returns here without loading
            ' masterfiles or security and without running the main form.
            Exit Sub
        End If

        System.Windows.Forms.Application.DoEvents()
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received Settings.. Requesting Masterfiles from XDS.", 23, True, False, 0)

        'Get DISTRICT MF for GLDSYS.. 
        _InfoReturned = False

        'Get DISTRICT & GLDSYS.DISTRICT MAsterfiles
        LoadMasterFiles()

        System.Windows.Forms.Application.DoEvents()
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Waiting for Masterfiles..", 26, True, False, 0)

        ' Same wait as for settings. DoneGettingMF ends it even after errors, because its error
        ' handler resumes at the next statement and so reaches the line that sets the flag.
        While _InfoReturned = False
            System.Windows.Forms.Application.DoEvents()
        End While

        System.Windows.Forms.Application.DoEvents()
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Received Masterfiles.. Requesting User Security.", 30, True, False, 0)

        ' Each security request returns its reply directly as a string, so no wait loop follows
        ' this call.
        GetUserSecurity()

        System.Windows.Forms.Application.DoEvents()

        System.Windows.Forms.Application.DoEvents()

        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Additional sockets started.  Populating Name/Desc Hash Tables..", 70, True, False, 0)

        'Get records of Name/Desc for Hash Tables
        System.Windows.Forms.Application.DoEvents()
        TELTANORGlobal.ShowProgress(TELTANORGlobal.ApplicationFriendlyName, "Populating Name/Desc Hash Tables..", 80, True, False, 0)

        ' Application.Run below blocks until the main form closes, so main ends together with the
        ' form.
        TELTANORGlobal.AddStatus(1, "Loading main form")

        'Launch the main form
        Application.Run(_mainForm)

    End Sub

    ''' <summary>
    ''' Queues each masterfile name with ADDMF, then sends the batch with GetRequestedMF. The data
    ''' comes back later through the DoneGettingMF event, not from this call.
    ''' </summary>
    Sub LoadMasterFiles()
        'Get DISTRICT MF for PERPAY..
        QSSXDSProxy.ADDMF("PERPAY.DISTRICT", " ")
        'GLDSYS.DISTRICT is required to get the district structure which is completely gone with no legacy
        QSSXDSProxy.ADDMF("GLDSYS.DISTRICT", " ")

        QSSXDSProxy.ADDMF("PERPAY.M_COUNTRY_STATE", " ")
        QSSXDSProxy.ADDMF("PERPAY.M_ABS_REASON", " ")
        QSSXDSProxy.ADDMF("PERPAY.M_ETHNIC", " ")
        QSSXDSProxy.ADDMF("PERPAY.M_JOB_CAT", " ")
        QSSXDSProxy.ADDMF("PERPAY.M_LANGUAGE", " ")

        'get the requested Master Files
        QSSXDSProxy.GetRequestedMF()
    End Sub

    Sub LoadUserSecurity()
    End Sub

    Sub ProcUserSecurity()
    End Sub

    Sub DisplaySecurity()
    End Sub

    Sub LoadNameDescHashes()
    End Sub

    Sub ProcNameDescHashes()
    End Sub

    ''' <summary>
    ''' Scans every entry of the DISTRICT2 masterfile, which DoneGettingMF sets up. It returns the
    ''' first entry whose No and YrNo equal the arguments and whose AcctclassLen and AcNoFields are
    ''' both above zero, or Nothing when no entry matches.
    ''' </summary>
    Friend Function ReturnGLDSYSDistrictMF(ByVal district As String, ByVal year As String) As GLDSYS.DISTRICT

        'this gets the GLD Acctclass record for the district & year passed
        'NOTE: Could use a district dictionary to find entry but not enough distrticts (<10) to warrent in this case.

        Dim glddistDict As New Dictionary(Of String, IMasterfileRetriever),
            enumerator As KeyValuePair(Of String, IMasterfileRetriever),
            glddist As New GLDSYS.DISTRICT(Nothing)

        glddistDict = QSSXDSProxy.GetMasterfileObjectsDictionary("DISTRICT2")

        For Each enumerator In glddistDict
            ' The cast expects each DISTRICT2 entry to be a GLDSYS.DISTRICT; an entry of another
            ' type would raise InvalidCastException.
            glddist = CType(enumerator.Value, GLDSYS.DISTRICT)
            ' where acctclass length for findstring search

            If glddist.No = district And
                    glddist.YrNo = year And
                    glddist.AcctclassLen > 0 And
                    glddist.AcNoFields > 0 Then

                Return glddist

            End If
        Next

        Return Nothing

    End Function

    Private Sub _XDSCallBack_DoneGettingMF(ByVal sender As Object) Handles _XDSCallBack.DoneGettingMF
        ' With Resume Next in the handler, a failing statement is skipped and the next one runs,
        ' so one bad masterfile does not stop the rest.
        On Error GoTo ErrHand

        Dim KeyFieldsDic As New Dictionary(Of String, Object),
            ListDisplayDic As New Dictionary(Of String, Object)

        'DISTRICT
        '--------
        KeyFieldsDic.Clear()

        ' The GLDSYS district key display uses field No with 1 and 2, while PERPAY.DISTRICT below
        ' uses 2 or 3 depending on the server data type.
        ListDisplayDic.Add("KeyFieldsNET", QSSXDSProxy.SetListDisplay("No", 1, 2))

        '    'Setup MF's to Retrieve
        QSSXDSProxy.SetupMF("GLDSYS.DISTRICT", "DISTRICT2",
                            ListDisplayDic, "No", "No", "Yes",
                            "YrNo", "No", "Yes", "NO VALUE!", "Yes", "Yes",
                            "NO VALUE!")

        ' Each block follows the same steps: SetupMF describes a masterfile into ListDisplayDic,
        ' then ReturnMFAsObjectDictionary builds its object dictionary from that same
        ' ListDisplayDic.
        _GLDSYSDistrictsDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(ListDisplayDic, New GLDSYS.DISTRICT(Nothing), _MySocketProxy.ServerDataType)
        ' ListDisplayDic is cleared and reused for every later masterfile, so this copy keeps the
        ' GLDSYS district settings for use as SelectionParms of its data table further down.
        Dim GLDSYSDistrictDic As New Dictionary(Of String, Object)(ListDisplayDic)


        'Country
        '-----------------------------
        ListDisplayDic.Clear()

        QSSXDSProxy.SetupMF("PERPAY.M_COUNTRY_STATE", "COUNTRYSTATE1",
                            ListDisplayDic, "Code", "No", "Yes",
                            "NO VALUE!", "Yes", "Yes", "NO VALUE!",
                            "Yes", "Yes", "NO VALUE!")

        _CountryStateDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(ListDisplayDic, New PERPAY.M_COUNTRY_STATE, _MySocketProxy.ServerDataType)

        'Absence Reasons
        '-----------------------------
        ListDisplayDic.Clear()

        QSSXDSProxy.SetupMF("PERPAY.M_ABS_REASON", "ABSREASON1",
                            ListDisplayDic, "Code", "Code", "No",
                            "NO VALUE!", "Yes", "Yes", "NO VALUE!",
                            "Yes", "Yes", "NO VALUE!")

        _AbsReasonDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(ListDisplayDic, New PERPAY.M_ABS_REASON(Nothing), _MySocketProxy.ServerDataType)

        'Ethnicity
        '---------
        ListDisplayDic.Clear()

        QSSXDSProxy.SetupMF("PERPAY.M_ETHNIC", "ETHNIC1",
                            ListDisplayDic, "Code", "No", "Yes",
                            "NO VALUE!", "Yes", "Yes", "NO VALUE!",
                            "Yes", "Yes", "NO VALUE!")

        _EthnicityDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(ListDisplayDic, New PERPAY.M_ETHNIC, _MySocketProxy.ServerDataType)

        'Language
        '---------
        ListDisplayDic.Clear()

        QSSXDSProxy.SetupMF("PERPAY.M_LANGUAGE", "LANGUAGE1",
                            ListDisplayDic, "Code", "No", "Yes",
                            "NO VALUE!", "Yes", "Yes", "NO VALUE!",
                            "Yes", "Yes", "NO VALUE!")

        _LanguageDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(ListDisplayDic, New PERPAY.M_LANGUAGE, _MySocketProxy.ServerDataType)

        ' One SettingsMFDataTable instance serves both district tables; the second With block
        ' reassigns all eight properties set here before the instance is reused.
        Dim datatable = New SettingsMFDataTable

        ' use stylized With block for readability
        With datatable
            .SelectionParms = GLDSYSDistrictDic
            .targetObject = New GLDSYS.DISTRICT(Nothing)
            .ServerDataType = TELTANORGlobal.ApplicationServerDataType
            .CreateDisplayColumn = False
            ' Only the No and YrNo columns are included, plus the record object itself in a
            ' DataObject column, because ReturnTheObject is True.
            .FieldsToBeIncluded = New String() {"No", "YrNo"}
            .ReturnTheObject = True
            .ReturnObjectColumnName = "DataObject"
            .Sorted = False
        End With

        _DistrictRecord.GLDSYSDistrictDataSet = QSSXDSProxy.ReturnMFAsDataTable(datatable)

        ' Cleared so the PERPAY district key display is built fresh rather than added to the
        ' language settings.
        ListDisplayDic.Clear()

        Dim lngNumberKeyFields As Integer

        ' Trim lets a padded value such as "MPE " match. MPE uses 2 key fields; any other server
        ' data type uses 3.
        If Trim(_MySocketProxy.ServerDataType) = "MPE" Then
            lngNumberKeyFields = 2
        Else
            lngNumberKeyFields = 3
        End If

        ListDisplayDic.Add("KeyFieldsNET", QSSXDSProxy.SetListDisplay("No", 1, lngNumberKeyFields))

        'Setup MF's to Retrieve
        QSSXDSProxy.SetupMF("PERPAY.DISTRICT", "DISTRICT1",
                            ListDisplayDic, "No", "No", "Yes",
                            "NO VALUE!", "Yes", "Yes", "NO VALUE!",
                            "Yes", "Yes", "NO VALUE!")

        _DistrictsDictionary = QSSXDSProxy.ReturnMFAsObjectDictionary(ListDisplayDic, New PERPAY.DISTRICT, _MySocketProxy.ServerDataType)

        With datatable
            ' Here SelectionParms is ListDisplayDic itself, not a copy, since nothing in this
            ' method clears it afterwards.
            .SelectionParms = ListDisplayDic
            .targetObject = New PERPAY.DISTRICT(Nothing)
            .ServerDataType = TELTANORGlobal.ApplicationServerDataType
            .CreateDisplayColumn = False
            .FieldsToBeIncluded = New String() {"No"}
            .ReturnTheObject = True
            .ReturnObjectColumnName = "DataObject"
            .Sorted = False
        End With

        _DistrictRecord.DistrictDataSet = QSSXDSProxy.ReturnMFAsDataTable(datatable)

        ' Ends the masterfile wait loop in main.
        _InfoReturned = True

        Exit Sub

ErrHand:
        Resume Next

    End Sub

    ''' <summary>
    ''' Reads each setting with a string default, stores it in a shared field, then ends the
    ''' settings wait loop in main.
    ''' </summary>
    Private Sub _XDSCallBack_DoneGettingSettings(ByVal sender As Object, ByVal settingsEntry() As QSSXDSProxy.SettingsEntryNET) Handles _XDSCallBack.DoneGettingSettings

        SettingsNumberOfRecentlyViewedEmployees = QSSXDSProxy.SettingValue("GENERAL", "NoOfRecentlyViewedEmployees", "10")
        SettingsRecentlyViewedEmployeesManagerSavedBytesCount = QSSXDSProxy.SettingValue("GENERAL", "RECENTLYVIEWEDLENGTH", "0")
        SettingsSaveEmployeeHistoryList = QSSXDSProxy.SettingValue("GENERAL", "SaveEmployeeHistoryList", True.ToString())
        Dim frmCrossRefSortModeValue As Integer
        ' If the setting is absent, the default "-1" gives -1; if the stored text is not an
        ' integer, TryParse leaves 0. Either number is cast to the enum without a check that it is
        ' a defined member.
        Integer.TryParse(QSSXDSProxy.SettingValue("GENERAL", "CrossRefMasterfileSortMode", "-1"), frmCrossRefSortModeValue)
        frmCrossRefSortMode = CType(frmCrossRefSortModeValue, frmCrossReference.MasterfileSortMode)


        _InfoReturned = True

    End Sub

    'Security can be called multiple times, with different
    'elements being returned based on the sending of the CHGDIS info
    Friend Sub GetUserSecurity()
        ' Every security request uses the same arguments 1 and 70. _SecuritySettings must not
        ' already hold these keys, because Dictionary.Add throws on a duplicate key.
        Dim strTemp As String, _
            sbTemp, sbEMPMASK, _
            sbGUIEMPID, sbGETEMX As Text.StringBuilder


        strTemp = TELTANORClass.ProcessRequestForUSERSEC(CHGDIS0, 1, 70)
        strTemp = Trim(strTemp)
        ' Each CHGDIS part is trimmed and passed to GetFixedLengthString with length 50 and space
        ' padding, and then the CHGDIS1 part is appended after the CHGDIS0 part.
        strTemp = CoreRoutines.GetFixedLengthString(strTemp, 50, " "c, True)
        sbTemp = New System.Text.StringBuilder(strTemp)

        'Get rest of chgdis
        strTemp = TELTANORClass.ProcessRequestForUSERSEC(CHGDIS1, 1, 70)
        strTemp = Trim(strTemp)
        strTemp = CoreRoutines.GetFixedLengthString(strTemp, 50, " "c, True)
        ' Next, position UserDiNo in the joined string is forced to Y. For UserDiNo 3, index 2
        ' (the third character) becomes Y. A non-numeric or out-of-range number raises an
        ' exception that is caught and ignored, so the string stays as received.
        sbTemp = sbTemp.Append(strTemp)


        'Set module access
        Try
            'Change access to HRSTT to Yes in change distributions
            'assuming the master security gives this user access
            sbTemp(CInt(TELTANORClass.UserDiNo) - 1) = "Y"c
        Catch ex As Exception

        End Try


        'Get EMPMASK info
        strTemp = TELTANORClass.ProcessRequestForUSERSEC(EMPMASK, 1, 70)
        ' The EMPMASK, GUIEMPID and GETEMX replies are stored as received, with no trimming or
        ' padding.
        sbEMPMASK = New System.Text.StringBuilder(strTemp)

        'Get GUIEMPID info
        strTemp = TELTANORClass.ProcessRequestForUSERSEC(GUIEMPID, 1, 70)
        sbGUIEMPID = New System.Text.StringBuilder(strTemp)

        ' GET EMX info 
        strTemp = TELTANORClass.ProcessRequestForUSERSEC(GETEMX, 1, 70)
        sbGETEMX = New System.Text.StringBuilder(strTemp)

        With _SecuritySettings
            .Add(CHGDIS, sbTemp.ToString)
            .Add(EMPMASK, sbEMPMASK.ToString)
            .Add(GUIEMPID, sbGUIEMPID.ToString)
            .Add(GETEMX, sbGETEMX.ToString)
        End With

    End Sub


    Private Sub _SocketCallBack_NotifyProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Handles _SocketCallBack.NotifyProcessCommand
        ' MH is passed on by reference, so changes made by ProcessGenericServerCmd reach whoever
        ' raised this event.
        ProcessGenericServerCmd(sender, MH, strInfo, ServerReqStatus)

    End Sub

    ''' <summary>
    ''' Registers the extra callback set, then looks up the VLD module's server address and port,
    ''' passing the PORT command-line value and the primary server to those lookups. It then opens
    ''' an extra socket bound to _GLSCB.
    ''' </summary>
    Private Sub SetupGLSocket2()


        TELTANORGlobal.RegisterSocketCallBack(_GLSCB)
        TELTANORGlobal.RegisterServerTimerCallBack(_GLSTCB)
        TELTANORGlobal.RegisterClientServerStatusCallBack(_GLSSCB)

        'set secondary server socket (glsocket)
        'get a port other than the one hr server is running on, allow the server determine a port other than this port and verify there is no live socket on that port
        Dim strGLDPort = TELTANORClass.GetServerPortFromModuleName("QFINANCE", "VLD", TELTANORGlobal.CmdLineDictionary("PORT"))
        Dim strGLDServer = TELTANORClass.GetServerIPFromModuleName("QFINANCE", "VLD", TELTANORClass.Server)

        ' The extra socket carries its own task identity, separate from _TaskInformation.
        Dim GLSTaskInformation As New TELTANORDataStructures.ServerTaskInfo("GLD", "GLD", "GENERAL")

        Application.DoEvents()

        ' If GetAdditionalSocket throws, the exception is ignored and _GLSocketProxy stays
        ' Nothing, so code that uses it must allow for that.
        Try
            _GLSocketProxy = TELTANORSocketProxy.GetAdditionalSocket("GLDSOCKET", GLSTaskInformation, strGLDServer, strGLDPort, _GLSCB)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub _GLSCB_NotifyErrorInfo(ByVal sender As Object, ByRef lngErrorNum As Integer, ByVal strErrorInformation As String) Handles _GLSCB.NotifyErrorInfo

    End Sub

    Private Sub _GLSCB_NotifyProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET,
                                            ByVal strInfo As System.String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Handles _GLSCB.NotifyProcessCommand

    End Sub

    Private Sub _GLSCB_NotifyReceiveComplete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As System.String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Handles _GLSCB.NotifyReceiveComplete

    End Sub

    Private Sub _GLSCB_NotifyServerTimeout(ByVal sender As Object) Handles _GLSCB.NotifyServerTimeout

    End Sub

End Module
