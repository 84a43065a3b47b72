' Stand-in for the client framework's GLDSYS records (TELTANORSystem.Databases.GLDSYS).
' Structures for the same reasons as in PERPAY.Masters.vb (frmNodeData fills the members of an
' M_REQ_NODE it never constructs); field conversions are in RecordText.vb.
' Positions are 1-based; positions no member covers are kept and written back unchanged.
Imports TELTANORSystem.TELTANORNetBase

Namespace TELTANORSystem.Databases.GLDSYS

    ''' <summary>
    ''' GL district / year record with the account-class structure. Layout (size 132); widths are
    ''' plain choices (No and YrNo are 2 wide like the "{0:00}" district and year src formats):
    '''     1   2  No            text
    '''     3   2  YrNo          text    two-digit fiscal year
    '''     5   2  GlDiNo        text    GL district number
    '''     7  30  AcctTitle     text
    '''    37   2  AcctclassLen  number  account class length in characters
    '''    39   2  AcNoFields    number  account fields in use
    '''    41   2  ObjectLoc     number  1-based number of the object field
    '''    43  30  AcctPreset    text
    '''    73  60  10 account field slots of 6, slot i (0-9) at 73 + 6 * i:
    '''              +0 2 AcFieldStart(i) number (1-based position in the account class)
    '''              +2 2 AcFieldLen(i)   number
    '''              +4 1 AcFieldDelim(i) text
    '''              +5 1 AcFieldType(i)  text   "N" numeric, "A" alphanumeric
    ''' The four AcField arrays always hold all 10 slots after LoadFromRecord; a structure made
    ''' with New (no argument) has them Nothing.
    ''' </summary>
    Public Structure DISTRICT
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 132
        Private Const FieldSlots As Integer = 10
        Private Const SlotStart As Integer = 73
        Private Const SlotWidth As Integer = 6
        Private _record As String

        Public Property No As String
        Public Property YrNo As String
        Public Property GlDiNo As String
        Public Property AcctTitle As String
        Public Property AcctclassLen As Integer
        Public Property AcNoFields As Integer
        Public Property ObjectLoc As Integer
        Public Property AcctPreset As String
        Public Property AcFieldStart As Integer()
        Public Property AcFieldLen As Integer()
        Public Property AcFieldDelim As String()
        Public Property AcFieldType As String()

        ''' <summary>A blank record (text "", numbers 0). The argument is not used; callers pass Nothing.</summary>
        Public Sub New(ByVal init As String)
            LoadFromRecord(Nothing)
        End Sub

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            No = GetText(_record, 1, 2)
            YrNo = GetText(_record, 3, 2)
            GlDiNo = GetText(_record, 5, 2)
            AcctTitle = GetText(_record, 7, 30)
            AcctclassLen = GetInt(_record, 37, 2)
            AcNoFields = GetInt(_record, 39, 2)
            ObjectLoc = GetInt(_record, 41, 2)
            AcctPreset = GetText(_record, 43, 30)
            Dim starts(FieldSlots - 1) As Integer
            Dim lens(FieldSlots - 1) As Integer
            Dim delims(FieldSlots - 1) As String
            Dim types(FieldSlots - 1) As String
            For i As Integer = 0 To FieldSlots - 1
                Dim p As Integer = SlotStart + SlotWidth * i
                starts(i) = GetInt(_record, p, 2)
                lens(i) = GetInt(_record, p + 2, 2)
                delims(i) = GetText(_record, p + 4, 1)
                types(i) = GetText(_record, p + 5, 1)
            Next
            AcFieldStart = starts
            AcFieldLen = lens
            AcFieldDelim = delims
            AcFieldType = types
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutText(b, 1, 2, No)
            PutText(b, 3, 2, YrNo)
            PutText(b, 5, 2, GlDiNo)
            PutText(b, 7, 30, AcctTitle)
            PutLong(b, 37, 2, AcctclassLen)
            PutLong(b, 39, 2, AcNoFields)
            PutLong(b, 41, 2, ObjectLoc)
            PutText(b, 43, 30, AcctPreset)
            For i As Integer = 0 To FieldSlots - 1
                Dim p As Integer = SlotStart + SlotWidth * i
                If AcFieldStart IsNot Nothing AndAlso i < AcFieldStart.Length Then PutLong(b, p, 2, AcFieldStart(i))
                If AcFieldLen IsNot Nothing AndAlso i < AcFieldLen.Length Then PutLong(b, p + 2, 2, AcFieldLen(i))
                If AcFieldDelim IsNot Nothing AndAlso i < AcFieldDelim.Length Then PutText(b, p + 4, 1, AcFieldDelim(i))
                If AcFieldType IsNot Nothing AndAlso i < AcFieldType.Length Then PutText(b, p + 5, 1, AcFieldType(i))
            Next
            Return b.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Requisition routing node. Layout (size 108). Positions 1-100 are the ones Node.ProcessGridData
    ''' reads from the 100-character node list elements (it reads QueueID and RuleID 8 wide and
    ''' AuditID 4 wide at these same starts):
    '''     1   2  RqndDiNode         text
    '''     3  12  RqndNode           text
    '''    15  30  RqndName           text
    '''    45   8  RqndNameAbbr       text
    '''    53   2  RqndDiQueue        text
    '''    55  12  RqndQueue          text
    '''    67   2  RqndDiRule         text
    '''    69  12  RqndRule           text
    '''    81   8  RqndAuditDate      date
    '''    89   8  RqndAuditTime      number  (HP time, as CoreRoutines.HPTimetoStr takes)
    '''    97   8  RqndAuditId        text
    '''   105   1  RqndUseInRoute     text    "I" or blank
    '''   106   1  RqndEvaluateRoute  text    "I" or blank
    '''   107   1  RqndPoAssign       text    "Y" / "N"
    '''   108   1  RqndDefReferral    text    referral code letter
    ''' </summary>
    Public Structure M_REQ_NODE
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 108
        Private _record As String

        Public Property RqndDiNode As String
        Public Property RqndNode As String
        Public Property RqndName As String
        Public Property RqndNameAbbr As String
        Public Property RqndDiQueue As String
        Public Property RqndQueue As String
        Public Property RqndDiRule As String
        Public Property RqndRule As String
        Public Property RqndAuditDate As Date
        Public Property RqndAuditTime As Integer
        Public Property RqndAuditId As String
        Public Property RqndUseInRoute As String
        Public Property RqndEvaluateRoute As String
        Public Property RqndPoAssign As String
        Public Property RqndDefReferral As String

        ''' <summary>A blank node (text "", numbers 0, date Nothing). The argument is not used;
        ''' callers pass "New".</summary>
        Public Sub New(ByVal init As String)
            LoadFromRecord(Nothing)
        End Sub

        Public Shared Function GetSize(ByVal serverDataType As String) As Integer
            Return RecordSize
        End Function

        ''' <summary>A new node parsed from record; this instance is not changed.</summary>
        Public Function FromString(ByVal record As String, ByVal serverDataType As String) As M_REQ_NODE
            Dim r As New M_REQ_NODE
            r.LoadFromRecord(record)
            Return r
        End Function

        Public Function AsString(ByVal serverDataType As String) As String
            Return ToRecord()
        End Function

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            RqndDiNode = GetText(_record, 1, 2)
            RqndNode = GetText(_record, 3, 12)
            RqndName = GetText(_record, 15, 30)
            RqndNameAbbr = GetText(_record, 45, 8)
            RqndDiQueue = GetText(_record, 53, 2)
            RqndQueue = GetText(_record, 55, 12)
            RqndDiRule = GetText(_record, 67, 2)
            RqndRule = GetText(_record, 69, 12)
            RqndAuditDate = GetDate(_record, 81)
            RqndAuditTime = GetInt(_record, 89, 8)
            RqndAuditId = GetText(_record, 97, 8)
            RqndUseInRoute = GetText(_record, 105, 1)
            RqndEvaluateRoute = GetText(_record, 106, 1)
            RqndPoAssign = GetText(_record, 107, 1)
            RqndDefReferral = GetText(_record, 108, 1)
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutText(b, 1, 2, RqndDiNode)
            PutText(b, 3, 12, RqndNode)
            PutText(b, 15, 30, RqndName)
            PutText(b, 45, 8, RqndNameAbbr)
            PutText(b, 53, 2, RqndDiQueue)
            PutText(b, 55, 12, RqndQueue)
            PutText(b, 67, 2, RqndDiRule)
            PutText(b, 69, 12, RqndRule)
            PutDate(b, 81, RqndAuditDate)
            PutLong(b, 89, 8, RqndAuditTime)
            PutText(b, 97, 8, RqndAuditId)
            PutText(b, 105, 1, RqndUseInRoute)
            PutText(b, 106, 1, RqndEvaluateRoute)
            PutText(b, 107, 1, RqndPoAssign)
            PutText(b, 108, 1, RqndDefReferral)
            Return b.ToString()
        End Function
    End Structure

End Namespace
