' Server stand-in: the report requests (HRE/HRSTT 11/00) and payroll cycles (13/01).
' A report request is checked field by field; a good one is recorded in jobs.txt (number|task|user|data) under
' the next job number and answered with its job-script lines (02) and the job number (03); a bad one gets 04
' with the reason. Payroll cycles come from report-paycycles.txt (district|CCYY|code|description).
Public Class ReportCommands

    ''' <summary>The reports by option number: task name and the title the request must carry.</summary>
    Private Shared ReadOnly Reports As New Dictionary(Of String, String()) From {
        {"1", {"STT110", "SUBSTITUTE DAILY RECORD"}},
        {"2", {"STT120", "SCHOOL BUSINESS"}},
        {"3", {"STT130", "CERTIFICATED ABSENTEESISM/SUBSTITUTE REPORT"}},
        {"4", {"STT140", "SUBSTITUTE TEACHER REPORT BY ACCOUNT"}},
        {"5", {"STT150", "SUBSTITUTE TEACHER REPORT BY TEACHER"}},
        {"6", {"STT160", "SUBSTITUTE TEACHER ACCOUNT SUMMARY"}},
        {"7", {"STT180", "SUBSTITUTE NAME UPDATE"}},
        {"8", {"STT170", "YEAR END ROLLOVER - SUBSTITUTE LISTING"}}}

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
        server.Handle("HRE/HRSTT 11/00", Function(r) SubmitReport(r, store))
        server.Handle("HRE/HRSTT 13/01", Function(r) PayrollCycles(r, store))
    End Sub

    ''' <summary>13/01: key district(3) + CCYY(4) -> one record per cycle, code(3) + description(30).</summary>
    Private Shared Function PayrollCycles(ByVal r As Request, ByVal store As Store) As List(Of String())
        Dim key = r.Data
        If key.Length < 7 OrElse Not IsDigits(key.Substring(0, 7)) Then
            Return New List(Of String()) From {Request.Reply(r, "04", "INVALID DISTRICT/YEAR KEY")}
        End If
        Dim cycles = CyclesOf(store, key.Substring(0, 3), key.Substring(3, 4))
        Return Request.RecordSet(r, cycles.Select(Function(c) c(2).PadRight(3).Substring(0, 3) & c(3).PadRight(30).Substring(0, 30)), "NO PAYROLL CYCLES FOUND")
    End Function

    Private Shared Function CyclesOf(ByVal store As Store, ByVal district As String, ByVal year As String) As IEnumerable(Of String())
        Return store.Rows("report-paycycles.txt").Where(Function(c) c.Length >= 4 AndAlso IsDigits(c(0)) AndAlso CInt(c(0)) = CInt(district) AndAlso c(1) = year)
    End Function

    ''' <summary>
    ''' 11/00: district(3), CCYY(4), site(4), stream file(30), district(2), FY (2 or 4), option (1 digit),
    ''' title(50), then the option's fields.
    ''' </summary>
    Private Shared Function SubmitReport(ByVal r As Request, ByVal store As Store) As List(Of String())
        Dim d = r.Data
        Dim fail = Function(reason As String) New List(Of String()) From {Request.Reply(r, "04", reason)}
        If d.Length < 100 Then Return fail("INVALID REPORT REQUEST")

        Dim district = d.Substring(0, 3), year = d.Substring(3, 4), site = d.Substring(7, 4), stream = d.Substring(11, 30).Trim
        If Not IsDigits(district) OrElse d.Substring(41, 2) <> district.Substring(1) Then Return fail("INVALID DISTRICT " & district)
        If Not store.Lines("mf/PERPAY.DISTRICT.txt").Any(Function(l) l.StartsWith(district.Substring(1))) Then Return fail("DISTRICT " & district & " NOT ON FILE")
        If Not IsDigits(year) Then Return fail("INVALID FISCAL YEAR " & year)
        Dim p As Integer
        If d.Substring(43, 4) = year Then
            p = 47
        ElseIf d.Substring(43, 2) = year.Substring(2) Then
            p = 45
        Else
            Return fail("FISCAL YEAR DOES NOT MATCH " & year)
        End If

        Dim opt = d.Substring(p, 1)
        If Not Reports.ContainsKey(opt) Then Return fail("INVALID REPORT OPTION " & opt)
        Dim report = Reports(opt)
        If d.Substring(p + 1, 50).Trim <> report(1) Then Return fail("REPORT TITLE DOES NOT MATCH OPTION " & opt)
        Dim f = d.Substring(p + 51).PadRight(23)

        Select Case opt
            Case "1"
                Dim dt As Date
                If Not Date.TryParseExact(f.Substring(0, 8), "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt) Then Return fail("INVALID REPORT DATE")
            Case "2", "3"
                If Not IsDigits(f.Substring(0, 4)) OrElse CInt(f.Substring(0, 2)) < 1 OrElse CInt(f.Substring(0, 2)) > 12 Then Return fail("INVALID MONTH/YEAR " & f.Substring(0, 4))
                If opt = "3" AndAlso Not IsYesNo(f(4)) Then Return fail("YEAR-TO-DATE FLAG MUST BE Y OR N")
            Case "4", "5", "6"
                Dim code = f.Substring(0, 3)
                If Not CyclesOf(store, district, year).Any(Function(c) c(2) = code) Then Return fail("PAYROLL CYCLE " & code.Trim & " NOT FOUND")
                If opt = "6" AndAlso Not IsYesNo(f(3)) Then Return fail("SUMMARY FLAG MUST BE Y OR N")
            Case "7"
                If Not IsDigits(f.Substring(0, 9)) Then Return fail("INVALID SUBSTITUTE ID")
                If Not IsYesNo(f(9)) Then Return fail("SSN MASK FLAG MUST BE Y OR N")
            Case "8"
                If Not IsYesNo(f(0)) OrElse Not IsYesNo(f(1)) Then Return fail("FLAGS MUST BE Y OR N")
        End Select

        Dim number = store.NextNumber("JOB", 1)
        Dim jobs = store.Rows("jobs.txt")
        jobs.Add(New String() {number.ToString, report(0), r.User, d.TrimEnd})
        store.SaveRows("jobs.txt", jobs)

        Dim script As New List(Of String) From {
            "!JOB " & report(0) & "," & r.User & ".HRE",
            "!COMMENT " & report(1),
            "!COMMENT DISTRICT " & district & "  YEAR " & year & "  SITE " & site,
            "!RUN " & stream & ";PARM=" & opt & ";INFO=""" & f.TrimEnd & """",
            "!EOJ"}
        Dim result As New List(Of String()) From {Request.Reply(r, "01", "", 0, script.Count)}
        For i = 0 To script.Count - 1
            result.Add(Request.Reply(r, "02", script(i).PadRight(72), i + 1, script.Count))
        Next
        result.Add(Request.Reply(r, "03", number.ToString, script.Count, script.Count))
        Return result
    End Function

    Private Shared Function IsDigits(ByVal s As String) As Boolean
        Return s.Length > 0 AndAlso s.All(Function(c) Char.IsDigit(c))
    End Function

    Private Shared Function IsYesNo(ByVal c As Char) As Boolean
        Return c = "Y"c OrElse c = "N"c
    End Function

End Class
