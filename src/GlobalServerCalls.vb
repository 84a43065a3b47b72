' Wraps server requests so that callers get their answers synchronously, over one shared socket
' callback. Each request resets `_SocketCallBack`, attaches its handlers and sets `_IsProcessing`,
' then sends a command and pumps `Application.DoEvents` until a completion or timeout handler
' clears that flag. Results come back through shared fields that the caller reads after the loop,
' so only one request can be pending at a time. `GetEMPIDRequest` builds the fixed-width request
' for the EID code lookup. `EIDCodeValue` and `EIDCodeValueTable` parse the 70-character reply
' records into a dictionary. `CheckFileQDBI` sends a list of file locations and reads a
' one-character validity flag from the reply.
Option Strict On

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.ConstantsAndStructures
Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Public NotInheritable Class GlobalServerCalls
    Private Const STR_00 As String = "00"
    Private Const STR_01 As String = "01"
    Private Const STR_02 As String = "02"
    Private Const STR_03 As String = "03"
    Private Const STR_10 As String = "10"
    Private Const STR_04 As String = "04"
	Private Const STR_05 As String = "05"
	Private Const STR_06 As String = "06"
	Private Const STR_07 As String = "07"
	Private Const STR_11 As String = "11"
	Private Const STR_12 As String = "12"
	Private Const STR_21 As String = "21"
	Private Const STR_23 As String = "23"
	Private Const STR_26 As String = "26"
	Private Const STR_27 As String = "27"

	Public Const STR_NotOnFile As String = "<***Not on file***>"

    Private Shared _booMetaDataSetup As Boolean = False
	Private Shared _holdDBError As String = ""
	Private Shared _hadDBError As Boolean = False
    ''' <summary>
    ''' Shared wait flag: set before each send and cleared by the completion, timeout or `Finally`
    ''' paths, which releases the caller's `DoEvents` loop.
    ''' </summary>
    Private Shared _IsProcessing As Boolean
	Private Shared _ProgOption As PROG_OPTION
    Private Shared _LastMessageHeader As TELTANORSocketProxy.MessageHeaderNET
	Private Shared _MySocket As TELTANORSocketProxy
	Private Shared _MPayMaster As M_PAYROLL_MASTER
	Private Shared _GetEIDCodeTableResult As EIDCodeValueTable
	Private Shared _getResolvedAcctClassFromPseudoCodeResult As String
	Private Shared booValidFile As Boolean


	Private Sub New()
    End Sub
    ''' <summary>
    ''' Sends two metadata commands in order, with secondary codes "02" then "03". Handlers are
    ''' added again before the second send because `ProcessMetaData` removes them when the first one
    ''' completes. Always returns an empty string.
    ''' </summary>
    Friend Shared Function SetupMetaData(ByRef SearchSocket As TELTANORSocketProxy) As String
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SocketCallBack.ResetRecords()
        _SocketCallBack.SuppressStatus = True
        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessMetaData
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsProcessing = True

        Dim ti As New ServerTaskInfo("HRE", "HRMFMNT", "GENERAL")
        SearchSocket.SendCommand(ti, New ServerCommandInfo(ti, STR_02, STR_01, STR_00, "N", ""))
        While _IsProcessing
            Application.DoEvents()
        End While
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        _SocketCallBack.ResetRecords()
        _SocketCallBack.SuppressStatus = True
        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessMetaData
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsProcessing = True

        SearchSocket.SendCommand(ti, New ServerCommandInfo(ti, STR_03, STR_01, STR_00, "N", ""))
        While _IsProcessing
            Application.DoEvents()
        End While

        _booMetaDataSetup = True

        Return ""
    End Function

    ''' <summary>
    ''' Any completion ends the wait, and the reply content is not examined.
    ''' </summary>
    Private Shared Sub ProcessMetaData(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        remDatabaseEventHandles()
        _IsProcessing = False
    End Sub

	''' <summary>
	''' Shared timeout path for every request. It detaches every handler any request may have
	''' attached, so whichever call is waiting exits its loop with whatever result it already holds.
	''' Errors from `CloseProgress` are ignored.
	''' </summary>
	Private Shared Sub HandleTimeout(sender As Object)
		remDatabaseEventHandles()
		RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEIDCodeTable
		RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessFileCheckQDBI
		RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessFileCheckQDBI
		_IsProcessing = False
		Try
            CloseProgress()
        Catch ex As Exception

        End Try

	End Sub
	Private Shared Sub remDatabaseEventHandles()
		Try
			RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessMetaData
		Catch ex As Exception
		End Try
		Try
			RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
		Catch ex As Exception
		End Try
	End Sub
	''' <summary>
	''' Cuts each string into consecutive pieces of `reclen` characters. For example, a
	''' 140-character entry with `reclen` 70 gives two records. Empty or null entries are skipped
	''' unless `IncludeEmptyRecords` is set. Returns Nothing when no piece is produced.
	''' </summary>
	Private Shared Function SplitRecords(A() As String, reclen As Integer, Optional ByVal IncludeEmptyRecords As Boolean = False) As String()
		Dim ctr, i, pos As Integer
		Dim temp() As String = Nothing

		If A Is Nothing Then Return Nothing
		ctr = Nothing

		For i = 0 To UBound(A)
			If IncludeEmptyRecords = False And String.IsNullOrEmpty(A(i)) Then Continue For
			pos = 1
			For j As Integer = 0 To CInt((A(i).Length / reclen)) - 1
				ctr += 1
				ReDim Preserve temp(ctr - 1)
				temp(ctr - 1) = Mid(A(i), pos, reclen)
				pos += reclen
			Next j
		Next i
		SplitRecords = temp
	End Function


#Region "GetEIDCodeTable methods"


	''' <summary>
	''' First waits for any pending request to finish, then sends the 36-character request built by
	''' `GetEMPIDRequest`. The result table is created fresh before sending, so a reply without
	''' records, or a timeout, returns an empty table rather than Nothing.
	''' </summary>
	Public Shared Function GetEIDCodeTable(ByRef SearchSocket As TELTANORSocketProxy, parms As GetEMPIDRequest) As EIDCodeValueTable
		Do While _IsProcessing
			Application.DoEvents()
		Loop

		Dim msg As String = parms.ToString()

		_SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
		_SocketCallBack.ResetRecords()
		_SocketCallBack.SuppressStatus = True
		AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEIDCodeTable
		AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
		_IsProcessing = True
		_GetEIDCodeTableResult = New EIDCodeValueTable


		Dim ti As New ServerTaskInfo
		Dim ci As New ServerCommandInfo

		ti = New ServerTaskInfo("HRE", "HRPXMN", "GENERAL")
		ci = New ServerCommandInfo(ti, STR_11, STR_26, STR_00, "Y", msg)

		SearchSocket.SendCommand(ti, ci)
		Do While _IsProcessing
			Application.DoEvents()
		Loop

		Return _GetEIDCodeTableResult

	End Function

	''' <summary>
	''' Status "03" means the reply records are cached and ready to parse; "04" ends the request
	''' without data. For any other status, the `Finally` block still clears `_IsProcessing` and
	''' resets the proxy's respond flag, so every completion ends the wait.
	''' </summary>
	Private Shared Sub ProcessGetEIDCodeTable(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
		Try
			RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEIDCodeTable
			RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

			Select Case MH.strStatus
				Case STR_03

					Dim records() As String = _SocketCallBack.Records
					If records Is Nothing Then
						_IsProcessing = False
						Return
					End If
					' Guards against a cached array whose first slot was never filled.
					If records(LBound(records)) Is Nothing Then
						_IsProcessing = False
						Return
					End If
					_GetEIDCodeTableResult.Parse(records)

					_IsProcessing = False

				Case STR_04
					_IsProcessing = False
			End Select

		Catch ex As Exception
		Finally
			Try
				RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEIDCodeTable
				RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
			Catch ex2 As Exception
			End Try
			_MySocketProxy.ResetServerRespondFlag(True)
			_IsProcessing = False
		End Try
	End Sub

#Region "GetEMPIDRequest class"
	''' <summary>
	''' Fixed-width request: 3 characters for `Dist`, 9 for `SSN` and 4 for `EIDTypeCode`, plus 20
	''' reserved spaces, giving 36, which matches `SIZE`.
	''' </summary>
	Public Class GetEMPIDRequest
		Public Shared ReadOnly SIZE As Integer = 36

		Private _dist As String
		Private _SSN As String
		Private _EIDTypeCode As String
		Private _RFU As String = Space(20)

		Public Sub New(dist As String, ssn As String, eidTypeCode As String)
			Me.Dist = dist
			Me.SSN = ssn
			Me.EIDTypeCode = eidTypeCode
		End Sub

		Public Overrides Function ToString() As String
			' `Dist` is filled with '0' and the other fields with spaces. If formatting throws,
			' whatever was appended so far is returned.
			Dim sb As StringBuilder = New StringBuilder(SIZE)
			Try
				With sb
					.Append(GetFixedLengthString(Dist, 3, "0"c, False))
					.Append(GetFixedLengthString(SSN, 9, " "c, True))
					.Append(GetFixedLengthString(EIDTypeCode, 4, " "c, True))
					.Append(RFU)
				End With
			Catch ex As Exception
			End Try

			Return sb.ToString
		End Function

		Public Property Dist() As String
			Get

				Return _dist
			End Get
			Set(value As String)

				_dist = value
			End Set
		End Property


		Public Property EIDTypeCode() As String

			Get
				Return _EIDTypeCode
			End Get
			Set(value As String)
				_EIDTypeCode = value
			End Set
		End Property

		Public Property RFU() As String
			Get
				Return _RFU
			End Get
			Private Set(value As String)
				_RFU = value
			End Set
		End Property

		Public Property SSN As String
			Get
				Return _SSN
			End Get
			Set(value As String)
				_SSN = value
			End Set
		End Property
	End Class
#End Region

#Region "GetEIDCodeValue class"
	''' <summary>
	''' One 70-character reply record. Its fields use 50 characters (4+20+10+8+8), and the last 20
	''' are reserved.
	''' </summary>
	Public Class EIDCodeValue
		Implements ICloneable

		Public Shared ReadOnly SIZE As Integer = 70
		Public Shared ReadOnly RFU As String = Space(20)

		Public CodeType As String
		Public EIDCode As String
		Public AuditDate As String
		Public AuditID As String
		Public AuditTime As String

		Public Sub New(codeType As String, eidCode As String)
			Me.CodeType = codeType
			Me.EIDCode = eidCode

		End Sub


		Public Shared Function Parse(str As String) As EIDCodeValue
			Dim result As EIDCodeValue = New EIDCodeValue(Nothing, Nothing)

			Try
				' Padding to `SIZE` first keeps every `Substring` below within range, even for a
				' short record.
				str = GetFixedLengthString(str, SIZE, " "c, True)

				result.CodeType = str.Substring(0, 4)
				result.EIDCode = str.Substring(4, 20)
				result.AuditDate = str.Substring(24, 10)
				result.AuditID = str.Substring(34, 8)
				result.AuditTime = str.Substring(42, 8)
			Catch ex As Exception
				' A record that cannot be parsed yields Nothing, and `EIDCodeValueTable.Parse`
				' skips it.
				result = Nothing
			End Try

			Return result

		End Function

		''' <summary>
		''' Memberwise copy of the field references.
		''' </summary>
		Public Function Clone() As Object Implements ICloneable.Clone
			Return Me.MemberwiseClone()
		End Function

    End Class
#End Region

#Region "EIDCodeValueTable class"
	''' <summary>
	''' Code values keyed by `CodeType`, exactly as cut from the record, including any trailing
	''' spaces.
	''' </summary>
	Public Class EIDCodeValueTable
		Implements ICloneable

		Public ItemDic As Dictionary(Of String, EIDCodeValue)

		Public Sub New()
			ItemDic = New Dictionary(Of String, EIDCodeValue)
		End Sub


		''' <summary>
		''' Blank or whitespace-only ids are rejected. The lookup itself uses the untrimmed id, so
		''' it must match the padded 4-character key.
		''' </summary>
		Public Function IsIDValid(id As String) As Boolean
			If String.IsNullOrEmpty(Trim(id)) Then Return False
			If ItemDic.Count <= 0 Then Return False
			Return ItemDic.ContainsKey(id)
		End Function

		''' <summary>
		''' Returns Nothing for an unknown or blank id instead of throwing.
		''' </summary>
		Default Public ReadOnly Property Item(id As String) As EIDCodeValue
			Get
				If Not IsIDValid(id) Then Return Nothing
				Return ItemDic(id)
			End Get
		End Property

		Public ReadOnly Property Count As Integer
			Get
				Return ItemDic.Count
			End Get
		End Property



		''' <summary>
		''' Returns Nothing, not an empty array, when the table is empty.
		''' </summary>
		Public ReadOnly Property ItemsArray As EIDCodeValue()
			Get
				If Count <= 0 Then Return Nothing
				Dim result(Count - 1) As EIDCodeValue
				ItemDic.Values.CopyTo(result, 0)
				Return result
			End Get
		End Property

		''' <summary>
		''' Existing entries are cleared only once splitting has produced records, so null input
		''' keeps the previous contents. For a duplicate `CodeType`, the first record is kept.
		''' </summary>
		Public Sub Parse(str As String())

			If str Is Nothing Then Return
			str = modGlobal.SplitRecords(str, EIDCodeValue.SIZE)
			If str Is Nothing Then Return

			ItemDic.Clear()
			For Each rec As String In str
				Dim item As EIDCodeValue = EIDCodeValue.Parse(rec)
				If item Is Nothing Then Continue For
				If Not ItemDic.ContainsKey(item.CodeType) Then ItemDic.Add(item.CodeType, item)
			Next rec

		End Sub

		''' <summary>
		''' Shallow copy: the clone shares the same `ItemDic` instance.
		''' </summary>
		Public Function Clone() As Object Implements ICloneable.Clone
			Return Me.MemberwiseClone
		End Function
	End Class
#End Region

#End Region

    ''' <summary>
    ''' Builds five 22-character location slots, then "0001" and the file name padded to 20. An
    ''' empty slot is 22 spaces, matching a 20-character path plus a two-character length entry. For
    ''' example, path "LIBA" with length "04" in slot 0 gives "LIBA", 16 spaces and "04", followed
    ''' by 88 spaces for the four empty slots. Both arrays must hold at least five elements.
    ''' </summary>
    Public Shared Function CheckFileQDBI(ByRef SearchSocket As TELTANORSocketProxy _
                                         , strFile As String _
                                         , strFilePath() As String _
                                         , strFilePathLen() As String) As Boolean

		Dim retval As Boolean
		Dim strPrimary As String = ""
		Dim strSecondary As String = ""
		Dim strMsg As String = ""
		Dim intCtr As Integer = 0
		Dim intNumFileLoc As Integer = 0
		' Reset before sending so that an earlier call's answer cannot leak into this one.
		booValidFile = False

		strPrimary = STR_12
		strSecondary = STR_12

		For intCtr = 0 To 4
			If strFilePath(intCtr) Is Nothing OrElse strFilePath(intCtr) = "" Then
				strMsg = strMsg + Space(22)
			Else
				strMsg += strFilePath(intCtr).ToString.PadRight(20, CChar(" "))
				strMsg += strFilePathLen(intCtr)
				intNumFileLoc += 1
			End If
		Next
		strMsg += "0001"
		strMsg += strFile.ToString.PadRight(20, CChar(" "))

		' No caching, because the answer is read directly from `strInfo` in the handler.
		_SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
		_SocketCallBack.ResetRecords()
		_IsProcessing = True

		' The same handler serves both events and tells replies apart by status code.
		AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessFileCheckQDBI
		AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessFileCheckQDBI
		AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

		' Sent on the shared `_MySocketProxy`, not on the `SearchSocket` argument.
		_MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRXSUB", "GENERAL")
		_MySocketProxy.SendCommand(New ServerCommandInfo(_MySocketProxy.TaskInfo, strPrimary, strSecondary, STR_00, "N", strMsg))

		Do While _IsProcessing
			Application.DoEvents()
		Loop
		If booValidFile Then
			retval = True
		Else
			retval = False
		End If
		Return retval
	End Function

	''' <summary>
	''' Status "02" carries the answer: a first character of "1" marks the file valid, and anything
	''' else marks it invalid. "03" ends the wait and keeps that answer. "04" ends it as invalid.
	''' "01" and unlisted statuses leave the wait running.
	''' </summary>
	Private Shared Sub ProcessFileCheckQDBI(sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, strInfo As String, ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

		Select Case MH.strStatus
			Case STR_02
				Dim strValue As String = Left$(strInfo, 1)
				If strValue = "1" Then
					booValidFile = True
				Else
					booValidFile = False
				End If
				Return

			Case STR_03
				RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
				RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessFileCheckQDBI
				RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessFileCheckQDBI
				_IsProcessing = False
				Return

			Case STR_04
				RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
				RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessFileCheckQDBI
				RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessFileCheckQDBI
				booValidFile = False
				_IsProcessing = False
				Return

			Case STR_01
				Return
		End Select

	End Sub

End Class
