' Declares an employee data record and a search specification that can be turned into one flat
' request string. The specification's ToString walks its criteria in a fixed order and appends
' each one to a StringBuilder, so where a field lands in the output depends on the widths of
' everything before it. Its Boolean argument chooses between a form for a server call, which
' rewrites two header values, and an otherwise identical form. Clone gives a shallow copy of the
' specification, so a caller can change scalar criteria on the copy without touching the original.
Option Strict On
Option Explicit On


Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures


Imports TELTANORSystem.TELTANORNetDatabases


Partial Public Class Employee
    Inherits Person
    Implements IComparer(Of Employee), ICloneable


    Partial Public Structure EMP_DATA
        Implements IComparable(Of EMP_DATA)

        ''' <summary>
        ''' Holds one employee's values as plain public fields. Nothing here checks or sizes them,
        ''' so any width limits are up to the code that fills or reads the record.
        ''' </summary>
        Public District As String
        Public Filler As Char
        Public SSN As String
        Public ExtRef As String
        Public Title As String
        Public FName As String
        Public MName As String
        Public LName As String
        Public PName As String
        Public HFName As String
        Public HMName As String
        Public HLName As String
        Public EmpType As String
        Public TermFlag As String
        ''' <summary>
        ''' TermDate is a Date value type and cannot be Nothing. An unset value is Date.MinValue, so
        ''' code that reads it has to treat that value as no date given.
        ''' </summary>
        Public TermDate As Date
        Public TermReason As String
        Public Gender As GENDERINFO
        Public WorkLocation As String
        Public WorkPhone As PHONEINFO
        Public BargainingUnit As String
        Public ReportCode As String
        Public LeaveGroup As String
        Public SEIDFlag As String
        Public SEID As String
        Public OKToRehireFlag As String
        Public OKToPayFlag As String
        Public RFU As String
    End Structure


    Partial Protected Friend Class EMPLOYEE_SEARCH_SPEC_EX
        Implements ICloneable

        ''' <summary>
        ''' Operator codes are written ahead of a joined list of values. EQ, NE, IB and NI are two
        ''' letters each, the same width as the two spaces written when a list is empty. Undefined
        ''' has the value -1 rather than following on from NI.
        ''' </summary>
        Enum SearchOperator
            EQ
            NE
            IB
            NI
            Undefined = -1
        End Enum

        ''' <summary>
        ''' Builds the request text by appending criteria in a fixed order with no separators, so
        ''' the reader of the string can find each field only by its offset. When forServerCall is
        ''' True, only the district and the term flag are rewritten; every other part is the same as
        ''' with False.
        ''' </summary>
        Public Function ToString(ByVal forServerCall As Boolean) As String

            Dim sb As New Text.StringBuilder
            Dim Tmp As String
            Dim Oper As String
            Dim Term As String

            ' Do not reorder, add or drop appends without matching the consumer of the string,
            ' because every field after the change moves to a new offset.
            With sb

                .Append(SearchTypeToString(SearchType))

                Tmp = District
                ' Only the exact value " a" is rewritten. For example, " a" becomes " A" in a
                ' server call but stays " a" otherwise, and any other district is copied
                ' unchanged.
                If forServerCall AndAlso Tmp = " a" Then Tmp = " A"
                .Append(Tmp)

                Tmp = SearchCategoryToString(SearchCategory)
                .Append(Tmp)

                ' The search value is given a width of 40 with a space fill, so it has its own
                ' slot between the category and the term flag.
                Tmp = GetFixedLengthString(Value, 40, CChar(Space(1)), True)
                .Append(Tmp)

                Term = TermFlagToString(TermFlag)
                ' A term flag of "-" is sent to the server as a single space; a string built for
                ' other uses keeps the dash.
                If forServerCall AndAlso Term = "-" Then Term = Space(1)
                .Append(Term)

                Tmp = SearchCoverageToString(SearchCoverage)
                .Append(Tmp)

                ' FiscalYear is appended as it stands, with no width given, so its own length
                ' decides where the next field starts.
                .Append(FiscalYear)

                ' An employee search stops after the header: type, district, category, value, term
                ' flag, coverage and fiscal year. None of the detailed criteria below are written
                ' for it.
                If SearchType = GroupSearchType.Employees Then

                    Return sb.ToString

                End If

                ' Gender is converted to text and given a width of 1.
                .Append(GetFixedLengthString(GenderInfoToString(Gender), 1, CChar(Space(1)), True))

                ' Each list criterion is written as an operator followed by the list items joined
                ' with no separator. For example, EmpTypes of {"A", "B"} with an EmpTypeOperator
                ' whose ToString is "EQ" gives "EQAB", while an empty list gives two spaces and
                ' nothing after them. If the joined items are only blanks, the operator slot is
                ' still two spaces, but the blanks are appended as well.
                Tmp = Join(EmpTypes, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), EmpTypeOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(WorkLocations, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), WorkLocOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                ' Date ranges are written as start then end, and each bound is given a width of 10
                ' with a space fill.
                .Append(GetFixedLengthString(HireDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(HireDateEnd, 10, CChar(Space(1)), True))

                .Append(GetFixedLengthString(RehireDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(RehireDateEnd, 10, CChar(Space(1)), True))

                .Append(GetFixedLengthString(OrigDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(OrigDateEnd, 10, CChar(Space(1)), True))

                .Append(GetFixedLengthString(BirthDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(BirthDateEnd, 10, CChar(Space(1)), True))

                ' These bounds use a width of 5 instead of 10, so this pair takes 10 characters
                ' rather than 20.
                .Append(GetFixedLengthString(BirthDateMDStart, 5, CChar(Space(1)), True))
                .Append(GetFixedLengthString(BirthDateMDEnd, 5, CChar(Space(1)), True))

                .Append(GetFixedLengthString(LongBaseDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(LongBaseDateEnd, 10, CChar(Space(1)), True))

                .Append(GetFixedLengthString(LongBaseDateMDStart, 5, CChar(Space(1)), True))
                .Append(GetFixedLengthString(LongBaseDateMDEnd, 5, CChar(Space(1)), True))

                .Append(GetFixedLengthString(AnniversaryBaseDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(AnniversaryBaseDateEnd, 10, CChar(Space(1)), True))

                .Append(GetFixedLengthString(AnniversaryBaseDateMDStart, 5, CChar(Space(1)), True))
                .Append(GetFixedLengthString(AnniversaryBaseDateMDEnd, 5, CChar(Space(1)), True))

                .Append(GetFixedLengthString(TBExpirationDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TBExpirationDateEnd, 10, CChar(Space(1)), True))

                .Append(GetFixedLengthString(EvalDueDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(EvalDueDateEnd, 10, CChar(Space(1)), True))

                .Append(GetFixedLengthString(SeniorityDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(SeniorityDateEnd, 10, CChar(Space(1)), True))

                .Append(GetFixedLengthString(PSenirotyDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(PSeniorityDateEnd, 10, CChar(Space(1)), True))

                .Append(GetFixedLengthString(MiscDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(MiscDateEnd, 10, CChar(Space(1)), True))

                Tmp = Join(JobCodes, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), JobCodeOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(JobCats, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), JobCatOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(PayLocs, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), PayLocOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(RetSys, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), RetSysOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(PayCodes, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), PayCodeOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(CtrlGroups, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), CtrlGroupOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(RepCodes, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), RepCodeOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(BU, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), BUOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                .Append(GetFixedLengthString(FingerPrintDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(FingerPrintDateEnd, 10, CChar(Space(1)), True))

                Tmp = Join(EthnicCodes, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), EthnicOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(BankTRCodes, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), BankTROperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                ' Address and phone parts have fixed widths. The address takes 30 + 18 + 2 + 10
                ' and the phones take 3 + 7 + 3 + 7 + 4, which comes to 84 characters in all.
                .Append(GetFixedLengthString(EmplStreetAddress, 30, CChar(Space(1)), True))
                .Append(GetFixedLengthString(EmplCity, 18, CChar(Space(1)), True))
                .Append(GetFixedLengthString(EmplState, 2, CChar(Space(1)), True))
                .Append(GetFixedLengthString(EmplZip, 10, CChar(Space(1)), True))

                .Append(GetFixedLengthString(EmplHomeAreaCode, 3, CChar(Space(1)), True))
                .Append(GetFixedLengthString(EmplPhoneNumber, 7, CChar(Space(1)), True))
                .Append(GetFixedLengthString(EmplWorkAreaCode, 3, CChar(Space(1)), True))
                .Append(GetFixedLengthString(EmplWorkPhoneNumber, 7, CChar(Space(1)), True))
                .Append(GetFixedLengthString(EmplWorkExtension, 4, CChar(Space(1)), True))

                .Append(GetFixedLengthString(LastCheckDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(LastCheckDateEnd, 10, CChar(Space(1)), True))

                ' Each of the five tax authority groups takes 1 + 2 + 2 + 1 = 6 characters, so
                ' together the five groups fill 30 characters in the order 1 to 5.
                .Append(GetFixedLengthString(TaxAuthorityStatusCode_1, 1, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_1, 2, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_1, 2, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionExempCode_1, 1, CChar(Space(1)), True))

                .Append(GetFixedLengthString(TaxAuthorityStatusCode_2, 1, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_2, 2, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_2, 2, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionExempCode_2, 1, CChar(Space(1)), True))

                .Append(GetFixedLengthString(TaxAuthorityStatusCode_3, 1, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_3, 2, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_3, 2, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionExempCode_3, 1, CChar(Space(1)), True))

                .Append(GetFixedLengthString(TaxAuthorityStatusCode_4, 1, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_4, 2, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_4, 2, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionExempCode_4, 1, CChar(Space(1)), True))

                .Append(GetFixedLengthString(TaxAuthorityStatusCode_5, 1, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionStartCode_5, 2, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionEndCode_5, 2, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TaxAuthorityExemptionExempCode_5, 1, CChar(Space(1)), True))

                ' The list criteria from here on follow the same operator-then-items rule as
                ' EmpTypes above.
                Tmp = Join(LGCodes, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), LGOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                ' DistrictFilter is given a width of 1 and is separate from the District written
                ' in the header.
                .Append(GetFixedLengthString(DistrictFilter, 1, CChar(Space(1)), True))

                .Append(GetFixedLengthString(TerminationDateStart, 10, CChar(Space(1)), True))
                .Append(GetFixedLengthString(TerminationDateEnd, 10, CChar(Space(1)), True))

                Tmp = Join(TermCodes, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), TermOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                ' BankABANumber is given a width of 10.
                .Append(GetFixedLengthString(BankABANumber, 10, CChar(Space(1)), True))

                Tmp = Join(RaceEthnicCodes, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), RaceEthnicOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(RaceCodes, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), RaceOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(WorkCalendars, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), WorkCalendarOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(SalarySchedules, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), SalaryScheduleOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(PaySchedules, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), PayScheduleOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(StatDeds, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), StatDedOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                Tmp = Join(DPOFlags, "")
                Oper = CStr(IIf(String.IsNullOrEmpty(Trim(Tmp)), Space(2), DPOFlagOperator.ToString))
                .Append(Oper)
                .Append(Tmp)

                ' The payroll selection fields take widths of 4, 6 and 10, which is 20 characters
                ' together. RFU is then appended with no width given, so it ends the string at
                ' whatever length it has, and a Nothing RFU adds nothing.
                .Append(GetFixedLengthString(FYForPayrollSelect, 4, CChar(Space(1)), True))
                .Append(GetFixedLengthString(PayNameForPayrollSelect, 6, CChar(Space(1)), True))
                .Append(GetFixedLengthString(DatePaidForPayrollSelect, 10, CChar(Space(1)), True))
                .Append(RFU)

                Return sb.ToString

            End With

        End Function

        ''' <summary>
        ''' MemberwiseClone copies fields one by one, so arrays such as EmpTypes and JobCodes are
        ''' shared between the copy and the original. Changing an element in one shows in the other,
        ''' while assigning a new array or scalar to the copy does not.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone

            Return Me.MemberwiseClone

        End Function

    End Class

End Class
