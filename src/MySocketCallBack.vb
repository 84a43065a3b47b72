' Adapts socket callbacks into events and can cache streamed records. Without caching, each
' processed command passes straight through as NotifyProcessCommand. With caching, the header
' status drives the result set. "01" starts a set and keeps the header text, and "02" appends one
' record. "03" to "05" end the set with NotifyReceiveComplete, and "06" reports interim status.
' Callers then read Have_Records, Records and RecordHeader. ResetRecords clears them between
' requests.
Imports TELTANORSystem.TELTANORNetBase
Public Class MySocketCallBack
	Implements ISocketCallback

	Public Event NotifyErrorInfo(ByVal sender As Object, ByRef lngErrorNum As Integer, ByVal strErrorInformation As String)
	Public Event NotifyProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
	Public Event NotifyReceiveComplete(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
	Public Event NotifyReceiveStatus(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
	Public Event NotifyServerTimeout(ByVal sender As Object)

	Protected Friend Enum CACHING_MODE
		CACHE_RECORDS
		NO_CACHING
	End Enum

	''' <summary>
	''' Public callers get pass-through behaviour; only the assembly or derived classes can choose
	''' caching.
	''' </summary>
	Public Sub New()
		_Caching = CACHING_MODE.NO_CACHING
    End Sub

    Protected Friend Sub New(ByVal pcaching As CACHING_MODE)
        _Caching = pcaching
    End Sub

    ''' <summary>
    ''' Holds one string per "02" message in arrival order; _RecordsReceived is the logical length
    ''' and the count that Have_Records checks.
    ''' </summary>
    Private _Records As String()
    Private _RecordsReceived As Integer = 0
    Private _RecordHeader As String
    Public ReadOnly Property Have_Records() As Boolean
        Get
            Have_Records = _RecordsReceived > 0
        End Get
    End Property
    Public ReadOnly Property Records() As String()
        Get
            Records = _Records
        End Get
    End Property

    Private _Caching As CACHING_MODE
    Protected Friend Property Caching() As CACHING_MODE
        Get
            Caching = _Caching
        End Get
        Set(ByVal Value As CACHING_MODE)
            _Caching = Value
        End Set
    End Property

    Private _SuppressStatus As Boolean = False
    Protected Friend Property SuppressStatus() As Boolean
        Get
            SuppressStatus = _SuppressStatus
        End Get
        Set(ByVal Value As Boolean)
            _SuppressStatus = Value
        End Set
    End Property

    ''' <summary>
    ''' Leaves a one-slot array holding Nothing, so Records is not Nothing after a reset, yet
    ''' Have_Records is False because the count is zero.
    ''' </summary>
    Public Sub ResetRecords()
        ReDim _Records(0)
        _Records(0) = Nothing
        _RecordsReceived = 0
		_RecordHeader = ""
	End Sub
	Public ReadOnly Property RecordHeader() As String
		Get
			Return _RecordHeader
		End Get
	End Property

    Public Sub SCK_CB_ErrorInfo(ByVal sender As Object, ByRef lngErrorNum As Integer, ByVal strErrorInformation As String) Implements ISocketCallback.SCK_CB_ErrorInfo
        ' SuppressStatus only silences the main form's status line; the event is still raised.
        If Not SuppressStatus Then _mainForm.DisplayStatus("Error occurred. Notifying Delegate..")
        RaiseEvent NotifyErrorInfo(sender, lngErrorNum, strErrorInformation)
    End Sub

    Public Sub SCK_CB_ProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus) Implements ISocketCallback.SCK_CB_ProcessCommand
        Static lCnt As Integer
        lCnt += 1
        If _Caching = CACHING_MODE.NO_CACHING Then
            RaiseEvent NotifyProcessCommand(sender, MH, strInfo, ServerReqStatus)
        Else
            'DONT DISPLAY STATUS TO SPEED THE SYSTEM
            'CACHING
            Select Case MH.strStatus
                ' Any status code not listed here is ignored in caching mode.
                Case Is = "01"      'NOTIFIED BY SERVER. 
                    ' Starting a set discards earlier records and leaves one empty slot, which the
                    ' next "02" fills at index 0.
                    _RecordsReceived = 0
                    ReDim _Records(_RecordsReceived)
                    _RecordHeader = strInfo
                Case Is = "02"
                    _RecordsReceived += 1
                    ' The array grows by one per record: after the third "02", _RecordsReceived is
                    ' 3 and the array spans indices 0 to 2.
                    ReDim Preserve _Records(_RecordsReceived - 1)
                    _Records(_RecordsReceived - 1) = strInfo
                    Dim i, j As Integer
                    j = strInfo.Length
                    For i = 1 To j Step 100
                    Next i
                    ' Shows progress every 100 records (100, 200, ...) rather than per record, and
                    ' SuppressStatus does not stop it.
                    If _RecordsReceived Mod 100 = 0 Then
                        _mainForm.DisplayStatus("Receiving records.. Record Count:" & _RecordsReceived.ToString)
                    End If
                Case Is = "03"
                    RaiseEvent NotifyReceiveComplete(sender, MH, strInfo, ServerReqStatus)
                Case Is = "04"
                    ' "04" and "05" differ from "03" only in the status text; all three raise the
                    ' same completion event.
                    If Not SuppressStatus Then _mainForm.DisplayStatus("Error or No records found. Informing Delegate..")
                    RaiseEvent NotifyReceiveComplete(sender, MH, strInfo, ServerReqStatus)
                Case Is = "05"
                    If Not SuppressStatus Then _mainForm.DisplayStatus("Warnings. Informing Delegate..")
                    RaiseEvent NotifyReceiveComplete(sender, MH, strInfo, ServerReqStatus)
                Case Is = "06"
                    If Not SuppressStatus Then _mainForm.DisplayStatus("Status. Informing Delegate..")
                    RaiseEvent NotifyReceiveStatus(sender, MH, strInfo, ServerReqStatus)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' A timeout is forwarded without touching the cached records.
    ''' </summary>
    Public Sub SCK_CB_ServerTimedOut(ByVal sender As Object) Implements ISocketCallback.SCK_CB_ServerTimedOut
        RaiseEvent NotifyServerTimeout(sender)
    End Sub
End Class
