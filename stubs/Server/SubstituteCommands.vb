' Server stand-in: the substitute-teacher task commands (HRE/HRSTT 02-06, 10/02-03), the employee
' address record STT010 reads (HRE/HRPPMN 04/01) and the finance server's pseudo-code check (GLD/GLD 07/02).
' Data files (fields split by "|"):
'   stt_substitutes.txt   district(2)|SSN|street|city|state|zip|phone(10)          the substitute roster
'   stt_subyears.txt      district|SSN|CCYY|day prior|period prior|LT day prior|LT period prior
'                         one substitute-district (SA_DISTR) record per fiscal year; current totals are
'                         summed from the assignments of that fiscal year (July-June)
'   stt_assignments.txt   district|sub SSN|date CCYYMMDD|seq|school|teacher SSN|teacher name|subj/grade|
'                         pseudo|type|day (tenths, 4)|periods (2)|rate (7, 2 implied decimals)
'   stt_holidays.txt      district|date|description   weekdays that are not work days
'   stt_absencetypes.txt  district|STT code|description|rate|call-in code
'   stt_pseudocodes.txt   district|YY|pseudo code|finance account (must be in accounts.txt)
'   stt_imports.txt       the 922-character import records (layout in src/ImportData.vb)
' Names come from employees.txt (EMP_DATA records: district 1-2, SSN 4-12, external reference 13-18,
' first name 23-42, middle name 43-62, last name 63-92, sex 196).
Imports System.Globalization

''' <summary>
''' Answers the substitute-teacher task commands, an employee pay-record lookup and a pseudo-code
''' check by reading and rewriting "|"-separated data files through Store, and replies with
''' fixed-width records. Register maps each command to its handler, and the 02/02 handler sends
''' status 01 to ReadySubstitute and every other status to SaveWeek. Three shared per-user
''' dictionaries carry state from one call to the next. SaveWeek needs both a WeekInquiry and a
''' ReadySubstitute for the same district and SSN. An absence-type upload needs status 01, then any
''' number of 02s, then 03.
''' </summary>
Public Class SubstituteCommands

    Private Const ASSIGNMENT_SIZE As Integer = 155
    Private Const SLOTS_PER_DAY As Integer = 8
    Private Const DAY_BLOCK As Integer = ASSIGNMENT_SIZE * SLOTS_PER_DAY
    Private Const ABSENCE_SIZE As Integer = 47
    Private Const IMPORT_SIZE As Integer = 922

    ''' <summary>Per user: the week last inquired (02/01) and the substitute readied for saving (02/02/01).</summary>
    Private Shared ReadOnly _weeks As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)
    Private Shared ReadOnly _readied As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>Per user: the absence-type upload in progress (03/02/01-02): district, announced count, records.</summary>
    Private Shared ReadOnly _uploads As New Dictionary(Of String, Tuple(Of String, Integer, List(Of String)))(StringComparer.OrdinalIgnoreCase)

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
        server.Handle("HRE/HRSTT 02/01", Function(r) WeekInquiry(r, store))
        server.Handle("HRE/HRSTT 02/02", Function(r) If(r.Status = "01", ReadySubstitute(r, store), SaveWeek(r, store)))
        server.Handle("HRE/HRSTT 03/01", Function(r) AbsenceTypes(r, store))
        server.Handle("HRE/HRSTT 03/02", Function(r) SaveAbsenceTypes(r, store))
        server.Handle("HRE/HRSTT 04/01", Function(r) Substitute(r, store))
        server.Handle("HRE/HRSTT 04/02", Function(r) History(r, store))
        server.Handle("HRE/HRSTT 06/01", Function(r) ImportRecords(r, store))
        server.Handle("HRE/HRSTT 06/02", Function(r) UpdateImportRecord(r, store))
        server.Handle("HRE/HRSTT 10/02", Function(r) PerPayBySubID(r, store))
        server.Handle("HRE/HRSTT 10/03", Function(r) TeacherByName(r, store))
        server.Handle("HRE/HRPPMN 04/01", Function(r) PerPayByKey(r, store))
        server.Handle("GLD/GLD 07/02", Function(r) PseudoCode(r, store))
    End Sub

#Region "Replies"
    Private Shared Function Fail(ByVal req As Request, ByVal reason As String) As List(Of String())
        Return New List(Of String()) From {Request.Reply(req, "04", reason)}
    End Function

    Private Shared Function Done(ByVal req As Request, ByVal message As String) As List(Of String())
        Return New List(Of String()) From {Request.Reply(req, "03", message)}
    End Function

    ''' <summary>A reply line that names its record size (read by the socket proxy as strRec_Size).</summary>
    Private Shared Function Sized(ByVal req As Request, ByVal status As String, ByVal data As String, ByVal size As Integer, ByVal num As Integer, ByVal count As Integer) As String()
        Return Request.Reply(req, status, data, num, count).Concat({size.ToString("0000")}).ToArray
    End Function
#End Region

#Region "Keys and records"
    ''' <summary>The district of a zero-filled 3-character key ("001").</summary>
    Private Shared Function Dist3(ByVal key As String) As String
        Return key.Substring(1, 2)
    End Function

    Private Shared Function Fixed(ByVal value As String, ByVal width As Integer) As String
        value = If(value, "")
        Return If(value.Length >= width, value.Substring(0, width), value.PadRight(width))
    End Function

    Private Shared Function Digits(ByVal value As Double, ByVal width As Integer, ByVal decimals As Integer) As String
        Return CLng(Math.Round(value * 10 ^ decimals)).ToString.PadLeft(width, "0"c)
    End Function

    Private Shared Function Num(ByVal text As String) As Double
        Dim v As Double
        If Double.TryParse(Trim(text), NumberStyles.Float, CultureInfo.InvariantCulture, v) Then Return v
        Return 0
    End Function

    Private Shared Function ParseDate(ByVal text As String, ByRef d As Date) As Boolean
        Return Date.TryParseExact(text, "yyyyMMdd", CultureInfo.InvariantCulture, DateTimeStyles.None, d)
    End Function

    ''' <summary>The fiscal year (CCYY) a date falls in: July of CCYY-1 to June of CCYY.</summary>
    Private Shared Function FiscalYear(ByVal d As Date) As Integer
        Return If(d.Month >= 7, d.Year + 1, d.Year)
    End Function

    Private Shared Function Employee(ByVal store As Store, ByVal dist As String, ByVal ssn As String) As String
        Return store.Lines("employees.txt").Select(Function(l) l.PadRight(292)).FirstOrDefault(Function(e) e.Substring(0, 2) = dist AndAlso e.Substring(3, 9) = ssn)
    End Function

    ''' <summary>"LAST, FIRST M" of an employee record.</summary>
    Private Shared Function DisplayName(ByVal e As String) As String
        Return (Trim(e.Substring(62, 30)) & ", " & Trim(e.Substring(22, 20)) & " " & Trim(e.Substring(42, 20)).PadRight(1).Substring(0, 1)).Trim
    End Function

    Private Shared Function UserDistrict(ByVal req As Request, ByVal store As Store) As String
        Dim u = store.Rows("users.txt").FirstOrDefault(Function(x) x(0).Equals(req.User, StringComparison.OrdinalIgnoreCase))
        Return If(u Is Nothing, "", u(1))
    End Function

    Private Shared Function YearRecord(ByVal store As Store, ByVal dist As String, ByVal ssn As String, ByVal ccyy As String) As String()
        Return store.Rows("stt_subyears.txt").FirstOrDefault(Function(x) x(0) = dist AndAlso x(1) = ssn AndAlso x(2) = ccyy)
    End Function

    Private Shared Function Assignments(ByVal store As Store, ByVal dist As String, ByVal ssn As String) As IEnumerable(Of String())
        Return store.Rows("stt_assignments.txt").Where(Function(x) x(0) = dist AndAlso x(1) = ssn)
    End Function

    Private Shared Function IsLongTerm(ByVal type As String) As Boolean
        Return Trim(type) = "LI" OrElse Trim(type) = "LO"
    End Function

    ''' <summary>The 155-character assignment record of the week inquiry and the save (the client's layout).</summary>
    Private Shared Function AssignmentRecord(ByVal a As String(), ByVal fy As Integer) As String
        Dim key = a(0) & "0"
        Dim yy = (fy Mod 100).ToString("00")
        Dim sb As New Text.StringBuilder
        sb.Append(key).Append(a(1)).Append(a(2)).Append(a(3).PadLeft(2, "0"c))
        sb.Append(key).Append(a(1)).Append(yy)
        sb.Append(key).Append(Fixed(a(5), 9)).Append(yy)
        sb.Append(a(2)).Append(a(2).Substring(0, 4))
        sb.Append(Fixed(a(4), 4)).Append(Fixed(a(6), 28)).Append(Fixed(a(7), 8)).Append(Fixed(a(8), 6))
        sb.Append(a(0)).Append(Fixed(a(9), 2)).Append(Fixed(a(10), 4)).Append(Fixed(a(11), 2)).Append(a(12).PadLeft(7, "0"c))
        Return Fixed(sb.ToString, ASSIGNMENT_SIZE)
    End Function

    ''' <summary>The fields of a saved 155-character assignment record (1-based positions of the client's layout).</summary>
    Private Shared Function ParseAssignment(ByVal rec As String) As String()
        Return {rec.Substring(0, 2), rec.Substring(3, 9), rec.Substring(12, 8), rec.Substring(20, 2), rec.Substring(62, 4),
                Trim(rec.Substring(39, 9)), Trim(rec.Substring(66, 28)), Trim(rec.Substring(94, 8)), Trim(rec.Substring(102, 6)),
                Trim(rec.Substring(110, 2)), rec.Substring(112, 4), rec.Substring(116, 2), rec.Substring(118, 7)}
    End Function

    ''' <summary>The STT_D_ASSIGNMENT record (86) of the history and the teacher-name check.</summary>
    Private Shared Function HistoryRecord(ByVal dist As String, ByVal ssn As String, ByVal ccyy As String, ByVal dateText As String,
                                          ByVal school As String, ByVal name As String, ByVal subj As String, ByVal pseudo As String,
                                          ByVal type As String, ByVal day As String, ByVal periods As String) As String
        Return ("0" & dist) & Fixed(ssn, 9) & Fixed(ccyy, 4) & Fixed(dateText, 8) & Fixed(school, 4) & Fixed(name, 30) &
               Fixed(subj, 10) & Fixed(pseudo, 10) & Fixed(type, 2) & CInt(Num(day)).ToString("0000") & Fixed(periods, 2)
    End Function

    ''' <summary>The PER-PAY record (618) of an employee, with the roster address when there is one.</summary>
    Private Shared Function PerPayRecord(ByVal store As Store, ByVal e As String) As String
        Dim dist = e.Substring(0, 2)
        Dim ssn = e.Substring(3, 9)
        Dim b As New Text.StringBuilder(New String(" "c, 618))
        Dim put = Sub(pos As Integer, width As Integer, value As String)
                      b.Remove(pos - 1, width)
                      b.Insert(pos - 1, Fixed(value, width))
                  End Sub
        put(1, 3, dist)
        put(4, 9, ssn)
        put(13, 10, Trim(e.Substring(12, 6)))
        put(23, 4, Trim(e.Substring(18, 4)))
        put(27, 25, Trim(e.Substring(62, 30)))
        put(52, 20, Trim(e.Substring(22, 20)))
        put(72, 1, e.Substring(42, 1))
        put(299, 1, e.Substring(195, 1))
        Dim addr = store.Rows("stt_substitutes.txt").FirstOrDefault(Function(x) x(0) = dist AndAlso x(1) = ssn)
        If addr IsNot Nothing Then
            put(93, 30, addr(2))
            put(123, 20, addr(3))
            put(143, 2, addr(4))
            put(145, 10, addr(5))
            put(156, 3, addr(6).Substring(0, 3))
            put(159, 7, addr(6).Substring(3, 7))
        End If
        Return b.ToString
    End Function
#End Region

#Region "Substitute and history (04/01, 04/02)"
    ''' <summary>04/01: key district(3) + SSN + CCYY -> the STT_D_SUBSTITUTE record (122) of that fiscal year.</summary>
    Private Shared Function Substitute(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim key = req.Data.PadRight(16)
        Dim dist = Dist3(key)
        Dim ssn = key.Substring(3, 9)
        Dim ccyy = key.Substring(12, 4)
        Dim y = YearRecord(store, dist, ssn, ccyy)
        If y Is Nothing Then Return Fail(req, "NOT A SUBSTITUTE IN FISCAL YEAR " & ccyy)

        Dim dayCurr, perCurr, dayCurrLt, perCurrLt As Double
        For Each a In Assignments(store, dist, ssn)
            Dim d As Date
            If Not ParseDate(a(2), d) OrElse FiscalYear(d).ToString <> ccyy Then Continue For
            If IsLongTerm(a(9)) Then
                dayCurrLt += Num(a(10)) / 10 : perCurrLt += Num(a(11))
            Else
                dayCurr += Num(a(10)) / 10 : perCurr += Num(a(11))
            End If
        Next
        Dim e = Employee(store, dist, ssn)
        Dim sb As New Text.StringBuilder
        sb.Append("0" & dist).Append(ssn).Append(ccyy)
        If e Is Nothing Then
            sb.Append(Space(46))
        Else
            sb.Append(Fixed(Trim(e.Substring(62, 30)), 25)).Append(Fixed(Trim(e.Substring(22, 20)), 20)).Append(e.Substring(42, 1))
        End If
        For Each v In {Num(y(3)) + dayCurr, Num(y(3)), dayCurr, Num(y(4)) + perCurr, Num(y(4)), perCurr,
                       Num(y(5)) + dayCurrLt, Num(y(5)), dayCurrLt, Num(y(6)) + perCurrLt, Num(y(6)), perCurrLt}
            sb.Append(Digits(v, 5, 1))
        Next
        Return Request.RecordSet(req, {sb.ToString})
    End Function

    ''' <summary>04/02: key district(3) + SSN + CCYY -> the substitute's assignments of that fiscal year, by date.</summary>
    Private Shared Function History(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim key = req.Data.PadRight(16)
        Dim dist = Dist3(key)
        Dim ssn = key.Substring(3, 9)
        Dim ccyy = key.Substring(12, 4)
        Dim recs = Assignments(store, dist, ssn).Where(Function(a)
                                                            Dim d As Date
                                                            Return ParseDate(a(2), d) AndAlso FiscalYear(d).ToString = ccyy
                                                        End Function).OrderBy(Function(a) a(2)).ThenBy(Function(a) a(3)) _
                   .Select(Function(a) HistoryRecord(dist, ssn, ccyy, a(2), a(4), a(6), a(7), a(8), a(9), a(10), a(11)))
        Return Request.RecordSet(req, recs, "NO ASSIGNMENT HISTORY FOR FISCAL YEAR " & ccyy)
    End Function
#End Region

#Region "Week of assignments (02/01, 02/02)"
    ''' <summary>
    ''' 02/01: district(3) + CCYY + SSN + Monday CCYYMMDD. Replies: one 02 with the week's 40 slots of
    ''' 155 characters (8 a day Monday-Friday, blank slots unused), one 02 with five 11-character
    ''' work-day records (date + assignments that day (2) + "W" for a work day), then 03.
    ''' </summary>
    Private Shared Function WeekInquiry(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim key = req.Data.PadRight(24)
        Dim dist = Dist3(key)
        Dim ccyy = key.Substring(3, 4)
        Dim ssn = key.Substring(7, 9)
        Dim monday As Date
        If Not ParseDate(key.Substring(16, 8), monday) OrElse monday.DayOfWeek <> DayOfWeek.Monday Then Return Fail(req, "INVALID WEEK START DATE")
        If YearRecord(store, dist, ssn, ccyy) Is Nothing Then Return Fail(req, "NOT A SUBSTITUTE IN FISCAL YEAR " & ccyy)

        Dim week = Assignments(store, dist, ssn).ToList
        Dim holidays = store.Rows("stt_holidays.txt").Where(Function(x) x(0) = dist).Select(Function(x) x(1)).ToList
        Dim slots As New Text.StringBuilder
        Dim days As New Text.StringBuilder
        For i = 0 To 4
            Dim dateText = monday.AddDays(i).ToString("yyyyMMdd", CultureInfo.InvariantCulture)
            Dim onDay = week.Where(Function(a) a(2) = dateText).OrderBy(Function(a) a(3)).Take(SLOTS_PER_DAY).ToList
            Dim block = String.Concat(onDay.Select(Function(a) AssignmentRecord(a, FiscalYear(monday.AddDays(i)))))
            slots.Append(block.PadRight(DAY_BLOCK))
            days.Append(dateText).Append(onDay.Count.ToString("00")).Append(If(holidays.Contains(dateText), " ", "W"))
        Next
        _weeks(req.User) = {dist, ssn, monday.ToString("yyyyMMdd", CultureInfo.InvariantCulture)}
        Return New List(Of String()) From {
            Request.Reply(req, "01", "", 0, 2),
            Sized(req, "02", slots.ToString, ASSIGNMENT_SIZE, 1, 2),
            Sized(req, "02", days.ToString, 11, 2, 2),
            Request.Reply(req, "03", "", 2, 2)}
    End Function

    ''' <summary>02/02/01: district(2) + "0" + SSN + CCYY. Readies the substitute's district record of the year (made when missing).</summary>
    Private Shared Function ReadySubstitute(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim key = req.Data.PadRight(16)
        Dim dist = key.Substring(0, 2)
        Dim ssn = key.Substring(3, 9)
        Dim ccyy = key.Substring(12, 4)
        If Not store.Rows("stt_substitutes.txt").Any(Function(x) x(0) = dist AndAlso x(1) = ssn) Then Return Fail(req, "NOT A SUBSTITUTE")
        If YearRecord(store, dist, ssn, ccyy) Is Nothing Then
            Dim years = store.Rows("stt_subyears.txt")
            years.Add({dist, ssn, ccyy, "0", "0", "0", "0"})
            store.SaveRows("stt_subyears.txt", years)
        End If
        _readied(req.User) = dist & ssn
        Return Done(req, "SA_DISTR " & ccyy & " READY")
    End Function

    ''' <summary>
    ''' 02/02/02: Monday-Friday blocks of 1240 characters, each up to 8 assignment records of 155.
    ''' The records replace the assignments of the week last inquired for the substitute readied by 02/02/01.
    ''' </summary>
    Private Shared Function SaveWeek(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim week As String() = Nothing
        Dim readied As String = Nothing
        If Not _weeks.TryGetValue(req.User, week) OrElse Not _readied.TryGetValue(req.User, readied) OrElse readied <> week(0) & week(1) Then
            Return Fail(req, "NO SUBSTITUTE WEEK READIED FOR UPDATE")
        End If
        Dim monday As Date
        ParseDate(week(2), monday)
        Dim data = req.Data.PadRight(DAY_BLOCK * 5)
        Dim saved As New List(Of String())
        For i = 0 To 4
            Dim dateText = monday.AddDays(i).ToString("yyyyMMdd", CultureInfo.InvariantCulture)
            Dim block = data.Substring(i * DAY_BLOCK, DAY_BLOCK)
            For s = 0 To SLOTS_PER_DAY - 1
                Dim rec = block.Substring(s * ASSIGNMENT_SIZE, ASSIGNMENT_SIZE)
                If Trim(rec) = "" Then Continue For
                Dim a = ParseAssignment(rec)
                If a(0) <> week(0) OrElse a(1) <> week(1) Then Return Fail(req, "RECORD IS NOT FOR THE SUBSTITUTE BEING UPDATED")
                If a(2) <> dateText Then Return Fail(req, "RECORD DATE " & a(2) & " IS NOT " & dateText)
                If Trim(a(4)) = "" Then Return Fail(req, "SCHOOL REQUIRED")
                If Not IsNumeric(a(12)) Then Return Fail(req, "INVALID RATE")
                saved.Add(a)
            Next
        Next
        Dim weekDates = Enumerable.Range(0, 5).Select(Function(i) monday.AddDays(i).ToString("yyyyMMdd", CultureInfo.InvariantCulture)).ToList
        Dim rows = store.Rows("stt_assignments.txt").Where(Function(x) Not (x(0) = week(0) AndAlso x(1) = week(1) AndAlso weekDates.Contains(x(2)))).ToList
        rows.AddRange(saved)
        store.SaveRows("stt_assignments.txt", rows)
        _readied.Remove(req.User)
        Return Done(req, saved.Count & " ASSIGNMENTS SAVED")
    End Function
#End Region

#Region "Absence types (03/01, 03/02)"
    Private Shared Function AbsenceRecord(ByVal t As String()) As String
        Dim dist3 = "0" & t(0)
        Return dist3 & Fixed(t(4), 2) & dist3 & Fixed(t(1), 4) & Fixed(t(2), 30) & Digits(Num(t(3)), 5, 2)
    End Function

    ''' <summary>03/01: district(3) -> the district's STT_D_ABSENCE_TYPE records (47), one a message.</summary>
    Private Shared Function AbsenceTypes(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim dist = Dist3(req.Data.PadRight(3))
        Dim recs = store.Rows("stt_absencetypes.txt").Where(Function(x) x(0) = dist).Select(Function(x) AbsenceRecord(x)).ToList
        If recs.Count = 0 Then Return Fail(req, "NO ABSENCE TYPES FOR DISTRICT " & dist)
        Dim result As New List(Of String()) From {Request.Reply(req, "01", "", 0, recs.Count)}
        For i = 0 To recs.Count - 1
            result.Add(Sized(req, "02", recs(i), ABSENCE_SIZE, i + 1, recs.Count))
        Next
        result.Add(Sized(req, "03", "", ABSENCE_SIZE, recs.Count, recs.Count))
        Return result
    End Function

    ''' <summary>
    ''' 03/02: status 01 = district(3) + record count(4) starts the table; 02 = whole records back to
    ''' back; 03 = replace the district's table with what was sent (count and call-in codes checked).
    ''' </summary>
    Private Shared Function SaveAbsenceTypes(ByVal req As Request, ByVal store As Store) As List(Of String())
        Select Case req.Status
            Case "01"
                Dim key = req.Data.PadRight(7)
                If Not IsNumeric(key.Substring(3, 4)) Then Return Fail(req, "INVALID RECORD COUNT")
                _uploads(req.User) = Tuple.Create(Dist3(key), CInt(key.Substring(3, 4)), New List(Of String))
                Return Done(req, "READY")
            Case "02"
                Dim up As Tuple(Of String, Integer, List(Of String)) = Nothing
                If Not _uploads.TryGetValue(req.User, up) Then Return Fail(req, "NO ABSENCE TYPE UPDATE STARTED")
                Dim data = req.Data
                For i = 0 To data.Length - ABSENCE_SIZE Step ABSENCE_SIZE
                    up.Item3.Add(data.Substring(i, ABSENCE_SIZE))
                Next
                Return Done(req, "RECEIVED")
            Case "03"
                Dim up As Tuple(Of String, Integer, List(Of String)) = Nothing
                If Not _uploads.TryGetValue(req.User, up) Then Return Fail(req, "NO ABSENCE TYPE UPDATE STARTED")
                _uploads.Remove(req.User)
                If up.Item3.Count <> up.Item2 Then Return Fail(req, "RECORD COUNT " & up.Item3.Count & " IS NOT " & up.Item2)
                Dim types = up.Item3.Select(Function(r) New String() {up.Item1, Trim(r.Substring(8, 4)), Trim(r.Substring(12, 30)),
                                                                        (Num(r.Substring(42, 5)) / 100).ToString("0.00", CultureInfo.InvariantCulture), Trim(r.Substring(3, 2))}).ToList
                If types.Any(Function(t) t(1) = "" OrElse t(4) = "") Then Return Fail(req, "STT CODE AND CALL-IN CODE REQUIRED")
                If types.Select(Function(t) t(4)).Distinct.Count <> types.Count Then Return Fail(req, "DUPLICATE CALL-IN CODE")
                Dim rows = store.Rows("stt_absencetypes.txt").Where(Function(x) x(0) <> up.Item1).ToList
                rows.AddRange(types)
                store.SaveRows("stt_absencetypes.txt", rows)
                Return Done(req, "ABSENCE TYPES SAVED")
            Case Else
                Return Fail(req, "INVALID STATUS " & req.Status)
        End Select
    End Function
#End Region

#Region "Import records (06/01, 06/02)"
    ''' <summary>Record fields the key names: batch at 4 (8), sequence at 12 (4), district at 16 (3), year at 19 (4).</summary>
    Private Shared Function ImportKey(ByVal rec As String) As String
        Return rec.Substring(15, 3) & rec.Substring(18, 4) & rec.Substring(3, 8) & rec.Substring(11, 4)
    End Function

    ''' <summary>06/01: district(3) + CCYY + batch(8, or blank for every batch) -> the import records, one a message.</summary>
    Private Shared Function ImportRecords(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim key = req.Data.PadRight(15)
        Dim batch = key.Substring(7, 8)
        Dim recs = store.Lines("stt_imports.txt").Select(Function(l) Fixed(l, IMPORT_SIZE)) _
                   .Where(Function(r) r.Substring(15, 7) = key.Substring(0, 7) AndAlso (Trim(batch) = "" OrElse r.Substring(3, 8) = batch)) _
                   .OrderBy(Function(r) ImportKey(r))
        Return Request.RecordSet(req, recs)
    End Function

    ''' <summary>06/02: one corrected record replaces the stored record of the same district, year, batch and sequence.</summary>
    Private Shared Function UpdateImportRecord(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim rec = Fixed(req.Data, IMPORT_SIZE)
        If "AC".IndexOf(rec.Substring(1, 1)) < 0 Then Return Fail(req, "INVALID RECORD COMMAND")
        If " OAFVC".IndexOf(rec.Substring(47, 1)) < 0 Then Return Fail(req, "INVALID JOB STATUS")
        Dim lines = store.Lines("stt_imports.txt")
        Dim i = lines.FindIndex(Function(l) ImportKey(Fixed(l, IMPORT_SIZE)) = ImportKey(rec))
        If i < 0 Then Return Fail(req, "IMPORT RECORD NOT FOUND")
        lines(i) = rec
        store.Save("stt_imports.txt", lines)
        Return Done(req, "UPDATED")
    End Function
#End Region

#Region "Checks (10/02, 10/03, HRPPMN 04/01, GLD 07/02)"
    ''' <summary>10/02: district(3) + sub ID (9-digit SSN, or 6-character employee number) -> the PER-PAY record.</summary>
    Private Shared Function PerPayBySubID(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim key = req.Data.PadRight(12)
        Dim dist = Dist3(key)
        Dim id = Trim(key.Substring(3))
        Dim e = store.Lines("employees.txt").Select(Function(l) l.PadRight(292)) _
                .FirstOrDefault(Function(x) x.Substring(0, 2) = dist AndAlso If(id.Length = 9, x.Substring(3, 9) = id, Trim(x.Substring(12, 6)) = id))
        If e Is Nothing Then Return Fail(req, "SUBSTITUTE ID NOT FOUND")
        Return Request.RecordSet(req, {PerPayRecord(store, e)})
    End Function

    ''' <summary>HRPPMN 04/01: district(2) + "0" + SSN -> the PER-PAY record.</summary>
    Private Shared Function PerPayByKey(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim key = req.Data.PadRight(12)
        Dim e = Employee(store, key.Substring(0, 2), key.Substring(3, 9))
        If e Is Nothing Then Return Fail(req, "EMPLOYEE NOT FOUND")
        Return Request.RecordSet(req, {PerPayRecord(store, e)})
    End Function

    ''' <summary>
    ''' 10/03: a teacher's name, "LAST, FIRST M" or "LAST" -> STT_D_ASSIGNMENT records of the employees
    ''' of the user's district with that name (teacher SSN and "LAST, FIRST M").
    ''' </summary>
    Private Shared Function TeacherByName(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim parts = Trim(req.Data).Split(New Char() {","c}, 2)
        Dim last = Trim(parts(0))
        Dim first = If(parts.Length > 1, Trim(parts(1)).Split(" "c)(0), "")
        If last = "" Then Return Fail(req, "TEACHER NAME REQUIRED")
        Dim dist = UserDistrict(req, store)
        Dim found = store.Lines("employees.txt").Select(Function(l) l.PadRight(292)) _
                    .Where(Function(e) e.Substring(0, 2) = dist AndAlso String.Equals(Trim(e.Substring(62, 30)), last, StringComparison.OrdinalIgnoreCase) AndAlso
                                       Trim(e.Substring(22, 20)).StartsWith(first, StringComparison.OrdinalIgnoreCase)) _
                    .Select(Function(e) HistoryRecord(dist, e.Substring(3, 9), "", "", "", DisplayName(e), "", "", "", "0", ""))
        Return Request.RecordSet(req, found, "TEACHER NOT FOUND")
    End Function

    ''' <summary>GLD 07/02 (finance): district(2) + YY + pseudo code -> 03 when the code is defined for that year and its account exists.</summary>
    Private Shared Function PseudoCode(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim key = req.Data.PadRight(5)
        Dim dist = key.Substring(0, 2)
        Dim yy = key.Substring(2, 2)
        Dim pseudo = Trim(key.Substring(4))
        Dim p = store.Rows("stt_pseudocodes.txt").FirstOrDefault(Function(x) x(0) = dist AndAlso x(1) = yy AndAlso String.Equals(x(2), pseudo, StringComparison.OrdinalIgnoreCase))
        If p Is Nothing Then Return Fail(req, "PSEUDO CODE " & pseudo & " NOT FOUND")
        If Not store.Rows("accounts.txt").Any(Function(x) x(0) = dist AndAlso x(1) = yy AndAlso x(2) = p(3)) Then Return Fail(req, "ACCOUNT OF PSEUDO CODE " & pseudo & " NOT FOUND")
        Return Done(req, p(3))
    End Function
#End Region

End Class
