' Keeps an owned form docked beneath its owner, resolves read/write and per-node security flags,
' and loads link records and user names from a server over a shared socket callback.
' SpeedLinkTraySyncer positions an owned form against its owner and copies its width.
' SystemSecurityManager queries QSSXDSProxy once for an application-wide flag and, on request,
' per-node enabled and writable flags. LinkNode is a TreeNode parsed from 160-character
' fixed-width records: RetrieveAll sends a command, then pumps messages until the receive or
' timeout handler clears the shared flags. LogonUser fills an ID-to-name Hashtable from
' 48-character records and raises an event instead of waiting.
#Region "Imports Statements"
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORUserInterface
Imports TELTANORSystem.TELTANORNetDatabases
Imports BRIVOZA.TELTANORNetDatabases
#End Region
''' <summary>
''' Each method returns without effect when any form argument is Nothing, so callers need not check
''' first.
''' </summary>
Public Class SpeedLinkTraySyncer
    ''' <summary>
    ''' Copies the owned form's width onto the owner, so the stacked pair lines up on both edges.
    ''' </summary>
    Friend Shared Sub SyncParentWidth(ByVal ownerform As Form, ByVal ownedform As Form)
        If ownerform IsNot Nothing Then
            If ownedform IsNot Nothing Then
                ownerform.Width = ownedform.Width
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the owned form first and then passes it as the caller, which takes the branch that
    ''' moves the owner above the owned form rather than moving the child.
    ''' </summary>
    Friend Shared Sub LoadChildForm(ByRef ownerform As Form, ByRef ownedform As Form)
        If ownerform IsNot Nothing Then
            If ownedform IsNot Nothing Then
                ownedform.Show(ownerform)
                EnforceLocationSync(ownerform, ownedform, ownedform)
                SyncParentWidth(ownerform, ownedform)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Unlike the Form overload, this one positions before showing and passes the owner as caller,
    ''' so the child is moved directly below the owner.
    ''' </summary>
    Friend Shared Sub LoadChildForm(ByRef ownerform As Form, ByRef Iownedform As TELTANORSystem.TELTANORNetBase.IDataForm)
        If ownerform IsNot Nothing Then
            If Iownedform IsNot Nothing Then
                ' An IDataForm that is not a Form is silently ignored.
                Dim ownedform As Form = TryCast(Iownedform, Form)
                If ownedform Is Nothing Then
                Else
                    ' Because ownedform is typed as Form here, this resolves to the Form overload
                    ' of EnforceLocationSync.
                    EnforceLocationSync(ownerform, ownedform, ownerform)
                    ownedform.Show(ownerform)
                    SyncParentWidth(ownerform, ownedform)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Casts the interface to a Form and then behaves exactly like the Form overload; a non-Form
    ''' implementation is ignored.
    ''' </summary>
    Friend Shared Sub EnforceLocationSync(ByRef ownerform As Form, ByRef Iownedform As TELTANORSystem.TELTANORNetBase.IDataForm, ByRef caller As Form)
        If ownerform IsNot Nothing Then
            If Iownedform IsNot Nothing Then
                If caller IsNot Nothing Then
                    Dim ownedform As Form = TryCast(Iownedform, Form)
                    If ownedform Is Nothing Then
                    Else
                        If caller Is ownerform Then
                            Dim newloc As New Point(ownerform.DesktopLocation.X, ownerform.DesktopLocation.Y + ownerform.DesktopBounds.Height)
                            ownedform.Location = newloc
                            Try
                                ownedform.Activate()
                            Catch ex As Exception

                            End Try
                        Else
                            Dim newloc As New Point(ownedform.DesktopLocation.X, ownedform.DesktopLocation.Y - ownerform.DesktopBounds.Height)
                            ownerform.Location = newloc
                            Try
                                ownedform.Activate()
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    Friend Shared Sub EnforceLocationSync(ByRef ownerform As Form, ByRef ownedform As Form, ByRef caller As Form)
        If ownerform IsNot Nothing Then
            If ownedform IsNot Nothing Then
                If caller IsNot Nothing Then
                    If caller Is ownerform Then
                        ' When the owner is the caller, the owned form moves to the owner's
                        ' bottom-left corner. An owner at (100, 200) that is 300 pixels high
                        ' places the owned form at (100, 500).
                        Dim newloc As New Point(ownerform.DesktopLocation.X, ownerform.DesktopLocation.Y + ownerform.DesktopBounds.Height)
                        ownedform.Location = newloc
                        ' Any exception from Activate is caught and dropped, so positioning still
                        ' counts as done.
                        Try
                            ownedform.Activate()
                        Catch ex As Exception

                        End Try
                    Else
                        ' Otherwise the owner moves so that its bottom edge meets the owned form's
                        ' top. An owned form at (100, 500) with a 300-pixel-high owner puts the
                        ' owner at (100, 200).
                        Dim newloc As New Point(ownedform.DesktopLocation.X, ownedform.DesktopLocation.Y - ownerform.DesktopBounds.Height)
                        ownerform.Location = newloc
                        Try
                            ownedform.Activate()
                        Catch ex As Exception

                        End Try
                    End If
                End If
            End If
        End If
    End Sub
End Class

''' <summary>
''' Holds only Shared state; the private constructor prevents instances.
''' </summary>
Public NotInheritable Class SystemSecurityManager
    ''' <summary>
    ''' Keyed by node ID. When IsNodeEnabled or IsNodeWritable finds no entry for an ID, it reports
    ''' True once initialization is done.
    ''' </summary>
    Private Shared __Node2TaskMap As New Dictionary(Of String, String)
    Private Shared __Node2EnabledMap As New Dictionary(Of String, Boolean)
    Private Shared __Node2WritableMap As New Dictionary(Of String, Boolean)
    Private Shared _isInitialized As Boolean = False

    Private Sub New()

    End Sub

    ''' <summary>
    ''' Sets Enabled and Writable on each node from the server's security data for the
    ''' "QPERSONNEL"/"HRSTT" pair. A Nothing array does nothing.
    ''' </summary>
    Public Shared Sub ResolveLinkNodeSecurity(linkNodes() As LinkNode)
        If linkNodes IsNot Nothing Then
            ' The module's security is requested and retrieved before any per-node flag is read,
            ' because the flag lookups below read from that retrieved set.
            QSSXDSProxy.SecurityRequestForModule("QPERSONNEL", "HRSTT")
            QSSXDSProxy.SecurityRetrieveForModule("QPERSONNEL", "HRSTT", False, True)
            For Each item In linkNodes
                If item.IsModule() Then
                    Dim enabledFlag As String = QSSXDSProxy.SecurityRetrieveEnabledFlag("QPERSONNEL", "HRSTT", Trim(item.ModuleOrTaskName))
                    Dim accessFlag As String = QSSXDSProxy.SecurityRetrieveAccessFlag("QPERSONNEL", "HRSTT", Trim(item.ModuleOrTaskName))
                    item.Enabled = HPYesNoToBoolean(enabledFlag, True)
                    item.Writable = HPYesNoToBoolean(accessFlag, True)
                ElseIf item.IsTask() Then
                    ' Tasks use the same lookup as modules, keyed by the trimmed ModuleOrTaskName.
                    Dim enabledFlag As String = QSSXDSProxy.SecurityRetrieveEnabledFlag("QPERSONNEL", "HRSTT", Trim(item.ModuleOrTaskName))
                    Dim accessFlag As String = QSSXDSProxy.SecurityRetrieveAccessFlag("QPERSONNEL", "HRSTT", Trim(item.ModuleOrTaskName))
                    item.Enabled = HPYesNoToBoolean(enabledFlag, True)
                    item.Writable = HPYesNoToBoolean(accessFlag, True)
                Else
                    ' A node that is neither a module nor a task stays visible but read-only.
                    item.Enabled = True
                    item.Writable = False
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' The server is queried only on the first call, while the resolved flag is still unset. Later
    ''' calls skip the query but still mark the manager as initialized.
    ''' </summary>
    Public Shared Sub InitSystemSecurity()
        If Not __GlobalSecFlagResolved Then
            QSSXDSProxy.SecurityRequestForModule("QPERSONNEL", "HRSTT")
            QSSXDSProxy.SecurityRetrieveForModule("QPERSONNEL", "HRSTT", False, True)
            __GlobalSecurityFlag = QSSXDSProxy.SecurityRetrieveAccessFlag("QPERSONNEL", "HRSTT", "W", True)
            ' Normalizes the flag so it is only ever "R" or "W". An unexpected value such as "X"
            ' becomes "W", which means writable.
            If __GlobalSecurityFlag <> "R" Then
                __GlobalSecurityFlag = "W"
            End If
            __GlobalSecFlagResolved = True
        End If
        _isInitialized = True
    End Sub

    Public Shared ReadOnly Property IsInitialized As Boolean
        Get
            Return _isInitialized
        End Get
    End Property

    ''' <summary>
    ''' Returns True only when initialization has run and the flag is "W". Before
    ''' InitSystemSecurity, control reaches the end and the Boolean default False is returned.
    ''' </summary>
    Public Shared Function IsApplicationWritable() As Boolean
        If IsInitialized Then
            Return __GlobalSecurityFlag = "W"

        End If
    End Function

    ''' <summary>
    ''' Before initialization this returns False. Afterwards, an ID missing from the map counts as
    ''' writable.
    ''' </summary>
    Public Shared Function IsNodeWritable(nodeID As String) As Boolean
        If IsInitialized Then
            If __Node2WritableMap.ContainsKey(nodeID) Then
                Return __Node2WritableMap(nodeID)
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Same rules as IsNodeWritable: False before initialization, and True for unknown IDs
    ''' afterwards.
    ''' </summary>
    Public Shared Function IsNodeEnabled(nodeID As String) As Boolean
        If IsInitialized Then
            If __Node2EnabledMap.ContainsKey(nodeID) Then
                Return __Node2EnabledMap(nodeID)
            Else
                Return True
            End If
        End If
    End Function
End Class

Public Class KeyCombination

End Class

''' <summary>
''' A tree node backed by one fixed-width server record. Its string setters pass each value through
''' GetFixedLengthString with the record's field width.
''' </summary>
<Serializable()> Public Class LinkNode
    Inherits TreeNode

    ''' <summary>
    ''' These fields are Shared, so every caller sees the state of the one RetrieveAll in progress.
    ''' </summary>
    Private Shared _IsFinding As Boolean
    Private Shared _IsProcessing As Boolean
    Private Shared _SearchResults() As LinkNode

    ''' <summary>
    ''' Declared in record order. FromString fills the fields from RecordType through
    ''' ModuleOrTaskName; the fillers, TitleBarDescription and AdditionalRFU keep their initial
    ''' values.
    ''' </summary>
    Private _RecordType As String
    Private _MasterFileID As String
    Private _filler_1 As String = Space(1)  'Added for alignment purposes only
    Private _Description As String
    Private _Version As String
    Private _Category_1 As String
    Private _Category_2 As String
    Private _Category_3 As String
    Private _Category_RFU As String
    Private _ModuleOrTaskFlag As String
    Private _ModuleOrTaskName As String
    Private _filler_2 As String = Space(1)   'Added for alignment purposes only
    Private _TitleBarDescription As String
    Private _AdditionalRFU As String = Space(20)

    ''' <summary>
    ''' Not part of the parsed record. Only the value "X" matters to ShouldLinkNodeBeDisplayed.
    ''' </summary>
    Private _SecurityFlag As String

    Private _enabled As Boolean = True
    Private _writable As Boolean = True

    Private _HotKey As KeyCombination = Nothing
    Private _RequiresLogging As Boolean = True

    ''' <summary>
    ''' Exact length of one record, used both by FromString's length check and by SplitRecords' slot
    ''' size.
    ''' </summary>
    Friend Shared ReadOnly BUFFER_LENGTH As Integer = 160

    Public Property Enabled As Boolean
        Get
            Return _enabled
        End Get
        Set(value As Boolean)
            _enabled = value
        End Set
    End Property

    Public Property ModuleOrTaskFlag() As String
        Get
            Return _ModuleOrTaskFlag
        End Get
        Set(ByVal Value As String)
            _ModuleOrTaskFlag = Value
        End Set
    End Property
    Public Property ModuleOrTaskName() As String
        Get
            Return _ModuleOrTaskName
        End Get
        Set(ByVal Value As String)
            _ModuleOrTaskName = Value
        End Set
    End Property

    Public Property TitleBarDescription() As String
        Get
            Return _TitleBarDescription
        End Get
        Set(ByVal Value As String)
            _TitleBarDescription = Value
        End Set
    End Property

    Public Property HotKey As KeyCombination
        Get
            Return _HotKey
        End Get
        Set
            _HotKey = Value
        End Set
    End Property

    Public Property SecurityFlag() As String
        Get
            Return _SecurityFlag
        End Get
        Set(ByVal Value As String)
            _SecurityFlag = CoreRoutines.GetFixedLengthString(Value, 1, " "c, True)
        End Set
    End Property

    Public Property Category_RFU() As String
        Get
            Return _Category_RFU
        End Get
        Set(ByVal Value As String)
            _Category_RFU = CoreRoutines.GetFixedLengthString(Value, 8, " "c, True)
        End Set
    End Property

    Public Property Category_3() As String
        Get
            Return _Category_3
        End Get
        Set(ByVal Value As String)
            _Category_3 = CoreRoutines.GetFixedLengthString(Value, 4, " "c, True)
        End Set
    End Property

    Public Property Category_2() As String
        Get
            Return _Category_2
        End Get
        Set(ByVal Value As String)
            _Category_2 = CoreRoutines.GetFixedLengthString(Value, 4, " "c, True)
        End Set
    End Property

    Public Property Category_1() As String
        Get
            Return _Category_1
        End Get
        Set(ByVal Value As String)
            _Category_1 = CoreRoutines.GetFixedLengthString(Value, 4, " "c, True)
        End Set
    End Property

    Public Property Version() As String
        Get
            Return _Version
        End Get
        Set(ByVal Value As String)
            _Version = CoreRoutines.GetFixedLengthString(Value, 2, " "c, True)
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = CoreRoutines.GetFixedLengthString(Value, 50, " "c, True)
            ' The tree shows the trimmed description. TreeNode.Name also serves as the key for
            ' collection lookups by name.
            Text = Trim(_Description)
            Name = Trim(_Description)
        End Set
    End Property

    Public Property MasterFileID() As String
        Get
            Return _MasterFileID
        End Get
        Set(ByVal Value As String)
            _MasterFileID = CoreRoutines.GetFixedLengthString(Value, 4, " "c, True)
        End Set
    End Property

    Public Property RecordType() As String
        Get
            Return _RecordType
        End Get
        Set(ByVal Value As String)
            _RecordType = CoreRoutines.GetFixedLengthString(Value, 1, " "c, True)
        End Set
    End Property

    'Determines whether a particular Link Node should be
    'displayed
    Public Shared Function ShouldLinkNodeBeDisplayed(theLN As LinkNode) As Boolean
        ' A node is hidden when its trimmed flag is "X" or its MasterFileID is blank. VB's Trim
        ' turns an unset flag into an empty string, which does not hide the node.
        Return (Trim(theLN.SecurityFlag) <> "X" AndAlso Trim(theLN.MasterFileID).Length > 0)
    End Function

    ''' <summary>
    ''' Offsets are zero-based: type 0, ID 1–4, description 5–54, version 55–56, three categories
    ''' 57–68, RFU 69–76, flag 77, name 78–87. Characters 88–159 are not read. Any length other than
    ''' 160 throws InvalidCastException.
    ''' </summary>
    Public Shared Function FromString(buffer As String) As LinkNode
        If buffer.Length <> BUFFER_LENGTH Then
            Throw New InvalidCastException(String.Format("The buffer length should be exactly {0}", BUFFER_LENGTH))
        Else
            Return New LinkNode() _
            With {
                .RecordType = buffer.Substring(0, 1),
                .MasterFileID = buffer.Substring(1, 4),
                .Description = buffer.Substring(5, 50),
                .Version = buffer.Substring(55, 2),
                .Category_1 = buffer.Substring(57, 4),
                .Category_2 = buffer.Substring(61, 4),
                .Category_3 = buffer.Substring(65, 4),
                .Category_RFU = buffer.Substring(69, 8),
                .ModuleOrTaskFlag = buffer.Substring(77, 1),
                .ModuleOrTaskName = buffer.Substring(78, 10)
            }
        End If
    End Function

    ''' <summary>
    ''' Blocks the caller until the reply or a timeout arrives. It returns the parsed nodes, or
    ''' Nothing when there are no records or the server times out.
    ''' </summary>
    Protected Friend Shared Function RetrieveAll(ByRef SearchSocket As TELTANORSocketProxy) As LinkNode()

        Dim WorkFilter As String

        WorkFilter = " "
        ' The callback is set to cache records and is cleared, and both handlers are attached,
        ' before the command is sent. This way the reply is collected and routed to this class.
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf LinkNode.ProcessLinkNodeRetrieval
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsFinding = True
        ' Clearing the results first means a timeout or an empty reply leaves Nothing to return.
        _SearchResults = Nothing

        Dim theTask As New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        SearchSocket.SendCommand(theTask, New ServerCommandInfo(theTask, "10", "01", "00", "N", WorkFilter)) 'The (Filter "N" should be specified in this argument addition/update)

        ' Application.DoEvents keeps the message loop running while waiting. The first loop ends
        ' when either handler clears _IsFinding; the second then waits for parsing to finish.
        While _IsFinding
            Application.DoEvents()
        End While
        While _IsProcessing
            Application.DoEvents()
        End While

        RetrieveAll = _SearchResults

    End Function

    ''' <summary>
    ''' Detaches both handlers so a late reply is ignored. It then clears both flags, which lets
    ''' RetrieveAll's wait loops end with no results.
    ''' </summary>
    Private Shared Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf LinkNode.ProcessLinkNodeRetrieval
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try
        ' Both flags must be cleared here, since either one alone would keep RetrieveAll looping.
        _IsFinding = False
        _IsProcessing = False
        EntryPoint._mainForm.DisplayStatus("Server timed out")
    End Sub

    ''' <summary>
    ''' Runs once per retrieval. It detaches itself and the timeout handler first, so that later
    ''' traffic on the shared callback does not re-enter it.
    ''' </summary>
    Protected Friend Shared Sub ProcessLinkNodeRetrieval(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        'Remove the handlers first
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf LinkNode.ProcessLinkNodeRetrieval
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        '--- Indicate we are processing the records ---
        _IsProcessing = True
        ' _IsProcessing is raised before _IsFinding is cleared. Otherwise RetrieveAll could leave
        ' its first loop, find both flags false, and return before the parsing below.
        _IsFinding = False

        'Start processing the global task records that were returned via the socket
        Dim TaskRecords() As String = EntryPoint._SocketCallBack.Records

        ' A Nothing first record means the server sent no data, so _SearchResults stays Nothing.
        If TaskRecords(LBound(TaskRecords)) Is Nothing Then
            'Record buffers are empty, do nothing
            _IsProcessing = False
            Exit Sub
        End If

        'Split the records accordingly
        Dim TaskBuffers() As String = SplitRecords(TaskRecords, BUFFER_LENGTH)
        ' SplitRecords returns Nothing when every slot is blank or too short.
        If TaskBuffers Is Nothing Then
            _IsProcessing = False
            Exit Sub
        End If

        'Start parsing the data into Taskstack objects
        ReDim _SearchResults(0)

        Dim i As Integer
        ' SplitRecords yields only full 160-character slots, so FromString's length check passes
        ' for each one. The array grows one element per record.
        For i = LBound(TaskBuffers) To UBound(TaskBuffers)
            ReDim Preserve _SearchResults(i)
            _SearchResults(i) = LinkNode.FromString(TaskBuffers(i))
        Next i

        _IsProcessing = False

    End Sub

    ''' <summary>
    ''' Collects the slots from all buffers into one zero-based array. Mid is one-based, which is
    ''' why iChar starts at 1.
    ''' </summary>
    Private Shared Function SplitRecords(ByVal RecordBuffers() As String, ByVal RecordLen As Integer) As String()
        Dim iNames As Integer = 0
        Dim TaskStackRecords() As String = Nothing

        For Each buffer As String In RecordBuffers
            Dim iChar As Integer = 1
            ' Integer division drops any partial slot, so a 400-character buffer gives 2 slots of
            ' 160 and a 240-character one gives 1. If no slot is taken, the result is Nothing.
            For s As Integer = 0 To (buffer.Length \ RecordLen) - 1

                ' A slot whose first character is a space or "0" is treated as empty and not
                ' added. The read position iChar moves on after every slot.
                If Not Mid(buffer, iChar, 1) = " " Then
                    If Not Mid(buffer, iChar, 1) = "0" Then

                        iNames += 1
                        ReDim Preserve TaskStackRecords(iNames - 1)
                        Call Mid(buffer, iChar, RecordLen)
                        TaskStackRecords(iNames - 1) = Mid(buffer, iChar, RecordLen)
                    End If
                End If
                iChar = iChar + RecordLen
            Next s
        Next buffer

        SplitRecords = TaskStackRecords

    End Function

    ''' <summary>
    ''' The Shared forms accept Nothing and return False for it. The flag comparison is exact and
    ''' case-sensitive.
    ''' </summary>
    Public Shared Function IsModule(ByVal LN As LinkNode) As Boolean
        If LN Is Nothing Then Return False
        Return (LN.ModuleOrTaskFlag = "M")
    End Function

    Public Shared Function IsTask(ByVal LN As LinkNode) As Boolean
        If LN Is Nothing Then Return False
        Return (LN.ModuleOrTaskFlag = "T")
    End Function

    Public Shared Function IsModuleOrTask(ByVal LN As LinkNode) As Boolean
        Return LN.IsModule Or LN.IsTask
    End Function

    Public Overrides Function Clone() As Object
        ' The base clone builds fresh tree node state; the fields are then copied, so the copy
        ' shares its HotKey object with the original.
        Dim copy As LinkNode = CType(MyBase.Clone(), LinkNode)
        With copy
            ._RecordType = _RecordType
            ._MasterFileID = _MasterFileID
            ._filler_1 = _filler_1
            ._Description = _Description
            ._Version = _Version
            ._Category_1 = _Category_1
            ._Category_2 = _Category_2
            ._Category_3 = _Category_3
            ._Category_RFU = _Category_RFU
            ._ModuleOrTaskFlag = _ModuleOrTaskFlag
            ._ModuleOrTaskName = _ModuleOrTaskName
            ._filler_2 = _filler_2
            ._TitleBarDescription = _TitleBarDescription
            ._AdditionalRFU = _AdditionalRFU
            ._SecurityFlag = _SecurityFlag
            ._enabled = _enabled
            ._writable = _writable
            ._HotKey = _HotKey
            ._RequiresLogging = _RequiresLogging
        End With
        Return copy
    End Function

    ''' <summary>
    ''' Returns the stored Description as set through the setter, not the trimmed Text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function

    Public Function IsModule() As Boolean
        Return (ModuleOrTaskFlag = "M")
    End Function

    Public Function IsTask() As Boolean
        Return (ModuleOrTaskFlag = "T")
    End Function

    Public Function IsModuleOrTask() As Boolean
        Return IsModule() Or IsTask()
    End Function

    Public Property Writable As Boolean
        Get
            Return _writable
        End Get
        Set(value As Boolean)
            _writable = value
        End Set
    End Property

End Class

''' <summary>
''' Unlike LinkNode.RetrieveAll, this retrieval does not wait. Callers learn of the result through
''' NotifyIDtoNameUpdated.
''' </summary>
Public Class LogonUser
    'Determines if we are currently processing a record(s)
    Private _IsProcessing As Boolean = False
    'Our hash holding IDs and Names
    Private _IDtoName_Hash As Hashtable = New Hashtable
    Private _IsGettingHash As Boolean = False

    Public Event NotifyIDtoNameUpdated()

    ''' <summary>
    ''' Returns the live table itself. Entries build up across retrievals because it is never
    ''' cleared.
    ''' </summary>
    Public ReadOnly Property IDtoNameHash() As Hashtable
        Get
            Return _IDtoName_Hash
        End Get
    End Property

    'Splits buffers based on record length
    Private Function SplitRecords(ByVal A() As String, ByVal L As Integer) As String()
        Dim I As Integer = 0
        Dim D() As String = Nothing
        Dim J As Integer
        Dim up As Integer

        For Each B As String In A
            J = 1
            ' CInt rounds the floating division, so a partial trailing record still gets a slot. A
            ' 72-character buffer gives 1.5, which rounds to 2 slots, the second only 24
            ' characters long. Blank slots are kept too.
            For up = 0 To CInt(B.Length / L) - 1
                I += 1
                ReDim Preserve D(I - 1)
                Call Mid(B, J, L)
                D(I - 1) = Mid(B, J, L)
                J = J + L
            Next
        Next
        SplitRecords = D
    End Function

    ''' <summary>
    ''' If the server timed out, stop waiting so the server/client dialogs do not lock up
    ''' </summary>
    ''' <param name="sender">a reference to the socket that notified us</param>
    Private Sub HandleTimeout(ByVal sender As Object)
        'Remove the handler
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessIDtoNameData
        Catch ex As Exception

        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        'Items are no longer being retrieved
        _IsGettingHash = False
        ' The update event is not raised on timeout, so listeners hear only about completed
        ' replies.
        _IsProcessing = False
        'Show the timeout status
        EntryPoint._mainForm.DisplayStatus("Server timed out")
    End Sub

    'Retrieves a hash of IDs and Names
    Protected Friend Sub GetIDtoNameHash(ByRef GetSocket As TELTANORSocketProxy)

        ' Same order as LinkNode.RetrieveAll: cache mode set and records reset, handlers attached,
        ' then the command is sent with the user number as its argument.
        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
        EntryPoint._SocketCallBack.ResetRecords()
        AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessIDtoNameData
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsGettingHash = True
        'Call in to HPYB to retrieve the buffers
        GetSocket.SendCommand(New ServerCommandInfo(GetSocket.TaskInfo, "02", "08", "00", "Y", TELTANORClass.UserDiNo))

    End Sub

    ''' <summary>
    ''' Detaches both handlers and then parses every 48-character slot into the hash.
    ''' </summary>
    Protected Friend Sub ProcessIDtoNameData(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessIDtoNameData
        RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        _IsGettingHash = False
        _IsProcessing = True
        Dim RecLength As Integer = 48
        Dim RDCount As Integer
        Dim Buf() As String
        Dim Recs() As String = EntryPoint._SocketCallBack.Records

        'Determine if records were retrieved. If nothing is returned, then we do not receive any information
        If Recs(LBound(Recs)) IsNot Nothing Then
            Buf = SplitRecords(Recs, RecLength)
            For RDCount = LBound(Buf) To UBound(Buf)
                Try
                    ' Mid is one-based, so the ID is characters 3–10 and the name is characters
                    ' 19–48, both trimmed. A duplicate ID makes Hashtable.Add throw; the empty
                    ' Catch drops it, so the first name stays.
                    _IDtoName_Hash.Add(Trim(Mid(Buf(RDCount), 3, 8)), Trim(Mid(Buf(RDCount), 19, 30)))
                Catch : End Try
            Next RDCount
        End If
        ' Raised whether or not any records arrived.
        RaiseEvent NotifyIDtoNameUpdated()
        _IsProcessing = False
    End Sub

    Public Sub New()

    End Sub
End Class
