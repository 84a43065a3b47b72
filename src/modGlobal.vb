Option Explicit On

Imports System.Text
Imports TELTANORSystem
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases
Imports System.Reflection

Module modGlobal

    Public Enum Browse_Records
        FirstRec
        PreviousRec
        NextRec
        LastRec
    End Enum

    ''' <summary>
    ''' Working mode of a maintenance form; the module field _Mode starts at Inspect.
    ''' </summary>
    Public Enum Program_Modes
        Inspect
        Change
        AddNew
        AddFrom
        Delete
        Lookup
    End Enum

    ''' <summary>
    ''' vbCrLf splits the prompt so a message box shows the question on its own line below the
    ''' notice.
    ''' </summary>
    Public Const __C_SAVE_CHANGES_MSG As String = "The data on this form has been changed." & vbCrLf & "Do you wish to return and save your changes?"

    ''' <summary>
    ''' Number of columns TableBuild gives the AT table. TableBuild treats an existing table with
    ''' exactly this many columns as already built and only clears its rows. Each *_INDEX constant
    ''' is the position at which TableBuild adds the column named by the matching *_COL constant, so
    ''' the two sets must be kept in step when columns are added or reordered.
    ''' </summary>
    Public Const AT_TABLE_COUNT As Integer = 4
    Public Const AT_STT_CODE_INDEX As Integer = 0
    Public Const AT_DESC_INDEX As Integer = 1
    Public Const AT_RATE_INDEX As Integer = 2
    Public Const AT_CALLIN_CODE_INDEX As Integer = 3

    Public Const AT_STT_CODE_COL As String = "STTCode"
    Public Const AT_DESC_COL As String = "Description"
    Public Const AT_RATE_COL As String = "Rate"
    Public Const AT_CALLIN_CODE_COL As String = "Call-in Code"

    ''' <summary>
    ''' Positions of the WK columns, in the order TableBuild adds them. WK_RATE_COL holds the same
    ''' text as AT_RATE_COL, which causes no clash because the two go into different tables.
    ''' </summary>
    Public Const WK_DATE_INDEX As Integer = 0
    Public Const WK_SCH_INDEX As Integer = 1
    Public Const WK_TEACHER_LOOKUP_INDEX As Integer = 2
    Public Const WK_TEACHER_NAME_INDEX As Integer = 3
    Public Const WK_SUBJ_GRD_INDEX As Integer = 4
    Public Const WK_PSEUDO_INDEX As Integer = 5
    Public Const WK_TY_INDEX As Integer = 6
    Public Const WK_DAY_INDEX As Integer = 7
    Public Const WK_P_INDEX As Integer = 8
    Public Const WK_RATE_INDEX As Integer = 9
    Public Const WK_SEQ_INDEX As Integer = 10

    Public Const WK_DATE_COL As String = "DateCol"
    Public Const WK_SCH_COL As String = "Sch"
    Public Const WK_TEACHER_LOOKUP_COL As String = "TeacherLookup"
    Public Const WK_TEACHER_NAME_COL As String = "TeacherName"
    Public Const WK_SUBJ_GRD_COL As String = "SubjGrd"
    Public Const WK_PSEUDO_COL As String = "Pseudo"
    Public Const WK_TY_COL As String = "TY"
    Public Const WK_DAY_COL As String = "Day"
    Public Const WK_P_COL As String = "P"
    Public Const WK_RATE_COL As String = "Rate"
    Public Const WK_SEQ_COL As String = "Seq"

    ''' <summary>
    ''' Positions of the HT columns, in TableBuild order. The day columns are typed Double and the
    ''' period columns Int32 there, so code writing into these cells must supply matching types.
    ''' </summary>
    Public Const HT_DATE_INDEX As Integer = 0
    Public Const HT_SCH_INDEX As Integer = 1
    Public Const HT_TEACHER_NAME_INDEX As Integer = 2
    Public Const HT_SUBJ_GRID_INDEX As Integer = 3
    Public Const HT_PSEUDO_INDEX As Integer = 4
    Public Const HT_TY_INDEX As Integer = 5
    Public Const HT_DAYS_INDEX As Integer = 6
    Public Const HT_PER_INDEX As Integer = 7
    Public Const HT_DAYS_LT_INDEX As Integer = 8
    Public Const HT_PER_LT_INDEX As Integer = 9

    Public Const HT_DATE_COL As String = "Date"
    Public Const HT_SCH_COL As String = "SCH"
    Public Const HT_TEACHER_NAME_COL As String = "Teacher Name"
    Public Const HT_SUBJ_GRID_COL As String = "Subj/Grd"
    Public Const HT_PSEUDO_COL As String = "Pseudo"
    Public Const HT_TY_COL As String = "TY"
    Public Const HT_DAYS_COL As String = "Days"
    Public Const HT_PER_COL As String = "Per"
    Public Const HT_DAYS_LT_COL As String = "Long Term Days"
    Public Const HT_PER_LT_COL As String = "Long Term Per"

#Region "IMP (HRTCHIMP) Specific Constants"

    ''' <summary>
    ''' Column header text for import records. Code that finds columns by these names depends on the
    ''' exact text, spaces and capitals included, so changing a value here changes which column is
    ''' matched.
    ''' </summary>
    Public Const IMP_RECORD_TYPE As String = "RecordType"
    Public Const IMP_RECORD_COMMAND As String = "RecordCommand"
    Public Const IMP_RECORD_NUMBER As String = "RecordNumber"
    Public Const IMP_BATCH_NUMBER As String = "BatchNumber"
    Public Const IMP_RECORD_SEQ_NUMBER As String = "RecordSeqNumber"
    Public Const IMP_DISTRICT As String = "District"
    Public Const IMP_YEAR As String = "Year"
    Public Const IMP_JOB_NUMBER As String = "Job Number"
    Public Const IMP_JOB_START_DATE As String = "Job Start Date"
    Public Const IMP_JOB_END_DATE As String = "Job End Date"
    Public Const IMP_JOB_STATUS As String = "Job Status"
    Public Const IMP_EMPLOYEE_START_TIME As String = "Employee Start Time"
    Public Const IMP_EMPLOYEE_END_TIME As String = "Employee End Time"
    Public Const IMP_JOB_DAY_OF_WEEK As String = "JobDayofWeek"
    Public Const IMP_EMPLOYEE_JOB_DURATION As String = "Employee Job Duration"
    Public Const IMP_SUB_START_TIME As String = "Sub Start Time"
    Public Const IMP_SUB_END_TIME As String = "Sub End Time"
    Public Const IMP_SUB_TIME_WORKED As String = "Sub Time Worked"
    Public Const IMP_EMP_ACCESS_ID As String = "Emp Access ID"
    Public Const IMP_EMP_EXTERNAL_ID As String = "Emp External ID"
    Public Const IMP_EMP_SSN As String = "Emp SSN"
    Public Const IMP_EMP_NAME As String = "Emp Name"
    Public Const IMP_CLASS_CODE As String = "Class Code"
    Public Const IMP_CLASS_DESC As String = "Class Desc"
    Public Const IMP_JOB_CODE As String = "Job Code"
    Public Const IMP_JOB_LOCATION As String = "Job Location"
    Public Const IMP_LOCATION_NAME As String = "Location Name"
    Public Const IMP_REASON_CODE As String = "Reason Code"
    Public Const IMP_REASON_NAME As String = "Reason Name"
    Public Const IMP_ABSENCE_CODE As String = "Absence Code"
    Public Const IMP_CALENDAR_CODE As String = "Calendar Code"
    Public Const IMP_BUDGET_CODE As String = "Budget Code"
    Public Const IMP_ACCOUNT As String = "Account"
    Public Const IMP_SUB_ACCESS_ID As String = "Sub Access ID"
    Public Const IMP_SUB_EXTERNAL_ID As String = "Sub External ID"
    Public Const IMP_SUB_SSN As String = "Sub SSN"
    Public Const IMP_SUB_NAME As String = "Sub Name"
    Public Const IMP_SUB_LEVEL As String = "Sub Level"
    Public Const IMP_SUB_PAY_RATE As String = "Sub Pay Rate"
    Public Const IMP_SUB_ACCEPT_DATE As String = "Sub Accept Date"
    Public Const IMP_SUB_ACCEPT_TIME As String = "Sub Accept Time"
    Public Const IMP_SUB_CALLBACK_NO As String = "Sub Callback No"
    Public Const IMP_SPECIFIC_SUB_ACCESS_ID As String = "Specific Sub Acess ID"
    Public Const IMP_SPECIFIC_SUB_NAME As String = "Specific Sub Name"
    Public Const IMP_CHANGE_AUDIT_DATE As String = "Change Audit Date"
    Public Const IMP_CHANGE_AUDIT_TIME As String = "Change Audit Time"
    Public Const IMP_CHANGE_AUDIT_ID As String = "Change Audit ID"
    Public Const IMP_CHANGE_AUDIT_TYPE As String = "Change Audit Type"
    Public Const IMP_VERIFY_AUDIT_DATE As String = "Verify Audit Date"
    Public Const IMP_VERIFY_AUDIT_TIME As String = "Verify Audit Time"
    Public Const IMP_VERIFY_AUDIT_ID As String = "Verify Audit ID"
    Public Const IMP_VERIFY_AUDIT_TYPE As String = "Verify Audit Type"
    Public Const IMP_CREATE_AUDIT_DATE As String = "Create Audit Date"
    Public Const IMP_CREATE_AUDIT_TIME As String = "Create Audit Time"
    Public Const IMP_CREATE_AUDIT_ID As String = "Create Audit ID"
    Public Const IMP_CREATE_AUDIT_TYPE As String = "Create Audit Type"
    Public Const IMP_SUB_STATUS As String = "Sub Status"
    Public Const IMP_CLASS_PAY_RATE As String = "Class Pay Rate"
    Public Const IMP_EXPORT_DATE As String = "Export Date"
    Public Const IMP_EXPORT_TIME As String = "Export Time"
    Public Const IMP_SUB_CONSECUTIVE_DAYS As String = "Sub Consecutive Days"
    Public Const IMP_SUB_CONSECUTIVE_START As String = "Sub Consecutive Start"
    Public Const IMP_IMPORT_STATUS As String = "Import Status"
    Public Const IMP_ABS_FLAG As String = "ABS Flag"
    Public Const IMP_PAY_FLAG As String = "Pay Flag"
    Public Const IMP_DELETE_BUDGET_CODE As String = "Delete Budget Code"
    Public Const IMP_UPDATE_STATUS As String = "Update Status"
    Public Const IMP_LINE_CHANGED As String = "colLineChanged"

#End Region

    ''' <summary>
    ''' Module fields start at False, Nothing or zero and keep their values for the whole session,
    ''' so a flag set once stays set until code explicitly resets it.
    ''' </summary>
    Public booAbsenceTypeDTBuilt As Boolean
    Public booSubstituteAssignmentDTBuilt As Boolean
    Public booFirstAssignmentReturnDone As Boolean
    Public booAuthorizationDTBuilt As Boolean
    Public booEmployeeMaintDTBuilt As Boolean
    Public booSchoolDTBuilt As Boolean
    Public booCrossReferenceDTBuilt As Boolean
    Public _booMetaDataSetup As Boolean
    Public booServerReturn As Boolean
    Public booInitCallsMade As Boolean
    Public frmCrossRefSortMode As frmCrossReference.MasterfileSortMode
    Friend LoadAccountAtTop As Boolean
    Friend SettingsAutoActionLogModeOn As Boolean
    Friend SettingsGUIPAF_DI As UserSecurityManager.USERSEC_GUIPAF_DI
    Friend booError As Boolean
    Friend booClearSettingsOnExit As Boolean
    Friend booIsRefresh As Boolean
    Friend booUpdateRefresh As Boolean
    Friend objDistrict As GLDSYS.DISTRICT
    Friend lngReturnStat As Long
    Friend __XDSBusy As Boolean
    Friend __GlobalSecurityFlag As String
    ''' <summary>
    ''' MAX_EMPLOYEES is a fixed count, while SettingsMaxEmployees and the other Settings* sizes and
    ''' counts are held as strings, so readers must convert them before doing arithmetic.
    ''' </summary>
    Friend Const MAX_EMPLOYEES As Integer = 5
    Friend SettingsMaxEmployees As String
    Friend SettingsNumberOfRecentlyViewedEmployees As String
    Friend SettingsSaveEmployeeHistoryList As String
    Friend SettingsRecentlyViewedEmployeesManagerSavedBytesCount As String
    Friend SettingsCopyEmpToGridFormWidth As String
    Friend SettingsCopyEmpToGridFormHeight As String
    Friend SettingsSelectRetrievedEmployee As Boolean
    Friend ClearSettingsOnExit As Boolean
    Friend strStatusMessage As String

    ''' <summary>
    ''' Each shared DataTable is created when the module is first used and lives for the session;
    ''' the name passed to each constructor becomes its TableName. dvSubstituteAssignment is a view
    ''' over dtSubstituteAssignment, so rows added to that table appear in the view without
    ''' rebinding.
    ''' </summary>
    Public dtAbsenceType As New DataTable("Absence Type")
    Public dtSubstituteAssignment As New DataTable("Substitute Assignment")
    Public dvSubstituteAssignment As New DataView(dtSubstituteAssignment)
    Public dtWorkDay As New DataTable("Work Day")
    Public dtAction As New DataTable("Action")
    Public dtJobStatus As New DataTable("JobStatus")
    Public dtAuthorizationHeaders As New DataTable("dtAuthorizationCodes")
    Public dtEmployeeMaint As New DataTable("dtEmployeeMaint")
    Public dtSchool As New DataTable("School")
    Public dtLocations As New DataTable("Location")
    Public dtLocationsSelect As New DataTable("LocationSelect")
    Public dtCrossReference As New DataTable("CrossReference")
    Public dtCrossReferenceDisp As New DataTable("CrossReferenceDisp")
    Public dtWorkCalendar As New DataTable("dtWorkCalendar")
    Public dtJobCode As New DataTable("dtJobCode")
    Public dtAbsenceReason As New DataTable("dtAbsenceReason")
    Public dtEthnicType As New DataTable("dtEthnicType")
    Public dtLanguage As New DataTable("dtLanguage")

    Friend _DistrictRecord As New DistrictRecords
    Friend CurrentDistRecord As GLDSYS.DISTRICT = Nothing
    ''' <summary>
    ''' Caps on the most-recently-used account and pseudo-code lists; the Add routines below trim
    ''' each list back to these counts after inserting.
    ''' </summary>
    Friend NumberOfAccts As Integer = 10
    Friend NumberOfCodes As Integer = 10
    Friend Preset As New ProcessPreset
    Friend PresetSystem As String = "HRSTT"
    Friend _DistrictsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _GLDSYSDistrictsDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _CountryStateDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _AbsReasonDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _EthnicityDictionary As New Dictionary(Of String, IMasterfileRetriever)
    Friend _LanguageDictionary As New Dictionary(Of String, IMasterfileRetriever)
    ''' <summary>
    ''' Both arrays start as Nothing, so readers must test for Nothing before indexing or looping
    ''' over them.
    ''' </summary>
    Friend _JobCodes As PERPAY.M_JOB_CODE() = Nothing
    Friend _WorkCalendar As PERPAY.D_CALENDAR() = Nothing
    ''' <summary>
    ''' Takes the first five colors of frm16ColorPicker.SixteenBasicColors, matching the five
    ''' entries in every other hatch color array here. _HatchColors starts with the same colors as
    ''' _DefaultHatchColors but is a separate array, so changing one leaves the other intact.
    ''' </summary>
    Friend _Hatch16Colors As Color() = {frm16ColorPicker.SixteenBasicColors(0), frm16ColorPicker.SixteenBasicColors(1), frm16ColorPicker.SixteenBasicColors(2), frm16ColorPicker.SixteenBasicColors(3), frm16ColorPicker.SixteenBasicColors(4)}
    Friend _HatchForeColors As Color() = {Color.Black, Color.Black, Color.Black, Color.Black, Color.Black}
    Friend _Hatch16ForeColors As Color() = {Color.Black, Color.Black, Color.Black, Color.Black, Color.Black}
    Friend myStopWatch As New Stopwatch
    Friend __StopSearching As Boolean = False
    Friend __GlobalSecFlagResolved As Boolean = False
    ''' <summary>
    ''' Nothing for a Date is Date.MinValue, which isZeroDate treats as an empty date.
    ''' </summary>
    Friend __GlobalSoftwareDate As Date = Nothing
    Friend _DefaultHatchColors As Color() = {Color.LightBlue, Color.LightGreen, Color.Orange, Color.LightPink, Color.Yellow}
    ''' <summary>
    ''' FromArgb takes alpha first; alpha 255 makes both highlight colors fully opaque.
    ''' </summary>
    Friend _DefaultSearchGridAlernatingColor As Color = Color.FromArgb(255, 255, 255, 192)
    Friend _DefaultGridHighlightBackColor As Color = Color.FromArgb(255, 255, 224, 192)
    Friend _DefaultGridHighlightForeColor As Color = Color.Maroon
    Friend _DefaultEmployeeForeColor As Color = Color.Black
    Friend _HatchColors As Color() = {Color.LightBlue, Color.LightGreen, Color.Orange, Color.LightPink, Color.Yellow}
    Friend _Mode As Program_Modes = Program_Modes.Inspect
    Friend SettingsQuikPeekColumnOrderDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekColumnWidthDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekDimensionsDictionary As New Dictionary(Of String, String)
    Friend SettingsQuikPeekDataFormMappingDictionary As New Dictionary(Of String, String)

    Friend Enum ColorMode
        WindowsColors
        BasicColors
        ThemeColors
    End Enum

    ''' <summary>
    ''' Rebuilds an SSN so that every non-digit position shows as '?', then pads on the right with
    ''' '?' to at least nine characters; input is never shortened. For example "12-3" becomes "12 3"
    ''' in the loop, "12?3" after Replace, and "12?3?????" after padding. A Nothing ssn throws at
    ''' ssn.Length.
    ''' </summary>
    Public Function PadSSN(ByVal ssn As String) As String

        Dim sb As New StringBuilder

        For i As Integer = 0 To ssn.Length - 1

            If IsNumeric(ssn.Chars(i).ToString) = True Then

                sb.Append(ssn.Chars(i))

            Else

                sb.Append(Space(1))

            End If

        Next

        ' Each space written above stands for one non-digit, so this single Replace turns all of
        ' them into '?'.
        sb.Replace(Space(1), "?"c)

        If sb.Length < 9 Then

            sb.Append("?"c, 9 - sb.Length)

        End If

        Return sb.ToString

    End Function

    ''' <summary>
    ''' Builds one character per byte using Chr, which maps values above 127 through the current
    ''' ANSI code page, so the result depends on the system locale. Any exception inside the Try,
    ''' including one from reading the length of the array, makes the function return Nothing.
    ''' </summary>
    Public Function ByteArrayToString(ByVal byteArray() As Byte) As String

        Try

            Dim size As Integer = byteArray.Length

            If byteArray Is Nothing Then

                Return New String(Space(1), size)

            End If

            Dim sb As New StringBuilder

            For Each b As Byte In byteArray

                sb.Append(Chr(b))

            Next

            Return sb.ToString

        Catch ex As Exception

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Decides whether the user may work in district theDistNo using the CHGDIS security setting.
    ''' With no CHGDIS value, only the user's own district (TELTANORClass.UserDiNo) passes.
    ''' Otherwise CHGDIS is read as one flag per district, position n for district n, and the flag
    ''' must be Y, YES, T or TRUE. For example CHGDIS "NYN" allows district 2 and denies 1 and 3;
    ''' district 4 lies past the end, so Substring throws and the result is False.
    ''' </summary>
    Friend Function IsDistrictAllowed(theDistNo As String) As Boolean

        Dim iDist As Integer = -1
        Dim iUserDist As Integer

        Dim sAllowedDistDigits As String = EntryPoint._SecuritySettings("CHGDIS")
        Dim bAllowed As Boolean

        'If no digits in CHGDIS then allow only user's district.

        Try

            ' Implicit String-to-Integer conversion: blank or non-numeric text throws here and the
            ' district is denied.
            iDist = theDistNo

            iUserDist = TELTANORClass.UserDiNo

        Catch ex As Exception

            Return False

        End Try

        If String.IsNullOrEmpty(sAllowedDistDigits) Then

            'allow only if district is the same.
            Try

                If iDist = iUserDist Then

                    Return True

                Else

                    Return False

                End If

            Catch ex As Exception

                Return False

            End Try

        Else   'we  have found some sort of CHGDIS setting.

            ' Districts are numbered from 1 in CHGDIS, so district 0 has no flag position and is
            ' refused outright once a CHGDIS value exists.
            If iDist = 0 Then

                Return False

            Else 'look into CHGDIS setting 

                bAllowed = False

                Try

                    ' Substring throws when iDist is larger than the CHGDIS length or is negative,
                    ' so those districts are denied by the Catch.
                    bAllowed = HPYesNoToBoolean(sAllowedDistDigits.Substring(iDist - 1, 1))

                Catch ex As Exception

                    Return False

                End Try

                Return bAllowed

            End If

        End If

        Return False

    End Function

    ''' <summary>
    ''' Runs the same CHGDIS test, step for step, as the one-argument overload above, so it gives
    ''' the same answer for the same district.
    ''' </summary>
    Friend Function IsDistrictAllowed(theDistNo As String,
                                        includeIfSubsDist As Boolean,
                                        includeIfSubsInspectAccessOn As Boolean) As Boolean

        Dim iDist As Integer = -1
        Dim iUserDist As Integer

        Dim sAllowedDistDigits As String = EntryPoint._SecuritySettings("CHGDIS")
        Dim bAllowed As Boolean

        'If no digits in CHGDIS then allow only user's district.

        Try

            iDist = theDistNo

            iUserDist = TELTANORClass.UserDiNo

        Catch ex As Exception

            Return False

        End Try

        If String.IsNullOrEmpty(sAllowedDistDigits) Then

            'allow only if district is the same.
            Try

                If iDist = iUserDist Then

                    Return True

                Else

                    Return False

                End If

            Catch ex As Exception

                Return False

            End Try

        Else   'we  have found some sort of CHGDIS setting.

            If iDist = 0 Then

                Return False

            Else 'look into CHGDIS setting 

                bAllowed = False

                Try

                    bAllowed = HPYesNoToBoolean(sAllowedDistDigits.Substring(iDist - 1, 1))

                Catch ex As Exception

                    Return False

                End Try

                Return bAllowed

            End If

        End If

        Return False

    End Function

    ''' <summary>
    ''' Configures an account-entry control from the GLDSYS district master for dist and year. When
    ''' ValidDistrictYear is False, the control is blanked and disabled, taking its title from an
    ''' empty district record. Otherwise, each field's length, delimiter and numeric flag come from
    ''' the district's account layout, lookups and '?' entry are enabled, and the text is primed
    ''' with AcctclassLen placeholder characters. Any exception is swallowed, which can leave the
    ''' control only partly set up.
    ''' </summary>
    Friend Sub SetUpAccountClass(ByRef actin As TELTANORAccountClass,
                                  dist As String,
                                  year As String,
                                  ValidDistrictYear As Boolean,
                                  Optional booShowQuestion As Boolean = False)

        Try

            Dim tmpDist As New GLDSYS.DISTRICT(Nothing)

            If Not ValidDistrictYear Then

                actin.AcctTitle = tmpDist.AcctTitle
                actin.Text = ""
                actin.Enabled = False
                Return

            End If

            actin.Enabled = True

            ' When the returned record's No is Nothing, all of the layout steps below are skipped
            ' and the control is left enabled with its earlier settings.
            tmpDist = EntryPoint.ReturnGLDSYSDistrictMF(dist, year)

            If Not tmpDist.No = Nothing Then

                actin.FldCount = tmpDist.AcNoFields

                For i As Integer = 0 To tmpDist.AcNoFields - 1

                    actin.FldLen(i) = tmpDist.AcFieldLen(i)
                    actin.FldDelimiter(i) = tmpDist.AcFieldDelim(i)
                    ' Only field type "N" marks a numeric segment here; every other code, blanks
                    ' included, is non-numeric. SetUpAccountDataEntry applies a different rule.
                    actin.FldNumeric(i) = IIf(tmpDist.AcFieldType(i) = "N", True, False)

                Next


                actin.AcctTitle = tmpDist.AcctTitle
                actin.Text = ""

                actin.AllowQuestionMark = True

                actin.AllowLookUp = True

                ' The list name uses the user's district and year, not the dist and year
                ' arguments. Val then Format "00" zero-pads each part: user district "5" and year
                ' "24" give "AccountEntryList0524".
                actin.DataName = "AccountEntryList" &
                    Format(Val(TELTANORClass.UserDiNo), "00") &
                    Format(Val(TELTANORClass.UserYear), "00")

                actin.Setup()

                If booShowQuestion Then

                    ' StrDup builds AcctclassLen copies of the filler; for example, 12 gives
                    ' twelve '?' characters, which FormatAcct then receives.
                    actin.FormattedText = actin.FormatAcct(StrDup(tmpDist.AcctclassLen, "?"))

                Else

                    actin.FormattedText = actin.FormatAcct(StrDup(tmpDist.AcctclassLen, " "))

                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    'Changes a date from YYYYMMDD to MM/DD/YYYY
    Friend Function FixDate(ByVal strDate As String) As String

        ' Takes fixed positions with no validation: characters 5–6 become the month, 7–8 the day
        ' and 1–4 the year. Mid returns "" past the end, so a four-character input such as "2024"
        ' gives "//2024".
        Dim strMonth As String, strDay As String, strYear As String
        strMonth = Mid(strDate, 5, 2)
        strDay = Mid(strDate, 7, 2)
        strYear = Mid(strDate, 1, 4)
        strDate = strMonth & "/" & strDay & "/" & strYear

        Return strDate

    End Function

    ''' <summary>
    ''' Afterwards Tag holds the same text as Text, so the last message can be read back from Tag.
    ''' Any failure, such as a Nothing label, calls Debugger.Break.
    ''' </summary>
    Friend Sub StatusBarSetMSG(ByRef sbr As ToolStripStatusLabel, ByVal msgin As String)

        Try

            sbr.Text = msgin
            sbr.Tag = msgin

        Catch ex As Exception

            Debugger.Break()

        End Try

    End Sub

    ''' <summary>
    ''' Two-digit years below 50 map to the 2000s and 50 and above to the 1900s, the same cutoff
    ''' getFullYear uses: "24" gives "2024" and "75" gives "1975". The prefix is added to the text
    ''' as given, so "5" gives "205". Non-numeric text throws from CType.
    ''' </summary>
    Public Function GetCCYYfromYYString(ByVal YY As String) As String

        'The string should before calling this routine will be 2 digits for the Year
        'We will assume that anything 50 or higher will be 1900, if lower 2000

        If CType(YY, Integer) < 50 Then Return "20" + YY

        Return "19" + YY


    End Function
    ''' <summary>
    ''' Maps "R" to inspect and "W" to change, ignoring case and surrounding spaces; Nothing and
    ''' empty text give inspect. Any other text reaches End Function without a Return, so the caller
    ''' receives the DATA_FORM_MODE value whose underlying number is zero.
    ''' </summary>
    Friend Function StringToDataFormMode(ByVal theString As String) As DATA_FORM_MODE
        If theString Is Nothing Then
            Return DATA_FORM_MODE.InspectDataInspect
        End If
        If String.IsNullOrEmpty(theString) Then
            Return DATA_FORM_MODE.InspectDataInspect
        Else

            If UCase(Trim(theString)) = "R" Then
                Return DATA_FORM_MODE.InspectDataInspect
            End If
            If UCase(Trim(theString)) = "W" Then
                Return DATA_FORM_MODE.ChangeDataChange
            End If
        End If

    End Function


    ''' <summary>
    ''' If the Original string is null than a blank string for the length provided will be used as the original string and then padded 
    ''' based on the passed fill character 
    ''' </summary>
    ''' <param name="OrigString">Can be Null (not required)</param>
    ''' <param name="length">Length to be padded</param>
    ''' <param name="charr">If the length of the string is less that the length passed charr will be used to pad to make the length</param>
    ''' <returns>Formated string with orig string padded to left</returns>
    ''' <remarks></remarks>
    Public Function PaddLeft(OrigString As String, length As Integer, charr As Char) As String
        If OrigString Is Nothing Then
            Return "".PadLeft(length, charr)
        End If
        ' String.PadLeft never truncates, so a string longer than length comes back whole: "12345"
        ' with length 3 stays "12345".
        Return OrigString.PadLeft(length, charr)
    End Function

    ''' <summary>
    ''' If the Original string is null than a blank string for the length provided will be used as the original string and then padded 
    ''' based on the passed fill character 
    ''' </summary>
    ''' <param name="OrigString">Can be Null (not required)</param>
    ''' <param name="length">Length to be padded</param>
    ''' <param name="charr">If the length of the string is less that the length passed charr will be used to pad to make the length</param>
    ''' <returns>Formated string with orig string padded to right</returns>
    ''' <remarks></remarks>
    Public Function PaddRight(OrigString As String, length As Integer, charr As Char) As String
        If OrigString Is Nothing Then
            Return "".PadRight(length, charr)
        End If
        ' PadRight follows the same rule: "ab" with 4 and '*' gives "ab**", while a longer string
        ' is returned unchanged.
        Return OrigString.PadRight(length, charr)
    End Function

    ''' <summary>
    ''' Returns the substring from the given string. In case the string length is shorter than the length expected, it returns a blank string of the expected length
    ''' </summary>
    ''' <param name="OrigString"></param>
    ''' <param name="StartIndex"></param>
    ''' <param name="Length"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SubbString(OrigString As String, StartIndex As Integer, Length As Integer) As String

        ' Nothing yields Length spaces, just as the too-short case below does, so callers get
        ' exactly Length characters. A negative StartIndex or Length still throws from PadRight or
        ' Substring.
        If OrigString Is Nothing Then

            Return "".PadRight(Length, " "c)

        Else

            ' A string too short to cover StartIndex plus Length yields Length spaces, not a
            ' partial substring.
            If OrigString.Length < StartIndex + Length Then

                Return "".PadRight(Length, " "c)

            Else

                ' For example, "ABCDEF" with start 2 and length 3 gives "CDE". With start 4 and
                ' length 3 it would need 7 characters, so three spaces are returned instead.
                Return OrigString.Substring(StartIndex, Length)

            End If

        End If


    End Function

    ''' <summary>
    ''' Only "Y", in either case, counts as True. "YES", "T" and " Y" with a leading space all give
    ''' False, unlike HPYesNoToBoolean, which also accepts YES, T and TRUE.
    ''' </summary>
    Public Function ToBoolean(sBool As String) As Boolean

        If sBool Is Nothing Then Return False
        If sBool.ToUpper = "Y" Then Return True
        Return False

    End Function

    ''' <summary>
    ''' Takes ssn or ssn/cin (with optional hyphens between, which isali removed in case they exist), and returns ssn or ssn/cin as 9 chars long
    ''' In case the ssn/alternate id string is longer than 9 characters, it returns the string as is... The 9 characters length for ssn is standard. 
    ''' If the value comes in with an @ in the incoming parameter, it assumed that the new id is in Input status, and thus it is returned unchanged. 
    ''' It only needs to rbe formatted once it verified.
    ''' </summary>
    ''' <param name="id"></param>
    ''' <returns></returns>
    Public Function GetFormattedID(id As String) As String

        If id Is Nothing Then Return Nothing

        ' A lone "@" marker, once trimmed, comes back as "@" followed by eight spaces.
        If id.Trim.Length = 1 AndAlso id.Trim = "@" Then

            Return id.Trim.PadRight(9, " ")

        Else

            Dim s As String = id.Replace("-", "")
            s = s.Trim
            ' An "@" anywhere in the value, after hyphens are removed, returns the trimmed text
            ' padded to 9 and skips the length rules below.
            If s.Trim.Contains("@") Then Return s.Trim.PadRight(9, " ")

            ' Length rules after hyphen removal and trimming: 6 characters get three trailing
            ' spaces, 9 characters are returned as they are, and any other length is zero-filled
            ' on the left to 6 and then space-filled on the right to 9. So "1234" becomes "001234
            ' ", while an 11-character value passes through unchanged because padding never
            ' truncates.
            Select Case s.Length
                Case 6

                    Return s.PadRight(9, " ")

                Case 9

                    Return s

                Case Else

                    Return s.PadLeft(6, "0"c).PadRight(9, " "c)


            End Select

        End If

    End Function

    ''' <summary>
    ''' Reads package.txt from the Updates folder under TELTANORPathEXE. Once a line contains
    ''' "$version" in any case, the lines after it are joined with no separator until a line starts
    ''' with "$", and that joined text is the result; the key line's own text is not included.
    ''' Returns Nothing if the file cannot be opened, and "" if the key is never found or nothing
    ''' follows it.
    ''' </summary>
    Public Function GetVersionFromPackage() As String

        '--------------------------------------------------------------------------
        'Get the version from $version from the package.txt file in the Updates
        'folder. The version is at the end of the file and starts with $version
        'for example:
        '  $version 1.9.18051.0838
        '--------------------------------------------------------------------------
        Dim strKey As String = "$version"
        Dim strPath As String
        Dim strLine As String
        Dim booFound As Boolean
        Dim strVersion As String = ""
        Dim intIndex As Integer
        If CoreRoutines.IsRunMode Then
            For intIndex = Len(Application.ExecutablePath) To 1 Step -1
                If Mid(Application.ExecutablePath, intIndex, 1) = "\" Then
                    'Debug, but keep the \ at the end of the path
                    Exit For
                End If
            Next intIndex
            If intIndex > 1 Then
                strPath = Mid(Application.ExecutablePath, 1, intIndex - 1)
            End If
        End If
        ' The file is read from the Updates folder under TELTANORPathEXE.
        strPath = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathEXE & "\Updates"

        strPath = strPath & "\package.txt"

        Dim fsInput As System.IO.FileStream
        Dim srInput As System.IO.StreamReader

        Try
            ' FileMode.Open throws when the file is missing or locked, and the Catch turns that
            ' into a Nothing result.
            fsInput = New System.IO.FileStream(strPath, System.IO.FileMode.Open, System.IO.FileAccess.Read)
        Catch Ex As Exception
            Return Nothing
        End Try
        Try
            srInput = New System.IO.StreamReader(fsInput)
        Catch Ex As Exception
            Return Nothing
        End Try

        ' Lines before the key are skipped, and the key line only sets booFound, so collection
        ' starts with the line after it.
        While srInput.EndOfStream = False
            strLine = srInput.ReadLine
            If booFound Then
                'We are at the version information, which is everything before
                'another flag
                If InStr(Mid(strLine, 1, 1), "$") Then
                    Exit While
                Else
                    strVersion = strVersion & strLine
                End If
            Else
                'Not found version yet
                If InStr(LCase(strLine), LCase(strKey)) Then
                    booFound = True
                End If
            End If

        End While

        ' Closing the StreamReader also closes the FileStream beneath it, so the second Close does
        ' nothing more; errors from either are ignored.
        Try
            srInput.Close()
        Catch Ex As Exception

        End Try
        Try

            fsInput.Close()
        Catch Ex As Exception

        End Try

        Return strVersion

    End Function

    ''' <summary>
    ''' Left-pads with '0' to LenIn characters and never truncates: "42" with 5 gives "00042", and
    ''' "123456" with 5 stays "123456". Len(Nothing) is 0, so Nothing with 3 gives "000".
    ''' </summary>
    Public Function ZeroPad(NumIn As String, LenIn As Integer) As String

        Dim Pad As Integer
        NumIn = NumIn 'Ensure not numeric
        Pad = LenIn - Len(NumIn)

        If Pad > 0 Then

            ZeroPad = New String("0", Pad) & NumIn

        Else

            ZeroPad = NumIn

        End If

    End Function


    ''' <summary>
    ''' DataGridViewRow.Clone copies the row's cells and styles but not the cell values, so each
    ''' value is copied across by index. The clone belongs to no grid until it is added to one, and
    ''' it must have at least as many cells as row.
    ''' </summary>
    Public Function CloneGridRowWithValues(row As DataGridViewRow) As DataGridViewRow

        Dim cloneRow As DataGridViewRow = row.Clone
        For i As Integer = 0 To row.Cells.Count - 1
            cloneRow.Cells(i).Value = row.Cells(i).Value
        Next
        Return cloneRow

    End Function

    ''' <summary>
    ''' Returns the elapsed time in seconds, wrapped for appending to a message: 1234 ms with the
    ''' default precision 4 gives " (SW:1.2340) ". A precision outside 0–4 is reset to 4, and any
    ''' error gives "".
    ''' </summary>
    Friend Function ShowStopWatch(SW As Stopwatch, Optional Precision As Integer = 4) As String

        Dim myIntervalMS As Integer = SW.ElapsedMilliseconds
        Dim myString As String = ""

        Try

            If Precision < 0 Or Precision > 4 Then

                Precision = 4

            End If

            ' The inner Format builds the specifier; precision 2, for example, gives "{0:F2}".
            ' Dividing by 1000 turns milliseconds into seconds, and the decimal separator follows
            ' the current culture.
            myString = " (SW:" & String.Format("{0:F" & String.Format("{0:0}", Precision) & "}", (myIntervalMS / 1000)) & ") "

        Catch ex As Exception

            myString = ""

        End Try

        Return myString

    End Function

    'Takes ssn in 999999999 format and  converts to 999-99-9999
    Friend Function FormatSSN(ssn As String) As String

        ' Inserts hyphens at fixed positions with no checks: "123456789" gives "123-45-6789".
        ' Shorter input keeps the hyphens with short or empty parts, so "1234" gives "123-4-".
        If ssn Is Nothing Then Return Nothing
        Dim sb As New StringBuilder
        sb.Append(Mid(ssn, 1, 3))
        sb.Append("-")
        sb.Append(Mid(ssn, 4, 2))
        sb.Append("-")
        sb.Append(Mid(ssn, 6, 4))

        Return sb.ToString

    End Function

    'Takes ssn in 999-99-9999 format and  converts to 999999999
    Friend Function UnformatSSN(formattedValue As String) As String

        ' Expects the 11-character hyphenated form and keeps characters 1–3, 5–6 and 8–11, so
        ' "123-45-6789" gives "123456789". The hyphen positions are assumed rather than searched
        ' for.
        If formattedValue Is Nothing Then Return Nothing
        Dim sb As New StringBuilder
        Dim strOutput As String = Nothing

        Try

            sb.Append(Mid(formattedValue, 1, 3))

            sb.Append(Mid(formattedValue, 5, 2))

            sb.Append(Mid(formattedValue, 8, 4))

            strOutput = sb.ToString

        Catch ex As Exception

            strOutput = Nothing

        End Try

        Return strOutput

    End Function

    ''' <summary>
    ''' Adds the typed columns for the layout named by code ("AT", "WK" or "HT") to tb, creating tb
    ''' when it is Nothing; the caller's variable receives the new table through ByRef. An unknown
    ''' code adds no columns and still returns True. False comes back only when a Columns.Add
    ''' throws, as it does for a column name the table already has.
    ''' </summary>
    Public Function TableBuild(ByRef tb As DataTable, code As String) As Boolean

        Try

            ' Single-line If/Else: only when tb already exists and has exactly AT_TABLE_COUNT (4)
            ' columns are its rows cleared and True returned at once. This check applies whatever
            ' code is passed; a new table or one with another column count goes on to column
            ' creation.
            If tb Is Nothing Then tb = New DataTable Else If tb.Columns.Count = AT_TABLE_COUNT Then tb.Rows.Clear() : Return True

            With tb

                Select Case code

                    Case "AT"

                        .Columns.Add(AT_STT_CODE_COL, Type.GetType("System.String"))
                        .Columns.Add(AT_DESC_COL, Type.GetType("System.String"))
                        .Columns.Add(AT_RATE_COL, Type.GetType("System.Double"))
                        .Columns.Add(AT_CALLIN_CODE_COL, Type.GetType("System.String"))

                    Case "WK"

                        .Columns.Add(WK_DATE_COL, Type.GetType("System.DateTime"))
                        .Columns.Add(WK_SCH_COL, Type.GetType("System.String"))
                        .Columns.Add(WK_TEACHER_LOOKUP_COL, Type.GetType("System.String"))
                        .Columns.Add(WK_TEACHER_NAME_COL, Type.GetType("System.String"))
                        .Columns.Add(WK_SUBJ_GRD_COL, Type.GetType("System.String"))
                        .Columns.Add(WK_PSEUDO_COL, Type.GetType("System.String"))
                        .Columns.Add(WK_TY_COL, Type.GetType("System.String"))
                        ' Day, P and Rate are Double so they accept fractional values; Seq is kept
                        ' as text.
                        .Columns.Add(WK_DAY_COL, Type.GetType("System.Double"))
                        .Columns.Add(WK_P_COL, Type.GetType("System.Double"))
                        .Columns.Add(WK_RATE_COL, Type.GetType("System.Double"))
                        .Columns.Add(WK_SEQ_COL, Type.GetType("System.String"))

                    Case "HT"

                        .Columns.Add(HT_DATE_COL, Type.GetType("System.DateTime"))
                        .Columns.Add(HT_SCH_COL, Type.GetType("System.String"))
                        .Columns.Add(HT_TEACHER_NAME_COL, Type.GetType("System.String"))
                        .Columns.Add(HT_SUBJ_GRID_COL, Type.GetType("System.String"))
                        .Columns.Add(HT_PSEUDO_COL, Type.GetType("System.String"))
                        .Columns.Add(HT_TY_COL, Type.GetType("System.String"))
                        .Columns.Add(HT_DAYS_COL, Type.GetType("System.Double"))
                        .Columns.Add(HT_PER_COL, Type.GetType("System.Int32"))
                        .Columns.Add(HT_DAYS_LT_COL, Type.GetType("System.Double"))
                        .Columns.Add(HT_PER_LT_COL, Type.GetType("System.Int32"))

                End Select


            End With

        Catch ex As Exception

            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Expands a year string. Blank gives Nothing, exactly four characters pass through unchanged,
    ''' and anything else is read as an integer and prefixed with "19" when above 49 or "20"
    ''' otherwise, so "24" gives "2024" and "75" gives "1975". The prefix goes on the original text,
    ''' so "7" gives "207". Non-numeric text gives Nothing.
    ''' </summary>
    Friend Function getFullYear(value As String) As String

        Dim sDate As String

        If String.IsNullOrEmpty(Trim(value)) Then

            sDate = Nothing

        Else

            If value.Length = 4 Then

                sDate = value

            Else

                Try

                    If CType(value, Integer) > 49 Then

                        sDate = "19" & value

                    Else

                        sDate = "20" & value

                    End If

                Catch ex As Exception

                    sDate = Nothing

                End Try


            End If

        End If

        Return sDate

    End Function

    ''' <summary>
    ''' Blank gives Nothing and a two-character value is returned as it is. Otherwise characters 3–4
    ''' are taken, so "2024" gives "24" and a three-character "202" gives "2".
    ''' </summary>
    Friend Function getTwoDigitYear(value As String) As String

        If String.IsNullOrEmpty(Trim(value)) Then

            Return Nothing

        Else

            If value.Length = 2 Then

                Return value

            Else

                Try

                    Return Mid(value, 3, 2)

                Catch ex As Exception

                    Return value

                End Try

            End If

        End If

    End Function

    Public Function GetEmployeeFromEMPDAT(Employees As Employee(),
                                          EMPDAT As Employee.EMP_DATA) As Employee

        ' Linear search that returns the first employee whose structure's SSN equals EMPDAT.SSN,
        ' or Nothing when none match. Employees must not be Nothing, because For Each over Nothing
        ' throws.
        For Each emp As Employee In Employees
            Dim EmpStruct As Employee.EMP_DATA = Employee.ToStructure(emp)
            If EMPDAT.SSN = EmpStruct.SSN Then Return emp
        Next

        Return Nothing

    End Function

    'Takes any string numeric value and formats it with a #0 numeric format
    Friend Function ProcessSiteNumber(value As String) As String

        ' CInt drops leading zeros and rounds halves to the even neighbor: "007" gives "7" and
        ' "2.5" gives "2". Blank or non-numeric input gives Nothing.
        Try

            Return Format(CInt(value), "#0")

        Catch ex As Exception

            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Advanced becomes "A"; every other value, Simple included, becomes "S".
    ''' </summary>
    Friend Function SearchTypeToString(st As Employee.EMP_SEARCH_TYPE) As String
        If st = Employee.EMP_SEARCH_TYPE.Advanced Then
            Return "A"
        Else
            Return "S"
        End If
    End Function

    ''' <summary>
    ''' Case-insensitive: only "A" gives Advanced, and empty or any other text gives Simple.
    ''' </summary>
    Friend Function StringToSearchType(theSearchTypeString As String) As Employee.EMP_SEARCH_TYPE
        Dim retVal As Employee.EMP_SEARCH_TYPE = Employee.EMP_SEARCH_TYPE.Simple
        If String.IsNullOrEmpty(theSearchTypeString) Then
            retVal = Employee.EMP_SEARCH_TYPE.Simple
        Else
            If UCase(theSearchTypeString) = "A" Then
                retVal = Employee.EMP_SEARCH_TYPE.Advanced
            Else
                retVal = Employee.EMP_SEARCH_TYPE.Simple
            End If
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' Applicants becomes "A" and Employees "E"; every other value, Both included, becomes "B".
    ''' </summary>
    Friend Function SearchCoverageToString(SC As Employee.EMP_SEARCH_COVERAGE) As String
        If SC = Employee.EMP_SEARCH_COVERAGE.Applicants Then
            Return "A"
        ElseIf SC = Employee.EMP_SEARCH_COVERAGE.Employees Then
            Return "E"
        Else
            Return "B"
        End If

    End Function

    ''' <summary>
    ''' Case-insensitive. Empty text and any unrecognized code give Employees.
    ''' </summary>
    Friend Function StringToSearchCoverage(theString As String) As Employee.EMP_SEARCH_COVERAGE
        Dim retVal As Employee.EMP_SEARCH_COVERAGE = Employee.EMP_SEARCH_COVERAGE.Employees
        If String.IsNullOrEmpty(theString) Then
            retVal = Employee.EMP_SEARCH_COVERAGE.Employees
        Else
            If UCase(theString) = "A" Then
                retVal = Employee.EMP_SEARCH_COVERAGE.Applicants
            ElseIf UCase(theString) = "E" Then
                retVal = Employee.EMP_SEARCH_COVERAGE.Employees
            ElseIf UCase(theString) = "B" Then
                retVal = Employee.EMP_SEARCH_COVERAGE.Both
            End If
        End If

        Return retVal
    End Function

    ''' <summary>
    ''' SSN and alternate-ID searches both become "SS", and StringToSearchCategory reads "SS" back
    ''' as SearchBySSN only, so SearchByAlternateID does not survive a round trip. Every value not
    ''' tested here, first-name search among them, becomes "FN".
    ''' </summary>
    Friend Function SearchCategoryToString(sc As Employee.EMP_SEARCH_CATEGORY) As String
        If sc = Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference Then
            Return "ER"
        ElseIf (sc = Employee.EMP_SEARCH_CATEGORY.SearchBySSN) OrElse (sc = Employee.EMP_SEARCH_CATEGORY.SearchByAlternateID) Then
            Return "SS"
        ElseIf sc = Employee.EMP_SEARCH_CATEGORY.SearchByLastName Then
            Return "NM"
        Else
            Return "FN"
        End If

    End Function

    ''' <summary>
    ''' Case-insensitive; empty text and unknown codes give SearchByLastName.
    ''' </summary>
    Friend Function StringToSearchCategory(theString As String) As Employee.EMP_SEARCH_CATEGORY
        Dim retVal As Employee.EMP_SEARCH_CATEGORY = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
        If String.IsNullOrEmpty(theString) Then
            retVal = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
        Else
            If UCase(theString) = "ER" Then
                retVal = Employee.EMP_SEARCH_CATEGORY.SearchByExternalReference
            ElseIf UCase(theString) = "SS" Then
                retVal = Employee.EMP_SEARCH_CATEGORY.SearchBySSN
            ElseIf UCase(theString) = "NM" Then
                retVal = Employee.EMP_SEARCH_CATEGORY.SearchByLastName
            ElseIf UCase(theString) = "FN" Then
                retVal = Employee.EMP_SEARCH_CATEGORY.SearchByFirstName
            End If

        End If

        Return retVal
    End Function

    ''' <summary>
    ''' Wraps the three strings unchanged in a PHONENUMBER inside a new PHONEINFO; every other
    ''' PHONEINFO member keeps its default value.
    ''' </summary>
    Friend Function StringToPhoneInfo(pAreaCode As String, pNumber As String, pExtension As String) As ConstantsAndStructures.TELTANORDataStructures.PHONEINFO
        Dim PH As New ConstantsAndStructures.TELTANORDataStructures.PHONEINFO With {
            .Number = New ConstantsAndStructures.TELTANORDataStructures.PHONENUMBER With {
                .AreaCode = pAreaCode,
                .Number = pNumber,
                .Extension = pExtension}}
        Return PH
    End Function

    ''' <summary>
    ''' Returns the first letter of the enum member's name, or one space for NotSpecified: Male,
    ''' Female, Unknown, NonBinary, Boy and Girl give M, F, U, N, B and G. Renaming a member
    ''' therefore changes the code this function produces.
    ''' </summary>
    Friend Function GenderInfoToString(GI As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO) As String
        Dim retVal As String = Space(1)
        If GI = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.NotSpecified Then
            Return retVal
        Else
            Return GI.ToString.Substring(0, 1)
        End If
    End Function

    ''' <summary>
    ''' Exact, case-sensitive match on a single letter: M, F, X, N, B and G. Unknown is read from
    ''' "X", and lowercase, padded or any other text gives NotSpecified.
    ''' </summary>
    Friend Function StringToGenderInfo(GI As String) As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO
        Dim retVal As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO
        If GI = "M" Then retVal = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.Male : Return retVal
        If GI = "F" Then retVal = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.Female : Return retVal
        If GI = "X" Then retVal = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.Unknown : Return retVal
        If GI = "N" Then retVal = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.NonBinary : Return retVal
        If GI = "B" Then retVal = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.Boy : Return retVal
        If GI = "G" Then retVal = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.Girl : Return retVal

        Return TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.NotSpecified
    End Function


    ''' <summary>
    ''' Sets up the caption of the form when the form is resized
    ''' </summary>
    ''' <param name="theForm"></param>
    ''' <param name="leftText"></param>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Sub OnFormResized(ByVal theForm As Form, leftText As String, sender As Object, e As EventArgs)
        ' Rebuilds the caption through CoreRoutines.SetupFormCaption with leftText on the left and
        ' a fixed right-hand text; any error is ignored.
        Try

            TELTANORSystem.TELTANORNetBase.CoreRoutines.SetupFormCaption(theForm, leftText, "", "TELTANOR/OASIS")

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Hand-off slot between GetSubstitute and its insertSubstitute callback. Every call shares
    ''' this one module field, so two calls must not overlap.
    ''' </summary>
    Private tempDSUB As D_SUBSTITUTE

    ''' <summary>
    ''' Fetches one substitute record: it builds a command key from district, SSN and year, runs a
    ''' RetrieveData request through a DataprocessorX on EntryPoint._MySocketProxy, and returns
    ''' through DSUB whatever insertSubstitute left in tempDSUB. DSUB is Nothing when no record came
    ''' back or parsing failed. Reading tempDSUB right after GetData relies on GetData having run
    ''' the callback before it returns.
    ''' </summary>
    Public Sub GetSubstitute(dist As String, SSN As String, UserYear As String, ByRef DSUB As D_SUBSTITUTE)

        Dim _CK As CommandKey = Nothing
        Dim _DP As DataprocessorX = Nothing
        Dim sKey As New StringBuilder, lBuffLen As Integer

        ' Cleared first so that a request which never calls back leaves DSUB as Nothing rather
        ' than an earlier result.
        tempDSUB = Nothing

        ' The key is the district padded to three digits, then the SSN as given, then the
        ' four-digit year from TELTANORClass.UserYear: district "5" in year "24" gives "005" + SSN
        ' + "2024".
        sKey.Append(dist.PadLeft(3, "0"))
        ' The SSN is appended as given, without padding, so the key's length and layout depend on
        ' the SSN text the caller passes.
        sKey.Append(SSN)
        sKey.Append(GetCCYYfromYYString(TELTANORClass.UserYear))
        ' Buffer size comes from PERPAY.STT_D_SUBSTITUTE.GetSize for the server's data format;
        ' dynamic buffering is turned off below, so this size is the one the request uses.
        lBuffLen = PERPAY.STT_D_SUBSTITUTE.GetSize(EntryPoint._MySocketProxy.ServerDataType)
        ' These CommandKey fields identify the request to the server; the empty status messages
        ' mean no success or failure text is supplied with it.
        _CK.CK_TaskApp = "HRE"
        _CK.CK_TaskModule = "HRSTT"
        _CK.CK_TaskTask = "GENERAL"
        _CK.CK_Command = "02"
        _CK.CK_Option = "01"
        _CK.CK_ipStatus = "00"
        _CK.CK_ipEncrypt = "N"
        _CK.CK_Key = sKey.ToString
        _CK.CK_StatusMessageFail = ""
        _CK.CK_StatusMessageSuccess = ""
        _CK.CK_BufferSize = lBuffLen

        If _DP Is Nothing Then
            _DP = New DataprocessorX(_CK, Nothing, EntryPoint._MySocketProxy)
        Else
            _DP.CommandKey = _CK
        End If

        _DP.SetDatAction(DataprocessorX.DataActions.RetrieveData)
        ' The callback must be set before GetData, since the callback is what fills tempDSUB from
        ' the reply records.
        _DP.InsertRecordDelegate = AddressOf insertSubstitute
        _DP.UseDynamicBuffer = False
        _DP.GetData()

        DSUB = tempDSUB

    End Sub

    ''' <summary>
    ''' Keeps only the first record as the result. A parsing failure is swallowed and Nothing is
    ''' returned.
    ''' </summary>
    Private Sub insertSubstitute(ByVal records() As String, bFound As Boolean)
        tempDSUB = Nothing

        If records IsNot Nothing AndAlso records.Length <> 0 Then
            Dim recCount As Integer
            Dim retDSUBs() As D_SUBST_RECORD

            recCount = records.Length
            ' One slot per record is allocated, and each record string is parsed with FromString
            ' for the server's data format; every record is parsed even though only element 0 is
            ' kept.
            ReDim retDSUBs(UBound(records))
            retDSUBs(LBound(records)) = New D_SUBST_RECORD("dummy")

            Try

                For i As Integer = 0 To recCount - 1

                    retDSUBs(i).DSUBT = retDSUBs(i).DSUBT.FromString(records(i), EntryPoint._MySocketProxy.ServerDataType)

                Next

            Catch ex As Exception
                Exit Sub
            End Try

            ' Reached only when every record parsed without error; the first parsed record becomes
            ' the result.
            tempDSUB = New D_SUBSTITUTE
            tempDSUB.Structure = retDSUBs(0)

        End If

    End Sub

    'Takes a whole string like $ 123.34 and extracts Numeric Amount of 123.34. If any error then returns 0
    Public Function ExtractNumericAmountFromDollarAmount(dollarAmt As String) As Double

        ' Blank input gives 0. Only a "$" in the very first position is removed, then
        ' Double.TryParse reads the rest in the current culture, which allows leading spaces and
        ' thousands separators: "$ 123.34" gives 123.34 and "1,234.5" gives 1234.5 in a culture
        ' using '.' decimals. " $5" keeps its "$", fails to parse and gives 0.
        If String.IsNullOrEmpty(Trim(dollarAmt)) Then Return 0

        Dim valOut As Double = 0

        If dollarAmt.Substring(0, 1) = "$" Then
            dollarAmt = dollarAmt.Substring(1)
        End If

        Double.TryParse(dollarAmt, valOut)
        Return valOut

    End Function

    ''' <summary>
    ''' The port argument is "29", then the third digit of TELTANORClass.Port, then "28": port 12345
    ''' gives PORT=29328. Str puts a leading space before positive numbers, and Trim removes it
    ''' before Mid. Shell returns without waiting for the program.
    ''' </summary>
    Public Sub LaunchReport()
        'Launches TELTANOR Report Center
        Call Shell(TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathEXE & "\qsscontrolcenter\qssjobmenu.exe PORT=29" & Mid(Trim(Str(TELTANORSystem.TELTANORNetBase.TELTANORClass.Port)), 3, 1) & "28, SID=" & TELTANORSystem.TELTANORNetBase.TELTANORClass.SessionID &
            ", MENUGROUP=FINRGLR, LEVEL=2, TITLE= Finance Reports ", AppWinStyle.MinimizedFocus)

    End Sub

    ''' <summary>
    ''' Treats year as a fiscal year running from July 1 of the previous year through June 30 of
    ''' that year, both ends included; "24" is expanded by getFullYear to 2024. Blank or non-numeric
    ''' text gives False. d keeps its time part, so a moment after midnight on the closing June 30
    ''' falls outside the range.
    ''' </summary>
    Public Function IsDateInFiscalYear(year As String, d As Date) As Boolean
        If String.IsNullOrEmpty(Trim(year)) Then
            Return False
        End If

        If Not IsNumeric(year) Then
            Return False
        End If

        year = getFullYear(year)

        Dim fiscalYear As Integer = CInt(year)
        ' year is converted implicitly from the expanded text; both range bounds are at midnight.
        Dim lastYear As Integer = year - 1
        Dim beginDate As Date = New Date(lastYear, 7, 1)
        Dim endDate As Date = New Date(fiscalYear, 6, 30)

        Return d >= beginDate And d <= endDate

    End Function

    Public Sub PrintForm(theForm As Form)
        TELTANORSystem.TELTANORNetBase.TELTANORFormPrinter.PrintForm(theForm, True, True)
    End Sub

    ''' <summary>
    ''' Accepts Y, YES, T or TRUE in any case. The text is not trimmed, so " Y" is False, and
    ''' Nothing is False.
    ''' </summary>
    Public Function HPYesNoToBoolean(YesNo As String) As Boolean
        If YesNo Is Nothing Then Return False
        Select Case UCase(YesNo)
            Case "Y", "YES", "T", "TRUE"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Returns true if string has 'Y' , 'Yes', 'T' or 'True' for any case.
    ''' </summary>
    ''' <param name="YesNo"></param>
    ''' <param name="defaultResponse"></param>
    ''' <returns></returns>
    Public Function HPYesNoToBoolean(YesNo As String, defaultResponse As Boolean) As Boolean
        ' Only blank input (Nothing, empty or all spaces) returns defaultResponse. Any other text
        ' is tested untrimmed, as in the one-argument overload, so "N" or "X" gives False whatever
        ' the default is.
        If String.IsNullOrEmpty(Trim(YesNo)) Then Return defaultResponse
        Select Case UCase(YesNo)
            Case "Y", "YES", "T", "TRUE"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Comparer for date columns: each item's text is parsed by String2Date, and text that is not a
    ''' date counts as ZERO_DATE, so such cells sort together with empty dates. A Nothing item also
    ''' counts as ZERO_DATE, because its ToString throws inside the Try. The return value follows
    ''' Date.Compare: negative, zero or positive.
    ''' </summary>
    Public Function GridSortDates(ByVal itemA As Object, ByVal itemB As Object) As Integer

        Dim date1 As Date = TELTANORDateTimePicker.ZERO_DATE
        Try

            date1 = String2Date(itemA.ToString)

        Catch ex As Exception

        End Try

        Dim date2 As Date = TELTANORDateTimePicker.ZERO_DATE
        Try

            date2 = String2Date(itemB.ToString)

        Catch ex As Exception

        End Try

        Return Date.Compare(date1, date2)

    End Function

    ''' <summary>
    ''' IsDate and CType both read the text in the current culture, so a day/month-ordered string is
    ''' read differently under a month-first culture.
    ''' </summary>
    Private Function String2Date(holddate As String) As Date

        Dim currentculturedate As Date = TELTANORDateTimePicker.ZERO_DATE

        If IsDate(holddate) Then

            currentculturedate = CType(holddate, Date)

        End If

        Return currentculturedate

    End Function

    ''' <summary>
    ''' Inverse of HPYesNoToBoolean for the single-letter form: True gives "Y", and False gives "N",
    ''' or one space when useSpaceForFalse is set.
    ''' </summary>
    Public Function BooleanToHPYesNo(b As Boolean, Optional useSpaceForFalse As Boolean = False) As String
        If b Then
            Return "Y"
        Else
            If useSpaceForFalse Then
                Return Space(1)
            Else
                Return "N"
            End If
        End If
    End Function

    Public Function Integer2String(theInt As Integer) As String
        Return CStr(theInt)
    End Function

    ''' <summary>
    ''' Case-insensitive, unlike StringToGenderInfo, and also accepts MALE and FEMALE. The text is
    ''' not trimmed; Nothing or unknown values give NotSpecified.
    ''' </summary>
    Public Function HPSexToGenderInfo(HPSex As String) As ConstantsAndStructures.TELTANOREnumerations.GENDERINFO
        Dim retVal As ConstantsAndStructures.TELTANOREnumerations.GENDERINFO = ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.NotSpecified
        If HPSex Is Nothing Then Return retVal

        Select Case UCase(HPSex)
            Case "M", "MALE"
                retVal = ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.Male
            Case "F", "FEMALE"
                retVal = ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.Female
            Case "X"
                retVal = ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.Unknown
            Case "N"
                retVal = ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.NonBinary
            Case "B"
                retVal = ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.Boy
            Case "G"
                retVal = ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.Girl
        End Select
        Return retVal
    End Function

    ''' <summary>
    ''' Same rule as GenderInfoToString: the first letter of the member name, or one space for
    ''' NotSpecified.
    ''' </summary>
    Public Function GenderInfoToHPSex(GI As TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO) As String
        Dim retVal As String = Space(1)
        If GI = TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations.GENDERINFO.NotSpecified Then
            Return retVal
        Else
            Return GI.ToString.Substring(0, 1)
        End If
    End Function

    ''' <summary>
    ''' Adds separators to a numeric time according to its length. 8 or more digits give "HH:mm:ss."
    ''' followed by the rest, 6–7 give "HH:mm:ss" with any 7th digit dropped, and 4–5 give "HH:mm".
    ''' Shorter or non-numeric text is returned unchanged. For example "13054599" gives
    ''' "13:05:45.99".
    ''' </summary>
    Friend Function FormatTimeString(sTime As String) As String
        If Not IsNumeric(sTime) Then Return sTime

        If sTime.Length >= 8 Then Return Mid(sTime, 1, 2) & ":" & Mid(sTime, 3, 2) & ":" & Mid(sTime, 5, 2) & "." & Mid(sTime, 7)
        If sTime.Length >= 6 Then Return Mid(sTime, 1, 2) & ":" & Mid(sTime, 3, 2) & ":" & Mid(sTime, 5, 2)
        If sTime.Length >= 4 Then Return Mid(sTime, 1, 2) & ":" & Mid(sTime, 3, 2)

        Return sTime

    End Function

    ''' <summary>
    ''' Reads an integer as HHMMSS followed by two further digits: 13054500 gives "13:05:45", while
    ''' 130545 is zero-filled to "00130545" and read as hour 00, minute 13, second 05. An hour below
    ''' 01 or above 23 becomes 01, and a minute or second outside 00–59 becomes 00. Any failure
    ''' returns a single space.
    ''' </summary>
    Friend Function MakeTime(ByVal intTime As Integer) As String

        Try

            Dim strTime As String

            ' The eight-digit format zero-fills on the left, and the first six characters are kept
            ' as hour, minute and second. PadRight(6) matters only if the formatted text were
            ' shorter than six.
            strTime = String.Format("{0:00000000}", intTime).ToString.PadRight(6)
            strTime = strTime.Substring(0, 6)

            Dim strHour As String = "01"
            Dim strMinute As String = "01"
            Dim strSecond As String = "01"

            strHour = Mid(strTime, 1, 2)
            strMinute = Mid(strTime, 3, 2)
            strSecond = Mid(strTime, 5, 2)

            ' Two-character digit strings compare in the same order as their numeric values, so
            ' these string tests act as range checks.
            If strHour < "01" Or strHour > "23" Then
                strHour = "01"
            End If

            If strMinute < "00" Or strMinute > "59" Then
                strMinute = "00"
            End If

            If strSecond < "00" Or strSecond > "59" Then
                strSecond = "00"
            End If

            MakeTime = Format(CDate(strHour & ":" & strMinute & ":" & strSecond), "HH:mm:ss")

        Catch ex As Exception

            MakeTime = " "

        End Try

    End Function

    Friend Sub DataSetForceChangedRowsToUpdate(ds As DataSet)
        ' This sub iterates through the rows of each data table in the data set. If the row has a pending 
        ' (proposed) edit, it ends the edit so the change is committed to the row. 

        If ds Is Nothing Then
            Return
        End If


        For i As Integer = 0 To ds.Tables.Count - 1

            For j As Integer = 0 To ds.Tables(i).Rows.Count - 1

                ' Only a row inside BeginEdit has a Proposed version. EndEdit moves it into
                ' Current, so RowState and GetChanges report the edit; a pending edit is not
                ' reported as a change until this happens.
                If ds.Tables(i).Rows(j).HasVersion(DataRowVersion.Proposed) Then

                    ds.Tables(i).Rows(j).EndEdit()

                End If

            Next

        Next

    End Sub

    ''' <summary>
    ''' Formats theValue to a fixed width. With decimals it uses "0." plus noOfDecimals zeros ("7.5"
    ''' with 2 gives "7.50"); without decimals it zero-fills an integer to maxLength digits ("42"
    ''' with maxLength 5 gives "00042"). Text that does not parse is formatted as zero. Invalid
    ''' sizes (negative decimals, a non-positive maxLength, or more decimals than maxLength) return
    ''' Nothing.
    ''' </summary>
    Friend Function GetFormattedNumericValue(theValue As String, noOfDecimals As Integer, maxLength As Integer) As String

        If noOfDecimals < 0 Then Return Nothing
        If maxLength <= 0 Then Return Nothing
        If noOfDecimals > maxLength Then Return Nothing

        Try

            Dim db As Double = 0
            Dim intValue As Integer = 0
            Dim formatSpec As String = Nothing
            Dim formattedString As String = Nothing

            If noOfDecimals > 0 Then
                Double.TryParse(theValue, db)
                formatSpec = "0." & New String("0"c, noOfDecimals)
                formattedString = Format(db, formatSpec)
            Else
                Integer.TryParse(theValue, intValue)
                formatSpec = New String("0"c, maxLength)
                formattedString = Format(intValue, formatSpec)
            End If

            ' Keeps only the rightmost maxLength characters, so high-order digits or a minus sign
            ' are lost: 123456 with maxLength 4 gives "3456", and "7.50" with maxLength 3 gives
            ' ".50".
            If formattedString.Length > maxLength Then
                Dim reduceBy As Integer = formattedString.Length - maxLength
                formattedString = formattedString.Substring(reduceBy)
            End If

            Return formattedString

        Catch Ex As Exception
            Return Nothing
        End Try

    End Function

    ' This function split the buffer from the network into separate records for easy handling
    '  Returns Multi record string array

    Public Function SplitRecords(
        ByVal RecordBuffers() As String,
        ByVal RecordLen As Integer) As String()

        ' Cuts each buffer, in order, into RecordLen-sized pieces and collects all pieces into one
        ' flat array; the last piece of a buffer may be shorter. Empty or all-space buffers add
        ' nothing, and the result is Nothing when no piece is produced. For example buffers
        ' "AAABBBCC" and "DDD" with RecordLen 3 give "AAA", "BBB", "CC", "DDD".
        Dim StartCount As Integer

        Dim RecordArray As String() = Nothing

        Dim j As Integer, i As Integer
        Dim qstr As String

        Dim lngCount As Integer = 0

        For j = LBound(RecordBuffers) To UBound(RecordBuffers)

            StartCount = 1

            ' Ceiling rounds up so that a trailing partial record gets its own pass; Mid then
            ' returns whatever characters are left.
            For i = 0 To CInt(Math.Ceiling(RecordBuffers(j).Length / RecordLen)) - 1

                If Not RecordBuffers(j) Is Nothing AndAlso RecordBuffers(j).Trim <> "" Then

                    lngCount = lngCount + 1

                    ' ReDim Preserve grows the array by one for each piece, copying it every time.
                    ReDim Preserve RecordArray(lngCount - 1)

                    qstr = Mid(RecordBuffers(j), StartCount, RecordLen)
                    RecordArray(lngCount - 1) = Mid(RecordBuffers(j), StartCount, RecordLen)
                    StartCount = StartCount + RecordLen

                End If

            Next

        Next

        Return RecordArray

    End Function

    Public Function GetStateCodes() As String()

        ' Enum.GetNames returns the member names ordered by their underlying values, so the combo
        ' order follows the STATES declaration values.
        Return [Enum].GetNames(GetType(ConstantsAndStructures.TELTANOREnumerations.STATES))

    End Function

    ''' <summary>
    ''' Loads State Codes in TELTANORCombo using Enumeration defined
    ''' </summary>
    ''' <param name="theCombo"></param>
    ''' <remarks>This procedure loads states in combo from enumeration defined.
    ''' First item is always blank</remarks>
    Public Sub LoadStatesInCombo(theCombo As TELTANORComboBox)

        ' A single-space entry is added first and selected, so index 0 means no state is chosen;
        ' each state code is passed as both arguments of AddItem.
        Dim states As String() = GetStateCodes()

        With theCombo

            .Clear()

            .AddItem(" ", " ")

            For Each state As String In states

                .AddItem(state, state)

            Next

            .SelectedIndex = 0

        End With

    End Sub

    ''' <summary>
    ''' TryParse never throws and leaves 0 on failure: "12a", blank and Nothing give 0, "+7" gives
    ''' 7, and a decimal such as "1.5" fails and gives 0.
    ''' </summary>
    Friend Function ExtractIntegerFromString(theString As String) As Integer

        Dim retVal As Integer = 0
        Try

            Integer.TryParse(theString, retVal)
            Return retVal

        Catch ex As Exception

            Return retVal

        End Try

    End Function


    Friend Function IsIntegerInIntegerArray(theArray As Integer(), val As Integer) As Boolean
        If theArray Is Nothing Then Return False

        Return Array.IndexOf(theArray, val) >= 0

    End Function


    ''' <summary>
    ''' Array.IndexOf uses String equality, so the match is case- and space-sensitive.
    ''' </summary>
    Friend Function IsStringInStringArray(theArray As String(), val As String) As Boolean
        If theArray Is Nothing Then Return False
        Return Array.IndexOf(theArray, val) >= 0

    End Function

    ''' <summary>
    ''' Both bounds are inclusive; when min is greater than max, no value passes.
    ''' </summary>
    Friend Function IsIntegerInRange(min As Integer, max As Integer, val As Integer) As Boolean
        Return (val >= min) AndAlso (val <= max)

    End Function


    ''' <summary>
    ''' Applies the district's account layout to actin and enables lookup. Under On Error Resume
    ''' Next, a failing statement is skipped and execution continues with the next. Unlike the
    ''' five-argument overload, it does not clear the text, set AllowQuestionMark or prefill
    ''' placeholders, and the list name uses the district's own number with the user's year:
    ''' district 7 and year 24 give "AccountEntryList0724".
    ''' </summary>
    Friend Sub SetUpAccountClass(ByRef actin As TELTANORAccountClass,
                                 Districtin As GLDSYS.DISTRICT)

        On Error Resume Next
        actin.FldCount = Districtin.AcNoFields

        For i As Integer = 0 To Districtin.AcNoFields - 1

            actin.FldLen(i) = Districtin.AcFieldLen(i)
            actin.FldDelimiter(i) = Districtin.AcFieldDelim(i)
            actin.FldNumeric(i) = IIf(Districtin.AcFieldType(i) = "N", True, False)

        Next


        actin.AcctTitle = Districtin.AcctTitle
        actin.AllowLookUp = True
        actin.DataName = "AccountEntryList" & String.Format("{0:00}", CType(Districtin.No, Integer)) & String.Format("{0:00}", CType(TELTANORClass.UserYear, Integer))


        actin.Setup()


    End Sub


    Friend Function GetObjectPartOfAccountClass(theAccountClassNumber As String, theDist As GLDSYS.DISTRICT) As String

        ' theAccountClassNumber must not be Nothing, because Trim is called on it before any
        ' check.
        If String.IsNullOrEmpty(theAccountClassNumber.Trim) Then Return Nothing

        Dim objStr As String = Nothing

        Try 'Get object part

            ' ObjectLoc is a 1-based field number, and that field's 1-based start and its length
            ' select the characters. For example ObjectLoc 3, with field 3 starting at 8 and 4
            ' long, takes characters 8–11. A number too short for the field makes Substring throw,
            ' and Nothing is returned.
            Dim lo As Integer = theDist.ObjectLoc
            Dim st As Integer = theDist.AcFieldStart(lo - 1)
            Dim ln As Integer = theDist.AcFieldLen(lo - 1)
            objStr = theAccountClassNumber.Substring(st - 1, ln)

        Catch ex As Exception
        End Try

        Return objStr

    End Function

    ''' <summary>
    ''' Returns the Tag of the selected item, or Nothing when there is no combo, no selection (index
    ''' -1), no tag on the item, or reading the tag throws.
    ''' </summary>
    Friend Function GetSelectedListItemTag(ByRef theCombo As TELTANORComboBox) As Object

        If theCombo Is Nothing Then Return Nothing

        Dim itemIndex As Integer = theCombo.SelectedIndex
        If itemIndex < 0 Then Return Nothing

        If theCombo.ListItemHasTag(itemIndex) = False Then Return Nothing

        Dim retVal As Object = Nothing
        Try

            retVal = theCombo.ListItemTag(itemIndex)


        Catch ex As Exception

        End Try

        Return retVal

    End Function

    ''' <summary>
    ''' Selects the first item whose tag is the same object as theTag, using Is (reference identity)
    ''' rather than value equality, so an equal but separate object, or a separately boxed number,
    ''' will not match. Nothing selects index 0. If no item matches, the selection is left as it
    ''' was.
    ''' </summary>
    Friend Sub SelectItemByTag(ByRef theCombo As TELTANORComboBox, theTag As Object)

        If theTag Is Nothing Then
            Try
                theCombo.SelectedIndex = 0
                Exit Sub
            Catch ex As Exception
            End Try
        End If

        Dim itemTag As Object = Nothing
        Dim itemIndex As Integer = 0
        Try

            For Each item As Controls.SharedClasses.TELTANORListItem In theCombo.Items

                Try

                    itemTag = item.ListItemTag

                Catch ex As Exception
                End Try

                Try

                    If itemTag Is theTag Then
                        theCombo.SelectedIndex = itemIndex
                        Exit For
                    End If

                Catch ex As Exception
                End Try

                itemIndex += 1

            Next

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' String overload: Nothing, empty or all-space tags select index 0. Otherwise each item's tag
    ''' is converted to String and compared with VB's = operator, and the first equal one is
    ''' selected; a tag that matches nothing leaves the selection unchanged.
    ''' </summary>
    Friend Sub SelectItemByTag(ByRef theCombo As TELTANORComboBox, theTag As String)

        If theTag Is Nothing Then
            Try
                theCombo.SelectedIndex = 0
                Exit Sub
            Catch ex As Exception
            End Try
        Else
            If Trim(theTag).Length = 0 Then
                Try
                    theCombo.SelectedIndex = 0
                    Exit Sub
                Catch ex As Exception
                End Try
            End If
        End If

        Dim itemTag As String = Nothing
        Dim itemIndex As Integer = 0
        Try

            For Each item As Controls.SharedClasses.TELTANORListItem In theCombo.Items

                Try

                    itemTag = CType(item.ListItemTag, String)

                Catch ex As Exception
                End Try

                Try

                    If itemTag = theTag Then
                        theCombo.SelectedIndex = itemIndex
                        Exit For
                    End If

                Catch ex As Exception
                End Try

                itemIndex += 1

            Next

        Catch ex As Exception

        End Try


    End Sub

    Public Sub SetDatePickerValue(ByRef theControl As TELTANORDateTimePicker, ByRef theDate As Date)

        If Not isZeroDate(theDate) Then
            ' When the date equals Today at midnight, the control is first set to the following
            ' day, so the assignment of Today below is a change of value rather than a repeat of
            ' the same one.
            If Date.Compare(theDate, Today) = 0 Then
                Dim d As Date = DateAdd(DateInterval.Day, 1, theDate)
                theControl.Value() = d
            End If
            theControl.Value() = theDate
        Else
            theControl.Value() = Now 'this will set the edit mask as well as the color, if we set the theControl.Value() to Zero Date these things do not happen as the event       ValueChanged  is not triggered
            theControl.ClearDate() 'followed by a call to clear the date will reset the color and edit mask
        End If
    End Sub


    Friend Sub ClearDates(theForm As Form)

        ClearDatesOnForm(theForm)

    End Sub

    Public Function HPTimetoStrMulti(iTime As Integer, Optional sFormat As String = "HH:mm:ss") As String

        Dim strTime As New StringBuilder
        Dim retVal As String

        Try

            ' A format with no colon returns "" at once, before any other check.
            If Not sFormat.Contains(":") Then Return ""

            'Break the incoming sFormat string by ":". Could be HH:mm:ss:ms or could be HH:mm:ss or could be HH:mm. 
            'Set sFormat to lower first.

            Dim formatArr() As String = sFormat.ToLower.Split(CChar(":"))
            Dim allAllowedFormatValues() As String = {"hh", "mm", "ss", "ms"}
            Dim isFormatValid As Boolean = True
            'check if each element of the format string matches an element in the allowed format values. If not found, 
            'then return the default time.

            Dim allKeyValuesSortedList As New SortedList(Of String, String)
            Dim iTimeAsString As String = iTime.ToString

            ' Zero-fills to eight digits and reads them as HHMMSS plus two more: 93000 becomes
            ' "00093000", giving 00:09:30 with the default format. 13054599 with "HH:mm" gives
            ' "13:05", and with "ss:ms" gives "45:99".
            iTimeAsString = iTimeAsString.PadLeft(8, "0"c)

            For Each item As String In formatArr
                If Array.IndexOf(allAllowedFormatValues, item) < 0 Then

                    isFormatValid = False

                End If
            Next

            If isFormatValid = False Then

                Return "12:00:00"

            End If

            ' An all-zero value returns the same fixed "12:00:00" as an invalid format, whatever
            ' sFormat asks for; any exception also ends in that value.
            If iTimeAsString = "00000000" Then Return "12:00:00"

            'now set up a sorted list with key value pairs of the four elements of a value
            allKeyValuesSortedList.Add("hh", Mid(iTimeAsString, 1, 2))
            allKeyValuesSortedList.Add("mm", Mid(iTimeAsString, 3, 2))
            allKeyValuesSortedList.Add("ss", Mid(iTimeAsString, 5, 2))
            allKeyValuesSortedList.Add("ms", Mid(iTimeAsString, 7, 2))

            'Now build the allowed hour, minute, second, millisecond representations by finding out the key and appending the 
            'values

            For Each formatPart As String In formatArr
                strTime.Append(allKeyValuesSortedList(formatPart))
                strTime.Append(":"c)
            Next

            ' Each part was followed by a colon, so TrimEnd removes the trailing one: "13:05:"
            ' becomes "13:05".
            retVal = strTime.ToString.TrimEnd(CChar(":"))

        Catch ex As Exception

            retVal = "12:00:00"

        End Try

        Return retVal

    End Function

    Friend Function GetDateInStandardTELTANORFomat(D As Date) As String
        ' Zero dates, as isZeroDate defines them, give Nothing. In the Format pattern, "/" stands
        ' for the current culture's date separator.
        If isZeroDate(D) Then Return Nothing
        Return Format(D, "MM/dd/yyyy")
    End Function

    Friend Function getMMDDYYYYDateFromDate(theDate As Date) As String
        Dim MMDDYY As String
        ' Eight spaces stand for an empty date, which here means only the exact date in the CDate
        ' literal at midnight. CDate parses that literal in the current culture. Every other date,
        ' Date.MinValue included, is written as eight digits.
        If theDate.CompareTo(CDate("12/31/1899")) = 0 Then
            MMDDYY = Space(8)
        Else
            MMDDYY = theDate.ToString("MMddyyyy")
        End If
        Return MMDDYY
    End Function

    Friend Function getMMDDYYDateFromDate(theDate As Date) As String
        Dim MMDDYY As String
        ' Same empty-date rule as getMMDDYYYYDateFromDate, with six spaces and a two-digit year.
        If theDate.CompareTo(CDate("12/31/1899")) = 0 Then
            MMDDYY = Space(6)
        Else
            MMDDYY = theDate.ToString("MMddyy")
        End If
        Return MMDDYY
    End Function


    Friend Function getCCYYMMDDStringFromDate(theDate As Date) As String

        ' Any date on or before ZERO_DATE becomes eight spaces, so Date.MinValue is blanked as
        ' well.
        If theDate <= TELTANORDateTimePicker.ZERO_DATE Then Return New String(Space(1), 8)
        Return theDate.ToString("yyyyMMdd")
    End Function

    ''' <summary>
    ''' Reads the first eight characters as year, month and day. Nothing, text shorter than 8,
    ''' "00000000" or eight spaces return TELTANORDateTimePicker2.ZERO_DATE. An impossible date,
    ''' such as month 13, is swallowed and returns Date.MinValue, the default value of theDate,
    ''' which isZeroDate also treats as empty.
    ''' </summary>
    Friend Function getDateFromCCYYMMDDString(theString As String) As Date
        Dim theDate As Date
        If theString Is Nothing Then Return TELTANORDateTimePicker2.ZERO_DATE
        If String.IsNullOrEmpty(theString) Then Return TELTANORDateTimePicker2.ZERO_DATE
        If theString.Length < 8 Then Return TELTANORDateTimePicker2.ZERO_DATE
        If theString = "00000000" Then Return TELTANORDateTimePicker2.ZERO_DATE

        theString = theString.Substring(0, 8)

        If theString = Space(8) Then Return TELTANORDateTimePicker2.ZERO_DATE

        Try
            ' The substrings are converted implicitly to Integer, so non-digit characters also end
            ' in the Catch.
            theDate = New Date(theString.Substring(0, 4), theString.Substring(4, 2), theString.Substring(6, 2))
        Catch ex As Exception
        End Try

        Return theDate

    End Function

    ''' <summary>
    ''' Builds mm/dd/yy from the first six characters and lets Date.TryParse read it in the current
    ''' culture. The two-digit year is expanded by the culture calendar's rule, not by the cutoff at
    ''' 50 used in getFullYear. Text that does not parse gives Date.MinValue, because TryParse sets
    ''' its output to that on failure.
    ''' </summary>
    Friend Function getDateFromMMDDYYString(theString As String) As Date
        Dim theDate As Date
        If theString Is Nothing Then Return TELTANORDateTimePicker.ZERO_DATE
        If String.IsNullOrEmpty(theString) Then Return TELTANORDateTimePicker.ZERO_DATE
        If theString.Length < 6 Then Return TELTANORDateTimePicker.ZERO_DATE

        theString = theString.Substring(0, 6)

        If theString = Space(6) Then Return TELTANORDateTimePicker.ZERO_DATE

        Try
            Date.TryParse(theString.Substring(0, 2) & "/" & theString.Substring(2, 2) & "/" & theString.Substring(4, 2), theDate)
        Catch ex As Exception
        End Try

        Return theDate

    End Function

    ''' <summary>
    ''' Cuts theString into pieces of theSize characters, the last possibly shorter: "ABCDEFG" with
    ''' size 3 gives "ABC", "DEF", "G". A size of 0, or one at least the string's length, returns
    ''' the whole string as a single element; Nothing returns Nothing.
    ''' </summary>
    Friend Function SplitStringIntoFixedSizeStringArray(theString As String, theSize As Integer) As String()

        If theString Is Nothing Then Return Nothing

        If theSize = 0 Then Return {theString}
        If theSize >= theString.Length Then Return {theString}

        Dim retVal As String() = Nothing
        Dim totalLen As Integer = theString.Length
        ' Ceiling gives the piece count; for example 7 characters with size 3 gives 3 pieces.
        Dim sp As Integer = CInt(Math.Ceiling(theString.Length / theSize))

        Dim increment As Integer = 0
        ReDim retVal(sp - 1)
        For i As Integer = 0 To sp - 1
            If totalLen - increment >= theSize Then
                retVal(i) = theString.Substring(increment, theSize)
            Else
                retVal(i) = theString.Substring(increment)
            End If
            increment += theSize
        Next

        Return retVal

    End Function

    Friend Sub ChangeDatePickerStyle(theForm As Form, theStyle As TELTANOREnumerations.TELTANORDatePickerStyle)

        ' Covers controls in nested containers too, since getAllControlsOnForm walks the whole
        ' tree. The exact type test skips classes derived from TELTANORDateTimePicker.
        Dim allControlsOnForm As ArrayList = getAllControlsOnForm(theForm)

        If allControlsOnForm IsNot Nothing Then

            For Each ctrl As Control In allControlsOnForm

                If ctrl.GetType() Is GetType(TELTANORDateTimePicker) Then

                    TryCast(ctrl, TELTANORDateTimePicker).Style = theStyle

                End If

            Next

        End If

    End Sub

    Public Sub ClearDatesOnForm(ByRef theForm As Form)

        Dim allControlsOnForm As ArrayList = getAllControlsOnForm(theForm)

        For Each ctrl As Control In allControlsOnForm

            ' Exact type match: controls derived from TELTANORDateTimePicker are not cleared.
            If ctrl.GetType() Is GetType(TELTANORDateTimePicker) Then

                Dim dtPicker As TELTANORDateTimePicker = CType(ctrl, TELTANORDateTimePicker)
                ' As in SetDatePickerValue, a picker holding Today at midnight is first moved a
                ' day ahead, so its value changes before ClearDate runs.
                If Date.Compare(dtPicker.Value, Today) = 0 Then

                    Dim d As Date = DateAdd(DateInterval.Day, 1, Today)
                    dtPicker.Value = d

                End If

                dtPicker.ClearDate()

                dtPicker = Nothing

            End If

        Next

    End Sub

    Public Function getAllControlsOnForm(theForm As Form) As ArrayList

        ' Passing reset True starts a fresh list. The list returned earlier is replaced rather
        ' than cleared, so it keeps its contents.
        Return getAllControlsOnContainer(theForm, True)

    End Function


    ''' <summary>
    ''' Depth-first walk: each child is added before its own children, so a panel comes before the
    ''' controls inside it. The list lives in a Static local shared by every call; recursive calls
    ''' pass reset False to keep appending, so only a call with reset True starts over. A Nothing
    ''' container returns the current list unchanged.
    ''' </summary>
    Public Function getAllControlsOnContainer(container As Control, reset As Boolean) As ArrayList
        Static containedControls As New ArrayList
        If reset Then containedControls = New ArrayList
        If container Is Nothing Then Return containedControls

        For Each ctrl As Control In container.Controls
            If ctrl.Controls.Count = 0 Then
                containedControls.Add(ctrl)
            Else
                containedControls.Add(ctrl)
                getAllControlsOnContainer(ctrl, False)
            End If
        Next

        Return containedControls

    End Function

    ''' <summary>
    ''' Gathers items from each MenuStrip found on the form, in control order; the exact type test
    ''' skips classes derived from MenuStrip.
    ''' </summary>
    Public Function getAllMenuItemsOnForm(theForm As Form) As ArrayList
        Dim myControlsArray As ArrayList = getAllControlsOnForm(theForm)
        Dim allMenuItemsOnForm As New ArrayList
        For Each ctrl As Control In myControlsArray
            If ctrl.GetType Is GetType(MenuStrip) Then
                allMenuItemsOnForm.AddRange(GetAllMenuItemsOnMenuStrip(CType(ctrl, MenuStrip), True))
            End If
        Next
        Return allMenuItemsOnForm
    End Function

    ''' <summary>
    ''' Each top-level item's drop-down descendants are gathered by GetAllMenuItemsOnToolStripItem
    ''' and copied into this function's own Static list; the top-level items themselves are not
    ''' added. Every top-level item must be a ToolStripMenuItem, because the callee converts it with
    ''' CType, which throws otherwise.
    ''' </summary>
    Public Function GetAllMenuItemsOnMenuStrip(theMenuStrip As MenuStrip, reset As Boolean) As ArrayList
        Static allMenuItemsOnMenuStrip As New ArrayList
        If reset Then allMenuItemsOnMenuStrip = New ArrayList

        For Each item As ToolStripItem In theMenuStrip.Items
            allMenuItemsOnMenuStrip.AddRange(GetAllMenuItemsOnToolStripItem(item, True))
        Next

        Return allMenuItemsOnMenuStrip
    End Function

    ''' <summary>
    ''' Depth-first over DropDownItems, adding each ToolStripMenuItem before its children; TryCast
    ''' skips separators and other non-menu items. A call with reset True clears the Static list,
    ''' and recursive calls pass False to keep appending.
    ''' </summary>
    Public Function GetAllMenuItemsOnToolStripItem(theToolStripItem As ToolStripItem, reset As Boolean) As ArrayList
        Static allMenuItemsOnOnToolStripItem As New ArrayList
        If reset Then allMenuItemsOnOnToolStripItem = New ArrayList

        Dim myToolStripMenuItem As ToolStripMenuItem
        myToolStripMenuItem = CType(theToolStripItem, ToolStripMenuItem)

        For Each dropDownItem As ToolStripItem In myToolStripMenuItem.DropDownItems

            Dim menuItem As ToolStripMenuItem = TryCast(dropDownItem, ToolStripMenuItem)

            If menuItem IsNot Nothing Then

                If menuItem.DropDownItems.Count = 0 Then

                    allMenuItemsOnOnToolStripItem.Add(menuItem)

                Else

                    allMenuItemsOnOnToolStripItem.Add(menuItem)

                    GetAllMenuItemsOnToolStripItem(menuItem, False)

                End If

            End If

        Next

        Return allMenuItemsOnOnToolStripItem

    End Function


    ''' <summary>
    ''' Nothing, blank, decimal or out-of-range text all give 0; surrounding spaces are accepted by
    ''' TryParse.
    ''' </summary>
    Public Function SafeString2Integer(str As String) As Integer

        If str Is Nothing Then Return 0
        Dim number As Integer = 0
        If Not Integer.TryParse(str, number) Then
            number = 0
        End If
        Return number

    End Function

    Public Function isZeroDate(myDate As Date) As Boolean

        Dim retVal As Boolean = False

        ' A date counts as empty when it equals the #1/1/1900# literal, Date.MinValue or
        ' ZERO_DATE. For a Date, Nothing is Date.MinValue, so the last test matches the same value
        ' as the second. Times count, so the #1/1/1900# day at noon is not empty.
        If myDate = #1/1/1900# Or
              myDate = Date.MinValue Or
              myDate = TELTANORDateTimePicker.ZERO_DATE Or
              myDate = Nothing Then

            retVal = True

        Else

            retVal = False

        End If

        Return retVal

    End Function

    ''' <summary>
    ''' Text that CType cannot read as a date counts as empty, as does text naming one of the dates
    ''' isZeroDate treats as empty.
    ''' </summary>
    Public Function isZeroDate(myString As String) As Boolean
        Dim myDate As Date
        Try
            myDate = CType(myString, Date)
        Catch ex As Exception
            Return True
        End Try
        Return isZeroDate(myDate)

    End Function

    ''' <summary>
    '''This procedure converts strings into dates.
    ''' </summary>
    ''' <param name="sDate"></param>
    ''' <returns>the date, or an empty date when the string is not a date</returns>
    ''' <remarks>
    ''' </remarks>
    Public Function StringToDate(sDate As String) As Date

        ' Fallback for six-character text: Val reads it as a number, and the "0#/0#/0#" pattern
        ' splits it into three two-digit groups, so mmddyy text becomes mm/dd/yy and is read in
        ' the current culture. Text that matches neither path reaches End Function without a
        ' Return, giving Date.MinValue, which isZeroDate treats as empty.
        If IsDate(sDate) Then Return CDate(sDate)

        If sDate.Length = 6 Then

            Dim tmpDate As String = Format(Val(sDate), "0#/0#/0#")

            If IsDate(tmpDate) Then

                Return CDate(tmpDate)

            End If

        End If

    End Function


    ''' <summary>
    ''' This function converts the string of a double number and returns a double. 
    ''' The returned value could be zero in case the string in non numeric, errors, zero or blank 
    ''' </summary>
    ''' <param name="sNumber">string number</param>
    ''' <returns>Double number of zero</returns>
    ''' <remarks></remarks>
    Public Function StringToDouble(sNumber As String) As Double

        Try

            ' A Nothing input makes Trim throw, so Nothing, blank and non-numeric text all end in
            ' the Catch and give 0.
            sNumber = sNumber.Trim
            Return CDbl(sNumber)

        Catch ex As Exception

            Return 0

        End Try

    End Function
    ''' <summary>
    ''' This function converts the string of an integer number and returns a integer. The returned value
    ''' could be zero in case the string in non numeric, errors, zero or blank 
    ''' </summary>
    ''' <param name="sNumber">string number</param>
    ''' <returns>integer number of zero</returns>
    ''' <remarks></remarks>
    Public Function StringToInteger(sNumber As String) As Integer

        Try

            ' CInt rounds halves to the even neighbor, so "2.5" gives 2 and "3.5" gives 4;
            ' failures and values outside Integer range give 0.
            Return CInt(sNumber)

        Catch ex As Exception

            Return 0

        End Try

    End Function

    ''' <summary>
    ''' This function formats a numeric string based on the format passed. 
    ''' </summary>
    ''' <param name="sNumber">Numeric stirng to be formatted</param>
    ''' <param name="sFormat">String in the format "#,##0.00" </param>
    ''' <returns>the formatted string</returns>
    ''' <remarks></remarks>
    Public Function FormatNumericString(sNumber As String, Optional sFormat As String = "#,##0.00") As String

        ' Text that does not convert is formatted as zero, so "abc" gives "0.00". The default
        ' pattern adds grouping, so "1234.5" gives "1,234.50" in a culture that groups with
        ' commas.
        Return Format(StringToDouble(sNumber), sFormat)

    End Function

    Public Function FormatNumericString(dblNumber As Double, Optional sFormat As String = "#,##0.00") As String

        Return dblNumber.ToString(sFormat)

    End Function

    Public Function FormatNumericString(intNumber As Integer, Optional sFormat As String = "#,##0.00") As String

        ' The default pattern applies to integers too, so 7 gives "7.00".
        Return intNumber.ToString(sFormat)

    End Function

    ''' <summary>
    ''' This function sets the form display status line (access theform.statusstrip1.text to show any message)
    ''' </summary>
    ''' <param name="theForm">The form for which the status needs to be set.</param>
    ''' <param name="theMessage">string message</param>
    ''' <remarks>No error checking performed, except default status message </remarks>
    Public Sub SetFormDisplayStatus(theForm As Form, theMessage As String)

        TELTANORStatusStripManager.setStatusMessage(theForm, theMessage)

    End Sub

    Public Sub SetFormDisplayStatus(theForm As IDataForm, theMessage As String)

        ' The IDataForm must also be a Form; otherwise CType throws InvalidCastException.
        TELTANORStatusStripManager.setStatusMessage(CType(theForm, Form), theMessage)

    End Sub

    ''' <summary>
    ''' Modes that have no case here give "".
    ''' </summary>
    Public Function ModeString(mode As DATA_FORM_MODE) As String
        Dim ReturnMode As String = ""
        Select Case mode
            Case DATA_FORM_MODE.AddNewDataChange : ReturnMode = "Add"
            Case DATA_FORM_MODE.ChangeDataChange : ReturnMode = "Change"
            Case DATA_FORM_MODE.CopyFromLastData : ReturnMode = "Extend"
            Case DATA_FORM_MODE.InspectDataInspect : ReturnMode = "Inspect"
        End Select
        Return ReturnMode
    End Function

    ''' <summary>
    ''' Options 1 to 8 have titles; every other number gives Nothing.
    ''' </summary>
    Public Function GetReportTitle([option] As Integer) As String
        Select Case [option]
            Case 1 : Return "SUBSTITUTE DAILY RECORD"
            Case 2 : Return "SCHOOL BUSINESS"
            Case 3 : Return "CERTIFICATED ABSENTEESISM/SUBSTITUTE REPORT"
            Case 4 : Return "SUBSTITUTE TEACHER REPORT BY ACCOUNT"
            Case 5 : Return "SUBSTITUTE TEACHER REPORT BY TEACHER"
            Case 6 : Return "SUBSTITUTE TEACHER ACCOUNT SUMMARY"
            Case 7 : Return "SUBSTITUTE NAME UPDATE"
            Case 8 : Return "YEAR END ROLLOVER - SUBSTITUTE LISTING"

        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Records each text box that has had an autocomplete source set up here, so the first string
    ''' for a box configures it and later strings are appended. No code in this module removes
    ''' entries.
    ''' </summary>
    Private CustomSourceDicForTextBoxes As New Dictionary(Of TextBox, AutoCompleteStringCollection)
    Public booPseudoCodeFound As Boolean
    ''' <summary>
    ''' On the first call for a box, a new AutoCompleteStringCollection holding the string is
    ''' created, SuggestAppend from that custom source is turned on, and the box is recorded. Later
    ''' calls add the string unless the box's source already holds it; IndexOf is exact and
    ''' case-sensitive. Empty or Nothing strings and Nothing boxes are ignored.
    ''' </summary>
    Public Sub AddStringToCustomSourceDicForTextBoxes(theTextBox As TELTANORTextBox, theString As String)
        Try
            Dim customSource As AutoCompleteStringCollection = Nothing

            If String.IsNullOrEmpty(theString) Then Return
            If theTextBox Is Nothing Then Return

            With CustomSourceDicForTextBoxes
                If Not .ContainsKey(theTextBox) Then
                    customSource = New AutoCompleteStringCollection
                    customSource.Add(theString)
                    With theTextBox
                        .AutoCompleteCustomSource = customSource
                        .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                        .AutoCompleteSource = AutoCompleteSource.CustomSource
                    End With
                    .Add(theTextBox, customSource)
                Else
                    ' The box's live AutoCompleteCustomSource is read rather than the dictionary's
                    ' entry, so if a box's source has been replaced elsewhere, new strings go into
                    ' the replacement.
                    customSource = theTextBox.AutoCompleteCustomSource
                    If customSource.IndexOf(theString) >= 0 Then Return
                    customSource.Add(theString)

                End If

            End With

        Catch ex As Exception
        End Try


    End Sub

    Public Sub AddStringToCustomSourceDicForTextBoxes(theTextBox As TextBox, theString As String)
        Try

            Dim customSource As AutoCompleteStringCollection = Nothing

            If String.IsNullOrEmpty(theString) Then Return
            If theTextBox Is Nothing Then Return

            ' Same behavior as the TELTANORTextBox overload, sharing the same dictionary.
            With CustomSourceDicForTextBoxes
                If Not .ContainsKey(theTextBox) Then
                    customSource = New AutoCompleteStringCollection
                    customSource.Add(theString)
                    With theTextBox
                        .AutoCompleteCustomSource = customSource
                        .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                        .AutoCompleteSource = AutoCompleteSource.CustomSource
                    End With
                    .Add(theTextBox, customSource)
                Else
                    customSource = theTextBox.AutoCompleteCustomSource
                    If customSource.IndexOf(theString) >= 0 Then Return
                    customSource.Add(theString)

                End If

            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites mskLength characters with the first character of mskChar, from the left when
    ''' leftToRight is True and from the right otherwise: "123456789" with "*", 5 and False gives
    ''' "1234*****". A length beyond the text is cut to the text's length. Empty text or a zero or
    ''' negative length returns exp unchanged, and an empty mask character becomes a space.
    ''' </summary>
    Public Function GetMaskedExpression(exp As String, mskChar As String, mskLength As Integer, leftToRight As Boolean) As String

        If String.IsNullOrEmpty(exp) Then Return exp
        If mskLength = 0 Then Return exp
        If String.IsNullOrEmpty(mskChar) Then mskChar = Space(1)
        If mskChar.Length > 1 Then mskChar = mskChar.Substring(0, 1)
        If mskLength > exp.Length Then mskLength = exp.Length

        Dim charArray() As Char = exp.ToCharArray
        If charArray Is Nothing Then Return exp
        If Not leftToRight Then Array.Reverse(charArray)

        For i As Integer = 0 To mskLength - 1
            charArray(i) = CType(mskChar, Char)
        Next

        If Not leftToRight Then Array.Reverse(charArray)
        Return New String(charArray)

    End Function

    ''' <summary>
    ''' The MRU lists keep the most recent entry at index 0. The Add routines below never add a
    ''' favorite to an MRU list and trim each list to NumberOfAccts or NumberOfCodes.
    ''' </summary>
    Friend __mruAccounts As New List(Of String)
    Friend __mruPseudo As New List(Of String)

    Friend __FavoriteAccounts As New List(Of String)
    Friend __FavoritePseudo As New List(Of String)

    ''' <summary>
    ''' Clears only the MRU list; favorites, and any arrays already handed to account controls, stay
    ''' as they are.
    ''' </summary>
    Friend Sub ClearAccounts()
        __mruAccounts.Clear()
    End Sub

    Friend Sub ClearPseudo()
        __mruPseudo.Clear()
    End Sub

    ''' <summary>
    ''' acct is passed through a scratch TELTANORAccountClass set up for DistRecord, and the text it
    ''' gives back is what is stored. Unless that text is a favorite, it moves to the front of
    ''' __mruAccounts and the oldest entries beyond NumberOfAccts are dropped. qac then receives
    ''' fresh copies of both MRU lists, without the favorites that InitialLoadOfAccountClass merges
    ''' in.
    ''' </summary>
    Friend Sub AddAccountToAccountClassCombo(ByRef qac As TELTANORAccountClass, acct As String, ByRef DistRecord As GLDSYS.DISTRICT)

        If Trim(acct) = "" Then Return
        Try

            Dim acctTemp As New TELTANORAccountClass

            SetUpAccountDataEntry(acctTemp, DistRecord)
            acctTemp.SetAccountText = acct
            Dim s As String = acctTemp.GetAccountText()

            Try
                If Not __FavoriteAccounts.Contains(s) Then

                    If __mruAccounts.Contains(s) Then
                        __mruAccounts.Remove(s)
                    End If

                    __mruAccounts.Insert(0, s)

                    ' Cap example: with NumberOfAccts 10 and ten entries, a new account makes
                    ' eleven and the oldest, at the end, is removed. Re-adding an account already
                    ' in the list only moves it to the front.
                    While __mruAccounts.Count > NumberOfAccts
                        Try
                            __mruAccounts.RemoveAt(__mruAccounts.Count - 1)
                        Catch ex As Exception

                        End Try
                    End While
                End If

            Catch ex As Exception

            End Try

            With qac
                ' ToArray hands the control a copy, so later MRU changes reach it only through
                ' another call. An empty list leaves the control's current array as it is.
                If Not IsNothing(__mruPseudo) AndAlso __mruPseudo.Count > 0 Then .ArrayForPsuedoCodes = __mruPseudo.ToArray()
                If Not IsNothing(__mruAccounts) AndAlso __mruAccounts.Count > 0 Then .ArrayForAccounts = __mruAccounts.ToArray()
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same MRU update as the TELTANORAccountClass overload, but the arrays go to the grid's
    ''' GlobalAccountClass.
    ''' </summary>
    Friend Sub AddAccountToAccountClassCombo(ByRef qac As TELTANORGridNET, acct As String, ByRef DistRecord As GLDSYS.DISTRICT)

        If Trim(acct) = "" Then Return
        Try

            Dim acctTemp As New TELTANORAccountClass

            SetUpAccountDataEntry(acctTemp, DistRecord)
            acctTemp.SetAccountText = acct
            Dim s As String = acctTemp.GetAccountText()

            Try
                If Not __FavoriteAccounts.Contains(s) Then

                    If __mruAccounts.Contains(s) Then
                        __mruAccounts.Remove(s)
                    End If

                    __mruAccounts.Insert(0, s)

                    While __mruAccounts.Count > NumberOfAccts
                        Try
                            __mruAccounts.RemoveAt(__mruAccounts.Count - 1)
                        Catch ex As Exception

                        End Try
                    End While
                End If

            Catch ex As Exception

            End Try

            With qac.GlobalAccountClass
                If Not IsNothing(__mruPseudo) AndAlso __mruPseudo.Count > 0 Then .ArrayForPsuedoCodes = __mruPseudo.ToArray()
                If Not IsNothing(__mruAccounts) AndAlso __mruAccounts.Count > 0 Then .ArrayForAccounts = __mruAccounts.ToArray()
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Pseudo codes are stored exactly as given, without the account-text round trip, and capped at
    ''' NumberOfCodes. Comparison is exact, so codes that differ only in case or spacing become
    ''' separate entries.
    ''' </summary>
    Friend Sub AddPseudoToAccountClassCombo(ByRef qac As TELTANORAccountClass, code As String)

        If Trim(code) = "" Then Return
        Try

            Try

                If Not __FavoritePseudo.Contains(code) Then

                    If __mruPseudo.Contains(code) Then
                        __mruPseudo.Remove(code)
                    End If

                    __mruPseudo.Insert(0, code)

                    While __mruPseudo.Count > NumberOfCodes
                        Try
                            __mruPseudo.RemoveAt(__mruPseudo.Count - 1)
                        Catch ex As Exception

                        End Try
                    End While
                End If

                With qac
                    If Not IsNothing(__mruPseudo) AndAlso __mruPseudo.Count > 0 Then .ArrayForPsuedoCodes = __mruPseudo.ToArray()
                    If Not IsNothing(__mruAccounts) AndAlso __mruAccounts.Count > 0 Then .ArrayForAccounts = __mruAccounts.ToArray()
                End With


            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Updates __mruAccounts in the same way as AddAccountToAccountClassCombo but pushes nothing to
    ''' any control.
    ''' </summary>
    Friend Sub AddAccountToGridAccountList(acct As String, ByRef DistRecord As GLDSYS.DISTRICT)

        If Trim(acct) = "" Then Return
        Try

            Dim acctTemp As New TELTANORAccountClass

            SetUpAccountDataEntry(acctTemp, DistRecord)
            acctTemp.SetAccountText = acct

            Try
                If Not __FavoriteAccounts.Contains(acctTemp.GetAccountText()) Then

                    If __mruAccounts.Contains(acctTemp.GetAccountText()) Then
                        __mruAccounts.Remove(acctTemp.GetAccountText())
                    End If

                    __mruAccounts.Insert(0, acctTemp.GetAccountText())

                    While __mruAccounts.Count > NumberOfAccts
                        Try
                            __mruAccounts.RemoveAt(__mruAccounts.Count - 1)
                        Catch ex As Exception

                        End Try
                    End While
                End If

            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Updates the pseudo-code MRU list without refreshing any control; a later
    ''' InitialLoadOfAccountClass or Add…Combo call is what shows the change.
    ''' </summary>
    Friend Sub AddPseudoToGridAccountList(code As String)

        If Trim(code) = "" Then Return
        Try
            Try
                If Not __FavoritePseudo.Contains(code) Then

                    If __mruPseudo.Contains(code) Then
                        __mruPseudo.Remove(code)
                    End If

                    __mruPseudo.Insert(0, code)

                    While __mruPseudo.Count > NumberOfCodes
                        Try
                            __mruPseudo.RemoveAt(__mruPseudo.Count - 1)
                        Catch ex As Exception

                        End Try
                    End While
                End If

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Loads a control with favorites and MRU entries together, in the order chosen by
    ''' LoadAccountAtTop; any error is ignored and leaves the control's arrays as they were.
    ''' </summary>
    Friend Sub InitialLoadOfAccountClass(ByRef qac As TELTANORAccountClass)

        Try

            With qac
                .ArrayForPsuedoCodes = ArraysForPseudo()
                .ArrayForAccounts = ArraysForAccounts()
            End With

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' LoadAccountAtTop True puts favorites first and then MRU entries; False puts MRU entries
    ''' first. With favorites {A} and MRU {B, C}, this gives A, B, C or B, C, A.
    ''' </summary>
    Private Function ArraysForAccounts() As String()

        Dim resultList As New List(Of String)

        If LoadAccountAtTop Then

            Try
                resultList.AddRange(__FavoriteAccounts.ToArray())
            Catch ex As Exception

            End Try

            Try
                resultList.AddRange(__mruAccounts.ToArray())
            Catch ex As Exception

            End Try

        Else

            Try
                resultList.AddRange(__mruAccounts.ToArray())
            Catch ex As Exception

            End Try

            Try
                resultList.AddRange(__FavoriteAccounts.ToArray())
            Catch ex As Exception

            End Try
        End If

        Return resultList.ToArray()

    End Function

    ''' <summary>
    ''' Same ordering rule as ArraysForAccounts, applied to the pseudo-code lists.
    ''' </summary>
    Private Function ArraysForPseudo() As String()
        Dim resultList As New List(Of String)

        If LoadAccountAtTop Then

            Try
                resultList.AddRange(__FavoritePseudo.ToArray())
            Catch ex As Exception

            End Try

            Try
                resultList.AddRange(__mruPseudo.ToArray())
            Catch ex As Exception

            End Try
        Else

            Try
                resultList.AddRange(__mruPseudo.ToArray())
            Catch ex As Exception

            End Try

            Try
                resultList.AddRange(__FavoritePseudo.ToArray())
            Catch ex As Exception

            End Try
        End If

        Return resultList.ToArray()

    End Function

    ''' <summary>
    ''' Prepares a control for plain data entry from the district layout: existing account info is
    ''' cleared, '?' is allowed, lookup and the drop list are turned off, every field gets a space
    ''' fill character and a "0" preset, and the district's AcctPreset becomes the starting text.
    ''' Any exception stops setup at that point and is ignored.
    ''' </summary>
    Friend Sub SetUpAccountDataEntry(ByRef actin As TELTANORAccountClass, Districtin As GLDSYS.DISTRICT)

        Try

            actin.ClearAcctInfo()


            actin.AllowQuestionMark = True
            actin.AllowLookUp = False
            actin.AllowDropList = False

            actin.FldCount = Districtin.AcNoFields

            For i As Integer = 0 To Districtin.AcNoFields - 1

                actin.FldLen(i) = Districtin.AcFieldLen(i)
                actin.FldDelimiter(i) = Districtin.AcFieldDelim(i)
                actin.FldNumeric(i) = IIf(Districtin.AcFieldType(i) = "N", True, False)

                actin.FldDefaultFillChar(i) = " "
                ' This later test overrides the one two lines above: only type "A", in either
                ' case, is non-numeric, and every other code, blanks included, is numeric.
                ' SetUpAccountClass instead treats only "N" as numeric.
                If UCase(Districtin.AcFieldType(i)) = "A" Then
                    actin.FldNumeric(i) = False
                Else
                    actin.FldNumeric(i) = True
                End If

                actin.FldPreset(i) = "0"

            Next


            actin.AcctTitle = Districtin.AcctTitle
            ' The list name combines the district's own number with the user's year, each
            ' zero-padded to two digits; a non-numeric value throws here and the Catch ends setup.
            actin.DataName = "AccountEntryList" & String.Format("{0:00}", CType(Districtin.No, Integer)) &
                            String.Format("{0:00}", CType(TELTANORClass.UserYear, Integer))

            actin.Setup()

            actin.CurrGLDSYSDistrict = Districtin

            actin.ClipText = Districtin.AcctPreset

        Catch ex As Exception

        End Try


    End Sub

End Module
