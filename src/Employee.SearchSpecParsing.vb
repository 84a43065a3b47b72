' Rebuilds an employee search specification from one fixed-width record string, and sets up the
' blank defaults that parsed fields overwrite. fromString first creates a spec through New, so
' every code list already exists as a space-filled array of the right count and width. It then
' copies each slice of the string into the matching field or list at a fixed offset. Each code
' list is preceded by a two-character operator that SearchOPStringToInteger turns into a table
' position. Option Strict Off is what lets the Object returned by IIf be assigned straight to the
' operator fields.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Imports System.Collections

Partial Public Class Employee
    Inherits Person
    Implements IComparer(Of Employee)
    Implements ICloneable

#Region " EMPLOYEE_SEARCH_SPEC_EX "
    Partial Protected Friend Class EMPLOYEE_SEARCH_SPEC_EX
        Implements ICloneable

        ''' <summary>
        ''' Looks the two-letter code up in a fixed table and returns its position: "EQ" gives 0,
        ''' "NE" 1, "IB" 2 and "NI" 3. Array.IndexOf compares exactly, so lowercase, padded or
        ''' unknown text such as "eq" or two spaces gives -1. That -1 is passed on unchanged to the
        ''' caller.
        ''' </summary>
        Public Shared Function SearchOPStringToInteger(ByVal op As String) As Integer
            Dim tempArray As String() = {"EQ", "NE", "IB", "NI"}
            Return Array.IndexOf(Of String)(tempArray, op)
        End Function

        ''' <summary>
        ''' Parses a record by position alone: there are no separators, and each field is read with
        ''' Substring at a fixed offset and width. Nothing is trimmed, so stored values keep any
        ''' padding spaces.
        ''' </summary>
        Public Shared Function fromString(ByVal theString As String) As EMPLOYEE_SEARCH_SPEC_EX
            Dim spc As New EMPLOYEE_SEARCH_SPEC_EX

            ' Null, empty or wrong-length input raises no error; the caller gets a spec holding
            ' only the constructor defaults.
            If theString Is Nothing Then Return spc
            If String.IsNullOrEmpty(theString) Then Return spc
            ' The length must equal BUFFERSIZE exactly. For every Substring below to succeed,
            ' BUFFERSIZE must be at least 1181, where the last slice (offset 1171, width 10) ends.
            If theString.Length <> BUFFERSIZE Then Return spc

            ' Holds each two-character operator slice before it is converted, and is reused for
            ' every list.
            Dim swap As String = Nothing

            With spc
                ' The first 50 characters form the header. They hold search type (1), district
                ' (2), category (2), a 40-character value, term flag (1), coverage (1), fiscal
                ' year (2) and gender (1). Four of these pass through converters; the rest are
                ' stored as raw text.
                .SearchType = StringToSearchType(theString.Substring(0, 1))
                .District = theString.Substring(1, 2)
                .SearchCategory = StringToSearchCategory(theString.Substring(3, 2))
                .Value = theString.Substring(5, 40)
                .TermFlag = StringToTermFlag(theString.Substring(45, 1))
                .SearchCoverage = StringToSearchCoverage(theString.Substring(46, 1))
                .FiscalYear = theString.Substring(47, 2)
                .Gender = StringToGenderInfo(theString.Substring(49, 1))

                swap = theString.Substring(50, 2)
                ' Substring(50, 2) always returns two characters, so the IsNullOrEmpty test does
                ' not hold here and the operator is always looked up. A field of two spaces
                ' becomes -1. IIf evaluates both of its arguments in any case.
                .EmpTypeOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                ' Each code list is read as one slice passed with its entry width. Here 20
                ' characters at width 2 match the ten 2-character slots New allocated for
                ' EmpTypes. The loop is bounded by the split's length, so the split must not yield
                ' more entries than EmpTypes holds.
                Dim temp As String() = SplitStringIntoFixedSizeStringArray(theString.Substring(52, 20), 2)
                For idx As Integer = 0 To temp.Length - 1
                    .EmpTypes(idx) = temp(idx)
                Next

                ' Work locations follow the same operator-then-list pattern: 40 characters at
                ' width 4 for ten 4-character slots.
                swap = theString.Substring(72, 2)
                .WorkLocOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(74, 40), 4)
                For idx As Integer = 0 To temp.Length - 1
                    .WorkLocations(idx) = temp(idx)
                Next

                ' Date ranges are paired Start and End slices of 10 characters each, stored as
                ' text with no date validation.
                .HireDateStart = theString.Substring(114, 10)
                .HireDateEnd = theString.Substring(124, 10)
                .RehireDateStart = theString.Substring(134, 10)
                .RehireDateEnd = theString.Substring(144, 10)
                .OrigDateStart = theString.Substring(154, 10)
                .OrigDateEnd = theString.Substring(164, 10)
                .BirthDateStart = theString.Substring(174, 10)
                .BirthDateEnd = theString.Substring(184, 10)
                ' The MD bounds are 5 characters wide, half the width of a full date field.
                .BirthDateMDStart = theString.Substring(194, 5)
                .BirthDateMDEnd = theString.Substring(199, 5)
                .LongBaseDateStart = theString.Substring(204, 10)
                .LongBaseDateEnd = theString.Substring(214, 10)
                .LongBaseDateMDStart = theString.Substring(224, 5)
                .LongBaseDateMDEnd = theString.Substring(229, 5)
                .AnniversaryBaseDateStart = theString.Substring(234, 10)
                .AnniversaryBaseDateEnd = theString.Substring(244, 10)
                .AnniversaryBaseDateMDStart = theString.Substring(254, 5)
                .AnniversaryBaseDateMDEnd = theString.Substring(259, 5)
                .TBExpirationDateStart = theString.Substring(264, 10)
                .TBExpirationDateEnd = theString.Substring(274, 10)
                .EvalDueDateStart = theString.Substring(284, 10)
                .EvalDueDateEnd = theString.Substring(294, 10)
                .SeniorityDateStart = theString.Substring(304, 10)
                .SeniorityDateEnd = theString.Substring(314, 10)
                .PSenirotyDateStart = theString.Substring(324, 10)
                .PSeniorityDateEnd = theString.Substring(334, 10)
                .MiscDateStart = theString.Substring(344, 10)
                .MiscDateEnd = theString.Substring(354, 10)

                swap = theString.Substring(364, 2)
                .JobCodeOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                ' Job codes use the widest entries: 60 characters at width 6 for ten slots, the
                ' same shape as PaySchedules and StatDeds further on.
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(366, 60), 6)
                For idx As Integer = 0 To temp.Length - 1
                    .JobCodes(idx) = temp(idx)
                Next

                swap = theString.Substring(426, 2)
                .JobCatOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(428, 40), 4)
                For idx As Integer = 0 To temp.Length - 1
                    .JobCats(idx) = temp(idx)
                Next

                swap = theString.Substring(468, 2)
                .PayLocOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(470, 40), 4)
                For idx As Integer = 0 To temp.Length - 1
                    .PayLocs(idx) = temp(idx)
                Next

                swap = theString.Substring(510, 2)
                .RetSysOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(512, 20), 2)
                ' This loop indexes 0 to 9 directly instead of using temp.Length. It therefore
                ' requires the 20-character, width-2 split to yield at least ten entries, which
                ' matches the ten RetSys slots.
                For idx As Integer = 0 To 9
                    .RetSys(idx) = temp(idx)
                Next

                swap = theString.Substring(532, 2)
                .PayCodeOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(534, 20), 2)
                For idx As Integer = 0 To temp.Length - 1
                    .PayCodes(idx) = temp(idx)
                Next

                swap = theString.Substring(554, 2)
                .CtrlGroupOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(556, 40), 4)
                ' The loop is again fixed at 0 to 9, so the 40-character, width-4 split must yield
                ' at least ten entries for the ten CtrlGroups slots.
                For idx As Integer = 0 To 9
                    .CtrlGroups(idx) = temp(idx)
                Next

                swap = theString.Substring(596, 2)
                .RepCodeOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(598, 20), 2)
                For idx As Integer = 0 To temp.Length - 1
                    .RepCodes(idx) = temp(idx)
                Next

                swap = theString.Substring(618, 2)
                .BUOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(620, 20), 2)
                For idx As Integer = 0 To temp.Length - 1
                    .BU(idx) = temp(idx)
                Next

                ' Fingerprint dates use the same 10-character Start and End pair as the date block
                ' above.
                .FingerPrintDateStart = theString.Substring(640, 10)
                .FingerPrintDateEnd = theString.Substring(650, 10)

                swap = theString.Substring(660, 2)
                .EthnicOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(662, 20), 2)
                For idx As Integer = 0 To temp.Length - 1
                    .EthnicCodes(idx) = temp(idx)
                Next

                swap = theString.Substring(682, 2)
                .BankTROperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                ' Bank TR codes take only 12 characters, six 2-character entries. This matches the
                ' six-slot array New creates for BankTRCodes.
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(684, 12), 2)
                For idx As Integer = 0 To temp.Length - 1
                    .BankTRCodes(idx) = temp(idx)
                Next

                ' Address and phone parts are plain fixed-width text: street 30, city 18, state 2
                ' and zip 10. Then come area code 3 plus number 7 for home and for work, and a
                ' 4-character extension.
                .EmplStreetAddress = theString.Substring(696, 30)
                .EmplCity = theString.Substring(726, 18)
                .EmplState = theString.Substring(744, 2)
                .EmplZip = theString.Substring(746, 10)
                .EmplHomeAreaCode = theString.Substring(756, 3)
                .EmplPhoneNumber = theString.Substring(759, 7)
                .EmplWorkAreaCode = theString.Substring(766, 3)
                .EmplWorkPhoneNumber = theString.Substring(769, 7)
                .EmplWorkExtension = theString.Substring(776, 4)
                .LastCheckDateStart = theString.Substring(780, 10)
                .LastCheckDateEnd = theString.Substring(790, 10)
                ' Five tax-authority groups follow back to back, 6 characters each (status 1,
                ' exemption start 2, exemption end 2, exemption code 1). Group n therefore starts
                ' at 800 + 6 × (n − 1); for example, group 3 starts at 812.
                .TaxAuthorityStatusCode_1 = theString.Substring(800, 1)
                .TaxAuthorityExemptionStartCode_1 = theString.Substring(801, 2)
                .TaxAuthorityExemptionEndCode_1 = theString.Substring(803, 2)
                .taxAuthorityExemptionExempCode_1 = theString.Substring(805, 1)
                .TaxAuthorityStatusCode_2 = theString.Substring(806, 1)
                .TaxAuthorityExemptionStartCode_2 = theString.Substring(807, 2)
                .TaxAuthorityExemptionEndCode_2 = theString.Substring(809, 2)
                .taxAuthorityExemptionExempCode_2 = theString.Substring(811, 1)
                .TaxAuthorityStatusCode_3 = theString.Substring(812, 1)
                .TaxAuthorityExemptionStartCode_3 = theString.Substring(813, 2)
                .TaxAuthorityExemptionEndCode_3 = theString.Substring(815, 2)
                .taxAuthorityExemptionExempCode_3 = theString.Substring(817, 1)
                .TaxAuthorityStatusCode_4 = theString.Substring(818, 1)
                .TaxAuthorityExemptionStartCode_4 = theString.Substring(819, 2)
                .TaxAuthorityExemptionEndCode_4 = theString.Substring(821, 2)
                .taxAuthorityExemptionExempCode_4 = theString.Substring(823, 1)
                .TaxAuthorityStatusCode_5 = theString.Substring(824, 1)
                .TaxAuthorityExemptionStartCode_5 = theString.Substring(825, 2)
                .TaxAuthorityExemptionEndCode_5 = theString.Substring(827, 2)
                .taxAuthorityExemptionExempCode_5 = theString.Substring(829, 1)

                swap = theString.Substring(830, 2)
                .LGOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(832, 20), 2)
                For idx As Integer = 0 To temp.Length - 1
                    .LGCodes(idx) = temp(idx)
                Next

                ' A single-character district filter sits between the LG codes and the termination
                ' dates.
                .DistrictFilter = theString.Substring(852, 1)
                .TerminationDateStart = theString.Substring(853, 10)
                .TerminationDateEnd = theString.Substring(863, 10)

                swap = theString.Substring(873, 2)
                .TermOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(875, 20), 2)
                For idx As Integer = 0 To temp.Length - 1
                    .TermCodes(idx) = temp(idx)
                Next

                .BankABANumber = theString.Substring(895, 10)

                swap = theString.Substring(905, 2)
                .RaceEthnicOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(907, 20), 2)
                For idx As Integer = 0 To temp.Length - 1
                    .RaceEthnicCodes(idx) = temp(idx)
                Next

                swap = theString.Substring(927, 2)
                .RaceOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                ' Race codes are the only 3-character entries: 30 characters at width 3 for ten
                ' slots.
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(929, 30), 3)
                For idx As Integer = 0 To temp.Length - 1
                    .RaceCodes(idx) = temp(idx)
                Next

                swap = theString.Substring(959, 2)
                .WorkCalendarOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(961, 40), 4)
                For idx As Integer = 0 To temp.Length - 1
                    .WorkCalendars(idx) = temp(idx)
                Next

                swap = theString.Substring(1001, 2)
                .SalaryScheduleOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(1003, 20), 2)
                For idx As Integer = 0 To temp.Length - 1
                    .SalarySchedules(idx) = temp(idx)
                Next

                swap = theString.Substring(1023, 2)
                .PayScheduleOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                ' Pay schedules take 60 characters at width 6, matching the ten 6-character slots
                ' New allocates.
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(1025, 60), 6)
                For idx As Integer = 0 To temp.Length - 1
                    .PaySchedules(idx) = temp(idx)
                Next

                swap = theString.Substring(1085, 2)
                .StatDedOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(1087, 60), 6)
                For idx As Integer = 0 To temp.Length - 1
                    .StatDeds(idx) = temp(idx)
                Next

                swap = theString.Substring(1147, 2)
                .DPOFlagOperator = IIf(String.IsNullOrEmpty(swap), SearchOperator.EQ, SearchOPStringToInteger(swap))
                ' DPOFlags, like BankTRCodes, is 12 characters wide and fills six 2-character
                ' slots.
                temp = SplitStringIntoFixedSizeStringArray(theString.Substring(1149, 12), 2)
                For idx As Integer = 0 To temp.Length - 1
                    .DPOFlags(idx) = temp(idx)
                Next

                ' The payroll selection tail is a 4-character fiscal year, a 6-character pay name
                ' and a 10-character paid date, which ends at offset 1181.
                .FYForPayrollSelect = theString.Substring(1161, 4)
                .PayNameForPayrollSelect = theString.Substring(1165, 6)
                .DatePaidForPayrollSelect = theString.Substring(1171, 10)
            End With

            ' Each call returns a newly constructed spec, so callers never share an instance
            ' through this method.
            Return spc
        End Function

#Region "  construction "

        ''' <summary>
        ''' Builds a new array of length entries, each set to a string of size spaces; for example,
        ''' (10, 2) gives ten entries of two spaces. A length of zero or less returns Nothing rather
        ''' than an empty array. A size of zero or less leaves every entry Nothing.
        ''' </summary>
        Private Function GetSpaceInitializedArray(ByVal length As Integer, ByVal size As Integer) As String()
            If length <= 0 Then Return Nothing
            Dim tempArray(length - 1) As String
            ' Every entry receives this same string instance, which is harmless because .NET
            ' strings are immutable.
            Dim s As String = IIf(size <= 0, Nothing, Space(size))
            For idx As Integer = 0 To tempArray.Length - 1
                tempArray(idx) = s
            Next
            Return tempArray
        End Function

        ''' <summary>
        ''' Overwrites every entry of an existing array in place with size spaces, or with Nothing
        ''' when size is zero or less. It returns the same array reference, and a Nothing array is
        ''' returned as Nothing.
        ''' </summary>
        Private Function GetSpaceInitializedArray(ByVal arr As String(), ByVal size As Integer) As String()
            If arr Is Nothing Then Return Nothing
            Dim s As String = IIf(size <= 0, Nothing, Space(size))
            For idx As Integer = 0 To arr.Length - 1
                arr(idx) = s
            Next
            Return arr
        End Function

        ''' <summary>
        ''' Sets every operator to EQ and sizes each code list to the count and width fromString
        ''' expects. Most lists get ten entries, while BankTRCodes and DPOFlags get six, with entry
        ''' widths of 2, 3, 4 or 6 characters. fromString writes into these arrays by index, so it
        ''' depends on this constructor having created them.
        ''' </summary>
        Public Sub New()
            EmpTypeOperator = SearchOperator.EQ
            EmpTypes = GetSpaceInitializedArray(10, 2)
            WorkLocOperator = SearchOperator.EQ
            WorkLocations = GetSpaceInitializedArray(10, 4)
            JobCodeOperator = SearchOperator.EQ
            JobCodes = GetSpaceInitializedArray(10, 6)
            JobCatOperator = SearchOperator.EQ
            JobCats = GetSpaceInitializedArray(10, 4)
            PayLocOperator = SearchOperator.EQ
            PayLocs = GetSpaceInitializedArray(10, 4)
            RetSysOperator = SearchOperator.EQ
            RetSys = GetSpaceInitializedArray(10, 2)
            PayCodeOperator = SearchOperator.EQ
            PayCodes = GetSpaceInitializedArray(10, 2)
            CtrlGroupOperator = SearchOperator.EQ
            CtrlGroups = GetSpaceInitializedArray(10, 4)
            RepCodeOperator = SearchOperator.EQ
            RepCodes = GetSpaceInitializedArray(10, 2)
            BUOperator = SearchOperator.EQ
            BU = GetSpaceInitializedArray(10, 2)
            EthnicOperator = SearchOperator.EQ
            EthnicCodes = GetSpaceInitializedArray(10, 2)
            BankTROperator = SearchOperator.EQ
            ' Six slots rather than ten, matching the 12-character bank TR slice that fromString
            ' reads.
            BankTRCodes = GetSpaceInitializedArray(6, 2)
            LGOperator = SearchOperator.EQ
            LGCodes = GetSpaceInitializedArray(10, 2)
            TermOperator = SearchOperator.EQ
            TermCodes = GetSpaceInitializedArray(10, 2)
            RaceEthnicOperator = SearchOperator.EQ
            RaceEthnicCodes = GetSpaceInitializedArray(10, 2)
            RaceOperator = SearchOperator.EQ
            ' Three-character entries, matching the width-3 race slice in fromString.
            RaceCodes = GetSpaceInitializedArray(10, 3)
            WorkCalendarOperator = SearchOperator.EQ
            WorkCalendars = GetSpaceInitializedArray(10, 4)
            SalaryScheduleOperator = SearchOperator.EQ
            SalarySchedules = GetSpaceInitializedArray(10, 2)
            PayScheduleOperator = SearchOperator.EQ
            PaySchedules = GetSpaceInitializedArray(10, 6)
            StatDedOperator = SearchOperator.EQ
            StatDeds = GetSpaceInitializedArray(10, 6)
            DPOFlagOperator = SearchOperator.EQ
            DPOFlags = GetSpaceInitializedArray(6, 2)

            ' RFU starts as 20 spaces; fromString reads no slice for it, so a parsed spec keeps
            ' this value.
            RFU = Space(20)
        End Sub

#End Region

    End Class

#End Region

End Class
