' Stores and fetches a string under a per-user key on the server through a shared socket proxy,
' blocking the caller by pumping Windows messages until a reply handler clears a flag. A retrieve
' serializes a settings record naming the key, sends it as one command, and lets ProcessRetrieve
' gather the returned records until a final status arrives. A save sends the key record via
' InitSocketConnection, then each piece of the string, then an empty closing command, and waits
' for ProcessCommand or HandleTimeout. The proxy and wait flags are Shared, so all instances use
' the proxy given to the last constructor and share one wait state.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Public Class SerializedObjectSaver

    ''' <summary>
    ''' Set by each constructor and used by every instance, since it is Shared.
    ''' </summary>
    Private Shared _mySocketProxy As TELTANORSocketProxy
    ''' <summary>
    ''' The DoEvents loops in the public methods spin while this is True; a reply handler or the
    ''' timeout handler clears it.
    ''' </summary>
    Private Shared _IsSearching As Boolean
    Private Shared _IsProcessing As Boolean
    ''' <summary>
    ''' Accumulates the retrieved text across status "02" replies and is reset to Nothing at the
    ''' start of each retrieve.
    ''' </summary>
    Private _returnString As String = Nothing
    ''' <summary>
    ''' Requested length; a status "03" reply cuts _returnString to this many characters.
    ''' </summary>
    Private _returnStringLength As Integer = 0

#Region "Public Methods"
    Public Sub New(ByRef pSearchSocket As TELTANORSocketProxy)

        _mySocketProxy = pSearchSocket

        ' The shared callback is set to no caching, cleared and silenced here and again at the
        ' start of each retrieve and save, so every exchange starts from an empty record set
        ' without status display.
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._SocketCallBack.SuppressStatus = True

    End Sub

    'Serialzed Objects should NEVER exceed 8999 bytes. Numbers of Record should max out à 1.
    Public Function RetrieveSerializedObject(ByVal theKey As String, ByVal noOfBytes As Integer) As String
        ' Uses the current user's name for every user field; the three-argument overload does the
        ' same with an explicit user.
        Dim lSettingsDB As New TELTANORSystem.Databases.SYSCTL.D_SETTINGS(Nothing)
        Dim lCommandInfo As ServerCommandInfo
        _returnString = Nothing
        _returnStringLength = noOfBytes

        Dim substrKey As String = ""

        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._SocketCallBack.SuppressStatus = True

        lSettingsDB.UserId = TELTANORClass.UserName
        lSettingsDB.KeyUserId = TELTANORClass.UserName
        lSettingsDB.KeyAppId = "QHRE"
        lSettingsDB.KeyModId = "EPMAINT"
        lSettingsDB.KeySection = theKey
        lSettingsDB.KeyKey = theKey
        lSettingsDB.SeAppId = "QHRE"
        lSettingsDB.SeModId = "EPMAINT"
        lSettingsDB.SeSection = theKey
        lSettingsDB.SeUserId = TELTANORClass.UserName
        ' The request carries only the key fields, so Value is empty before the record is
        ' serialized into the payload that replaces substrKey.
        lSettingsDB.Value = substrKey
        substrKey = lSettingsDB.AsString(EntryPoint._MySocketProxy.ServerDataType)
        _mySocketProxy.TaskInfo = New ServerTaskInfo("QHRE", "PROSET", "GENERAL")
        ' Codes "08","01","01" form the fetch request; saves use "08","02" with a third code that
        ' steps through 01, 02 and 03.
        lCommandInfo = New ServerCommandInfo(_mySocketProxy.TaskInfo, "08", "01", "01", "Y", substrKey)
        ' RecordSize is the payload length passed to GetFixedLengthString with width 4 and pad
        ' character '0'.
        lCommandInfo.RecordSize = CoreRoutines.GetFixedLengthString(substrKey.Length.ToString, 4, "0"c, False)
        _IsSearching = True
        ' Handlers are attached before SendCommand so a reply raised while the loop pumps messages
        ' is not missed.
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessRetrieve
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _mySocketProxy.SendCommand(lCommandInfo)

        ' DoEvents lets the callback events run on this thread; the loop ends only when
        ' ProcessRetrieve sees status "03" or "04", or HandleTimeout fires.
        While _IsSearching
            Application.DoEvents()
        End While
        'remove event handler
        RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessRetrieve
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        ' Returns Nothing when no data record arrived; the text is cut to noOfBytes only on a "03"
        ' reply when at least that much was gathered.
        Return _returnString


    End Function


    ''' <summary>
    ''' Same exchange as the two-argument overload, but every user field in the key record uses
    ''' userID instead of the current user.
    ''' </summary>
    Public Function RetrieveSerializedObject(ByVal userID As String, ByVal theKey As String, ByVal noOfBytes As Integer) As String
        Dim lSettingsDB As New TELTANORSystem.Databases.SYSCTL.D_SETTINGS(Nothing)
        Dim lCommandInfo As ServerCommandInfo
        _returnString = Nothing
        _returnStringLength = noOfBytes

        Dim substrKey As String = ""

        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._SocketCallBack.SuppressStatus = True

        lSettingsDB.UserId = userID
        lSettingsDB.KeyUserId = userID
        lSettingsDB.KeyAppId = "QHRE"
        lSettingsDB.KeyModId = "EPMAINT"
        lSettingsDB.KeySection = theKey
        lSettingsDB.KeyKey = theKey
        lSettingsDB.SeAppId = "QHRE"
        lSettingsDB.SeModId = "EPMAINT"
        lSettingsDB.SeSection = theKey
        lSettingsDB.SeUserId = userID
        lSettingsDB.Value = substrKey
        substrKey = lSettingsDB.AsString(EntryPoint._MySocketProxy.ServerDataType)
        _mySocketProxy.TaskInfo = New ServerTaskInfo("QHRE", "PROSET", "GENERAL")
        lCommandInfo = New ServerCommandInfo(_mySocketProxy.TaskInfo, "08", "01", "01", "Y", substrKey)
        lCommandInfo.RecordSize = CoreRoutines.GetFixedLengthString(substrKey.Length.ToString, 4, "0"c, False)
        _IsSearching = True
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessRetrieve
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _mySocketProxy.SendCommand(lCommandInfo)

        While _IsSearching
            Application.DoEvents()
        End While
        'remove event handler
        RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessRetrieve
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        Return _returnString


    End Function

    ''' <summary>
    ''' Handles each reply to a retrieve: "01" is ignored, "02" appends data, "03" trims and ends
    ''' the wait, and "04" ends the wait with whatever was gathered.
    ''' </summary>
    Private Sub ProcessRetrieve(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)


        Select Case MH.strStatus
            Case "01"
            Case "02"
                'append here
                Dim iNumberOfBytes As Integer = CInt(MH.strNum_Recs) * CInt(MH.strRec_Size)
                Try
                    ' If strInfo is shorter than that length, Substring throws and the block is
                    ' dropped without ending the wait.
                    _returnString &= strInfo.Substring(0, iNumberOfBytes)
                Catch ex As Exception

                End Try
            Case "03"
                'trim out infor correctly
                Try
                    Dim x As Integer = _returnString.Length
                    ' With noOfBytes 150 and 200 characters gathered, the result keeps the first
                    ' 150. If fewer than 150 arrived, or nothing did, the exception is swallowed
                    ' and the text is kept as is.
                    _returnString = _returnString.Substring(0, _returnStringLength)
                Catch ex As Exception

                End Try

                _IsSearching = False
            Case "04"
                _IsSearching = False
        End Select

    End Sub

    ''' <summary>
    ''' Saves theString under theKey for the current user in three steps: InitSocketConnection sends
    ''' the key record, each piece of the string follows, and an empty closing command ends the
    ''' exchange.
    ''' </summary>
    Public Sub SaveSerializedObject(ByVal theKey As String, ByVal theString As String)


        InitSocketConnection(theKey)
        Dim lSettingsDB As New TELTANORSystem.Databases.SYSCTL.D_SETTINGS(Nothing)
        Dim lCommandInfo As ServerCommandInfo

        Dim substrKey As String = Nothing

        ' Pieces are requested at size 8000, and each is sent as one record whose RecordSize is
        ' its own length.
        Dim outArray() As String = SplitStringIntoFixedSizeStringArray(theString, 8000)
        If outArray Is Nothing OrElse outArray.Length < 0 Then
            Return
        End If
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._SocketCallBack.SuppressStatus = True

        lSettingsDB.UserId = TELTANORClass.UserName
        lSettingsDB.KeyUserId = TELTANORClass.UserName
        lSettingsDB.KeyAppId = "QHRE"
        lSettingsDB.KeyModId = "EPMAINT"
        lSettingsDB.KeySection = theKey
        lSettingsDB.KeyKey = theKey
        lSettingsDB.SeAppId = "QHRE"
        lSettingsDB.SeModId = "EPMAINT"
        lSettingsDB.SeSection = theKey
        lSettingsDB.SeUserId = TELTANORClass.UserName
        lSettingsDB.Value = theString

        _mySocketProxy.TaskInfo = New ServerTaskInfo("QHRE", "PROSET", "GENERAL")
        lCommandInfo = New ServerCommandInfo(_mySocketProxy.TaskInfo, "08", "02", "02", "Y", substrKey)

        For Each sLine As String In outArray
            ' Sending stops at the first null or empty piece, and later pieces are not sent.
            If String.IsNullOrEmpty(sLine) Then Exit For
            substrKey = sLine
            lCommandInfo = New ServerCommandInfo(_mySocketProxy.TaskInfo, "08", "02", "02", "Y", substrKey)
            lCommandInfo.NumberOfRecords = "0001"
            lCommandInfo.RecordSize = CoreRoutines.GetFixedLengthString(sLine.Length.ToString, 4, "0"c, False)
            ' No wait follows these sends; any reply to them reaches the handlers
            ' InitSocketConnection attached.
            _mySocketProxy.SendCommand(lCommandInfo)
        Next

        ' ProcessCommand and HandleTimeout are attached a second time here, and each call of
        ' either removes one attachment of both.
        _IsSearching = True
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessCommand
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        substrKey = ""
        ' The closing command "08","02","03" carries an empty payload, so its RecordSize is built
        ' from length 0.
        lCommandInfo = New ServerCommandInfo(_mySocketProxy.TaskInfo, "08", "02", "03", "Y", substrKey)
        lCommandInfo.NumberOfRecords = "0001"
        lCommandInfo.RecordSize = CoreRoutines.GetFixedLengthString(substrKey.Length.ToString, 4, "0"c, False)

        _mySocketProxy.SendCommand(lCommandInfo)

        ' Waits until ProcessCommand or HandleTimeout clears the shared _IsSearching flag.
        While _IsSearching
            Application.DoEvents()
        End While


    End Sub

    ''' <summary>
    ''' Same save as the two-argument overload, with userID in every user field, including the key
    ''' record sent by InitSocketConnection.
    ''' </summary>
    Public Sub SaveSerializedObject(ByVal userID As String, ByVal theKey As String, ByVal theString As String)


        InitSocketConnection(userID, theKey)
        Dim lSettingsDB As New TELTANORSystem.Databases.SYSCTL.D_SETTINGS(Nothing)
        Dim lCommandInfo As ServerCommandInfo

        Dim substrKey As String = Nothing

        Dim outArray() As String = SplitStringIntoFixedSizeStringArray(theString, 8000)
        If outArray Is Nothing OrElse outArray.Length < 0 Then
            Return
        End If
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()
        EntryPoint._SocketCallBack.SuppressStatus = True

        lSettingsDB.UserId = userID
        lSettingsDB.KeyUserId = userID
        lSettingsDB.KeyAppId = "QHRE"
        lSettingsDB.KeyModId = "EPMAINT"
        lSettingsDB.KeySection = theKey
        lSettingsDB.KeyKey = theKey
        lSettingsDB.SeAppId = "QHRE"
        lSettingsDB.SeModId = "EPMAINT"
        lSettingsDB.SeSection = theKey
        lSettingsDB.SeUserId = userID
        lSettingsDB.Value = theString

        _mySocketProxy.TaskInfo = New ServerTaskInfo("QHRE", "PROSET", "GENERAL")
        lCommandInfo = New ServerCommandInfo(_mySocketProxy.TaskInfo, "08", "02", "02", "Y", substrKey)

        For Each sLine As String In outArray
            If String.IsNullOrEmpty(sLine) Then Exit For
            substrKey = sLine
            lCommandInfo = New ServerCommandInfo(_mySocketProxy.TaskInfo, "08", "02", "02", "Y", substrKey)
            lCommandInfo.NumberOfRecords = "0001"
            lCommandInfo.RecordSize = CoreRoutines.GetFixedLengthString(sLine.Length.ToString, 4, "0"c, False)
            _mySocketProxy.SendCommand(lCommandInfo)
        Next

        _IsSearching = True
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessCommand
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        substrKey = ""
        lCommandInfo = New ServerCommandInfo(_mySocketProxy.TaskInfo, "08", "02", "03", "Y", substrKey)
        lCommandInfo.NumberOfRecords = "0001"
        lCommandInfo.RecordSize = CoreRoutines.GetFixedLengthString(substrKey.Length.ToString, 4, "0"c, False)

        _mySocketProxy.SendCommand(lCommandInfo)

        While _IsSearching
            Application.DoEvents()
        End While


    End Sub

#End Region 'Public Methods

#Region "Private Methods"

    ''' <summary>
    ''' Opens a save by attaching ProcessCommand and HandleTimeout, then sending a key record with
    ''' an empty Value as the single record of command "08","02","01".
    ''' </summary>
    Private Sub InitSocketConnection(ByVal theKey As String)
        Dim lSettingsDB As New TELTANORSystem.Databases.SYSCTL.D_SETTINGS(Nothing)

        lSettingsDB.UserId = TELTANORClass.UserName
        lSettingsDB.KeyUserId = TELTANORClass.UserName
        lSettingsDB.KeyAppId = "QHRE"
        lSettingsDB.KeyModId = "EPMAINT"
        lSettingsDB.KeySection = theKey
        lSettingsDB.KeyKey = theKey
        lSettingsDB.SeAppId = "QHRE"
        lSettingsDB.SeModId = "EPMAINT"
        lSettingsDB.SeSection = theKey
        lSettingsDB.SeUserId = TELTANORClass.UserName
        lSettingsDB.Value = ""

        _mySocketProxy.TaskInfo = New ServerTaskInfo("QHRE", "PROSET", "GENERAL")

        'it is necessary for us to retrieve a save report token from the server
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessCommand
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        Dim substrKey As String = lSettingsDB.AsString(EntryPoint._MySocketProxy.ServerDataType)
        _mySocketProxy.SendCommand(New ServerCommandInfo(_mySocketProxy.TaskInfo, "08", "02", "01", "Y", substrKey) With {.NumberOfRecords = "0001", .RecordSize = CoreRoutines.GetFixedLengthString(substrKey.Length.ToString, 4, "0"c, False)})


    End Sub

    Private Sub InitSocketConnection(ByVal userID As String, ByVal theKey As String)
        Dim lSettingsDB As New TELTANORSystem.Databases.SYSCTL.D_SETTINGS(Nothing)

        lSettingsDB.UserId = userID
        lSettingsDB.KeyUserId = userID
        lSettingsDB.KeyAppId = "QHRE"
        lSettingsDB.KeyModId = "EPMAINT"
        lSettingsDB.KeySection = theKey
        lSettingsDB.KeyKey = theKey
        lSettingsDB.SeAppId = "QHRE"
        lSettingsDB.SeModId = "EPMAINT"
        lSettingsDB.SeSection = theKey
        lSettingsDB.SeUserId = userID
        lSettingsDB.Value = ""

        _mySocketProxy.TaskInfo = New ServerTaskInfo("QHRE", "PROSET", "GENERAL")

        'it is necessary for us to retrieve a save report token from the server
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessCommand
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        Dim substrKey As String = lSettingsDB.AsString(EntryPoint._MySocketProxy.ServerDataType)
        _mySocketProxy.SendCommand(New ServerCommandInfo(_mySocketProxy.TaskInfo, "08", "02", "01", "Y", substrKey) With {.NumberOfRecords = "0001", .RecordSize = CoreRoutines.GetFixedLengthString(substrKey.Length.ToString, 4, "0"c, False)})


    End Sub


    ''' <summary>
    ''' Runs on any reply while attached, whatever its status; it detaches both handlers and clears
    ''' both wait flags, which ends a save's wait loop.
    ''' </summary>
    Protected Friend Shared Sub ProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ' Because the handlers are Shared, these RemoveHandler calls match the delegates attached
        ' by any instance.
        RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessCommand
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsSearching = False
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' Ends any wait and shows a status message. It detaches the save handlers and itself.
    ''' Retrieve also removes it after its loop, and ProcessCommand removes it after a save.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessCommand
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsSearching = False
        _IsProcessing = False
        EntryPoint._mainForm.DisplayStatus("Server timed out")
    End Sub
#End Region 'Private Methods

End Class
