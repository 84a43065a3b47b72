' Stand-in for the client framework's PERPAY master-file records (TELTANORSystem.Databases.PERPAY).
' Each record is a Structure, as the callers need: they assign members of never-constructed
' variables and array elements (theRecords(i).DABT.StatSttType = ""), and the "init" constructor
' argument ("New" or Nothing) exists because a VB structure cannot declare Sub New().
' Records whose fields src never reads are kept whole as WholeRecord classes (RecordText.vb).
' Field conversions (text / number / date) are described in RecordText.vb. Positions are 1-based.
' Positions no member covers are kept from the loaded record and written back unchanged by ToRecord.
' One layout serves every server data type unless a class says otherwise.
Imports TELTANORSystem.TELTANORNetBase

Namespace TELTANORSystem.Databases.PERPAY

    ''' <summary>
    ''' PERPAY district master. Layout (size 32):
    '''   1   2  No    text  district number (2 wide like TELTANORClass.UserDiNo, which src compares with it)
    '''   3  30  Name  text  district name
    ''' Widths are plain choices; nothing in src fixes them.
    ''' </summary>
    Public Structure DISTRICT
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 32
        Private _record As String

        Public Property No As String
        Public Property Name As String

        ''' <summary>A blank record (text ""). The argument is not used; callers pass Nothing.</summary>
        Public Sub New(ByVal init As String)
            LoadFromRecord(Nothing)
        End Sub

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            No = GetText(_record, 1, 2)
            Name = GetText(_record, 3, 30)
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutText(b, 1, 2, No)
            PutText(b, 3, 30, Name)
            Return b.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Country / state master. Layout (size 6):
    '''   1  4  Code  text  country or state code (the state list src builds takes Code of Kind "ST")
    '''   5  2  Kind  text  "ST" for a state
    ''' Widths are plain choices; nothing in src fixes them.
    ''' </summary>
    Public Structure M_COUNTRY_STATE
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 6
        Private _record As String

        Public Property Code As String
        Public Property Kind As String

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            Code = GetText(_record, 1, 4)
            Kind = GetText(_record, 5, 2)
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutText(b, 1, 4, Code)
            PutText(b, 5, 2, Kind)
            Return b.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Absence reason master. Layout (size 34):
    '''   1   4  Code  text
    '''   5  30  Name  text
    ''' Widths are plain choices; nothing in src fixes them.
    ''' </summary>
    Public Structure M_ABS_REASON
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 34
        Private _record As String

        Public Property Code As String
        Public Property Name As String

        ''' <summary>A blank record (text ""). The argument is not used; callers pass Nothing.</summary>
        Public Sub New(ByVal init As String)
            LoadFromRecord(Nothing)
        End Sub

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            Code = GetText(_record, 1, 4)
            Name = GetText(_record, 5, 30)
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutText(b, 1, 4, Code)
            PutText(b, 5, 30, Name)
            Return b.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Ethnicity master. Layout (size 34):
    '''   1   4  Code  text
    '''   5  30  Name  text
    ''' Widths are plain choices; nothing in src fixes them.
    ''' </summary>
    Public Structure M_ETHNIC
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 34
        Private _record As String

        Public Property Code As String
        Public Property Name As String

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            Code = GetText(_record, 1, 4)
            Name = GetText(_record, 5, 30)
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutText(b, 1, 4, Code)
            PutText(b, 5, 30, Name)
            Return b.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Language master. Layout (size 34):
    '''   1   4  Code  text
    '''   5  30  Name  text
    ''' Widths are plain choices; nothing in src fixes them.
    ''' </summary>
    Public Structure M_LANGUAGE
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 34
        Private _record As String

        Public Property Code As String
        Public Property Name As String

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            Code = GetText(_record, 1, 4)
            Name = GetText(_record, 5, 30)
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutText(b, 1, 4, Code)
            PutText(b, 5, 30, Name)
            Return b.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Job category master. src only names it in QSSXDSProxy.ADDMF("PERPAY.M_JOB_CAT") and reads
    ''' no field, so the record is kept whole: ToRecord returns the record LoadFromRecord was given.
    ''' </summary>
    Public Class M_JOB_CAT
        Inherits WholeRecord
    End Class

    ''' <summary>
    ''' Job code master. Layout (size 38):
    '''   1   2  (district, not read)  matches the request key GetJobCodeRecords builds:
    '''   3   6  Code  text            district in 1-2, job code in 3-8
    '''   9  30  Name  text            (width chosen; not fixed by src)
    ''' </summary>
    Public Structure M_JOB_CODE
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 38
        Private _record As String

        Public Property Code As String
        Public Property Name As String

        Public Shared Function GetSize(ByVal serverDataType As String) As Integer
            Return RecordSize
        End Function

        ''' <summary>A new record parsed from record; this instance is not changed.</summary>
        Public Function FromString(ByVal record As String, ByVal serverDataType As String) As M_JOB_CODE
            Dim r As New M_JOB_CODE
            r.LoadFromRecord(record)
            Return r
        End Function

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            Code = GetText(_record, 3, 6)
            Name = GetText(_record, 9, 30)
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutText(b, 3, 6, Code)
            PutText(b, 9, 30, Name)
            Return b.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Work calendar. Layout (size 41):
    '''   1   3  (district, not read)  matches the 11-character request key GetWorkCalendarRecords
    '''   4   4  (year, not read)      builds: district 1-3, CCYY 4-7, then 4 characters
    '''   8   4  Calendar  text        calendar code
    '''  12  30  Name      text        (width chosen; not fixed by src)
    ''' </summary>
    Public Structure D_CALENDAR
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 41
        Private _record As String

        Public Property Calendar As String
        Public Property Name As String

        Public Shared Function GetSize(ByVal serverDataType As String) As Integer
            Return RecordSize
        End Function

        ''' <summary>A new record parsed from record; this instance is not changed.</summary>
        Public Function FromString(ByVal record As String, ByVal serverDataType As String) As D_CALENDAR
            Dim r As New D_CALENDAR
            r.LoadFromRecord(record)
            Return r
        End Function

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            Calendar = GetText(_record, 8, 4)
            Name = GetText(_record, 12, 30)
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutText(b, 8, 4, Calendar)
            PutText(b, 12, 30, Name)
            Return b.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Location (school / work site) master. Layout (size 165):
    '''     1   4  No         text    location number (src treats numbers below 1000 as schools)
    '''     5   1  UseFlag    text    "W" or "P"
    '''     6  30  Name       text
    '''    36   8  NameAbbr   text
    '''    44  30  Street     text
    '''    74  20  City       text
    '''    94   2  State      text
    '''    96  10  ZipCode    text
    '''   106  30  Contact    text    src reads its 26th character (position 131) as the school type E/H/M
    '''   136   3  AreaCode   text
    '''   139   7  PhoneNo    number
    '''   146   4  PhoneExt   text
    '''   150   8  AuditDate  date
    '''   158   8  AuditId    text
    ''' Widths are plain choices; nothing in src fixes them (Contact must be at least 26 wide).
    ''' </summary>
    Public Structure LOCATION
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 165
        Private _record As String

        Public Property No As String
        Public Property UseFlag As String
        Public Property Name As String
        Public Property NameAbbr As String
        Public Property Street As String
        Public Property City As String
        Public Property State As String
        Public Property ZipCode As String
        Public Property Contact As String
        Public Property AreaCode As String
        Public Property PhoneNo As Integer
        Public Property PhoneExt As String
        Public Property AuditDate As Date
        Public Property AuditId As String

        ''' <summary>A new record parsed from record; this instance is not changed.</summary>
        Public Function FromString(ByVal record As String, ByVal serverDataType As String) As LOCATION
            Dim r As New LOCATION
            r.LoadFromRecord(record)
            Return r
        End Function

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            No = GetText(_record, 1, 4)
            UseFlag = GetText(_record, 5, 1)
            Name = GetText(_record, 6, 30)
            NameAbbr = GetText(_record, 36, 8)
            Street = GetText(_record, 44, 30)
            City = GetText(_record, 74, 20)
            State = GetText(_record, 94, 2)
            ZipCode = GetText(_record, 96, 10)
            Contact = GetText(_record, 106, 30)
            AreaCode = GetText(_record, 136, 3)
            PhoneNo = GetInt(_record, 139, 7)
            PhoneExt = GetText(_record, 146, 4)
            AuditDate = GetDate(_record, 150)
            AuditId = GetText(_record, 158, 8)
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutText(b, 1, 4, No)
            PutText(b, 5, 1, UseFlag)
            PutText(b, 6, 30, Name)
            PutText(b, 36, 8, NameAbbr)
            PutText(b, 44, 30, Street)
            PutText(b, 74, 20, City)
            PutText(b, 94, 2, State)
            PutText(b, 96, 10, ZipCode)
            PutText(b, 106, 30, Contact)
            PutText(b, 136, 3, AreaCode)
            PutLong(b, 139, 7, PhoneNo)
            PutText(b, 146, 4, PhoneExt)
            PutDate(b, 150, AuditDate)
            PutText(b, 158, 8, AuditId)
            Return b.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Location extension master. src declares one and reads no field, so the record is kept
    ''' whole: ToRecord returns the record LoadFromRecord was given.
    ''' </summary>
    Public Class M_LOCATION_EXT
        Inherits WholeRecord
    End Class

    ''' <summary>
    ''' Payroll master. src only declares a variable of this type and reads no field, so the record
    ''' is kept whole: ToRecord returns the record LoadFromRecord was given.
    ''' </summary>
    Public Class M_PAYROLL_MASTER
        Inherits WholeRecord
    End Class

    ''' <summary>
    ''' Program option record. src (GlobalServerCalls) only declares a variable of this type and
    ''' reads no field, so the record is kept whole: ToRecord returns the record LoadFromRecord was given.
    ''' </summary>
    Public Class PROG_OPTION
        Inherits WholeRecord
    End Class

End Namespace
