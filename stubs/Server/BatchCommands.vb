' Server stand-in: the batch job server's commands the SCS screens send. HRE/HRXSUB 04/01 submits a job: its
' fixed fields are checked, it is recorded in jobs.txt (number|task|user|data, numbered from the JOB counter
' that every job request shares), and the answer is its job script lines and the job number; a job that
' writes a file adds the file to batchfiles.txt. HRE/HRXSUB 12/12 tells whether a file is in one of the
' named locations (batchfiles.txt: location|file). HRE/HRMFMN2 12/18 gives the next batch ID of an odometer
' (odometers.txt: district|year|odometer|last batch ID).
Public Class BatchCommands

    Private Const HEADER_LENGTH As Integer = 80
    Private Const JOB_NAME_SUFFIX As String = "st.!pjsch.!pact"
    Private Const FILE_LOCATION As String = "SCSDATA"
    Private Const SCRIPT_WIDTH As Integer = 60

    ''' <summary>A job the server runs: its data length (header included), where its output file name sits
    ''' (-1: none), whether the file name gets the district as suffix, and the checks of its own fields.</summary>
    Private Class JobSpec
        Public Length As Integer
        Public FileAt As Integer = -1
        Public DistrictSuffix As Boolean
        Public Check As Func(Of String, String)
    End Class

    Private Shared ReadOnly Jobs As New Dictionary(Of String, JobSpec) From {
        {"scs500", New JobSpec With {.Length = 1637, .FileAt = 1597, .Check = AddressOf CheckSCS500}},
        {"scs510", New JobSpec With {.Length = 183, .FileAt = 143}},
        {"scs300", New JobSpec With {.Length = 142}},
        {"scs310", New JobSpec With {.Length = 182, .FileAt = 142, .DistrictSuffix = True}},
        {"scs400", New JobSpec With {.Length = 137}},
        {"scs410", New JobSpec With {.Length = 177, .FileAt = 137, .DistrictSuffix = True}},
        {"scs520", New JobSpec With {.Length = 177, .FileAt = 137, .DistrictSuffix = True}},
        {"scs530", New JobSpec With {.Length = 145, .Check = AddressOf CheckSCS530}}}

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
        server.Handle("HRE/HRXSUB 04/01", Function(r) SubmitJob(r, store))
        server.Handle("HRE/HRXSUB 12/12", Function(r) FileExists(r, store))
        server.Handle("HRE/HRMFMN2 12/18", Function(r) NextBatchID(r, store))
    End Sub

    ''' <summary>Header: "00", district(3), year(4), site(4), 37 blanks, job name(30); then the job's own data.</summary>
    Private Shared Function SubmitJob(ByVal r As Request, ByVal store As Store) As List(Of String())
        Dim data = r.Data
        Dim name As String = Nothing
        Dim reason = CheckJob(data, name)
        If reason IsNot Nothing Then Return Services.One(Request.Reply(r, "04", reason))
        Dim spec = Jobs(name)

        Dim number = store.NextNumber("JOB", 1)
        Dim jobNumber = "#J" & number
        Dim rows = store.Rows("jobs.txt")
        rows.Add(New String() {number.ToString, name.ToUpper, r.User, data})
        store.SaveRows("jobs.txt", rows)

        Dim script As New List(Of String)
        script.Add("!JOB " & name.ToUpper & "ST," & r.User & " " & jobNumber)
        script.Add("!RUN " & Mid(data, 51, 30).Trim.ToUpper & " DISTRICT " & Mid(data, 3, 3) & " YEAR " & Mid(data, 6, 4) & " SITE " & Mid(data, 10, 4))
        Dim body = data.Substring(HEADER_LENGTH).TrimEnd
        For i = 0 To body.Length - 1 Step SCRIPT_WIDTH
            script.Add("!PARM " & body.Substring(i, Math.Min(SCRIPT_WIDTH, body.Length - i)))
        Next
        If spec.FileAt >= 0 AndAlso (name <> "scs500" OrElse data.Substring(1318, 1) = "Y") Then
            Dim file = data.Substring(spec.FileAt, 40).Trim
            If spec.DistrictSuffix Then file &= "." & data.Substring(2, 3)
            Dim files = store.Rows("batchfiles.txt")
            If Not files.Any(Function(x) x(0) = FILE_LOCATION AndAlso x(1) = file) Then
                files.Add(New String() {FILE_LOCATION, file})
                store.SaveRows("batchfiles.txt", files)
            End If
            script.Add("!FILE " & FILE_LOCATION & "/" & file)
        End If
        script.Add("!EOJ")

        Dim result As New List(Of String())
        result.Add(Request.Reply(r, "01", "", 0, script.Count))
        For i = 0 To script.Count - 1
            result.Add(Request.Reply(r, "02", script(i), i + 1, script.Count))
        Next
        result.Add(Request.Reply(r, "03", jobNumber.PadRight(8), script.Count, script.Count))
        Return result
    End Function

    ''' <summary>The reason the job is refused, or Nothing; name is the job ("scs310") when the header is good.</summary>
    Private Shared Function CheckJob(ByVal data As String, ByRef name As String) As String
        If data.Length < HEADER_LENGTH OrElse data.Substring(0, 2) <> "00" Then Return "INVALID JOB HEADER"
        If Not AllDigits(data.Substring(2, 3)) Then Return "INVALID DISTRICT IN JOB HEADER"
        If Not AllDigits(data.Substring(5, 4)) Then Return "INVALID YEAR IN JOB HEADER"
        If Not AllDigits(data.Substring(9, 4)) Then Return "INVALID SITE IN JOB HEADER"
        If data.Substring(13, 37).Trim <> "" Then Return "INVALID JOB HEADER"
        Dim jobName = data.Substring(50, 30).Trim.ToLower
        If Not jobName.EndsWith(JOB_NAME_SUFFIX) OrElse Not Jobs.ContainsKey(jobName.Substring(0, jobName.Length - JOB_NAME_SUFFIX.Length)) Then
            Return "UNKNOWN JOB " & jobName.ToUpper
        End If
        name = jobName.Substring(0, jobName.Length - JOB_NAME_SUFFIX.Length)
        Dim spec = Jobs(name)
        If data.Length <> spec.Length Then Return "JOB " & name.ToUpper & " DATA IS " & data.Length & " CHARACTERS, EXPECTED " & spec.Length
        If Not AllDigits(data.Substring(80, 3)) Then Return "INVALID DISTRICT"
        If Not AllDigits(data.Substring(83, 4)) Then Return "INVALID FISCAL YEAR"
        If spec.FileAt >= 0 AndAlso data.Substring(spec.FileAt, 40).Trim = "" AndAlso (name <> "scs500" OrElse data.Substring(1318, 1) = "Y") Then
            Return "FILE NAME IS REQUIRED"
        End If
        If spec.Check IsNot Nothing Then Return spec.Check(data)
        Return Nothing
    End Function

    ''' <summary>SCS500: codes requested, start date, percents in thousandths totalling 100, one per account, batch ID.</summary>
    Private Shared Function CheckSCS500(ByVal data As String) As String
        If Not AllDigits(data.Substring(137, 4)) OrElse CInt(data.Substring(137, 4)) = 0 Then Return "INVALID NUMBER OF CODES REQUESTED"
        Dim total = 0
        For i = 0 To 9
            Dim account = data.Substring(218 + i * 64, 64).Trim
            Dim pct = data.Substring(858 + i * 6, 6)
            If pct.Trim = "" Then
                If account <> "" Then Return "PERCENT MISSING FOR ACCOUNT " & account
                Continue For
            End If
            If Not AllDigits(pct) Then Return "INVALID PERCENT " & pct
            If account = "" Then Return "ACCOUNT MISSING FOR PERCENT " & pct
            total += CInt(pct)
        Next
        If total <> 100000 Then Return "ACCOUNT PERCENTS MUST TOTAL 100"
        If data.Substring(1591, 6).Trim = "" Then Return "BATCH ID IS REQUIRED"
        Return Nothing
    End Function

    ''' <summary>SCS530: the batch to reprint.</summary>
    Private Shared Function CheckSCS530(ByVal data As String) As String
        If Not AllDigits(data.Substring(137, 6)) OrElse CInt(data.Substring(137, 6)) = 0 Then Return "BATCH ID IS REQUIRED"
        Return Nothing
    End Function

    ''' <summary>Five locations of 22 (label 20 + code 2), "0001", the file name: 02 "1" when the file is in one
    ''' of the labelled locations, else 04.</summary>
    Private Shared Function FileExists(ByVal r As Request, ByVal store As Store) As List(Of String())
        Dim data = r.Data
        If data.Length <= 114 OrElse data.Substring(114).Trim = "" Then Return Services.One(Request.Reply(r, "04", "INVALID FILE REQUEST"))
        Dim labels As New List(Of String)
        For i = 0 To 4
            Dim label = data.Substring(i * 22, 20).Trim
            If label <> "" Then labels.Add(label)
        Next
        Dim file = data.Substring(114).Trim
        Dim found = store.Rows("batchfiles.txt").Any(Function(x) labels.Contains(x(0), StringComparer.OrdinalIgnoreCase) AndAlso x(1) = file)
        If Not found Then Return Services.One(Request.Reply(r, "04", "FILE NOT FOUND"))
        Return Request.RecordSet(r, New String() {"1"})
    End Function

    ''' <summary>District(3), year (2 or 4 digits), odometer ("GE" + blanks + "AB"): 02 with the next batch ID
    ''' (6 digits), or 04 when the district has no such odometer for the year.</summary>
    Private Shared Function NextBatchID(ByVal r As Request, ByVal store As Store) As List(Of String())
        Dim data = r.Data
        If data.Length < 4 OrElse Not AllDigits(data.Substring(0, 3)) Then Return Services.One(Request.Reply(r, "04", "INVALID ODOMETER REQUEST"))
        Dim district = CInt(data.Substring(0, 3))
        Dim rest = data.Substring(3)
        Dim yearLength = rest.TakeWhile(Function(c) Char.IsDigit(c)).Count
        If yearLength <> 2 AndAlso yearLength <> 4 Then Return Services.One(Request.Reply(r, "04", "INVALID ODOMETER REQUEST"))
        Dim year = Right(rest.Substring(0, yearLength), 2)
        Dim odometer = rest.Substring(yearLength).Replace(" ", "")
        Dim rows = store.Rows("odometers.txt")
        Dim row = rows.FirstOrDefault(Function(x) AllDigits(x(0)) AndAlso CInt(x(0)) = district AndAlso Right(x(1), 2) = year AndAlso x(2) = odometer)
        If row Is Nothing Then Return Services.One(Request.Reply(r, "04", "ODOMETER " & odometer & " NOT SET UP FOR DISTRICT " & district & " YEAR " & year))
        Dim batch = CInt(row(3)) + 1
        row(3) = batch.ToString
        store.SaveRows("odometers.txt", rows)
        Return Request.RecordSet(r, New String() {batch.ToString("000000")})
    End Function

    Private Shared Function AllDigits(ByVal s As String) As Boolean
        Return s.Length > 0 AndAlso s.All(Function(c) c >= "0"c AndAlso c <= "9"c)
    End Function

End Class
