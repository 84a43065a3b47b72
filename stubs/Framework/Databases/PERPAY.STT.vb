' Stand-in for the client framework's substitute-tracking (STT) records (TELTANORSystem.Databases.PERPAY).
' Structures for the same reasons as in PERPAY.Masters.vb; field conversions are in RecordText.vb.
' Positions are 1-based; positions no member covers are kept and written back unchanged.
' The STT request keys src builds are district (3, zero-filled) + SSN (9) + CCYY (4); the records
' below start with that key.
Imports TELTANORSystem.TELTANORNetBase

Namespace TELTANORSystem.Databases.PERPAY

    ''' <summary>
    ''' Substitute summary record. Layout (size 122); widths are plain choices:
    '''     1   3  StsuSubDiNo     text
    '''     4   9  StsuSubSsn      number
    '''    13   4  (year, not read)
    '''    17  25  StsuLastName    text
    '''    42  20  StsuFirstName   text
    '''    62   1  StsuMidInit     text
    '''    63   5  StsuDayTotal    number, 1 implied decimal (src shows them as "##0.0")
    '''    68   5  StsuDayPrior    number, 1 decimal
    '''    73   5  StsuDayCurr     number, 1 decimal
    '''    78   5  StsuPerTotal    number, 1 decimal
    '''    83   5  StsuPerPrior    number, 1 decimal
    '''    88   5  StsuPerCurr     number, 1 decimal
    '''    93   5  StsuDayTotalLt  number, 1 decimal
    '''    98   5  StsuDayPriorLt  number, 1 decimal
    '''   103   5  StsuDayCurrLt   number, 1 decimal
    '''   108   5  StsuPerTotalLt  number, 1 decimal
    '''   113   5  StsuPerPriorLt  number, 1 decimal
    '''   118   5  StsuPerCurrLt   number, 1 decimal
    ''' </summary>
    Public Structure STT_D_SUBSTITUTE
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 122
        Private _record As String

        Public Property StsuSubDiNo As String
        Public Property StsuSubSsn As Integer
        Public Property StsuLastName As String
        Public Property StsuFirstName As String
        Public Property StsuMidInit As String
        Public Property StsuDayTotal As Double
        Public Property StsuDayPrior As Double
        Public Property StsuDayCurr As Double
        Public Property StsuPerTotal As Double
        Public Property StsuPerPrior As Double
        Public Property StsuPerCurr As Double
        Public Property StsuDayTotalLt As Double
        Public Property StsuDayPriorLt As Double
        Public Property StsuDayCurrLt As Double
        Public Property StsuPerTotalLt As Double
        Public Property StsuPerPriorLt As Double
        Public Property StsuPerCurrLt As Double

        ''' <summary>A blank record (text "", numbers 0). The argument is not used; callers pass "New".</summary>
        Public Sub New(ByVal init As String)
            LoadFromRecord(Nothing)
        End Sub

        Public Shared Function GetSize(ByVal serverDataType As String) As Integer
            Return RecordSize
        End Function

        ''' <summary>A new record parsed from record; this instance is not changed.</summary>
        Public Function FromString(ByVal record As String, ByVal serverDataType As String) As STT_D_SUBSTITUTE
            Dim r As New STT_D_SUBSTITUTE
            r.LoadFromRecord(record)
            Return r
        End Function

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            StsuSubDiNo = GetText(_record, 1, 3)
            StsuSubSsn = GetInt(_record, 4, 9)
            StsuLastName = GetText(_record, 17, 25)
            StsuFirstName = GetText(_record, 42, 20)
            StsuMidInit = GetText(_record, 62, 1)
            StsuDayTotal = GetDouble(_record, 63, 5, 1)
            StsuDayPrior = GetDouble(_record, 68, 5, 1)
            StsuDayCurr = GetDouble(_record, 73, 5, 1)
            StsuPerTotal = GetDouble(_record, 78, 5, 1)
            StsuPerPrior = GetDouble(_record, 83, 5, 1)
            StsuPerCurr = GetDouble(_record, 88, 5, 1)
            StsuDayTotalLt = GetDouble(_record, 93, 5, 1)
            StsuDayPriorLt = GetDouble(_record, 98, 5, 1)
            StsuDayCurrLt = GetDouble(_record, 103, 5, 1)
            StsuPerTotalLt = GetDouble(_record, 108, 5, 1)
            StsuPerPriorLt = GetDouble(_record, 113, 5, 1)
            StsuPerCurrLt = GetDouble(_record, 118, 5, 1)
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutText(b, 1, 3, StsuSubDiNo)
            PutLong(b, 4, 9, StsuSubSsn)
            PutText(b, 17, 25, StsuLastName)
            PutText(b, 42, 20, StsuFirstName)
            PutText(b, 62, 1, StsuMidInit)
            PutDouble(b, 63, 5, 1, StsuDayTotal)
            PutDouble(b, 68, 5, 1, StsuDayPrior)
            PutDouble(b, 73, 5, 1, StsuDayCurr)
            PutDouble(b, 78, 5, 1, StsuPerTotal)
            PutDouble(b, 83, 5, 1, StsuPerPrior)
            PutDouble(b, 88, 5, 1, StsuPerCurr)
            PutDouble(b, 93, 5, 1, StsuDayTotalLt)
            PutDouble(b, 98, 5, 1, StsuDayPriorLt)
            PutDouble(b, 103, 5, 1, StsuDayCurrLt)
            PutDouble(b, 108, 5, 1, StsuPerTotalLt)
            PutDouble(b, 113, 5, 1, StsuPerPriorLt)
            PutDouble(b, 118, 5, 1, StsuPerCurrLt)
            Return b.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Substitute assignment record. Layout (size 86); widths are plain choices:
    '''    1   3  (district, not read)
    '''    4   9  StasSubSsn        number
    '''   13   4  (year, not read)
    '''   17   8  StasSsdDate       date
    '''   25   4  StasSchoolCode    text
    '''   29  30  StasTeacherName   text
    '''   59  10  StasSubjectGrade  text
    '''   69  10  StasPseudo        text
    '''   79   2  StasSatType       text    "LI", "LO", ...
    '''   81   4  StasAssignDay     number, 1 implied decimal (tenths, as STT010 saves the Day: "0010" = 1.0)
    '''   85   2  StasAssignPeriod  text
    ''' A structure made with New (no argument) has every text member Nothing; src reads a Nothing
    ''' StasTeacherName as "no record found".
    ''' </summary>
    Public Structure STT_D_ASSIGNMENT
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 86
        Private _record As String

        Public Property StasSubSsn As Integer
        Public Property StasSsdDate As Date
        Public Property StasSchoolCode As String
        Public Property StasTeacherName As String
        Public Property StasSubjectGrade As String
        Public Property StasPseudo As String
        Public Property StasSatType As String
        Public Property StasAssignDay As Double
        Public Property StasAssignPeriod As String

        ''' <summary>A blank record (text "", numbers 0, dates Nothing). The argument is not used;
        ''' callers pass "New".</summary>
        Public Sub New(ByVal init As String)
            LoadFromRecord(Nothing)
        End Sub

        Public Shared Function GetSize(ByVal serverDataType As String) As Integer
            Return RecordSize
        End Function

        ''' <summary>A new record parsed from record; this instance is not changed.</summary>
        Public Function FromString(ByVal record As String, ByVal serverDataType As String) As STT_D_ASSIGNMENT
            Dim r As New STT_D_ASSIGNMENT
            r.LoadFromRecord(record)
            Return r
        End Function

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            StasSubSsn = GetInt(_record, 4, 9)
            StasSsdDate = GetDate(_record, 17)
            StasSchoolCode = GetText(_record, 25, 4)
            StasTeacherName = GetText(_record, 29, 30)
            StasSubjectGrade = GetText(_record, 59, 10)
            StasPseudo = GetText(_record, 69, 10)
            StasSatType = GetText(_record, 79, 2)
            StasAssignDay = GetDouble(_record, 81, 4, 1)
            StasAssignPeriod = GetText(_record, 85, 2)
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutLong(b, 4, 9, StasSubSsn)
            PutDate(b, 17, StasSsdDate)
            PutText(b, 25, 4, StasSchoolCode)
            PutText(b, 29, 30, StasTeacherName)
            PutText(b, 59, 10, StasSubjectGrade)
            PutText(b, 69, 10, StasPseudo)
            PutText(b, 79, 2, StasSatType)
            PutDouble(b, 81, 4, 1, StasAssignDay)
            PutText(b, 85, 2, StasAssignPeriod)
            Return b.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Teacher absence type record. Layout (size 47); widths are plain choices:
    '''    1   3  StatTeltanorDiNo  text
    '''    4   2  StatTeltanorType  text    call-in code, src zero-fills it to 2
    '''    6   3  StatSttDiNo       text
    '''    9   4  StatSttType       text
    '''   13  30  StatAbsSttDesc    text
    '''   43   5  StatAbsTypeRate   number, 2 implied decimals (100 = "10000")
    ''' src sends these records back to back and counts them as length / GetSize, so AsString
    ''' always returns exactly GetSize characters.
    ''' </summary>
    Public Structure STT_D_ABSENCE_TYPE
        Implements IMasterfileRetriever

        Private Const RecordSize As Integer = 47
        Private _record As String

        Public Property StatTeltanorDiNo As String
        Public Property StatTeltanorType As String
        Public Property StatSttDiNo As String
        Public Property StatSttType As String
        Public Property StatAbsSttDesc As String
        Public Property StatAbsTypeRate As Double

        ''' <summary>A blank record (text "", rate 0). The argument is not used; callers pass "New".</summary>
        Public Sub New(ByVal init As String)
            LoadFromRecord(Nothing)
        End Sub

        Public Shared Function GetSize(ByVal serverDataType As String) As Integer
            Return RecordSize
        End Function

        ''' <summary>A new record parsed from record; this instance is not changed.</summary>
        Public Function FromString(ByVal record As String, ByVal serverDataType As String) As STT_D_ABSENCE_TYPE
            Dim r As New STT_D_ABSENCE_TYPE
            r.LoadFromRecord(record)
            Return r
        End Function

        Public Function AsString(ByVal serverDataType As String) As String
            Return ToRecord()
        End Function

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            _record = Fit(record, RecordSize)
            StatTeltanorDiNo = GetText(_record, 1, 3)
            StatTeltanorType = GetText(_record, 4, 2)
            StatSttDiNo = GetText(_record, 6, 3)
            StatSttType = GetText(_record, 9, 4)
            StatAbsSttDesc = GetText(_record, 13, 30)
            StatAbsTypeRate = GetDouble(_record, 43, 5, 2)
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Fit(_record, RecordSize))
            PutText(b, 1, 3, StatTeltanorDiNo)
            PutText(b, 4, 2, StatTeltanorType)
            PutText(b, 6, 3, StatSttDiNo)
            PutText(b, 9, 4, StatSttType)
            PutText(b, 13, 30, StatAbsSttDesc)
            PutDouble(b, 43, 5, 2, StatAbsTypeRate)
            Return b.ToString()
        End Function
    End Structure

    ''' <summary>
    ''' Student record. src only names it in an Imports alias and reads no field, so the record is
    ''' kept whole: ToRecord returns the record LoadFromRecord was given.
    ''' </summary>
    Public Class STT_D_STUDENT
        Inherits WholeRecord
    End Class

    ''' <summary>
    ''' School record header. src only names it in an Imports alias and reads no field, so the
    ''' record is kept whole: ToRecord returns the record LoadFromRecord was given.
    ''' </summary>
    Public Class STT_D_SCHOOL_RECORD_HEADER
        Inherits WholeRecord
    End Class

    ''' <summary>
    ''' School record line. src only names it in an Imports alias and reads no field, so the record
    ''' is kept whole: ToRecord returns the record LoadFromRecord was given.
    ''' </summary>
    Public Class STT_D_SCHOOL_RECORD_LINE
        Inherits WholeRecord
    End Class

End Namespace
