' The partial Employee class extends Person with an employee's district, SEID, termination,
' demographic and date fields, and holds one MD.PER_PAY, M_EMP_PP_EX and M_EMP_EMER_DATA record
' per instance. Shared helpers build display strings for the name, termination status and SEID,
' and find employees over a server socket. GetEmployeeFromDiSSN builds one search spec and keeps
' the first hit. getEmployeeArray sends keys in batches of 100 and attaches
' getEmployeeArrayProcessCommand to the shared socket callback. It then pumps messages on the
' shared _IsSearching and _IsProcessing flags until the handler has parsed the reply into the
' shared _SearchResults array. Because these flags and result arrays are Shared, one batch search
' at a time can use them.
Imports System.Runtime.Serialization.Formatters.Binary
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports System.Text
Imports TELTANORSystem.TELTANORNetBase
Imports MD = TELTANORSystem.Databases.PERPAY
Imports HRSTT = BRIVOZA
<Serializable()> Partial Public Class Employee
    Inherits HRSTT.Person
    Implements System.Collections.Generic.IComparer(Of HRSTT.Employee)
    Implements System.ICloneable

    ''' <summary>
    ''' The formatter is shared by every instance, and its SavedEmployeesBinder decides which types
    ''' are resolved when saved employee streams are deserialized.
    ''' </summary>
    Private Shared _BFormatter As BinaryFormatter = New BinaryFormatter With {.Binder = New SavedEmployeesBinder}
    ''' <summary>
    ''' This is a Shared initializer, so the folder is computed once when the type is first used and
    ''' ignores any later change to the global user data path.
    ''' </summary>
    Private Shared _SerializationFolder As String = TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\"
    Private Shared _PerPay As New MD.PER_PAY(Nothing)
    Private Shared _PPEX As New MD.M_EMP_PP_EX(Nothing)
    Private Shared _PEmerData As New MD.M_EMP_EMER_DATA(Nothing)

    ''' <summary>
    ''' Only fields without NonSerialized go into a binary stream: the external reference, district,
    ''' employee type, OK-to-pay, rehire eligibility, termination date, SEID flag and SEID. Every
    ''' other instance field comes back as Nothing, False, 0 or Date.MinValue after deserialization,
    ''' so IsTerminated, which reads TerminationDate, survives a round trip but TerminationFlag does
    ''' not.
    ''' </summary>
    Private _externalRefNumber As String
    <NonSerialized()> Private _HireDate As Date
    Private _District As String
    <NonSerialized()> Private _Filler As Char
    <NonSerialized()> Private _PreferredName As String
    <NonSerialized()> Private _HFirstName As String
    <NonSerialized()> Private _HMiddleName As String
    <NonSerialized()> Private _HLastName As String
    Private _EmployeeType As String
    Private _OKtoPay As String
    Private _ElligibleForRehire As String
    <NonSerialized()> Private _TerminationFlag As String
    Private _TerminationDate As Date
    Private _SEIDFlag As String
    Private _SEID As String
    <NonSerialized()> Private _TerminationReason As String
    <NonSerialized()> Private _WorkLocation As String

    <NonSerialized()> Private _WorkPhone As PHONEINFO
    <NonSerialized()> Private _OtherPhone As PHONEINFO
    <NonSerialized()> Private _BargainingUnit As String
    <NonSerialized()> Private _ReportCode As String
    <NonSerialized()> Private _LeaveGroup As String
    <NonSerialized()> Private _RFU As String

    <NonSerialized()> Private _RestrictAddress As Boolean
    <NonSerialized()> Private _RestrictPhone As Boolean

    <NonSerialized()> Private _RehireDate As Date
    <NonSerialized()> Private _OrigDate As Date
    <NonSerialized()> Private _LongBaseDate As Date
    <NonSerialized()> Private _AnnBaseDate As Date
    <NonSerialized()> Private _TBExDate As Date
    <NonSerialized()> Private _EVDueDate As Date

    <NonSerialized()> Private _FingerPrintDate As Date
    <NonSerialized()> Private _FingerPrintFlag As String
    <NonSerialized()> Private _SeniorityDate As Date
    <NonSerialized()> Private _PSeniorityDate As Date
    <NonSerialized()> Private _MiscDate As Date
    <NonSerialized()> Private _Group As String
    <NonSerialized()> Private _I9_1 As String
    <NonSerialized()> Private _I9_2 As String
    <NonSerialized()> Private _Ethnicity As String
    <NonSerialized()> Private _RaceEthnic As String
    <NonSerialized()> Private _Race() As String
    <NonSerialized()> Private _HispanicLatino As Boolean
    <NonSerialized()> Private _Lang_1 As String
    <NonSerialized()> Private _lang_2 As String
    <NonSerialized()> Private _Lang_3 As String
    <NonSerialized()> Private _Citizenship As String
    <NonSerialized()> Private _Disabled As Boolean
    <NonSerialized()> Private _Fringe As Boolean
    <NonSerialized()> Private _Veteran As Boolean
    <NonSerialized()> Private _NoOfDependants As Integer
    <NonSerialized()> Private _Loyalty As Boolean
    <NonSerialized()> Private _StateMail As String
    <NonSerialized()> Private _StateResi As String
    <NonSerialized()> Private _HasNameHistory As Boolean
    <NonSerialized()> Private _NameHist() As EMPLOYEE_NAME_HISTORY
    <NonSerialized()> Private _KeyCommentsString As String
    ''' <summary>
    ''' These three records are created with each new instance, so the matching properties start
    ''' non-Nothing on a constructed Employee. BinaryFormatter does not run field initializers,
    ''' though, so after deserialization they are Nothing until assigned.
    ''' </summary>
    <NonSerialized()> Private _PPPerpayData As New MD.PER_PAY(Nothing)
    <NonSerialized()> Private _PPExData As New MD.M_EMP_PP_EX(Nothing)
    <NonSerialized()> Private _PPEmerData As New MD.M_EMP_EMER_DATA(Nothing)
    ''' <summary>
    ''' Shared result slots are written by the socket handler and read by the waiting caller. A
    ''' second search started before the first is copied out would overwrite them.
    ''' </summary>
    Private Shared _SearchResults() As EMP_DATA
    Private Shared _GetEmployeesInListResults() As EMP_DATA
    Private Shared _GetEmployeeListResult() As EMPLOYEE_LIST
    Private Shared _GetEmployeeResult As Employee
    Private Shared _GetEmployeeNameHistoryResult() As EMPLOYEE_NAME_HISTORY
    Private Shared _GetEmployeeKeyCommentsResult As String
    Private Shared _ValidateEmployeeForAddResult As Boolean


    Private Shared _ValidateEmployeeForAddErrInfo As String
    Private Shared _DEmpNameHist() As MD.D_EMP_NAME_HIST
    Private Shared _SearchSocket As TELTANORSocketProxy
    ''' <summary>
    ''' getEmployeeArray sets _IsSearching before sending, and the receive handler clears it.
    ''' _IsProcessing is True while the handler is parsing records, and the caller waits on both
    ''' flags.
    ''' </summary>
    Private Shared _IsSearching As Boolean
    Private Shared _IsProcessing As Boolean
    Private Shared _WaitingForPerPay As Boolean
    Private Shared _WaitingForNameHist As Boolean
    Private Shared _WaitingForPPEX As Boolean
    Private Shared _WaitingForPEmerData As Boolean
    Private Shared _WaitingForHasNameHistory As Boolean
    '/// If set to true, prevents the call from throwing a progress form when getting a set of employees. The caller must then do the progress management
    Private Shared _SuppressProgressForEmpSearch As Boolean
    '/// If set to true, prevents the call from throwing a progress form when getting a set of employees. The caller must then do the progress management
    Private Shared _SuppressProgressForEmpData As Boolean

    ''' <summary>
    ''' This is the fixed width of one employee record in the server reply. The handler passes it to
    ''' SplitRecords to cut the cached reply into single records.
    ''' </summary>
    Private Const EMP_BUFFER_LENGTH As Integer = 292

    ''' <summary>
    ''' The district is stored exactly as passed, with no padding. Padding to two characters happens
    ''' only when DI0SSNKey builds the key.
    ''' </summary>
    Public Sub New(Dist As String, SSN As String)
        MyBase.New()
        _District = Dist
        Me.SSN = SSN
    End Sub

#Region "Properties"

#Region "Obsolete"
    ''' <summary>
    ''' Returns the DI00SSN key field
    ''' </summary>
    ''' <value>District(2ch); 0(1ch); SSN(9ch)</value>
    ''' <returns>12-char key</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DI0SSNKey() As String
        Get
            Try
                ' The district is fixed to two characters with '0' fill, then a literal "0", then
                ' the SSN, so a nine-digit SSN gives the 12-character key.
                ' GetEmployeeFromDiSSN(String) later splits that key as characters 0-1 for the
                ' district, skips character 2, and takes the rest as the SSN.
                Return CoreRoutines.GetFixedLengthString(_District, 2, "0"c, False) & "0" & SSN
            Catch ex As Exception
                ' Any failure while building the key yields Nothing instead of an exception, so
                ' callers must check for Nothing.
                Return vbNullString
            End Try
        End Get
    End Property

#End Region
#Region "Termination Items"

    Public Property ElligibleForRehire() As String
        Get
            Return _ElligibleForRehire
        End Get
        Set(ByVal Value As String)
            _ElligibleForRehire = Value
        End Set
    End Property

    Public Property OKtoPay() As String
        Get
            Return _OKtoPay
        End Get
        Set(ByVal Value As String)
            _OKtoPay = Value
        End Set
    End Property

    Public ReadOnly Property IsTerminated As Boolean
        Get
            ' Termination status comes from the date, not from TerminationFlag. Any date that
            ' isZeroDate treats as unset means the employee is active.
            Return Not isZeroDate(TerminationDate)
        End Get

    End Property

#End Region

#Region "SEID properties"
    Public ReadOnly Property HasSEID As Boolean
        Get

            ' Only an exact "*" counts. Nothing, a blank, or "* " with a trailing space all give
            ' False.
            Return (SEIDFlag = "*")
        End Get
    End Property
#End Region

#Region "PEMD Data"
    ''' <summary>
    ''' The three record properties hand out and replace the instance's own record objects. The
    ''' setters do not copy, so a caller that keeps a reference shares it with this Employee.
    ''' </summary>
    Public Property PEmerData() As MD.M_EMP_EMER_DATA
        Get
            Return _PPEmerData
        End Get
        Set(ByVal value As MD.M_EMP_EMER_DATA)
            _PPEmerData = value
        End Set
    End Property

#End Region

#Region "PPEX data"
    Public Property PPEXData() As MD.M_EMP_PP_EX
        Get
            Return _PPExData
        End Get
        Set(ByVal value As MD.M_EMP_PP_EX)
            _PPExData = value
        End Set
    End Property

#End Region

#Region "PPData"
    Public Property PPPerpayData() As MD.PER_PAY
        Get
            Return _PPPerpayData
        End Get
        Set(ByVal value As MD.PER_PAY)
            _PPPerpayData = value
        End Set
    End Property
#End Region

    Public Property SEID() As String
        Get
            Return _SEID
        End Get
        Set(ByVal value As String)
            _SEID = value
        End Set
    End Property
    Public Property SEIDFlag() As String
        Get
            Return _SEIDFlag
        End Get
        Set(ByVal value As String)
            _SEIDFlag = value
        End Set
    End Property

    Public Shared Property SuppressProgressForEmpData() As Boolean
        Get
            Return _SuppressProgressForEmpData
        End Get
        Set(ByVal value As Boolean)
            _SuppressProgressForEmpData = value
        End Set
    End Property
    ''' <summary>
    ''' Shared switch for every search in the process. When it is True,
    ''' getEmployeeArrayProcessCommand skips each ShowProgress call but still writes status text to
    ''' the main form.
    ''' </summary>
    Public Shared Property SuppressProgressForEmpSearch() As Boolean
        Get
            Return _SuppressProgressForEmpSearch
        End Get
        Set(ByVal value As Boolean)
            _SuppressProgressForEmpSearch = value
        End Set
    End Property

    Public Property KeyCommentsString() As String
        Get
            Return _KeyCommentsString
        End Get
        Set(ByVal Value As String)
            _KeyCommentsString = Value
        End Set
    End Property

    Public Property HasNameHistory() As Boolean
        Get
            Return _HasNameHistory
        End Get
        Set(ByVal Value As Boolean)
            _HasNameHistory = Value
        End Set
    End Property


    Public Property StateResi() As String
        Get
            Return _StateResi
        End Get
        Set(ByVal Value As String)
            _StateResi = Value
        End Set
    End Property
    ''' <summary>
    ''' Friend access returns the stored array itself, so code in the assembly that changes elements
    ''' changes this employee's history.
    ''' </summary>
    Friend Property NameHist() As EMPLOYEE_NAME_HISTORY()
        Get
            Return _NameHist
        End Get
        Set(ByVal value As EMPLOYEE_NAME_HISTORY())
            _NameHist = value
        End Set
    End Property
    Public Property StateMail() As String
        Get
            Return _StateMail
        End Get
        Set(ByVal Value As String)
            _StateMail = Value
        End Set
    End Property
    Public Property RehireDate() As Date
        Get
            Return _RehireDate
        End Get
        Set(ByVal Value As Date)
            _RehireDate = Value
        End Set
    End Property

    Public Property OrigDate() As Date
        Get
            Return _OrigDate
        End Get
        Set(ByVal Value As Date)
            _OrigDate = Value
        End Set
    End Property

    Public Property LongBaseDate() As Date
        Get
            Return _LongBaseDate
        End Get
        Set(ByVal Value As Date)
            _LongBaseDate = Value
        End Set
    End Property

    Public Property AnnBaseDate() As Date
        Get
            Return _AnnBaseDate
        End Get
        Set(ByVal Value As Date)
            _AnnBaseDate = Value
        End Set
    End Property

    Public Property TBExDate() As Date
        Get
            Return _TBExDate
        End Get
        Set(ByVal Value As Date)
            _TBExDate = Value
        End Set
    End Property

    Public Property EVDueDate() As Date
        Get
            Return _EVDueDate
        End Get
        Set(ByVal Value As Date)
            _EVDueDate = Value
        End Set
    End Property

    Public Property FingerPrintDate() As Date
        Get
            Return _FingerPrintDate
        End Get
        Set(ByVal Value As Date)
            _FingerPrintDate = Value
        End Set
    End Property

    Public Property FingerPrintFlag() As String
        Get
            Return _FingerPrintFlag
        End Get
        Set(ByVal Value As String)
            _FingerPrintFlag = Value
        End Set
    End Property

    Public Property SeniorityDate() As Date
        Get
            Return _SeniorityDate
        End Get
        Set(ByVal Value As Date)
            _SeniorityDate = Value
        End Set
    End Property

    Public Property PSeniorityDate() As Date
        Get
            Return _PSeniorityDate
        End Get
        Set(ByVal Value As Date)
            _PSeniorityDate = Value
        End Set
    End Property

    Public Property MiscDate() As Date
        Get
            Return _MiscDate
        End Get
        Set(ByVal Value As Date)
            _MiscDate = Value
        End Set
    End Property

    Public Property Group() As String
        Get
            Return _Group
        End Get
        Set(ByVal Value As String)
            _Group = Value
        End Set
    End Property

    Public Property I9_1() As String
        Get
            Return _I9_1
        End Get
        Set(ByVal Value As String)
            _I9_1 = Value
        End Set
    End Property

    Public Property I9_2() As String
        Get
            Return _I9_2
        End Get
        Set(ByVal Value As String)
            _I9_2 = Value
        End Set
    End Property

    Public Property Ethnicity() As String
        Get
            Return _Ethnicity
        End Get
        Set(ByVal Value As String)
            _Ethnicity = Value
        End Set
    End Property

    Public Property RaceEthnic() As String
        Get
            Return _RaceEthnic
        End Get
        Set(ByVal Value As String)
            _RaceEthnic = Value
        End Set
    End Property
    Public Property Race() As String()
        Get
            Return _Race
        End Get
        Set(ByVal Value As String())
            _Race = Value
        End Set
    End Property
    Public Property HispanicLatino() As Boolean
        Get
            Return _HispanicLatino
        End Get
        Set(ByVal Value As Boolean)
            _HispanicLatino = Value
        End Set
    End Property

    Public Property Lang_1() As String
        Get
            Return _Lang_1
        End Get
        Set(ByVal Value As String)
            _Lang_1 = Value
        End Set
    End Property

    Public Property Lang_2() As String
        Get
            Return _lang_2
        End Get
        Set(ByVal Value As String)
            _lang_2 = Value
        End Set
    End Property

    Public Property Lang_3() As String
        Get
            Return _Lang_3
        End Get
        Set(ByVal Value As String)
            _Lang_3 = Value
        End Set
    End Property

    Public Property Citizenship() As String
        Get
            Return _Citizenship
        End Get
        Set(ByVal Value As String)
            _Citizenship = Value
        End Set
    End Property

    Public Property Disabled() As Boolean
        Get
            Return _Disabled
        End Get
        Set(ByVal Value As Boolean)
            _Disabled = Value
        End Set
    End Property

    Public Property Fringe() As Boolean
        Get
            Return _Fringe
        End Get
        Set(ByVal Value As Boolean)
            _Fringe = Value
        End Set
    End Property
    Public Property TerminationFlag() As String
        Get
            Return _TerminationFlag
        End Get
        Set(ByVal Value As String)
            _TerminationFlag = Value
        End Set
    End Property
    Public Property Veteran() As Boolean
        Get
            Return _Veteran
        End Get
        Set(ByVal Value As Boolean)
            _Veteran = Value
        End Set
    End Property

    Public Property NoOfDependants() As Integer
        Get
            Return _NoOfDependants
        End Get
        Set(ByVal Value As Integer)
            _NoOfDependants = Value
        End Set
    End Property

    Public Property Loyalty() As Boolean
        Get
            Return _Loyalty
        End Get
        Set(ByVal Value As Boolean)
            _Loyalty = Value
        End Set
    End Property

    Public Property RestrictPhone() As Boolean
        Get
            Return _RestrictPhone
        End Get
        Set(ByVal Value As Boolean)
            _RestrictPhone = Value
        End Set
    End Property

    Public Property RestrictAddress() As Boolean
        Get
            Return _RestrictAddress
        End Get
        Set(ByVal Value As Boolean)
            _RestrictAddress = Value
        End Set
    End Property
    <ComponentModel.Category("Advanced"), ComponentModel.Browsable(True), _
   ComponentModel.Description("Reserved for future Use"), ComponentModel.DesignOnly(False)> _
    Public Property RFU() As String
        Get
            Return _RFU
        End Get
        Set(ByVal Value As String)
            _RFU = Value
        End Set
    End Property

    Public Property LeaveGroup() As String
        Get
            Return _LeaveGroup
        End Get
        Set(ByVal Value As String)
            _LeaveGroup = Value
        End Set
    End Property

    Public Property ReportCode() As String
        Get
            Return _ReportCode
        End Get
        Set(ByVal Value As String)
            _ReportCode = Value
        End Set
    End Property

    Public Property BargainingUnit() As String
        Get
            Return _BargainingUnit
        End Get
        Set(ByVal Value As String)
            _BargainingUnit = Value
        End Set
    End Property


    Public Property WorkPhone() As PHONEINFO
        Get
            Return _WorkPhone
        End Get
        Set(ByVal Value As PHONEINFO)
            _WorkPhone = Value
        End Set
    End Property

    Public Property OtherPhone() As PHONEINFO
        Get
            Return _OtherPhone
        End Get
        Set(ByVal Value As PHONEINFO)
            _OtherPhone = Value
        End Set
    End Property

    Public Property WorkLocation() As String
        Get
            Return _WorkLocation
        End Get
        Set(ByVal Value As String)
            _WorkLocation = Value
        End Set
    End Property

    Public Property TerminationReason() As String
        Get
            Return _TerminationReason
        End Get
        Set(ByVal Value As String)
            _TerminationReason = Value
        End Set
    End Property

    Public Property TerminationDate() As Date
        Get
            Return _TerminationDate
        End Get
        Set(ByVal Value As Date)
            _TerminationDate = Value
        End Set
    End Property

    Public Property EmployeeType() As String
        Get
            Return _EmployeeType
        End Get
        Set(ByVal Value As String)
            _EmployeeType = Value
        End Set
    End Property

    Public Property HLastName() As String
        Get
            Return _HLastName
        End Get
        Set(ByVal Value As String)
            _HLastName = Value
        End Set
    End Property

    Public Property HMiddleName() As String
        Get
            Return _HMiddleName
        End Get
        Set(ByVal Value As String)
            _HMiddleName = Value
        End Set
    End Property

    Public Property HFirstName() As String
        Get
            Return _HFirstName
        End Get
        Set(ByVal Value As String)
            _HFirstName = Value
        End Set
    End Property

    Public Property PreferredName() As String
        Get
            Return _PreferredName
        End Get
        Set(ByVal Value As String)
            _PreferredName = Value
        End Set
    End Property

    Public Property Filler() As Char
        Get
            Return _Filler
        End Get
        Set(ByVal Value As Char)
            _Filler = Value
        End Set
    End Property

    Public Property District() As String
        Get
            Return _District
        End Get
        Set(ByVal Value As String)
            _District = Value
        End Set
    End Property

    Public Property HireDate() As Date
        Get
            Return _HireDate
        End Get
        Set(ByVal Value As Date)
            _HireDate = Value

            Dim p As New Person


        End Set
    End Property

    Public Property ExternalRefNumber() As String
        Get
            Return _externalRefNumber
        End Get
        Set(value As String)
            _externalRefNumber = value
        End Set
    End Property

#End Region

#Region "Public members"


    ''' <summary>
    ''' Determines whether employee has an external reference number
    ''' </summary>
    ''' <param name="emp">Employee object</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsExtRefDefined(emp As Employee) As Boolean

        ' Nothing, blank, non-numeric and non-positive references all count as undefined.
        If (emp Is Nothing) Then Return False
        Dim sExtRef As String = Trim(emp.ExternalRefNumber)
        If (String.IsNullOrEmpty(sExtRef)) Then Return False


        Dim dblNumber As Double = 0
        ' A failed parse leaves dblNumber at 0, so "abc" gives False. "00123" parses to 123 and
        ' gives True, and "-5" gives False.
        Double.TryParse(sExtRef, dblNumber)

        Return dblNumber > 0

    End Function

    ''' <summary>
    ''' Returns the displayed SEID string for the given Employee
    ''' </summary>
    ''' <param name="emp"> BY REF. On return, if not null, contains a valid employee object with associated SEID fields (if any) populated</param>
    ''' <param name="forMainForm">When "TRUE", the SEID string is suitable to display for the main form; otherwise, it is suitable to display on the employee summary screen.
    ''' This has a bearing on whether the operator-id will be available</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSEIDStringForEmployee(ByRef emp As Employee,
                                                  ByVal forMainForm As Boolean) As String
        If emp Is Nothing Then Return Nothing

        Dim empSEIDstring As String = Nothing
        ' IIf evaluates both branches, so Trim(emp.SEID) runs even when there is no SEID. VB's
        ' Trim turns Nothing into an empty string, so this does not throw.
        Dim msg_suffix As String = IIf(emp.HasSEID, Trim(emp.SEID), "n/a")


        ' For the main form the result is just the SEID or "n/a". For the summary screen it is
        ' prefixed with the operator id from the security profile, and Nothing is returned
        ' whenever that profile cannot be used.
        If Not forMainForm Then
            Dim profileString As String = Nothing
            Try
                ' Any exception while reading the "GUIEMPID" setting, such as a missing key, makes
                ' the whole result Nothing.
                profileString = EntryPoint._SecuritySettings.Item("GUIEMPID")
            Catch ex As Exception
                Return Nothing
            End Try


            If profileString.Length >= 14 Then
                Dim opidFeatureEnabled As Boolean = False
                ' Character 13 of the profile switches the operator-id feature. Once the length
                ' check passes, Substring(13, 1) always has one character, and only "2" or "3"
                ' enables the feature.
                Dim opidFlag As String = profileString.Substring(13, 1)
                If Not String.IsNullOrEmpty(opidFlag) Then
                    opidFeatureEnabled = "23".Contains(opidFlag)
                End If


                'update profileString to include operator id only if opid feature is enabled
                Dim profileSEIDString As String = Nothing
                If opidFeatureEnabled Then
                    If profileString.Length >= 30 Then
                        ' The operator id is characters 24-29, trimmed. A profile between 14 and
                        ' 29 characters long leaves profileSEIDString as Nothing, so the result
                        ' becomes " " followed by the suffix, with a leading space.
                        profileSEIDString = Trim(profileString.Substring(24, 6))
                    End If
                    profileSEIDString &= " " & msg_suffix
                    ' For example, if positions 24-29 hold "AB12  " and the SEID is "X9", the
                    ' result is "AB12 X9". With no SEID it is "AB12 n/a".
                    empSEIDstring = profileSEIDString
                Else
                    Return Nothing
                End If
            Else
                'profileString is not the right length
                Return Nothing
            End If
        Else
            empSEIDstring = msg_suffix
        End If
        Return empSEIDstring
    End Function
    Friend Shared Function GetTerminationString(theEmp As Employee) As String
        ' Nothing is returned both for a missing employee and for one that IsTerminated reports as
        ' active.
        If theEmp Is Nothing Then Return Nothing
        If Not theEmp.IsTerminated Then
            Return Nothing
        End If

        Dim sb As New StringBuilder

        ' CDate("1/1/0001") is Date.MinValue. If IsTerminated was True but the date equals that
        ' value, nothing is appended and an empty string is returned instead of Nothing.
        If theEmp.TerminationDate <> CDate("1/1/0001") Then
            With sb
                .Append("Term: ")
                .Append(theEmp.TerminationDate.ToShortDateString)
                .Append(" (")
                ' Rehire eligibility is normalized by converting to Boolean and back with
                ' BooleanToHPYesNo(…, False). The result reads "Term: <short date> (<rehire>/<ok
                ' to pay>)".
                .Append(BooleanToHPYesNo(HPYesNoToBoolean(theEmp.ElligibleForRehire), False))
                .Append("/")


                ' A blank OK-to-pay value goes through the same Boolean round trip. A non-blank
                ' value is appended exactly as stored.
                If String.IsNullOrEmpty(Trim(theEmp.OKtoPay)) Then
                    .Append(BooleanToHPYesNo(HPYesNoToBoolean(theEmp.OKtoPay), False))
                Else
                    .Append(theEmp.OKtoPay)
                End If
                .Append(")")
            End With
        End If
        Return sb.ToString
    End Function
    Friend Shared Function GetEmployeeFromDiSSN(Di0SSN As String) As Employee
        If String.IsNullOrEmpty(Trim(Di0SSN)) Then Return Nothing
        Dim emp As Employee = Nothing
        Try
            Dim DistCode, SS As String
            ' Characters 0-1 are the district and character 2 is skipped, matching the "0" that
            ' DI0SSNKey puts between district and SSN. A key shorter than three characters throws,
            ' and the catch below turns that into Nothing.
            DistCode = Di0SSN.Substring(0, 2)
            SS = Di0SSN.Substring(3)
            emp = GetEmployeeFromDiSSN(DistCode, SS)

        Catch ex As Exception
            ' If an exception occurs, we can safely assume that Key is bad
        End Try
        Return emp
    End Function

    Friend Shared Function GetEmployeeFromDiSSN(dist As String, ssn As String) As Employee

        If String.IsNullOrEmpty(Trim(dist)) Then Return Nothing
        If String.IsNullOrEmpty(Trim(ssn)) Then Return Nothing

        ' The Static local is one flag for all callers, because the function is Shared. If a
        ' second call arrives while one is running, for example from an event pumped by DoEvents,
        ' it pumps messages until the first finishes and clears the flag.
        Static Busy As Boolean = False
        If Busy Then
            While (Busy)
                System.Windows.Forms.Application.DoEvents()
            End While
        End If
        Busy = True

        Dim e As Employee = Nothing
        Try
            ' The lookup is a simple SSN search for the user's current fiscal year, covering both
            ' terminated and active employees. The SSN is passed through PadSSN first.
            Dim empsearchspec As New EMPLOYEE_SEARCH_SPEC
            With empsearchspec
                .District = dist
                .FiscalYear = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear
                .SearchCategory = EMP_SEARCH_CATEGORY.SearchBySSN
                .SearchCoverage = EMP_SEARCH_COVERAGE.Employees
                .SearchType = EMP_SEARCH_TYPE.Simple
                .TermFlag = EMP_TERM_FLAG.Both
                .Value = PadSSN(ssn)
                Dim res() As EMP_DATA = HRSTT.Employee.Search(EntryPoint._MySocketProxy, empsearchspec)
                If res IsNot Nothing Then
                    ' Only the first match is used. A Nothing result leaves e as Nothing. An empty
                    ' array would throw on res(0), and the Catch below reports the message and
                    ' returns Nothing.
                    e = Employee.FromStructure(res(0))
                End If

                Call CloseProgress()

            End With

        Catch ex As Exception
            EntryPoint._mainForm.DisplayStatus(ex.Message)
            Call CloseProgress()
        End Try
        ' Busy is cleared after the Try block, so a caught exception does not leave later lookups
        ' spinning forever.
        Busy = False
        Return e
    End Function

#End Region

#Region "Static Methods"

    ''' <summary>
    ''' Gets employee data records from legacy.
    ''' </summary>
    ''' <param name="SearchSocket"></param>
    ''' <param name="fiscalyear"></param>
    ''' <param name="Di0SSKeys">List of keys</param>
    ''' <param name="Format">Can be "00", "01" or S01</param>
    ''' <param name="booBySSN"></param>
    ''' <returns>List of employee objects</returns>
    ''' <remarks>This method MUST be called using delegates and BeginInvoke()</remarks>
    Friend Shared Function getEmployeeArray(ByRef SearchSocket As TELTANORSocketProxy, fiscalyear As String, Di0SSKeys() As String, Optional ByVal format As String = "01", Optional ByVal booBySSN As Boolean = True) As EMP_DATA()

        ' The keys are sent in batches of at most 100. Each batch's parsed records are appended to
        ' results in the order they arrive.
        Dim NumberOfSearches As Integer = 0
        Dim Counter As Integer = 0
        Dim results(0) As EMP_DATA
        Dim searchingComplete As Boolean = False
        While Not searchingComplete

            ' Worked example with 250 keys, so UBound is 249. At Counter 0 the batch size is 100,
            ' and at Counter 100 it is also 100. At Counter 200, 249 > 299 is False, so the size
            ' is 249 + 1 - 200 = 50. Counter then becomes 300, which is greater than 249, and the
            ' loop ends.
            If UBound(Di0SSKeys) > 99 + Counter Then NumberOfSearches = 100 Else NumberOfSearches = UBound(Di0SSKeys) + 1 - Counter

            Dim SearchString As New System.Text.StringBuilder

            With SearchString
                ' The request header is a three-digit count, the fiscal year, the format code and
                ' 20 spaces. Each key follows, padded on the right to 12 characters; a longer key
                ' is not cut.
                .Append(NumberOfSearches.ToString.PadLeft(3, "0"c))
                .Append(fiscalyear)
                .Append(format)
                .Append(Space(20))
                For i = Counter To (Counter + NumberOfSearches - 1)
                    .Append(Di0SSKeys(i).ToString.PadRight(12, " "c))

                Next

                With EntryPoint._SocketCallBack

                    ' The callback must cache records, because the handler reads the whole reply
                    ' from .Records. ResetRecords clears what an earlier batch left there.
                    .Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
                    .ResetRecords()

                    .SuppressStatus = False

                    ' The handlers are attached for each batch and removed after it, so they never
                    ' pile up and run more than once per reply.
                    AddHandler .NotifyReceiveComplete, AddressOf getEmployeeArrayProcessCommand
                    AddHandler .NotifyServerTimeout, AddressOf HandleTimeout

                    ' _IsSearching must be True before the command is sent, because the handler
                    ' may clear it as soon as the reply arrives.
                    _IsSearching = True

                    _ValidateEmployeeForAddResult = False
                    _ValidateEmployeeForAddErrInfo = vbNullString


                    Try
                        SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRELSX", "GENERAL")
                        SearchSocket.SendCommand(New ServerCommandInfo(SearchSocket.TaskInfo, "02", "05", "00", "N", SearchString.ToString))
                    Catch
                        ' If sending fails, both handlers are detached before the exception is
                        ' rethrown. Otherwise the next search would fire them twice.
                        RemoveHandler .NotifyReceiveComplete, AddressOf getEmployeeArrayProcessCommand
                        RemoveHandler .NotifyServerTimeout, AddressOf HandleTimeout
                        Throw
                    End Try

                    ' This blocks the caller and pumps messages until the receive handler clears
                    ' _IsSearching.
                    While _IsSearching
                        Application.DoEvents()
                    End While

                    '' ProcessCommand raised in other thread..need to wait till ProcessCommand has
                    '' stopped running before doing other things

                    '' 23-Sep-2011
                    '' This method originally **could** (theoretically) return nothing if 
                    '' _IsProcessing was set to true at this point - e.g. if data began rolling in
                    '' very fast and ProcessCommand was busy *when the above loop exited*

                    While (_IsProcessing)   ' this happens when the reply comes back but ProcessCommand
                        ' has not fired up (or has just been released after killing iself)
                        ' So we have to wait for it to  do whatever it needs to do.
                        Application.DoEvents()
                    End While

                End With


                Try
                    RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf getEmployeeArrayProcessCommand
                Catch ex As Exception
                End Try

                Try
                    RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
                Catch ex As Exception
                End Try

                ' Append this batch after the records already collected
                Dim lbound As Integer = If(Counter = 0, 0, UBound(results) + 1)

                ' A batch with no records leaves _SearchResults empty with UBound -1, so the array
                ' does not grow. On the first batch it becomes a zero-length array.
                ReDim Preserve results(lbound + UBound(_SearchResults))
                _SearchResults.CopyTo(results, lbound)

                Counter = Counter + 100

                If Counter > UBound(Di0SSKeys) Then
                    searchingComplete = True

                End If

            End With

        End While

        Return results

    End Function

    Private Shared Sub getEmployeeArrayProcessCommand(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

        ' _IsProcessing is set before _IsSearching is cleared. That way the caller's first wait
        ' loop can never exit and read _SearchResults while parsing has not yet started.
        _IsProcessing = True
        _IsSearching = False

        With EntryPoint._SocketCallBack

            Dim records() As String = .Records
            ' A Nothing in the first cached slot means the server sent no data. The result is set
            ' to an empty array, not Nothing, so the caller's merge can still use UBound on it.
            If records(LBound(records)) Is Nothing Then
                EntryPoint._mainForm.DisplayStatus("No records found")
                If Not _SuppressProgressForEmpSearch Then
                    ShowProgress(ApplicationFriendlyName, "No records found", 56, True, False, 0)
                End If
                _SearchResults = New EMP_DATA() {}
                ' Both paths must clear _IsProcessing, or getEmployeeArray would pump messages
                ' forever.
                _IsProcessing = False

                Exit Sub
            End If

            Dim rec_list() As String = SplitRecords(records, EMP_BUFFER_LENGTH)

            Application.DoEvents()
            EntryPoint._mainForm.DisplayStatus((UBound(rec_list) + 1).ToString & " records received. Starting processing..")
            If Not _SuppressProgressForEmpSearch Then
                ShowProgress(ApplicationFriendlyName, (UBound(rec_list) + 1).ToString & " records received. Processing records..", 56, True, False, 0)

            End If
            ReDim _SearchResults(0)

            For x = LBound(rec_list) To UBound(rec_list)
                ' The array grows one element per record, so _SearchResults ends with exactly as
                ' many entries as rec_list.
                ReDim Preserve _SearchResults(x)

                Application.DoEvents()

                EntryPoint._mainForm.DisplayStatus("Processing " & x + 1 & " of " & UBound(rec_list) + 1 & " records")
                If Not _SuppressProgressForEmpSearch Then
                    ' The percentage is CInt((x + 1) / count * 100). For record 3 of 8 that is
                    ' 37.5, which VB's banker's rounding turns into 38.
                    ShowProgress(ApplicationFriendlyName, "Processing " & x + 1 & " of " & UBound(rec_list) + 1 & " records", CInt((x + 1) / (UBound(rec_list) + 1) * 100), True, False, 0)

                End If
                _SearchResults(x) = EMP_DATA.FromString(rec_list(x))

            Next

            ' Array.Sort uses EMP_DATA's own comparison, so callers get the records in that order,
            ' not the order of the request keys.
            Array.Sort(_SearchResults)
            EntryPoint._mainForm.DisplayStatus("Completed processing. Returning to caller")
            If Not _SuppressProgressForEmpSearch Then
                ShowProgress(ApplicationFriendlyName, "Processing complete. Returning to caller..", 76, True, False, 0)

            End If
            _IsProcessing = False
        End With

    End Sub
#End Region

    Friend Shared Function getDisplayedName(emp As Employee) As String
        If emp Is Nothing Then Return Nothing
        Dim sb As New StringBuilder
        With sb
            ' The format is "Last, First Middle", with each part trimmed and the middle name left
            ' out when it is blank. For example, "ALPHA  ", "BETA", "" gives "ALPHA, BETA".
            .Append(Trim(emp.LastName))
            .Append(",")
            .Append(Space(1))
            .Append(Trim(emp.FirstName))
            If Not String.IsNullOrEmpty(Trim(emp.MiddleName)) Then
                .Append(Space(1))
                .Append(Trim(emp.MiddleName))
            End If
        End With

        Return sb.ToString
    End Function

    Friend Shared Function getDisplayedName(emp As HRSTT.Employee.EMP_DATA) As String
        ' A default EMP_DATA has a Nothing SSN, and that is treated as "no employee", so the
        ' function returns Nothing.
        If emp.SSN Is Nothing Then Return Nothing
        Dim sb As New StringBuilder
        With sb
            .Append(Trim(emp.LName))
            .Append(",")
            .Append(Space(1))
            .Append(Trim(emp.FName))
            If Not String.IsNullOrEmpty(Trim(emp.MName)) Then
                .Append(Space(1))
                ' Only the first character of MName is kept as an initial. For example, LName
                ' "ALPHA", FName "BETA", MName "GAMMA" gives "ALPHA, BETA G".
                .Append(Trim(emp.MName.Substring(0, 1)))
            End If
        End With
        Return sb.ToString
    End Function

End Class
