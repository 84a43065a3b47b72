Imports System.Text
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports MD = TELTANORSystem.Databases.PERPAY

Partial Public Class Employee
    Inherits Person
    Implements Collections.Generic.IComparer(Of Employee)
    Implements ICloneable

#Region "Search enumerations"

    ''' <summary>
    ''' Simple or advanced search; SearchTypeToString sends "S" or "A".
    ''' </summary>
    Public Enum EMP_SEARCH_TYPE
        Simple = 0
        Advanced = 1
    End Enum

    ''' <summary>
    ''' What the search value holds; SearchCategoryToString sends "SS", "ER", "NM" or "FN".
    ''' SearchByAlternateID is sent as "SS" with the ID type in EMPLOYEE_SEARCH_SPEC.EmpID.
    ''' </summary>
    Public Enum EMP_SEARCH_CATEGORY
        SearchByLastName = 0
        SearchBySSN = 1
        SearchByExternalReference = 2
        SearchByFirstName = 3
        SearchByAlternateID = 4
    End Enum

    ''' <summary>
    ''' Who is searched; SearchCoverageToString sends "E", "A" or "B".
    ''' </summary>
    Public Enum EMP_SEARCH_COVERAGE
        Employees = 0
        Applicants = 1
        Both = 2
    End Enum

    ''' <summary>
    ''' Which termination state is searched; TermFlagToString sends " ", "O", "I" or "-".
    ''' StringToTermFlag gives the zero value (ActiveOnly) for an unknown code.
    ''' </summary>
    Public Enum EMP_TERM_FLAG
        ActiveOnly = 0
        TerminatedOnly = 1
        Both = 2
        Unspecified = 3
    End Enum

#End Region

#Region " EMPLOYEE_SEARCH_SPEC "
    ''' <summary>
    ''' The search request for command 02/01 (HRELSX). ToString(True) gives the request, 54
    ''' characters: search type 1, district 2, category 2, value 40, term flag 1, coverage 1,
    ''' fiscal year 2, gender 1, ID type 4. The first 49 characters are laid out as in
    ''' EMPLOYEE_SEARCH_SPEC_EX.
    ''' </summary>
    Public Structure EMPLOYEE_SEARCH_SPEC
        Public SearchType As EMP_SEARCH_TYPE
        Public District As String
        Public SearchCategory As EMP_SEARCH_CATEGORY
        Public Value As String
        Public TermFlag As EMP_TERM_FLAG
        Public SearchCoverage As EMP_SEARCH_COVERAGE
        Public FiscalYear As String
        Public Gender As GENDERINFO
        ''' <summary>
        ''' The 4-character employee ID type used with SearchByAlternateID; blanks otherwise.
        ''' </summary>
        Public EmpID As String

        ''' <summary>
        ''' Builds the fixed-width request. forServerCall upper-cases the all-districts value " a"
        ''' and sends the term flag "-" as one blank, as EMPLOYEE_SEARCH_SPEC_EX does.
        ''' </summary>
        Public Overloads Function ToString(ByVal forServerCall As Boolean) As String
            Dim sb As New StringBuilder(54)
            Dim Tmp As String

            With sb
                .Append(SearchTypeToString(SearchType))

                ' A numeric district is sent as two digits ("5" gives "05"); any other value, such
                ' as the all-districts " A", is right-aligned in two characters.
                Tmp = District
                If Tmp Is Nothing Then Tmp = String.Empty
                If IsNumeric(Trim(Tmp)) Then
                    Tmp = CoreRoutines.GetFixedLengthString(Trim(Tmp), 2, "0"c, False)
                Else
                    Tmp = CoreRoutines.GetFixedLengthString(Tmp, 2, " "c, False)
                End If
                If forServerCall AndAlso Tmp = " a" Then Tmp = " A"
                .Append(Tmp)

                .Append(SearchCategoryToString(SearchCategory))
                .Append(CoreRoutines.GetFixedLengthString(Value, 40, " "c, True))

                Tmp = TermFlagToString(TermFlag)
                If forServerCall AndAlso Tmp = "-" Then Tmp = Space(1)
                .Append(Tmp)

                .Append(SearchCoverageToString(SearchCoverage))
                .Append(CoreRoutines.GetFixedLengthString(FiscalYear, 2, "0"c, False))
                .Append(CoreRoutines.GetFixedLengthString(GenderInfoToString(Gender), 1, " "c, True))
                .Append(CoreRoutines.GetFixedLengthString(EmpID, 4, " "c, True))
            End With

            Return sb.ToString
        End Function

        Public Overrides Function ToString() As String
            Return ToString(False)
        End Function
    End Structure
#End Region

#Region " EMPLOYEE_SEARCH_SPEC_EX fields "
    Partial Protected Friend Class EMPLOYEE_SEARCH_SPEC_EX
        Implements ICloneable

        ''' <summary>
        ''' Length of the request built by ToString and read by fromString: 1181 characters of
        ''' fields plus the 20-character RFU.
        ''' </summary>
        Public Const BUFFERSIZE As Integer = 1201

        ''' <summary>
        ''' The search types compared in ToString. An employee search (Simple) ends after the fiscal
        ''' year; a group search (Advanced) carries every filter.
        ''' </summary>
        Public Enum GroupSearchType
            Employees = EMP_SEARCH_TYPE.Simple
            Group = EMP_SEARCH_TYPE.Advanced
        End Enum

        Public SearchType As EMP_SEARCH_TYPE
        Public District As String
        Public SearchCategory As EMP_SEARCH_CATEGORY
        Public Value As String
        Public TermFlag As EMP_TERM_FLAG
        Public SearchCoverage As EMP_SEARCH_COVERAGE
        Public FiscalYear As String
        Public Gender As GENDERINFO

        Public EmpTypeOperator As SearchOperator
        Public EmpTypes As String()
        Public WorkLocOperator As SearchOperator
        Public WorkLocations As String()

        Public HireDateStart As String
        Public HireDateEnd As String
        Public RehireDateStart As String
        Public RehireDateEnd As String
        Public OrigDateStart As String
        Public OrigDateEnd As String
        Public BirthDateStart As String
        Public BirthDateEnd As String
        Public BirthDateMDStart As String
        Public BirthDateMDEnd As String
        Public LongBaseDateStart As String
        Public LongBaseDateEnd As String
        Public LongBaseDateMDStart As String
        Public LongBaseDateMDEnd As String
        Public AnniversaryBaseDateStart As String
        Public AnniversaryBaseDateEnd As String
        Public AnniversaryBaseDateMDStart As String
        Public AnniversaryBaseDateMDEnd As String
        Public TBExpirationDateStart As String
        Public TBExpirationDateEnd As String
        Public EvalDueDateStart As String
        Public EvalDueDateEnd As String
        Public SeniorityDateStart As String
        Public SeniorityDateEnd As String
        Public PSenirotyDateStart As String
        Public PSeniorityDateEnd As String
        Public MiscDateStart As String
        Public MiscDateEnd As String

        Public JobCodeOperator As SearchOperator
        Public JobCodes As String()
        Public JobCatOperator As SearchOperator
        Public JobCats As String()
        Public PayLocOperator As SearchOperator
        Public PayLocs As String()
        Public RetSysOperator As SearchOperator
        Public RetSys As String()
        Public PayCodeOperator As SearchOperator
        Public PayCodes As String()
        Public CtrlGroupOperator As SearchOperator
        Public CtrlGroups As String()
        Public RepCodeOperator As SearchOperator
        Public RepCodes As String()
        Public BUOperator As SearchOperator
        Public BU As String()

        Public FingerPrintDateStart As String
        Public FingerPrintDateEnd As String

        Public EthnicOperator As SearchOperator
        Public EthnicCodes As String()
        Public BankTROperator As SearchOperator
        Public BankTRCodes As String()

        Public EmplStreetAddress As String
        Public EmplCity As String
        Public EmplState As String
        Public EmplZip As String
        Public EmplHomeAreaCode As String
        Public EmplPhoneNumber As String
        Public EmplWorkAreaCode As String
        Public EmplWorkPhoneNumber As String
        Public EmplWorkExtension As String

        Public LastCheckDateStart As String
        Public LastCheckDateEnd As String

        Public TaxAuthorityStatusCode_1 As String
        Public TaxAuthorityExemptionStartCode_1 As String
        Public TaxAuthorityExemptionEndCode_1 As String
        Public TaxAuthorityExemptionExempCode_1 As String
        Public TaxAuthorityStatusCode_2 As String
        Public TaxAuthorityExemptionStartCode_2 As String
        Public TaxAuthorityExemptionEndCode_2 As String
        Public TaxAuthorityExemptionExempCode_2 As String
        Public TaxAuthorityStatusCode_3 As String
        Public TaxAuthorityExemptionStartCode_3 As String
        Public TaxAuthorityExemptionEndCode_3 As String
        Public TaxAuthorityExemptionExempCode_3 As String
        Public TaxAuthorityStatusCode_4 As String
        Public TaxAuthorityExemptionStartCode_4 As String
        Public TaxAuthorityExemptionEndCode_4 As String
        Public TaxAuthorityExemptionExempCode_4 As String
        Public TaxAuthorityStatusCode_5 As String
        Public TaxAuthorityExemptionStartCode_5 As String
        Public TaxAuthorityExemptionEndCode_5 As String
        Public TaxAuthorityExemptionExempCode_5 As String

        Public LGOperator As SearchOperator
        Public LGCodes As String()

        Public DistrictFilter As String
        Public TerminationDateStart As String
        Public TerminationDateEnd As String

        Public TermOperator As SearchOperator
        Public TermCodes As String()

        Public BankABANumber As String

        Public RaceEthnicOperator As SearchOperator
        Public RaceEthnicCodes As String()
        Public RaceOperator As SearchOperator
        Public RaceCodes As String()
        Public WorkCalendarOperator As SearchOperator
        Public WorkCalendars As String()
        Public SalaryScheduleOperator As SearchOperator
        Public SalarySchedules As String()
        Public PayScheduleOperator As SearchOperator
        Public PaySchedules As String()
        Public StatDedOperator As SearchOperator
        Public StatDeds As String()
        Public DPOFlagOperator As SearchOperator
        Public DPOFlags As String()

        Public FYForPayrollSelect As String
        Public PayNameForPayrollSelect As String
        Public DatePaidForPayrollSelect As String
        Public RFU As String
    End Class
#End Region

#Region " EMP_DATA "
    ''' <summary>
    ''' One employee of a search reply, 292 characters (EMP_BUFFER_LENGTH). Positions (1-based):
    ''' District 1-2, Filler 3, SSN 4-12 (so 1-12 is the DI0SSN key), ExtRef 13-18, Title 19-22,
    ''' FName 23-42, MName 43-62, LName 63-92, PName 93-112, HFName 113-132, HMName 133-152,
    ''' HLName 153-182, EmpType 183-184, TermFlag 185, TermDate 186-193 (CCYYMMDD), TermReason
    ''' 194-195, Gender 196, WorkLocation 197-200, work phone area 201-203, number 204-210,
    ''' extension 211-214, BargainingUnit 215-216, ReportCode 217-218, LeaveGroup 219-220,
    ''' SEIDFlag 221, SEID 222-230, OKToRehireFlag 231, OKToPayFlag 232, RFU 233-292.
    ''' </summary>
    Partial Public Structure EMP_DATA
        Implements IComparable(Of EMP_DATA)

        ''' <summary>
        ''' Parses one record. A short record is blank-filled to 292 characters first, so missing
        ''' trailing fields come back blank. Text fields keep their padding.
        ''' </summary>
        Public Shared Function FromString(ByVal theString As String) As EMP_DATA
            Dim ed As New EMP_DATA
            Dim s As String = CoreRoutines.GetFixedLengthString(theString, EMP_BUFFER_LENGTH, " "c, True)

            With ed
                .District = s.Substring(0, 2)
                .Filler = s.Chars(2)
                .SSN = s.Substring(3, 9)
                .ExtRef = s.Substring(12, 6)
                .Title = s.Substring(18, 4)
                .FName = s.Substring(22, 20)
                .MName = s.Substring(42, 20)
                .LName = s.Substring(62, 30)
                .PName = s.Substring(92, 20)
                .HFName = s.Substring(112, 20)
                .HMName = s.Substring(132, 20)
                .HLName = s.Substring(152, 30)
                .EmpType = s.Substring(182, 2)
                .TermFlag = s.Substring(184, 1)
                .TermDate = getDateFromCCYYMMDDString(s.Substring(185, 8))
                .TermReason = s.Substring(193, 2)
                .Gender = HPSexToGenderInfo(Trim(s.Substring(195, 1)))
                .WorkLocation = s.Substring(196, 4)
                .WorkPhone = StringToPhoneInfo(Trim(s.Substring(200, 3)), Trim(s.Substring(203, 7)), Trim(s.Substring(210, 4)))
                .BargainingUnit = s.Substring(214, 2)
                .ReportCode = s.Substring(216, 2)
                .LeaveGroup = s.Substring(218, 2)
                .SEIDFlag = s.Substring(220, 1)
                .SEID = s.Substring(221, 9)
                .OKToRehireFlag = s.Substring(230, 1)
                .OKToPayFlag = s.Substring(231, 1)
                .RFU = s.Substring(232, 60)
            End With

            Return ed
        End Function

        ''' <summary>
        ''' District(2, zero-filled) + "0" + SSN, as Employee.DI0SSNKey.
        ''' </summary>
        Public ReadOnly Property DI0SSNKey() As String
            Get
                Try
                    Return CoreRoutines.GetFixedLengthString(Trim(District), 2, "0"c, False) & "0" & SSN
                Catch ex As Exception
                    Return vbNullString
                End Try
            End Get
        End Property

        ''' <summary>
        ''' The default order (Array.Sort of search results) is by DI0SSN key, so by district then
        ''' SSN. Callers that want name order use EmployeeSorterByName.
        ''' </summary>
        Public Function CompareTo(ByVal other As EMP_DATA) As Integer Implements IComparable(Of EMP_DATA).CompareTo
            Return String.CompareOrdinal(Me.DI0SSNKey, other.DI0SSNKey)
        End Function
    End Structure
#End Region

#Region " EmployeeSorterByName "
    ''' <summary>
    ''' Orders search results by last, first and middle name (case-insensitive, trimmed), then by
    ''' DI0SSN key so equal names keep a stable order.
    ''' </summary>
    Public Class EmployeeSorterByName
        Implements Collections.Generic.IComparer(Of EMP_DATA)

        Public Function Compare(ByVal x As EMP_DATA, ByVal y As EMP_DATA) As Integer Implements Collections.Generic.IComparer(Of EMP_DATA).Compare
            Dim result As Integer = String.Compare(Trim(x.LName), Trim(y.LName), StringComparison.OrdinalIgnoreCase)
            If result = 0 Then result = String.Compare(Trim(x.FName), Trim(y.FName), StringComparison.OrdinalIgnoreCase)
            If result = 0 Then result = String.Compare(Trim(x.MName), Trim(y.MName), StringComparison.OrdinalIgnoreCase)
            If result = 0 Then result = x.CompareTo(y)
            Return result
        End Function
    End Class
#End Region

#Region " EMPLOYEE_LIST "
    ''' <summary>
    ''' One saved employee list of a user (reply of 03/01), 60 characters: ListFileName 1-8 (the
    ''' data file GetEmployeesInList asks for), Description 9-48, format flag 49 ("N" = new
    ''' format list), RFU 50-60.
    ''' </summary>
    Public Structure EMPLOYEE_LIST
        Public Const BUFFERSIZE As Integer = 60

        Public ListFileName As String
        Public Description As String
        Public ListFormat As String
        Public RFU As String

        Public ReadOnly Property IsNewFormat() As Boolean
            Get
                Return UCase(Trim(ListFormat)) = "N"
            End Get
        End Property

        Public Shared Function FromString(ByVal theString As String) As EMPLOYEE_LIST
            Dim el As New EMPLOYEE_LIST
            Dim s As String = CoreRoutines.GetFixedLengthString(theString, BUFFERSIZE, " "c, True)
            With el
                .ListFileName = s.Substring(0, 8)
                .Description = s.Substring(8, 40)
                .ListFormat = s.Substring(48, 1)
                .RFU = s.Substring(49, 11)
            End With
            Return el
        End Function

        Public Overrides Function ToString() As String
            Return Trim(Description)
        End Function
    End Structure
#End Region

#Region " EMPLOYEE_NAME_HISTORY "
    ''' <summary>
    ''' One former name of an employee, filled from D_EMP_NAME_HIST by GetEmployeeNameHistory.
    ''' </summary>
    Public Structure EMPLOYEE_NAME_HISTORY
        Public LastName As String
        Public FirstName As String
        Public MidInit As String
        Public Type As String
        Public LastUsed As String
        Public Comment As String
        Public Source As String
        Public AuditID As String
        Public AuditDate As String
        Public AuditTime As String
        Public RecordNumber As String
        Public RFU As String
    End Structure
#End Region

#Region " EMPLOYEE_DUPLICATE_CHECK_BUFFER "
    ''' <summary>
    ''' Request of ValidateEmployeeForAdd (HRPPMN 11/03): the 12-character DI0SSN key of the
    ''' employee about to be added.
    ''' </summary>
    Public Structure EMPLOYEE_DUPLICATE_CHECK_BUFFER
        Public District As String
        Public SSN As String

        Public Overrides Function ToString() As String
            Return CoreRoutines.GetFixedLengthString(Trim(District), 2, "0"c, False) & "0" &
                   CoreRoutines.GetFixedLengthString(Trim(SSN), 9, "0"c, False)
        End Function
    End Structure
#End Region

#Region "IComparer / ICloneable / equality"

    ''' <summary>
    ''' Orders employees by DI0SSN key, the same order as EMP_DATA.CompareTo. Nothing sorts first.
    ''' </summary>
    Public Function Compare(ByVal x As Employee, ByVal y As Employee) As Integer Implements Collections.Generic.IComparer(Of Employee).Compare
        If x Is Nothing AndAlso y Is Nothing Then Return 0
        If x Is Nothing Then Return -1
        If y Is Nothing Then Return 1
        Return String.CompareOrdinal(x.DI0SSNKey, y.DI0SSNKey)
    End Function

    ''' <summary>
    ''' Shallow copy; reference members such as PPPerpayData stay shared with the original.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return Me.MemberwiseClone
    End Function

    ''' <summary>
    ''' Two employees are the same person when district and SSN (the DI0SSN key) match. Two Nothing
    ''' values are equal.
    ''' </summary>
    Public Shared Operator =(ByVal one As Employee, ByVal other As Employee) As Boolean
        If one Is Nothing AndAlso other Is Nothing Then Return True
        If one Is Nothing OrElse other Is Nothing Then Return False
        Return one.DI0SSNKey = other.DI0SSNKey
    End Operator

    Public Shared Operator <>(ByVal one As Employee, ByVal other As Employee) As Boolean
        Return Not (one = other)
    End Operator

#End Region

#Region "Employee from a PER_PAY record"

    ''' <summary>
    ''' Builds an employee from a PER_PAY record held as text (as cached in the employee
    ''' cross-reference grid), with the given district and SSN. Nothing when the record is blank or
    ''' cannot be read.
    ''' </summary>
    Friend Shared Function GetEmployeeFromString(ByVal perPayString As String, ByVal dist As String, ByVal ssn As String) As Employee
        If String.IsNullOrEmpty(Trim(perPayString)) Then Return Nothing

        Dim pp As New MD.PER_PAY(Nothing)
        Try
            pp = pp.FromString(perPayString, _MySocketProxy.ServerDataType)
        Catch ex As Exception
            Return Nothing
        End Try

        Dim ObjEmp As New Employee(dist, ssn)
        With ObjEmp
            .ExternalRefNumber = pp.EmpNo
            .Title = pp.Appel
            .LastName = pp.LastName
            .FirstName = pp.FirstName
            .MiddleName = pp.MidInit
            .MiddleInitial = pp.MidInit
            .PreferredName = pp.PrefName
            .RestrictAddress = (UCase(pp.RestrictAddr) = "Y")
            .RestrictPhone = (UCase(pp.RestrictPhone) = "Y")
            .WorkPhone = New PHONEINFO With {
                .Number = New PHONENUMBER With {
                    .AreaCode = IIf(pp.WorkAreaCode = 0, "", CoreRoutines.GetFixedLengthString(pp.WorkAreaCode, 3, "0"c, False)),
                    .Number = IIf(pp.WorkPhoneNo = 0, "", CoreRoutines.GetFixedLengthString(pp.WorkPhoneNo, 7, "0"c, False)),
                    .Extension = pp.WorkPhoneExt
                },
                .PhoneType = pp.WorkPhoneType
            }
            .StateMail = pp.State
            .HireDate = pp.HireDate
            .RehireDate = pp.RehireDate
            .OrigDate = pp.OrigHireDate
            .DOB = pp.BirthDate
            .TerminationReason = pp.TrNo
            .TerminationDate = pp.TermDate
            .SEID = pp.Seid
            .SEIDFlag = pp.SeidFlag
            .OKtoPay = pp.OkToPay
            .ElligibleForRehire = pp.EligibleForRehire
            .EmployeeType = pp.EmpType
            .Group = pp.Group
            .Gender = HPSexToGenderInfo(pp.Sex)
            .BargainingUnit = pp.BuNo
            .ReportCode = pp.RcNo
            .PPPerpayData = pp
        End With
        Return ObjEmp
    End Function

    ''' <summary>
    ''' Reply handler of GetEmployee (HRPPMN 04/01). The reply is the one GetEmpDemographic gets,
    ''' so it is read the same way; the PER_PAY wait flag is released even if reading fails.
    ''' </summary>
    Private Shared Sub ProcessGetEmployee(ByVal sender As Object,
                                          ByRef MH As TELTANORSocketProxy.MessageHeaderNET,
                                          ByVal strInfo As String,
                                          ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Try
            ProcessGetEmpDemographic(sender, MH, strInfo, ServerReqStatus)
        Catch ex As Exception
            _mainForm.DisplayStatus("Employee record could not be read")
        Finally
            _WaitingForPerPay = False
            _IsProcessing = False
        End Try
    End Sub

#End Region

End Class
