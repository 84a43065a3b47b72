' Partial form class that loads lookup tables from a server through a socket proxy and handles the
' main window's UI events. Each Get method clears its table, resets the cached records on
' _SocketCallBack, sets _IsSearching, attaches its Process handler and HandleTimeout, and sends
' one command through _MySocketProxy. It then pumps Application.DoEvents until the handler or
' HandleTimeout clears _IsSearching and _IsProcessing. The handlers read the message header
' status, detach themselves on the end statuses, split the cached text into fixed-size records and
' add rows to the shared DataTables. Menu, toolbar and tree events pass their item text or node
' name to cmdCentral or TreeNodeSelect.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobal
Imports TELTANORSystem.TELTANORNetBase.TELTANORClass
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports System.Windows.Forms
Imports TELTANORSystem.ConstantsAndStructures.OASIS
Imports TELTANORSystem.Databases

Partial Public Class frmMain

    Inherits Form
    Implements TELTANORSystem.TELTANORNetBase.ITerminator



#Region "Declarations"

    'Global objects, member variables, etc.

    'For different search behaviors (process data)

    'Stores the current node selected for resetting after modal forms return

    'Stores all site objects
    Private Shared _LinkNodes() As LinkNode
#End Region
#Region "Utilities"


    ''' <summary>
    ''' Fills two tables from one server reply: dtSchool gets only locations numbered under 1000
    ''' whose Contact has E, H or M at position 26, and dtLocations gets every location. Both tables
    ''' are then sorted and keyed, and dtLocationsSelect is built with an extra blank row. A
    ''' non-empty District overrides SelectedEmployee.District. The return value is always an empty
    ''' string, and the call blocks until the reply or a timeout.
    ''' </summary>
    Public Function GetSchools(Optional ByVal District As String = "") As String
        Dim DistrictValue As String = ""
        'First check if metadata is available
        If Not _booMetaDataSetup Then
            ' Metadata is set up once per form, and the flag stops later calls from repeating it.
            SetupMetaData()
            _booMetaDataSetup = True
        End If
        'Now Get the school info

        ' Introduce our datatables
        If Not booSchoolDTBuilt Then
            ' Columns are added only on the first call, because adding a column name that already
            ' exists throws. The same flag also guards the dtLocations columns.
            With dtSchool
                .Columns.Add("Value", Type.GetType("System.String"))
                .Columns.Add("Desc", Type.GetType("System.String"))
                .Columns.Add("Type", Type.GetType("System.String"))
                .Columns.Add("DescCode", Type.GetType("System.String"))
            End With
            booSchoolDTBuilt = True
            With dtLocations
                .Columns.Add("Code")
                .Columns.Add("Value")
                .Columns.Add("Name")
                .Columns.Add("Abbr") 'ABREV
                .Columns.Add("Audit Date", Type.GetType("System.DateTime")) 'AUD-DT
                .Columns.Add("Audit ID") 'AUD-ID
                .Columns.Add("Record") 'record
                .Columns.Add("Description") 'appended name and abbreviation
                .Columns.Add("DescCode") 'appended name and code
            End With
        End If

        'clear the datatable
        dtSchool.Rows.Clear()
        ' Rows are cleared on every call so that repeat calls do not pile up duplicates, which
        ' would make the primary key assignments below fail.
        dtLocations.Rows.Clear()

        'Add a blank row for the 'ALL' option
        Dim dr As DataRow = dtSchool.NewRow
        dr.Item("Value") = "    "
        dr.Item("Desc") = ""
        dr.Item("Type") = ""
        dr.Item("DescCode") = ""
        dtSchool.Rows.Add(dr)


        ' The employee's district is the default and is replaced only when the caller passes a
        ' non-empty district.
        DistrictValue = SelectedEmployee.District
        If Not District = "" Then
            DistrictValue = District
        End If

        ' In record caching mode, _SocketCallBack.Records holds the reply's records for the
        ' handler to read. ResetRecords drops anything left over from an earlier request.
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SocketCallBack.ResetRecords()
        ' The flag is raised before the handler is attached and the command is sent, so a fast
        ' reply that clears it cannot be overwritten afterwards.
        _IsSearching = True

        ' The handler listens to both events and detaches itself on status "03" or "04".
        ' HandleTimeout detaches it when no reply comes.
        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSchoolData
        AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessSchoolData

        ' Removing before adding keeps HandleTimeout attached exactly once. RemoveHandler on a
        ' delegate that is not attached does nothing.
        RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", _
                                                     "HRMFMN2", _
                                                     "GENERAL")

        ' The last argument carries the chosen district. The other fields are fixed codes that the
        ' server expects for this request.
        _MySocketProxy.SendCommand(New ServerCommandInfo(_MySocketProxy.TaskInfo, _
                                                         "12", "14", "00", _
                                                         "Y", DistrictValue))
        ' This busy-wait keeps the message loop running so that socket events are raised and the
        ' UI still responds. Other user actions can therefore run during the wait.
        Do While _IsSearching
            Application.DoEvents()
        Loop

        ' This wait is a second guard for the case where the processing flag is still set after
        ' the search flag clears.
        Do While _IsProcessing
            Application.DoEvents()
        Loop

        ' ToTable on a sorted view returns a new table in Value order, and dtSchool now refers to
        ' that new table. The primary key lets callers use Rows.Find by Value, and it requires
        ' Value to be unique.
        Dim view As DataView = New DataView(dtSchool)
        view.Sort = "Value"
        dtSchool = view.ToTable()
        Dim keys(1) As DataColumn
        keys(0) = dtSchool.Columns("Value")
        dtSchool.PrimaryKey = keys

        ' Same re-sort and key as above, applied to dtLocations by Code.
        Dim view2 As DataView = New DataView(dtLocations)
        view2.Sort = "Code"
        dtLocations = view2.ToTable()
        Dim keys2(1) As DataColumn
        keys2(0) = dtLocations.Columns("Code")
        dtLocations.PrimaryKey = keys2
        'Create a copy of 'dtLocations' for our pick box...

        dtLocationsSelect = dtLocations.Copy
        ' The copy is taken before the blank row is added, so only the pick-box table has the
        ' empty choice. Audit Date is left as DBNull because it is a DateTime column.
        dr = dtLocationsSelect.NewRow
        dr.Item("Code") = ""
        dr.Item("Value") = ""
        dr.Item("Name") = ""
        dr.Item("Abbr") = ""
        dr.Item("Audit ID") = ""
        dr.Item("Record") = ""
        dr.Item("Description") = ""
        dr.Item("DescCode") = ""
        dtLocationsSelect.Rows.Add(dr)

        Dim viewLocationsSelect As DataView = New DataView(dtLocationsSelect)
        viewLocationsSelect.Sort = "Code"
        ' The copy is re-sorted so the blank row takes its place by Code. No primary key is set on
        ' this table.
        dtLocationsSelect = viewLocationsSelect.ToTable()

        ' Results are returned through the shared tables, not through this value.
        Return ""
    End Function

    ''' <summary>
    ''' Handles the reply to GetSchools. Statuses "01" and "02" are ignored and "04" ends the wait
    ''' without reading anything. Every other status, including "03", reads the cached records, and
    ''' both "03" and "04" detach the handler first.
    ''' </summary>
    Public Sub ProcessSchoolData(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        Dim strRecs() As String
        Dim dr As DataRow

        Select Case MH.strStatus
            Case "03", "04"
                RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSchoolData
                RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessSchoolData
            Case Else
                'do nothing
        End Select

        If MH.strStatus = "01" OrElse MH.strStatus = "02" Then
            Exit Sub
        ElseIf MH.strStatus = "04" Then
            _IsProcessing = False
            _IsSearching = False
            Exit Sub

        Else 'Received data on the current page
            ' A first element of Nothing means the reply cached no records. The flags are still
            ' cleared so that GetSchools returns with empty tables.
            strRecs = _SocketCallBack.Records
            'there is no record available...(relief for further scrolling or inabilities to populate records)
            If strRecs(0) Is Nothing Then
                'no results check
                _IsProcessing = False
                _IsSearching = False
                Exit Sub
            Else
                'Process server's response

                Dim records() As String = SplitRecords(strRecs, CInt(MH.strRec_Size))
                ' This instance is only used to call FromString, and each parsed record replaces
                ' it.
                Dim school As New TELTANORSystem.Databases.PERPAY.LOCATION
                For Each item As String In records
                    school = school.FromString(item, _MySocketProxy.ServerDataType)
                    ' Mid is 1-based, so this reads the 26th character of Contact. For example, No
                    ' "0450" with "H" there gives a dtSchool row with Value "0450", Desc "0450 -
                    ' name" and DescCode "name (0450)". No "1200" goes only into dtLocations. CInt
                    ' throws if No is not numeric.
                    If CInt(school.No) < 1000 AndAlso (Mid(school.Contact, 26, 1) = "E" Or Mid(school.Contact, 26, 1) = "H" Or Mid(school.Contact, 26, 1) = "M") Then
                        dr = dtSchool.NewRow
                        dr.Item("Value") = school.No
                        dr.Item("Desc") = dr.Item("Value").ToString & " - " & school.Name
                        dr.Item("Type") = Mid(school.Contact, 26, 1)
                        dr.Item("DescCode") = school.Name & " (" & school.No & ")"
                        dtSchool.Rows.Add(dr)
                    End If

                    ' Every parsed record goes into dtLocations whether or not it qualified as a
                    ' school. Record keeps the raw text for later use.
                    dr = dtLocations.NewRow
                    dr.Item("Code") = school.No
                    dr.Item("Value") = school.No
                    dr.Item("Name") = school.Name
                    dr.Item("Abbr") = school.NameAbbr
                    dr.Item("Audit Date") = school.AuditDate
                    dr.Item("Audit ID") = school.AuditId
                    dr.Item("Record") = item
                    dr.Item("Description") = school.No & " - " & school.Name
                    dr.Item("DescCode") = school.Name & " (" & school.No & ")"
                    dtLocations.Rows.Add(dr)
                Next
                ' Clearing both flags after one data page releases the wait loop in GetSchools.
                _IsProcessing = False
                _IsSearching = False

                'We are now ready to allow server data updates
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills dtAbsenceType for the user's district, padded to three digits, so "7" is sent as
    ''' "007". Unlike GetSchools, it attaches only NotifyReceiveComplete. Sorting happens inside the
    ''' handler, and the return value is always an empty string.
    ''' </summary>
    Public Function GetAbsenceType() As String
        'Initialize our dt if necessary...

        If Not booAbsenceTypeDTBuilt Then
            With dtAbsenceType
                Dim keys(1) As DataColumn

                .Columns.Add("STTCode", Type.GetType("System.String"))
                .Columns.Add("Description", Type.GetType("System.String"))
                .Columns.Add("Rate", Type.GetType("System.Double"))
                .Columns.Add("Call-in Code", Type.GetType("System.String"))
            End With
            booAbsenceTypeDTBuilt = True
        End If

        ' Rows are cleared so that repeat calls do not accumulate.
        dtAbsenceType.Rows.Clear()

        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS

        _SocketCallBack.ResetRecords()
        _IsSearching = True


        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAbsenceType
        RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", _
                                                     "HRSTT", _
                                                     "GENERAL")

        _MySocketProxy.SendCommand(New ServerCommandInfo(_MySocketProxy.TaskInfo, "03", "01", "00", "Y", UserDiNo.PadLeft(3, "0"c)))
        Do While _IsSearching
            Application.DoEvents()
        Loop

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Return ""
    End Function

    ''' <summary>
    ''' Handles the reply to GetAbsenceType. Only "04" ends the wait without reading. Every other
    ''' status, including "01" and "02", goes on to read the cached records, and "03" detaches the
    ''' handler before reading.
    ''' </summary>
    Public Sub ProcessAbsenceType(ByVal sender As Object, _
                                  ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, _
                                  ByVal strInfo As String, _
                                  ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        Dim strRecs() As String
        Dim AbsenceType As TELTANORSystem.Databases.PERPAY.STT_D_ABSENCE_TYPE
        Dim dr As DataRow

        Select Case MH.strStatus
            Case "03"
                RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAbsenceType
            Case Else
                'do nothing
        End Select

        If MH.strStatus = "04" Then
            ' On "04" the handler detaches here, because the Select above detaches only on "03".
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAbsenceType
            _IsProcessing = False
            _IsSearching = False
            Exit Sub
        Else 'Received data on the current page
            strRecs = _SocketCallBack.Records
            'there is no record available...(relief for further scrolling or inabilities to populate records)
            If strRecs(0) Is Nothing Then
                _IsProcessing = False
                _IsSearching = False
                Exit Sub
            Else
                'Process server's response

                Dim records() As String = SplitRecords(strRecs, CInt(MH.strRec_Size))
                For Each item As String In records

                    'Create a STT date item from the record
                    'Populate both databases...
                    AbsenceType = New TELTANORSystem.Databases.PERPAY.STT_D_ABSENCE_TYPE
                    AbsenceType = AbsenceType.FromString(item, _MySocketProxy.ServerDataType)
                    dr = dtAbsenceType.NewRow()
                    dr.Item("STTCode") = AbsenceType.StatSttType
                    dr.Item("Description") = AbsenceType.StatAbsSttDesc
                    ' Rate is a Double column, so the parsed value is converted when it is
                    ' assigned.
                    dr.Item("Rate") = AbsenceType.StatAbsTypeRate
                    dr.Item("Call-in Code") = AbsenceType.StatTeltanorType
                    dtAbsenceType.Rows.Add(dr)

                Next

                'sort the items
                Dim view As DataView = New DataView(dtAbsenceType)
                ' The table is replaced by a copy sorted on Call-in Code. No primary key is set on
                ' it.
                view.Sort = "Call-in Code"
                dtAbsenceType = view.ToTable()

                _IsProcessing = False
                _IsSearching = False

                'We are now ready to allow server data updates
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears both wait flags so any blocked Get call can return, and detaches the reply handlers
    ''' of the requests that wait on it. It also detaches itself, so each request adds it again.
    ''' The removals sit in Try blocks, so a failure in one block does not stop the others.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAssignmentData
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAssignmentData
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSchoolData
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessSchoolData
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessEmpMaint
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessEmpMaint
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessSaveAssignmentData
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessSaveAssignmentData
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessNameData
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessNameData
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessCrossRef
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessCrossRef
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAuthorizationHeaders
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessAuthorizationHeaders
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessMetaData
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessMetaData
            ' These handlers hang off EntryPoint._GLSCB, a separate callback object from
            ' _SocketCallBack.
            RemoveHandler EntryPoint._GLSCB.NotifyReceiveComplete, AddressOf ProcessPseudoCode
            RemoveHandler EntryPoint._GLSCB.NotifyProcessCommand, AddressOf ProcessPseudoCode
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

        ' ProcessAbsenceType is attached only to NotifyReceiveComplete, so only that event is
        ' detached here.
        Try
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessAbsenceType
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

        Try
            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

        ' Clearing the flags is what ends the DoEvents waits in the Get methods after a timeout.
        _IsSearching = False
        _IsProcessing = False
        _mainForm.DisplayStatus("Server timed out")
        'Turn off waiting cursor
        Try
            TELTANORNetBase.TELTANORGlobal.CloseProgress()
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try

    End Sub


#End Region

#Region "Designer Items"
#End Region


    ''' <summary>
    ''' Handles the reply to GetEmpMaint with the same status rules as ProcessSchoolData. Each
    ''' record is a fixed-width string that is cut into columns by position: district 1-3, SSN 4-12,
    ''' status 13, access ID 14-22, calendar 23-38, budget 39-83, work units 84-91, and the pay
    ''' record from 140 onward.
    ''' </summary>
    Public Sub ProcessEmpMaint(ByVal sender As Object, ByRef MH As TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        Dim strRecs() As String
        Dim dr As DataRow

        Select Case MH.strStatus
            Case "03", "04"
                RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessEmpMaint
                RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessEmpMaint
            Case Else
                'do nothing
        End Select

        If MH.strStatus = "01" OrElse MH.strStatus = "02" Then
            Exit Sub
        ElseIf MH.strStatus = "04" Then
            _IsProcessing = False
            _IsSearching = False
            Exit Sub

        Else 'Received data on the current page
            strRecs = _SocketCallBack.Records
            'there is no record available...(relief for further scrolling or inabilities to populate records)
            If strRecs(0) Is Nothing Then
                _IsProcessing = False
                _IsSearching = False
                Exit Sub
            Else
                'Populate both databases...
                Dim records() As String = SplitRecords(strRecs, CInt(MH.strRec_Size))

                For Each Rec As String In records

                    'Create an employee maintenance item from the record
                    dr = dtEmployeeMaint.NewRow()
                    dr.Item("District") = Mid(Rec, 1, 3)
                    dr.Item("SSN") = Mid(Rec, 4, 9)
                    dr.Item("Status") = Mid(Rec, 13, 1)
                    dr.Item("Access ID") = Mid(Rec, 14, 9)
                    dr.Item("Calendar Code") = Mid(Rec, 23, 16)
                    dr.Item("Budget Code") = Mid(Rec, 39, 45)
                    ' Eight digits with two implied decimals are divided by 100, so "00000750"
                    ' becomes 7.5 and then "7.50". CDec throws if the field is blank or not
                    ' numeric.
                    dr.Item("Sub WOrk Units") = FormatNumber((CDec(Mid(Rec, 84, 8)) / 100).ToString, 2)
                    ' The expiration fields are filled only when the ID is non-blank; otherwise
                    ' they stay DBNull. The date text is CCYYMMDD and is shown as MM/dd/yyyy.
                    If Trim(Mid(Rec, 92, 8)) <> "" Then
                        dr.Item("ExpID") = Mid(Rec, 92, 8)
                        dr.Item("ExpDate") = getDateFromCCYYMMDDString(Mid(Rec, 100, 8)).ToString("MM/dd/yyyy")
                        dr.Item("ExpTime") = FormatTimeString(Mid(Rec, 108, 8))
                    End If
                    ' The audit-add fields follow the same rule as the expiration fields.
                    If Trim(Mid(Rec, 116, 8)) <> "" Then
                        dr.Item("AuditAddID") = Mid(Rec, 116, 8)
                        dr.Item("AuditAddDate") = getDateFromCCYYMMDDString(Mid(Rec, 124, 8)).ToString("MM/dd/yyyy")
                        dr.Item("AuditAddTime") = FormatTimeString(Mid(Rec, 132, 8))
                    End If

                    Dim payRecord As TELTANORSystem.Databases.PERPAY.PER_PAY
                    payRecord = New TELTANORSystem.Databases.PERPAY.PER_PAY
                    ' The pay record is parsed from 618 characters starting at position 140.
                    payRecord = payRecord.FromString(Mid(Rec, 140, 618), _MySocketProxy.ServerDataType)
                    ' Name becomes "Last, First " with the middle initial added when present. Any
                    ' exception is swallowed, and the row is still added with whatever Name holds.
                    Try
                        dr.Item("Name") = Trim(payRecord.LastName) & ", " & Trim(payRecord.FirstName) & Space(1)
                        If Not payRecord.MidInit Is Nothing Then
                            dr.Item("Name") = dr.Item("Name").ToString & payRecord.MidInit
                        End If
                    Catch ex As Exception

                    End Try
                    ' PerPay keeps the raw text from position 140 (619 characters), and it is
                    ' parsed again below to build the masked SSN.
                    dr.Item("PerPay") = Mid(Rec, 140, 619)
                    ' The GETEMX bytes 11 and 12 are read in frmMain_Load, so the form must have
                    ' loaded before this runs.
                    dr.Item("SSNDisplay") = EnforceUserSecForGrid(Employee.ToStructure(Employee.GetEmployeeFromString(dr.Item("PerPay").ToString, dr.Item("District").ToString, dr.Item("SSN").ToString)), _GETEMXByte11, _GETEMXByte12)
                    dtEmployeeMaint.Rows.Add(dr)
                Next

                'We are now ready to allow server data updates
                _IsProcessing = False
                _IsSearching = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Fills dtEmployeeMaint for the district chosen in cboDistricts, padded to three digits. With
    ''' no selection, SelectedItem is Nothing and ToString throws. The wait cursor is shown while it
    ''' blocks, and the returned string is always empty.
    ''' </summary>
    Public Function GetEmpMaint() As String
        Dim EmpMaintData As String = ""
        Dim District As String

        Cursor = Cursors.WaitCursor

        'First clear the datatable
        Try
            ' Any error while clearing the rows is swallowed so that the request still goes out.
            dtEmployeeMaint.Rows.Clear()
        Catch ex As Exception

        End Try

        District = cboDistricts.SelectedItem.ToString.PadLeft(3, "0"c)

        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS

        _SocketCallBack.ResetRecords()
        _IsSearching = True

        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessEmpMaint
        AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessEmpMaint
        RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        ' This is the same task as GetAbsenceType, with different command codes.
        _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", _
                                                         "HRSTT", _
                                                         "GENERAL")
        _MySocketProxy.SendCommand(New ServerCommandInfo(_MySocketProxy.TaskInfo, _
                                                         "09", "01", "00", _
                                                         "Y", District))
        Do While _IsSearching
            Application.DoEvents()
        Loop

        Do While _IsProcessing
            Application.DoEvents()
        Loop

        Cursor = Cursors.Default

        Return EmpMaintData
    End Function

#Region "Event Handlers"
    ''' <summary>
    ''' Any key clears earlier validation errors, and Enter alone starts the search.
    ''' </summary>
    Private Sub mskSSN_KeyDown(sender As Object, e As KeyEventArgs) Handles mskSSN.KeyDown
        'Clear the error provider
        Me.ErrorProvider1.Clear()

        If e.KeyCode = Keys.Enter Then
            doSearch()
        End If
    End Sub

    ''' <summary>
    ''' Tab index 0 targets the SSN box, index 2 the name box, and any other index the external
    ''' reference box. Errors from focusing a control that cannot take focus are swallowed.
    ''' </summary>
    Private Sub tabSearch_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabSearch.SelectedIndexChanged
        Try
            If tabSearch.SelectedIndex = 0 Then
                mskSSN.Clear()
                mskSSN.Focus()
                mskSSN.SelectAll()
            ElseIf tabSearch.SelectedIndex = 2 Then
                txtName.Clear()
                txtName.Focus()
                txtName.SelectAll()
            Else
                txtExtRef.Clear()
                txtExtRef.Focus()
                txtExtRef.SelectAll()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tmrStatus_Tick(sender As Object, e As EventArgs) Handles tmrStatus.Tick
        UpdateDateTimeInfo()
    End Sub

    ''' <summary>
    ''' Only user resizes are saved. The code that sets widths itself raises _IsProgWidthChange to
    ''' skip the save.
    ''' </summary>
    Private Sub qgResults_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles qgResults.ColumnWidthChanged
        If Not _IsProgWidthChange Then
            SaveGridWidths()
        End If
    End Sub

    Private Sub qgResults_DataSourceChanged(sender As Object, e As EventArgs) Handles qgResults.DataSourceChanged
    End Sub

    ''' <summary>
    ''' During _RemoteNav, selection changes do nothing. Otherwise the value in cell 1 of the
    ''' current row becomes _SelectionID; if there is no current row, the old ID is kept.
    ''' </summary>
    Private Sub qgResults_SelectionChanged(sender As Object, e As EventArgs) Handles qgResults.SelectionChanged
        If Not _RemoteNav Then
            Try
                _SelectionID = qgResults.CurrentRow.Cells(1).Value.ToString
            Catch
            End Try

            CheckSelection()
            SetMode_ToolBarandStatus()
        End If
    End Sub
#End Region

#Region "Menus and Toolstrip"
    ''' <summary>
    ''' The node's Name is the key that TreeNodeSelect acts on.
    ''' </summary>
    Private Sub treeMain_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)

        TreeNodeSelect(e.Node.Name.ToString)

    End Sub
    ''' <summary>
    ''' In Change mode, answering Yes cancels the close and No lets it continue. The form is hidden
    ''' and settings are saved before the process ends.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If _MainMode = Program_Modes.Change Then
            If MsgBox("Currently in Update mode." & vbCrLf & vbCrLf & _
                    "Click 'Yes' to return and save changes or 'No' to continue and close.", _
                    MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "Save changes") = MsgBoxResult.Yes Then

                e.Cancel = True
                Exit Sub
            End If
        End If

        Me.Visible = False
        SaveSettings()

        tmrStatus.Enabled = False

        ' End in Finally ends the process whether or not TELTANORCloseQCC succeeds. Nothing after
        ' this close runs.
        Try
            TELTANORCloseQCC()
        Catch ex As Exception

        Finally
            End
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. The GETEMX bytes must be set before any employee grid fill, link nodes
    ''' are fetched before their security is resolved, and the tree is built from the resolved nodes
    ''' before global security and LoadMe run.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'First Off, close any progress bar out there waiting
        Try
            TELTANORNetBase.TELTANORGlobal.CloseProgress()
        Catch ex As Exception
            'Do Nothing
        End Try

        ' Mid returns an empty string if the setting is shorter than the requested position.
        _GETEMXByte11 = Mid(_SecuritySettings("GETEMX"), 11, 1)
        _GETEMXByte12 = Mid(_SecuritySettings("GETEMX"), 12, 1)

        'Enable the timer and clock
        tmrStatus.Enabled = True
        'Turn off grids
        Me.qgrdLocations.Visible = False
        Me.grdCrossReference.Visible = False
        Me.grdAuthorizationCodes.Visible = False
        Me.grdEmpMaint.Visible = False
        UpdateDateTimeInfo()

        SetupIcons()
        RegisterEventDelegates()

        'Set initial flags
        _ReadyToProcessData = True
        SetMode_ToolBarandStatus()

        ApplySettings()
        ' _LinkNodes is Shared, so every instance of the form sees the same nodes.
        _LinkNodes = LinkNode.RetrieveAll(_MySocketProxy)
        SystemSecurityManager.InitSystemSecurity()
        SystemSecurityManager.ResolveLinkNodeSecurity(_LinkNodes)

        SetupTree(_LinkNodes, True)
        EnforceGlobalSecurity()
        LoadMe()
    End Sub

    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The caption is rebuilt from the application name and the user's district number and
        ' name.
        CoreRoutines.SetupFormCaption(Me, ApplicationFriendlyName, UserDiNo & " - " & UserDiName, "TELTANOR/OASIS")
    End Sub

    Private Sub tsMain_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles tsMain.ItemClicked
        ' The clicked item's Text is the command name passed to cmdCentral.
        cmdCentral(e.ClickedItem.Text)
    End Sub

    Private Sub qgResults_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles qgResults.DataError
        ' Cancelling stops the grid from raising its default error for values it cannot display.
        e.Cancel = True
    End Sub

    Private Sub mnuShowStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShowStatus.Click
        TELTANORGlobal.ShowStatus()
    End Sub

    Private Sub MenuItemClicked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAddNew.Click, _
                                                   tsmAddFrom.Click, _
                                                   tsmGridRefresh.Click, _
                                                   tsmChange.Click, _
                                                   tsmInspect.Click, _
                                                   tsmDelete.Click, _
                                                   tsmImport.Click, _
                                                   tsmGridOutput.Click, _
                                                   tsmPrint.Click, _
                                                   tsmClear.Click, _
                                                   AboutToolStripMenuItem.Click

        ' ToString on a ToolStripItem returns its Text, so menu items reach cmdCentral through the
        ' same command names as the toolbar.
        cmdCentral(sender.ToString)
    End Sub


    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Close()
    End Sub

    Public Sub PrintForm()
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub


    Private Sub mnuClearSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuClearSettings.Click
        If mnuClearSettings.Checked Then
            ' The flag mirrors the menu item's Checked state and is read when the program exits.
            booClearSettingsOnExit = True
        Else
            booClearSettingsOnExit = False
        End If
    End Sub
#End Region

#Region "TreeView"

    'Mouse clicks 

    Private Sub treeMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles treeMain.Click

    End Sub

    Private Sub treeMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles treeMain.DoubleClick
        Dim tree As TreeView = CType(sender, TreeView)
        Dim selectedNode As TreeNode = tree.SelectedNode

        ' The status line is cleared before the node is handled.
        DisplayStatus(Nothing)
        Dim clickedNode As LinkNode = TryCast(selectedNode, LinkNode)
        ' Only LinkNode items act on a double-click. The node is stored so that it can be selected
        ' again after a modal form returns.
        If clickedNode IsNot Nothing Then
            _selectedNode = clickedNode
            HandleLinkNodeDblClick(clickedNode)
        End If
    End Sub

#End Region

#Region "TreeView Start"

#End Region
End Class
