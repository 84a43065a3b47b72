Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

''' <summary>
''' The substitute-system import records (HRTCHIMP) that frmSTT020 shows and corrects.
''' Server commands, task HRE/HRSTT/GENERAL:
'''   06/01/00 N  retrieve: key district(3, zero-filled) + CCYY(4) + batch number(8, zero-filled, or
'''               8 spaces for every batch); "02" replies carry whole records, "03" ends, "04" is
'''               an error or no records (message in the reply).
'''   06/02/00 N  update one record: data = the record; "03" accepted, "04" rejected (reason in the
'''               reply).
''' Record: the fields of RecordLayout in order, fixed width, text left-justified and space-filled,
''' dates CCYYMMDD ("00000000" when empty).
''' </summary>
Public Class ImportData

    ''' <summary>
    ''' ProcessReply compares each reply's command with CMD and ignores the rest, because other
    ''' commands share the same socket callback; the two options pick retrieve or update.
    ''' </summary>
    Private Const CMD As String = "06"
    Private Const OPT_GET As String = "01"
    Private Const OPT_UPDATE As String = "02"

    ''' <summary>
    ''' The kind sets both the column type created in New (DateTime or String) and how RecordToRow
    ''' and RowToRecord convert the field.
    ''' </summary>
    Private Enum FieldKind
        Text
        [Date]
    End Enum

    Private Structure FieldSpec
        Public Column As String
        Public Width As Integer
        Public Kind As FieldKind
        Public Sub New(ByVal column As String, ByVal width As Integer, Optional ByVal kind As FieldKind = FieldKind.Text)
            Me.Column = column
            Me.Width = width
            Me.Kind = kind
        End Sub
    End Structure

    ''' <summary>
    ''' Order here is the record order: each field starts where the widths before it end, so the
    ''' first four widths 1+1+1+8 put the sequence number at offset 11. Inserting or resizing a
    ''' field moves every later field and changes RecordSize, which ProcessReply uses to split
    ''' replies.
    ''' </summary>
    Private Shared ReadOnly RecordLayout As FieldSpec() = {
        New FieldSpec(IMP_RECORD_TYPE, 1), New FieldSpec(IMP_RECORD_COMMAND, 1), New FieldSpec(IMP_RECORD_NUMBER, 1),
        New FieldSpec(IMP_BATCH_NUMBER, 8), New FieldSpec(IMP_RECORD_SEQ_NUMBER, 4), New FieldSpec(IMP_DISTRICT, 3),
        New FieldSpec(IMP_YEAR, 4), New FieldSpec(IMP_JOB_NUMBER, 9), New FieldSpec(IMP_JOB_START_DATE, 8, FieldKind.Date),
        New FieldSpec(IMP_JOB_END_DATE, 8, FieldKind.Date), New FieldSpec(IMP_JOB_STATUS, 1), New FieldSpec(IMP_EMPLOYEE_START_TIME, 8),
        New FieldSpec(IMP_EMPLOYEE_END_TIME, 8), New FieldSpec(IMP_JOB_DAY_OF_WEEK, 8), New FieldSpec(IMP_EMPLOYEE_JOB_DURATION, 5),
        New FieldSpec(IMP_SUB_START_TIME, 8), New FieldSpec(IMP_SUB_END_TIME, 8), New FieldSpec(IMP_SUB_TIME_WORKED, 4),
        New FieldSpec(IMP_EMP_ACCESS_ID, 9), New FieldSpec(IMP_EMP_EXTERNAL_ID, 16), New FieldSpec(IMP_EMP_SSN, 9),
        New FieldSpec(IMP_EMP_NAME, 64), New FieldSpec(IMP_CLASS_CODE, 16), New FieldSpec(IMP_CLASS_DESC, 64),
        New FieldSpec(IMP_JOB_CODE, 16), New FieldSpec(IMP_JOB_LOCATION, 16), New FieldSpec(IMP_LOCATION_NAME, 64),
        New FieldSpec(IMP_REASON_CODE, 16), New FieldSpec(IMP_REASON_NAME, 64), New FieldSpec(IMP_ABSENCE_CODE, 8),
        New FieldSpec(IMP_CALENDAR_CODE, 16), New FieldSpec(IMP_BUDGET_CODE, 20), New FieldSpec(IMP_ACCOUNT, 64),
        New FieldSpec(IMP_SUB_ACCESS_ID, 9), New FieldSpec(IMP_SUB_EXTERNAL_ID, 16), New FieldSpec(IMP_SUB_SSN, 9),
        New FieldSpec(IMP_SUB_NAME, 64), New FieldSpec(IMP_SUB_LEVEL, 9), New FieldSpec(IMP_SUB_PAY_RATE, 12),
        New FieldSpec(IMP_SUB_ACCEPT_DATE, 8, FieldKind.Date), New FieldSpec(IMP_SUB_ACCEPT_TIME, 8), New FieldSpec(IMP_SUB_CALLBACK_NO, 11),
        New FieldSpec(IMP_SPECIFIC_SUB_ACCESS_ID, 9), New FieldSpec(IMP_SPECIFIC_SUB_NAME, 64),
        New FieldSpec(IMP_CHANGE_AUDIT_DATE, 8, FieldKind.Date), New FieldSpec(IMP_CHANGE_AUDIT_TIME, 8), New FieldSpec(IMP_CHANGE_AUDIT_ID, 9), New FieldSpec(IMP_CHANGE_AUDIT_TYPE, 1),
        New FieldSpec(IMP_VERIFY_AUDIT_DATE, 8, FieldKind.Date), New FieldSpec(IMP_VERIFY_AUDIT_TIME, 8), New FieldSpec(IMP_VERIFY_AUDIT_ID, 9), New FieldSpec(IMP_VERIFY_AUDIT_TYPE, 1),
        New FieldSpec(IMP_CREATE_AUDIT_DATE, 8, FieldKind.Date), New FieldSpec(IMP_CREATE_AUDIT_TIME, 8), New FieldSpec(IMP_CREATE_AUDIT_ID, 9), New FieldSpec(IMP_CREATE_AUDIT_TYPE, 1),
        New FieldSpec(IMP_SUB_STATUS, 25), New FieldSpec(IMP_CLASS_PAY_RATE, 10), New FieldSpec(IMP_EXPORT_DATE, 8, FieldKind.Date),
        New FieldSpec(IMP_EXPORT_TIME, 8), New FieldSpec(IMP_SUB_CONSECUTIVE_DAYS, 3), New FieldSpec(IMP_SUB_CONSECUTIVE_START, 8),
        New FieldSpec(IMP_IMPORT_STATUS, 1), New FieldSpec(IMP_ABS_FLAG, 1), New FieldSpec(IMP_PAY_FLAG, 1),
        New FieldSpec(IMP_DELETE_BUDGET_CODE, 1)}

    Private _importDT As DataTable
    Private _IsProcessing As Boolean = False
    Private _records As New List(Of String)
    Private _replyStatus As String
    Private _replyInfo As String

    Public Sub New()
        _importDT = New DataTable("ImportDT")
        ' Columns are added in RecordLayout order, so column i matches RecordLayout(i);
        ' RecordToRow fills its value array by that index.
        For Each f As FieldSpec In RecordLayout
            If f.Kind = FieldKind.Date Then
                _importDT.Columns.Add(f.Column, GetType(DateTime))
            Else
                _importDT.Columns.Add(f.Column, GetType(String))
            End If
        Next
        ' These two columns are not part of the record and are never sent; they sit at indexes
        ' Length and Length+1 and hold the per-row save mark and result.
        _importDT.Columns.Add(IMP_UPDATE_STATUS, GetType(String))
        _importDT.Columns.Add(IMP_LINE_CHANGED, GetType(String))
    End Sub

    ''' <summary>
    ''' The rows last retrieved; the same table object for the life of this instance, so a grid
    ''' bound to it follows every retrieval.
    ''' </summary>
    Public ReadOnly Property ImportDT() As DataTable
        Get
            Return _importDT
        End Get
    End Property

    ''' <summary>
    ''' Summed on every call; it is the split size for "02" replies and the buffer size in
    ''' RowToRecord.
    ''' </summary>
    Public Shared ReadOnly Property RecordSize() As Integer
        Get
            Dim n As Integer = 0
            For Each f As FieldSpec In RecordLayout
                n += f.Width
            Next
            Return n
        End Get
    End Property

    ''' <summary>
    ''' Replaces the rows of ImportDT with the district/year/batch records on the server.
    ''' </summary>
    Public Sub GetImportRecords(ByVal dist As String, ByVal year As String, ByVal batch As String)
        ' Rows are cleared before sending, so a timeout or a non-"03" end leaves the table empty.
        _importDT.Rows.Clear()
        Dim key As New System.Text.StringBuilder
        ' Example: district "7" and batch "12" give "007" and "00000012" in the key.
        key.Append(CoreRoutines.GetFixedLengthString(dist, 3, "0"c, False))
        key.Append(PaddRight(year, 4, " "c))
        ' A blank batch sends eight spaces, which asks for every batch of the district and year.
        If String.IsNullOrEmpty(Trim(batch)) Then
            key.Append(Space(8))
        Else
            key.Append(CoreRoutines.GetFixedLengthString(Trim(batch), 8, "0"c, False))
        End If

        ' Records gathered from "02" replies are used only when the exchange ended with "03"; a
        ' timeout or an "04"/"05" end drops them.
        If Not SendAndWait(OPT_GET, key.ToString) Then Exit Sub
        If _replyStatus <> "03" Then Exit Sub

        For Each rec As String In _records
            _importDT.Rows.Add(RecordToRow(rec))
        Next
        ' AcceptChanges leaves the loaded rows Unchanged, so row states show only edits made after
        ' retrieval.
        _importDT.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Sends every row marked in colLineChanged. Each row's Update Status gets the server's answer;
    ''' accepted rows lose the mark. False when any row was rejected or not answered.
    ''' </summary>
    Public Function SaveImportRecords() As Boolean
        Dim allOK As Boolean = True
        For Each row As DataRow In _importDT.Rows
            ' Deleted rows are skipped because their field values cannot be read through the row
            ' indexer.
            If row.RowState = DataRowState.Deleted Then Continue For
            ' The "Yes" mark in the line-changed column, not the RowState, decides which rows are
            ' sent.
            If Not String.Equals(SafeString(row(IMP_LINE_CHANGED)), "Yes", StringComparison.OrdinalIgnoreCase) Then Continue For

            ' Rows go one at a time, each waiting for its own reply. Success needs a final reply
            ' with status "03"; after a timeout _replyStatus is Nothing.
            If SendAndWait(OPT_UPDATE, RowToRecord(row)) AndAlso _replyStatus = "03" Then
                row(IMP_UPDATE_STATUS) = "Updated"
                row(IMP_LINE_CHANGED) = DBNull.Value
            Else
                allOK = False
                ' The reply text is shown as the row's status when the server sent one, otherwise
                ' a fixed message.
                If String.IsNullOrEmpty(Trim(_replyInfo)) Then
                    row(IMP_UPDATE_STATUS) = "Not updated"
                Else
                    row(IMP_UPDATE_STATUS) = Trim(_replyInfo)
                End If
            End If
        Next
        Return allOK
    End Function

#Region "Record conversion"
    ''' <summary>
    ''' Fields are read at running offsets. A short record gives a partial or empty slice for the
    ''' trailing fields instead of throwing, so those fields come back empty.
    ''' </summary>
    Private Function RecordToRow(ByVal rec As String) As Object()
        Dim values(_importDT.Columns.Count - 1) As Object
        Dim pos As Integer = 0
        For i As Integer = 0 To RecordLayout.Length - 1
            Dim f As FieldSpec = RecordLayout(i)
            Dim raw As String = ""
            If pos < rec.Length Then raw = rec.Substring(pos, Math.Min(f.Width, rec.Length - pos))
            pos += f.Width
            If f.Kind = FieldKind.Date Then
                Dim d As Date
                ' "00000000" has month 00 and fails the exact parse, so an empty date becomes
                ' DBNull here and turns back into "00000000" in RowToRecord.
                If Date.TryParseExact(raw, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                    values(i) = d
                Else
                    values(i) = DBNull.Value
                End If
            ElseIf Trim(raw).Length = 0 Then
                ' Blank fields stay empty so the Record Command and Job Status lists accept them.
                values(i) = DBNull.Value
            Else
                ' Only trailing padding is removed; leading spaces stay in the value.
                values(i) = raw.TrimEnd()
            End If
        Next
        ' The update-status and line-changed columns start empty for each retrieved row.
        values(RecordLayout.Length) = DBNull.Value
        values(RecordLayout.Length + 1) = DBNull.Value
        Return values
    End Function

    ''' <summary>
    ''' Each field is written at its full width in RecordLayout order, so the result lines up with
    ''' the offsets RecordToRow reads.
    ''' </summary>
    Private Function RowToRecord(ByVal row As DataRow) As String
        Dim sb As New System.Text.StringBuilder(RecordSize)
        For Each f As FieldSpec In RecordLayout
            Dim v As Object = row(f.Column)
            If f.Kind = FieldKind.Date Then
                If v Is DBNull.Value OrElse v Is Nothing Then
                    sb.Append("00000000")
                Else
                    ' A date column holds DateTime values, so CDate only unboxes it; the format
                    ' gives the CCYYMMDD layout.
                    sb.Append(CDate(v).ToString("yyyyMMdd"))
                End If
            Else
                sb.Append(CoreRoutines.GetFixedLengthString(SafeString(v), f.Width, " "c, True))
            End If
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Nothing and DBNull both become "", so empty cells are written as blanks and never compare
    ''' equal to "Yes".
    ''' </summary>
    Private Shared Function SafeString(ByVal v As Object) As String
        If v Is Nothing OrElse v Is DBNull.Value Then Return ""
        Return v.ToString
    End Function
#End Region

#Region "Server exchange"
    ''' <summary>
    ''' Reply state is cleared first, so a Nothing status after the wait can only mean the exchange
    ''' ended by timeout. The True result covers any final status, "04" included, and callers check
    ''' _replyStatus themselves.
    ''' </summary>
    Private Function SendAndWait(ByVal opt As String, ByVal data As String) As Boolean
        _records.Clear()
        _replyStatus = Nothing
        _replyInfo = Nothing

        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SocketCallBack.ResetRecords()
        ' Handlers are attached for each exchange and removed by EndExchange, so replies reach
        ' this instance only while it is waiting.
        AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessReply
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsProcessing = True

        Dim ti As New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        _MySocketProxy.SendCommand(ti, New ServerCommandInfo(ti, CMD, opt, "00", "N", data))
        ' The loop pumps messages so the socket callbacks can run; it ends only when EndExchange
        ' clears _IsProcessing.
        While _IsProcessing : Application.DoEvents() : End While

        Return _replyStatus IsNot Nothing
    End Function

    Private Sub ProcessReply(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        If MH.strCmd <> CMD Then Exit Sub
        Select Case MH.strStatus
            ' "01" and "06" carry no records and do not end the exchange.
            Case "01", "06"
            Case "02"
                ' One "02" reply can hold several records back to back; it is cut at RecordSize
                ' and blank pieces are dropped.
                Dim recs As String() = SplitStringIntoFixedSizeStringArray(strInfo, RecordSize)
                If recs IsNot Nothing Then
                    For Each r As String In recs
                        If Not String.IsNullOrEmpty(Trim(r)) Then _records.Add(r)
                    Next
                End If
            ' Any other status is final; its text is kept for SaveImportRecords to show as the row
            ' result.
            Case Else
                ' 03 done, 04 error, 05 warning: the exchange is over.
                _replyStatus = MH.strStatus
                _replyInfo = strInfo
                EndExchange()
        End Select
    End Sub

    Private Sub HandleTimeout(ByVal sender As Object)
        EndExchange()
    End Sub

    ''' <summary>
    ''' Both handlers are removed before the wait flag is cleared; errors from removing them are
    ''' ignored so that the flag is always reset and SendAndWait can return.
    ''' </summary>
    Private Sub EndExchange()
        Try
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessReply
        Catch ex As Exception
        End Try
        Try
            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        _IsProcessing = False
    End Sub
#End Region

End Class
