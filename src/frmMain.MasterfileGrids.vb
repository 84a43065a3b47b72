' Shows and loads masterfile grids in the main form, and fetches work calendar and job code
' records from the server. A tree click reads the node's MasterFileID and picks one of five grids
' to show. It builds that grid's DataTable columns once, fills the table and binds the designer
' columns by name. The two server fetches share one pattern. The Get method clears
' EntryPoint._SocketCallBack's record buffer, adds its handlers and sends a command, then pumps
' messages until _IsProcessing goes False. The matching Process handler removes those handlers,
' parses the records into _WorkCalendar or _JobCodes, and clears _IsProcessing. Because the buffer
' and the flag are shared, only one fetch can be in flight at a time.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.License
Imports TELTANORSystem.Privileges
Imports TELTANORSystem.Databases.MASTERFILES
Imports TELTANORSystem.Databases.PERPAY

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Implements TELTANORSystem.TELTANORNetBase.ITerminator

    Private Enum Model_Search_Result_Type As Integer
        Maint = 0
        QuickComboList = 1
        AcctComboList = 2
    End Enum

    Private Enum Acct_Search_Mode As Integer
        Acct_Only = 0
        Both_Acct_Detail = 1
    End Enum

    Friend WithEvents colCrossRefQSSCode As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Only LinkNode nodes change the display. For any other node type, the handler only resets
    ''' _ClickDisabled in the Finally block.
    ''' </summary>
    Private Sub treeMain_NodeMouseClick1(sender As Object, e As TreeNodeMouseClickEventArgs) Handles treeMain.NodeMouseClick
        If _ClickDisabled Then
            Exit Sub
        End If

        ' Set before any loading, so clicks that arrive while this handler runs return at once. It
        ' is cleared when the handler ends.
        _ClickDisabled = True
        ' The Finally block clears _ClickDisabled even if a load below throws. Without it, the
        ' tree would ignore every later click.
        Try

        Dim selNode As LinkNode = TryCast(e.Node, LinkNode)
        If selNode IsNot Nothing Then
            _selectedNode = selNode
            ' NodeNodes shows the node grid's group box (GroupBox3) in the results area in place of the search results.
            GroupBox2.Visible = e.Node.Name <> "NodeNodes"
            ' GroupBox3 takes GroupBox2's exact bounds, so whichever box is visible fills the same
            ' results area.
            GroupBox3.Bounds = GroupBox2.Bounds
            'Masterfile Locations

            Select Case Trim(selNode.MasterFileID)
                ' Each case makes exactly one of the five grids visible and hides the other four.
                ' A new grid must be hidden in every case, or it will stay on screen under another
                ' masterfile.
                Case "ST13" 'Location
                    qgrdLocations.Visible = True
                    grdResults.Visible = False
                    grdCrossReference.Visible = False
                    grdAuthorizationCodes.Visible = False
                    grdEmpMaint.Visible = False

                    GroupBox4.Enabled = False
                    GroupBox2.Text = "Locations District Masterfile"
                    tsbChange.Enabled = True
                    tsbInspect.Enabled = True
                    tsmChange.Enabled = True
                    tsmInspect.Enabled = True

                    'CODE ADDED 021219
                    GetSchools(TELTANORClass.UserDiNo)
                    ' With AutoGenerateColumns off, only the designer columns show. Each
                    ' DataPropertyName must match a column name in dtLocations exactly, spaces
                    ' included, as in "Audit ID".
                    qgrdLocations.AutoGenerateColumns = False
                    qgrdLocations.DataSource = dtLocations
                    colCode.DataPropertyName = "Code"
                    colName.DataPropertyName = "Name"
                    colAbbr.DataPropertyName = "Abbr"
                    colAuditID.DataPropertyName = "Audit ID"
                    colAuditDate.DataPropertyName = "Audit Date"
                    colRecord.DataPropertyName = "Record"
                    colDescription.DataPropertyName = "Description"


                Case "ST14" 'CrossReference
                    qgrdLocations.Visible = False
                    grdResults.Visible = False
                    grdCrossReference.Visible = True
                    grdAuthorizationCodes.Visible = False
                    grdEmpMaint.Visible = False
                    GroupBox4.Enabled = True

                    GroupBox2.Text = "SCS Cross Reference Masterfile"
                    tsbChange.Enabled = True
                    tsbInspect.Enabled = True
                    tsmChange.Enabled = True
                    tsmInspect.Enabled = True

                    ' The columns must exist before GetAllCrossReference fills dtCrossReference.
                    ' BuildCrossRefTable adds them only on its first call, so later clicks reuse
                    ' the same schema.
                    BuildCrossRefTable()
                    GetAllCrossReference(TELTANORClass.UserDiNo)
                    grdCrossReference.AutoGenerateColumns = False
                    grdCrossReference.DataSource = dtCrossReference
                    colCrossRefTELTANORCode.DataPropertyName = "TELTANORCode"
                    colCrossRefSCSCode.DataPropertyName = "SCScode"
                    colCrossRefStatus.DataPropertyName = "Status"
                    colCrossRefType.DataPropertyName = "Type"
                    colCrossRefAuditID.DataPropertyName = "AuditID"
                    colCrossRefAuditDate.DataPropertyName = "AuditDate"
                    colCrossRefAuditTime.DataPropertyName = "AuditTime"
                    colCrossRefExportDate.DataPropertyName = "ExportDate"
                    colCrossRefExportTime.DataPropertyName = "ExportTime"


                Case "SC16"
                    qgrdLocations.Visible = False
                    grdResults.Visible = False
                    grdCrossReference.Visible = False
                    grdAuthorizationCodes.Visible = True
                    grdEmpMaint.Visible = False
                    GroupBox4.Enabled = False
                    GroupBox2.Text = "Authorization Codes"
                    tsbChange.Enabled = True
                    tsbInspect.Enabled = True
                    tsmChange.Enabled = True
                    tsmInspect.Enabled = True

                    BuildAuthRefTable()
                    ' The district is the only filter given; the other eight arguments are empty
                    ' strings. The returned table is assigned to dtAuthorizationHeaders before it
                    ' is bound.
                    dtAuthorizationHeaders = GetAuthorizationHeaders(TELTANORClass.UserDiNo, "", "", "", "", "", "", "", "")
                    grdAuthorizationCodes.AutoGenerateColumns = False
                    grdAuthorizationCodes.DataSource = dtAuthorizationHeaders
                    colACCode.DataPropertyName = "AuthCode"
                    colACEmpID.DataPropertyName = "EmpID"
                    colACExpDate.DataPropertyName = "ExpDate"
                    colACLocation.DataPropertyName = "Location"
                    colACReasonCode.DataPropertyName = "ReasonCode"
                    colACStartDate.DataPropertyName = "StartDate"
                    colACStatus.DataPropertyName = "Status"

                Case "SC22" 'Employee Cross Reference Masterfile
                    qgrdLocations.Visible = False
                    grdResults.Visible = False
                    grdCrossReference.Visible = False
                    grdAuthorizationCodes.Visible = False
                    grdEmpMaint.Visible = True
                    GroupBox4.Enabled = False
                    GroupBox2.Text = "Employee Cross Reference"
                    tsbChange.Enabled = True
                    tsbInspect.Enabled = True
                    tsmChange.Enabled = True
                    tsmInspect.Enabled = True

                    BuildEmpMaintTable()
                    GetEmpMaint()
                    grdEmpMaint.AutoGenerateColumns = False
                    grdEmpMaint.DataSource = dtEmployeeMaint


                    ' The grid binds SSNDisplay rather than SSN. The lookup below and in
                    ' grdEmpMaint_RowEnter also matches on SSNDisplay.
                    Me.grdEmpMaintSSN.DataPropertyName = "SSNDisplay"
                    Me.grdEmpMaintName.DataPropertyName = "Name"
                    Me.grdEmpMaintAccessID.DataPropertyName = "Access ID"
                    Me.grdEmpMaintStatus.DataPropertyName = "Status"

                    ' Preselects the employee in the first grid row. If the grid has no rows, or
                    ' no table row matches, the exception is swallowed and _SelectedEmpMaint keeps
                    ' its previous value.
                    Try
                        Dim result As DataRow() = dtEmployeeMaint.Select("SSNDisplay = '" + grdEmpMaint.Item(0, 0).Value.ToString + "'")
                        _SelectedEmpMaint = result(0)
                    Catch ex As Exception

                    End Try


                ' Any other node shows search results (NodeNodes its node grid), where change and inspect are turned off.
                Case Else
                    qgrdLocations.Visible = False
                    grdResults.Visible = True
                    grdCrossReference.Visible = False
                    grdAuthorizationCodes.Visible = False
                    grdEmpMaint.Visible = False

                    GroupBox4.Enabled = True
                    GroupBox2.Text = "Search Results [Press Ctrl + Enter to select the highlighted employee]"
                    tsbChange.Enabled = False
                    tsbInspect.Enabled = False
                    tsmChange.Enabled = False
                    tsmInspect.Enabled = False
            End Select

            ' TreeNodeSelect gets the node's Name, not its MasterFileID, and runs only after the
            ' grid for this node is set up.
            TreeNodeSelect(e.Node.Name.ToString)
            _ClickDisabled = False

        End If
        Finally
            _ClickDisabled = False
        End Try
    End Sub


    ''' <summary>
    ''' Adds the authorization columns to dtAuthorizationHeaders only on the first call;
    ''' booAuthorizationDTBuilt makes later calls return at once. Adding a same-named column again
    ''' would throw a DuplicateNameException. Untyped columns are String, and the date columns are
    ''' DateTime. The return value is always an empty string.
    ''' </summary>
    Private Function BuildAuthRefTable() As String

        If booAuthorizationDTBuilt Then
            Return ""
        End If

        With dtAuthorizationHeaders

            .Columns.Add("Year")
            .Columns.Add("District")
            .Columns.Add("BatchID")
            .Columns.Add("AuthCode")
            .Columns.Add("EmpID")
            .Columns.Add("SSN")
            .Columns.Add("EmpName")
            .Columns.Add("Location")
            .Columns.Add("ReasonCode")
            .Columns.Add("StartDate", System.Type.GetType("System.DateTime"))
            .Columns.Add("StartTime")
            .Columns.Add("EndDate", System.Type.GetType("System.DateTime"))
            .Columns.Add("EndTime")
            .Columns.Add("ExpDate", System.Type.GetType("System.DateTime"))
            .Columns.Add("ExpTime")
            .Columns.Add("Status")
            .Columns.Add("Requestor")
            .Columns.Add("Description")
            .Columns.Add("AuditAddDate", System.Type.GetType("System.DateTime"))
            .Columns.Add("AuditAddTime")
            .Columns.Add("AuditAddID")
            .Columns.Add("AuditChangeDate", System.Type.GetType("System.DateTime"))
            .Columns.Add("AuditChangeTime")
            .Columns.Add("AuditChangeID")
            .Columns.Add("AuditDelDate", System.Type.GetType("System.DateTime"))
            .Columns.Add("AuditDelTime")
            .Columns.Add("AuditDelID")
            .Columns.Add("RecordChanged")
            .Columns.Add("CheckBox")


        End With

        booAuthorizationDTBuilt = True

        Return ""

    End Function

    ''' <summary>
    ''' Builds the dtEmployeeMaint schema once, guarded by booEmployeeMaintDTBuilt. Column names are
    ''' used exactly as written, including the spelling "Sub WOrk Units", which holds Double values.
    ''' Any binding or filter that uses a name must match it character for character.
    ''' </summary>
    Private Function BuildEmpMaintTable() As String

        If booEmployeeMaintDTBuilt Then
            Return ""
        End If

        With dtEmployeeMaint
            .Columns.Add("District")
            .Columns.Add("SSN")
            .Columns.Add("SSNDisplay")
            .Columns.Add("Status")
            .Columns.Add("Access ID")
            .Columns.Add("Calendar Code")
            .Columns.Add("Budget Code")
            .Columns.Add("Sub WOrk Units", System.Type.GetType("System.Double"))
            .Columns.Add("ExpID")
            .Columns.Add("ExpDate", System.Type.GetType("System.DateTime"))
            .Columns.Add("ExpTime")
            .Columns.Add("AuditAddDate", System.Type.GetType("System.DateTime"))
            .Columns.Add("AuditAddTime")
            .Columns.Add("AuditAddID")
            .Columns.Add("Name")
            .Columns.Add("PerPay")
        End With

        booEmployeeMaintDTBuilt = True

        Return ""

    End Function

    ''' <summary>
    ''' Builds the dtCrossReference schema once, guarded by booCrossReferenceDTBuilt, so repeat
    ''' clicks on the cross-reference node do not add duplicate columns.
    ''' </summary>
    Private Function BuildCrossRefTable() As String

        If booCrossReferenceDTBuilt Then
            Return ""
        End If


        With dtCrossReference
            .Columns.Add("Type")
            .Columns.Add("TELTANORCode")
            .Columns.Add("SCScode")
            .Columns.Add("Status")
            .Columns.Add("ExportDate", System.Type.GetType("System.DateTime"))
            .Columns.Add("ExportTime")
            .Columns.Add("AuditDate", System.Type.GetType("System.DateTime"))
            .Columns.Add("AuditTime")
            .Columns.Add("AuditID")
            .Columns.Add("RecordChanged")

            ' Clone copies the columns but no rows. dtCrossReferenceDisp therefore starts empty
            ' with the same schema, and it is created only on the first build.
            dtCrossReferenceDisp = .Clone

        End With

        booCrossReferenceDTBuilt = True

        Return ""

    End Function


    ''' <summary>
    ''' Builds an 11-character criteria string. The district goes in positions 1 to 3, zero-padded
    ''' on the left, and the four characters from getFullYear go in positions 4 to 7. The rest stays
    ''' spaces. For example, District "7" gives "007" in the first three places. A district longer
    ''' than three characters is cut to its first three, because Mid replaces only the stated
    ''' length. The return value is always an empty string; callers read the result from
    ''' _WorkCalendar.
    ''' </summary>
    Public Function GetWorkCalendarRecords(ByRef SearchSocket As TELTANORSocketProxy, District As String, Year As String) As String

        ' Caching records and resetting the buffer ensures the handler's empty-buffer check and
        ' SplitRecords see only this request's reply.
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()

        Dim Criteria As String = ""
        Dim ti As ServerTaskInfo

        Try

            ' District
            Criteria = Criteria.PadRight(11, " ")
            Mid(Criteria, 1, 3) = District.PadLeft(3, "0")
            Mid(Criteria, 4, 4) = getFullYear(Year)

        Catch ex As Exception

        End Try

        ' The handlers are added before SendCommand so that a reply arriving during the send is
        ' not missed.
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessWorkCalendarRecord
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        ' Task and command codes are passed as given; the handler below matches the reply by the
        ' same command "12" and option "19".
        ti = New ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")

        'Perform the data I/O
        SearchSocket.SendCommand(ti, New ServerCommandInfo(ti, "12", "19", "00", "N", Criteria))

        ' Blocks the caller but keeps the form responsive. The loop ends only when _IsProcessing
        ' is set False, which ProcessWorkCalendarRecord does on every path once its reply arrives.
        While _IsProcessing = True
            Application.DoEvents()
        End While

        Return ""

    End Function
    ''' <summary>
    ''' Other requests' replies also come through the shared callback, so this handler acts only on
    ''' command "12" with option "19" and ignores everything else.
    ''' </summary>
    Public Sub ProcessWorkCalendarRecord(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        If MH.strCmd = "12" And MH.strOption = "19" Then
            'If we received our response
            'Remove the handler for the ReceiveComplete event
            ' To avoid errors, i do not remove the handler until
            ' the response I wanted comes in.  This is to avoid any
            ' confusion in using these shared structures with other
            ' routines.
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessWorkCalendarRecord
            RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

            'If No Records Found
            With EntryPoint._SocketCallBack.Records
                ' A Nothing first element means the buffer holds no records. The result is then a
                ' one-element array of a default D_CALENDAR.
                If .GetValue(LBound(EntryPoint._SocketCallBack.Records)) Is Nothing Then
                    ReDim _WorkCalendar(0)
                    _IsProcessing = False
                    Exit Sub
                End If
            End With

            Dim socketRecords() As String
            ' SplitRecords cuts the cached buffer into strings of the record size given in the
            ' message header.
            socketRecords = SplitRecords(EntryPoint._SocketCallBack.Records, CInt(MH.strRec_Size))

            Try
                Select Case MH.strStatus
                    Case "03"
                        'Here since our request was valid we will parse the response and deal with our data
                        Dim recordSize As Integer = D_CALENDAR.GetSize(EntryPoint._MySocketProxy.ServerDataType)
                        ' The array has one slot per record, indexed 0 to UBound(socketRecords).
                        ReDim _WorkCalendar(UBound(socketRecords))
                        For i As Integer = 0 To UBound(socketRecords)
                            Dim j As New D_CALENDAR
                            j = j.FromString(Mid(socketRecords(i), 1, recordSize), EntryPoint._MySocketProxy.ServerDataType)
                            _WorkCalendar(i) = j
                        Next
                    Case "04"
                        'Not Found
                        ReDim _WorkCalendar(0)
                    ' Any other status resets _WorkCalendar to one default element.
                    Case Else
                        '? We should never get a case else?
                        ReDim _WorkCalendar(0)
                End Select
            Catch ex As Exception
                ' A parse failure also leaves one default element, so callers see the same result
                ' as for a not-found reply.
                ReDim _WorkCalendar(0)
            End Try
            _IsProcessing = False

        End If


    End Sub
    ''' <summary>
    ''' Builds an 8-character criteria string. The district goes in positions 1 to 2, zero-padded,
    ''' and the optional job code goes in positions 3 to 8. For example, District "5" and JobCode
    ''' "AB" give "05AB" followed by four spaces. A blank job code leaves positions 3 to 8 as
    ''' spaces. Returns _JobCodes after the handler has filled it.
    ''' </summary>
    Public Function GetJobCodeRecords(ByRef SearchSocket As TELTANORSocketProxy, District As String, Optional JobCode As String = "") As M_JOB_CODE()

        ' SetupMetaData runs before the first request when _booMetaDataSetup is False.
        If Not _booMetaDataSetup Then
            'reset our caching buffers
            Call SetupMetaData()
        End If

        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        ' SuppressStatus is set to True on the shared callback before the send. Nothing in this
        ' code sets it back.
        EntryPoint._SocketCallBack.SuppressStatus = True

        ' Reset before the send. If the reply has an unexpected status, the caller still gets one
        ' default element rather than an earlier result.
        ReDim _JobCodes(0)

        Dim Criteria As String = ""
        Dim ti As ServerTaskInfo

        Try
            ' District
            Criteria = Criteria.PadRight(8, " ")
            Mid(Criteria, 1, 2) = District.PadLeft(2, "0")
            If JobCode.Trim <> "" Then
                Mid(Criteria, 3, 6) = JobCode
            End If

        Catch ex As Exception

        End Try

        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessJobCodeRecord
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        _IsProcessing = True

        ti = New ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")

        'Perform the data I/O
        SearchSocket.SendCommand(ti, New ServerCommandInfo(ti, "12", "12", "00", "N", Criteria))

        While _IsProcessing = True
            Application.DoEvents()
        End While

        Return _JobCodes

    End Function

    Public Sub ProcessJobCodeRecord(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        ' Acts only on command "12" with option "12", so replies to other requests on the shared
        ' callback are ignored.
        If MH.strCmd = "12" And MH.strOption = "12" Then
            'If we received our response
            'Remove the handler for the ReceiveComplete event
            ' To avoid errors, i do not remove the handler until
            ' the response I wanted comes in.  This is to avoid any
            ' confusion in using these shared structures with other
            ' routines.
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessJobCodeRecord
            RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

            'If No Records Found
            With EntryPoint._SocketCallBack.Records
                If .GetValue(LBound(EntryPoint._SocketCallBack.Records)) Is Nothing Then
                    ReDim _JobCodes(0)
                    _IsProcessing = False
                    Exit Sub
                End If
            End With

            Dim socketRecords() As String
            socketRecords = SplitRecords(EntryPoint._SocketCallBack.Records, CInt(MH.strRec_Size))

            Try
                Select Case MH.strStatus
                    Case "03"
                        'Here since our request was valid we will parse the response and deal with our data
                        Dim recordSize As Integer = M_JOB_CODE.GetSize(EntryPoint._MySocketProxy.ServerDataType)
                        ReDim _JobCodes(UBound(socketRecords))
                        For i As Integer = 0 To UBound(socketRecords)
                            Dim j As New M_JOB_CODE
                            j = j.FromString(Mid(socketRecords(i), 1, recordSize), EntryPoint._MySocketProxy.ServerDataType)
                            _JobCodes(i) = j
                        Next
                    Case "04"
                        'Not Found
                        ReDim _JobCodes(0)
                    ' Unlike the calendar handler, this branch leaves _JobCodes as it is. That is
                    ' the single default element set by GetJobCodeRecords before the send.
                    Case Else
                        '? We should never get a case else?
                End Select
            Catch ex As Exception
                ReDim _JobCodes(0)
            End Try
            ' Clearing the flag here releases the wait loop in GetJobCodeRecords.
            _IsProcessing = False

        End If

    End Sub

    ''' <summary>
    ''' Reads the cell at column index 0 of the entered row and finds the dtEmployeeMaint row whose
    ''' SSNDisplay equals it. Only the first match is kept. A missing cell, no match, or a value
    ''' containing a single quote (which makes the filter expression invalid) throws. The exception
    ''' is caught, and _SelectedEmpMaint keeps its previous value.
    ''' </summary>
    Private Sub grdEmpMaint_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles grdEmpMaint.RowEnter

        Try
            Dim result As DataRow() = dtEmployeeMaint.Select("SSNDisplay = '" + grdEmpMaint.Item(0, e.RowIndex).Value.ToString + "'")
            _SelectedEmpMaint = result(0)
        Catch ex As Exception

        End Try

    End Sub


End Class
