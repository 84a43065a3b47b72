' Stand-in for the client framework's PERPAY employee records (TELTANORSystem.Databases.PERPAY).
' Structures for the same reasons as in PERPAY.Masters.vb; field conversions are in RecordText.vb.
' Positions are 1-based; positions no member covers are kept and written back unchanged.
Imports TELTANORSystem.TELTANORNetBase

Namespace TELTANORSystem.Databases.PERPAY

    ''' <summary>
    ''' PER-PAY employee record. Size 618: src cuts it from the employee maintenance reply as
    ''' Mid(Rec, 140, 618). The field widths inside are plain choices; nothing in src fixes them.
    '''     1   3  DiSsn              text    district of the SSN key
    '''     4   9  Ssn                number
    '''    13  10  EmpNo              text
    '''    23   4  Appel              text    title
    '''    27  25  LastName           text
    '''    52  20  FirstName          text
    '''    72   1  MidInit            text
    '''    73  20  PrefName           text
    '''    93  30  Street             text
    '''   123  20  City               text
    '''   143   2  State              text
    '''   145  10  ZipCode            text
    '''   155   1  RestrictAddr       text    "Y" restricts
    '''   156   3  AreaCode           number
    '''   159   7  PhoneNo            number
    '''   166   1  PhoneType          text
    '''   167   1  RestrictPhone      text    "Y" restricts
    '''   168   3  WorkAreaCode       number
    '''   171   7  WorkPhoneNo        number
    '''   178   4  WorkPhoneExt       text
    '''   182   1  WorkPhoneType      text
    '''   183   8  HireDate           date
    '''   191   8  RehireDate         date
    '''   199   8  OrigHireDate       date
    '''   207   8  BirthDate          date
    '''   215   8  LongBaseDate       date
    '''   223   8  AnnBaseDate        date
    '''   231   2  TrNo               text    termination reason
    '''   233   8  TermDate           date
    '''   241  10  Seid               text
    '''   251   1  SeidFlag           text
    '''   252   1  OkToPay            text
    '''   253   1  EligibleForRehire  text
    '''   254   8  EvalDueDate        date
    '''   262   8  FingerprintDate    date
    '''   270   1  FingerprintFlag    text
    '''   271   8  SenDate            date
    '''   279   8  PrevSenDate        date
    '''   287   8  MiscDate           date
    '''   295   2  EmpType            text
    '''   297   2  Group              text
    '''   299   1  Sex                text
    '''   300   1  I9BStat            text
    '''   301   1  I9CStat            text
    '''   302   2  BuNo               text    bargaining unit
    '''   304   2  Ethnic             text
    '''   306   2  RaceEthnic         text
    '''   308  15  Race               text    5 codes of 3 characters (Race(0) to Race(4))
    '''   323   2  RcNo               text    report code
    '''   325   1  HispanicLatino     text    Y/N
    '''   326   1  Handicapped        text    Y/N
    '''   327   1  Fringe             text    Y/N
    '''   328   1  Veteran            text    Y/N
    '''   329   2  NoDependents       text    digits
    '''   331   1  LoyaltyOath        text    Y/N
    '''   332 287  (not read)
    ''' </summary>
    Public Structure PER_PAY
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 618
        Private Const RaceCount As Integer = 5
        Private _record As String

        Public Property DiSsn As String
        Public Property Ssn As Integer
        Public Property EmpNo As String
        Public Property Appel As String
        Public Property LastName As String
        Public Property FirstName As String
        Public Property MidInit As String
        Public Property PrefName As String
        Public Property Street As String
        Public Property City As String
        Public Property State As String
        Public Property ZipCode As String
        Public Property RestrictAddr As String
        Public Property AreaCode As Integer
        Public Property PhoneNo As Integer
        Public Property PhoneType As String
        Public Property RestrictPhone As String
        Public Property WorkAreaCode As Integer
        Public Property WorkPhoneNo As Integer
        Public Property WorkPhoneExt As String
        Public Property WorkPhoneType As String
        Public Property HireDate As Date
        Public Property RehireDate As Date
        Public Property OrigHireDate As Date
        Public Property BirthDate As Date
        Public Property LongBaseDate As Date
        Public Property AnnBaseDate As Date
        Public Property TrNo As String
        Public Property TermDate As Date
        Public Property Seid As String
        Public Property SeidFlag As String
        Public Property OkToPay As String
        Public Property EligibleForRehire As String
        Public Property EvalDueDate As Date
        Public Property FingerprintDate As Date
        Public Property FingerprintFlag As String
        Public Property SenDate As Date
        Public Property PrevSenDate As Date
        Public Property MiscDate As Date
        Public Property EmpType As String
        Public Property Group As String
        Public Property Sex As String
        Public Property I9BStat As String
        Public Property I9CStat As String
        Public Property BuNo As String
        Public Property Ethnic As String
        Public Property RaceEthnic As String
        Public Property Race As String()
        Public Property RcNo As String
        Public Property HispanicLatino As String
        Public Property Handicapped As String
        Public Property Fringe As String
        Public Property Veteran As String
        Public Property NoDependents As String
        Public Property LoyaltyOath As String

        ''' <summary>A blank record (text "", numbers 0, dates Nothing). The argument is not used;
        ''' callers pass Nothing or "New".</summary>
        Public Sub New(ByVal init As String)
            LoadFromRecord(Nothing)
        End Sub

        ''' <summary>A new record parsed from record; this instance is not changed.</summary>
        Public Function FromString(ByVal record As String, ByVal serverDataType As String) As PER_PAY
            Dim r As New PER_PAY
            r.LoadFromRecord(record)
            Return r
        End Function

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            DiSsn = GetText(_record, 1, 3)
            Ssn = GetInt(_record, 4, 9)
            EmpNo = GetText(_record, 13, 10)
            Appel = GetText(_record, 23, 4)
            LastName = GetText(_record, 27, 25)
            FirstName = GetText(_record, 52, 20)
            MidInit = GetText(_record, 72, 1)
            PrefName = GetText(_record, 73, 20)
            Street = GetText(_record, 93, 30)
            City = GetText(_record, 123, 20)
            State = GetText(_record, 143, 2)
            ZipCode = GetText(_record, 145, 10)
            RestrictAddr = GetText(_record, 155, 1)
            AreaCode = GetInt(_record, 156, 3)
            PhoneNo = GetInt(_record, 159, 7)
            PhoneType = GetText(_record, 166, 1)
            RestrictPhone = GetText(_record, 167, 1)
            WorkAreaCode = GetInt(_record, 168, 3)
            WorkPhoneNo = GetInt(_record, 171, 7)
            WorkPhoneExt = GetText(_record, 178, 4)
            WorkPhoneType = GetText(_record, 182, 1)
            HireDate = GetDate(_record, 183)
            RehireDate = GetDate(_record, 191)
            OrigHireDate = GetDate(_record, 199)
            BirthDate = GetDate(_record, 207)
            LongBaseDate = GetDate(_record, 215)
            AnnBaseDate = GetDate(_record, 223)
            TrNo = GetText(_record, 231, 2)
            TermDate = GetDate(_record, 233)
            Seid = GetText(_record, 241, 10)
            SeidFlag = GetText(_record, 251, 1)
            OkToPay = GetText(_record, 252, 1)
            EligibleForRehire = GetText(_record, 253, 1)
            EvalDueDate = GetDate(_record, 254)
            FingerprintDate = GetDate(_record, 262)
            FingerprintFlag = GetText(_record, 270, 1)
            SenDate = GetDate(_record, 271)
            PrevSenDate = GetDate(_record, 279)
            MiscDate = GetDate(_record, 287)
            EmpType = GetText(_record, 295, 2)
            Group = GetText(_record, 297, 2)
            Sex = GetText(_record, 299, 1)
            I9BStat = GetText(_record, 300, 1)
            I9CStat = GetText(_record, 301, 1)
            BuNo = GetText(_record, 302, 2)
            Ethnic = GetText(_record, 304, 2)
            RaceEthnic = GetText(_record, 306, 2)
            Dim races(RaceCount - 1) As String
            For i As Integer = 0 To RaceCount - 1
                races(i) = GetText(_record, 308 + i * 3, 3)
            Next
            Race = races
            RcNo = GetText(_record, 323, 2)
            HispanicLatino = GetText(_record, 325, 1)
            Handicapped = GetText(_record, 326, 1)
            Fringe = GetText(_record, 327, 1)
            Veteran = GetText(_record, 328, 1)
            NoDependents = GetText(_record, 329, 2)
            LoyaltyOath = GetText(_record, 331, 1)
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutText(b, 1, 3, DiSsn)
            PutLong(b, 4, 9, Ssn)
            PutText(b, 13, 10, EmpNo)
            PutText(b, 23, 4, Appel)
            PutText(b, 27, 25, LastName)
            PutText(b, 52, 20, FirstName)
            PutText(b, 72, 1, MidInit)
            PutText(b, 73, 20, PrefName)
            PutText(b, 93, 30, Street)
            PutText(b, 123, 20, City)
            PutText(b, 143, 2, State)
            PutText(b, 145, 10, ZipCode)
            PutText(b, 155, 1, RestrictAddr)
            PutLong(b, 156, 3, AreaCode)
            PutLong(b, 159, 7, PhoneNo)
            PutText(b, 166, 1, PhoneType)
            PutText(b, 167, 1, RestrictPhone)
            PutLong(b, 168, 3, WorkAreaCode)
            PutLong(b, 171, 7, WorkPhoneNo)
            PutText(b, 178, 4, WorkPhoneExt)
            PutText(b, 182, 1, WorkPhoneType)
            PutDate(b, 183, HireDate)
            PutDate(b, 191, RehireDate)
            PutDate(b, 199, OrigHireDate)
            PutDate(b, 207, BirthDate)
            PutDate(b, 215, LongBaseDate)
            PutDate(b, 223, AnnBaseDate)
            PutText(b, 231, 2, TrNo)
            PutDate(b, 233, TermDate)
            PutText(b, 241, 10, Seid)
            PutText(b, 251, 1, SeidFlag)
            PutText(b, 252, 1, OkToPay)
            PutText(b, 253, 1, EligibleForRehire)
            PutDate(b, 254, EvalDueDate)
            PutDate(b, 262, FingerprintDate)
            PutText(b, 270, 1, FingerprintFlag)
            PutDate(b, 271, SenDate)
            PutDate(b, 279, PrevSenDate)
            PutDate(b, 287, MiscDate)
            PutText(b, 295, 2, EmpType)
            PutText(b, 297, 2, Group)
            PutText(b, 299, 1, Sex)
            PutText(b, 300, 1, I9BStat)
            PutText(b, 301, 1, I9CStat)
            PutText(b, 302, 2, BuNo)
            PutText(b, 304, 2, Ethnic)
            PutText(b, 306, 2, RaceEthnic)
            For i As Integer = 0 To RaceCount - 1
                Dim code As String = Nothing
                If Race IsNot Nothing AndAlso i < Race.Length Then code = Race(i)
                PutText(b, 308 + i * 3, 3, code)
            Next
            PutText(b, 323, 2, RcNo)
            PutText(b, 325, 1, HispanicLatino)
            PutText(b, 326, 1, Handicapped)
            PutText(b, 327, 1, Fringe)
            PutText(b, 328, 1, Veteran)
            PutText(b, 329, 2, NoDependents)
            PutText(b, 331, 1, LoyaltyOath)
            Return b.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Employee pay extension record. src reads no field, so the record is kept whole: ToRecord
    ''' returns the record LoadFromRecord was given.
    ''' </summary>
    Public Class M_EMP_PP_EX
        Inherits WholeRecord

        ''' <summary>An empty record. The argument is not used; callers pass Nothing.</summary>
        Public Sub New(ByVal init As String)
        End Sub
    End Class

    ''' <summary>
    ''' Employee emergency data record. src reads no field, so the record is kept whole: ToRecord
    ''' returns the record LoadFromRecord was given.
    ''' </summary>
    Public Class M_EMP_EMER_DATA
        Inherits WholeRecord

        ''' <summary>An empty record. The argument is not used; callers pass Nothing.</summary>
        Public Sub New(ByVal init As String)
        End Sub
    End Class

    ''' <summary>
    ''' Employee name history record. GetSize is 134 for server data type "MPE" and 148 for any
    ''' other: src splits the reply into 163-character elements holding the record, a 9-character
    ''' record number and a reserved area of 20 (MPE) or 6 (other) characters.
    ''' The positions inside are plain choices; nothing in src fixes them.
    '''     1   3  (district, not read)
    '''     4   9  (SSN, not read)
    '''    13  25  LastName      text
    '''    38  20  FirstName     text
    '''    58   1  MidInit       text
    '''    59   1  NameType      text
    '''    60   8  DateLastUsed  date
    '''    68  40  Comment       text
    '''   108   1  Source        text
    '''   109   8  AuditId       text
    '''   117   8  AuditDate     date
    '''   125   8  AuditTime     number  (HP time, as CoreRoutines.HPTimetoStr takes)
    '''   133   2  (not read)   - end of the MPE record
    '''   135  14  (not read)   - other server types only
    ''' ExtraData is not part of the record: a Dictionary(Of String, Object) the caller fills.
    ''' </summary>
    Public Structure D_EMP_NAME_HIST
        Implements IMasterfileRetriever

        Private Const MpeSize As Integer = 134
        Private Const OtherSize As Integer = 148
        Private _record As String

        Public Property LastName As String
        Public Property FirstName As String
        Public Property MidInit As String
        Public Property NameType As String
        Public Property DateLastUsed As Date
        Public Property Comment As String
        Public Property Source As String
        Public Property AuditId As String
        Public Property AuditDate As Date
        Public Property AuditTime As Integer
        Public Property ExtraData As Object

        ''' <summary>A blank record with an empty ExtraData dictionary. The argument is not used;
        ''' callers pass Nothing.</summary>
        Public Sub New(ByVal init As String)
            LoadFromRecord(Nothing)
            ExtraData = New Dictionary(Of String, Object)
        End Sub

        Public Shared Function GetSize(ByVal serverDataType As String) As Integer
            If Trim(serverDataType) = "MPE" Then Return MpeSize
            Return OtherSize
        End Function

        ''' <summary>A new record (with an empty ExtraData dictionary) parsed from record; this
        ''' instance is not changed.</summary>
        Public Function FromString(ByVal record As String, ByVal serverDataType As String) As D_EMP_NAME_HIST
            Dim r As New D_EMP_NAME_HIST(Nothing)
            r.LoadFromRecord(record)
            Return r
        End Function

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, OtherSize)
            LastName = GetText(_record, 13, 25)
            FirstName = GetText(_record, 38, 20)
            MidInit = GetText(_record, 58, 1)
            NameType = GetText(_record, 59, 1)
            DateLastUsed = GetDate(_record, 60)
            Comment = GetText(_record, 68, 40)
            Source = GetText(_record, 108, 1)
            AuditId = GetText(_record, 109, 8)
            AuditDate = GetDate(_record, 117)
            AuditTime = GetInt(_record, 125, 8)
        End Sub

        ''' <summary>The record in the 148-character layout (an MPE record gains 14 blanks).</summary>
        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, OtherSize))
            PutText(b, 13, 25, LastName)
            PutText(b, 38, 20, FirstName)
            PutText(b, 58, 1, MidInit)
            PutText(b, 59, 1, NameType)
            PutDate(b, 60, DateLastUsed)
            PutText(b, 68, 40, Comment)
            PutText(b, 108, 1, Source)
            PutText(b, 109, 8, AuditId)
            PutDate(b, 117, AuditDate)
            PutLong(b, 125, 8, AuditTime)
            Return b.ToString()
        End Function
    End Structure

End Namespace
