' Server stand-in: the master-file maintenance commands of the HR server: the metadata set-up (HRE/HRMFMNT
' 02/01, 03/01), locations and job codes (HRE/HRMFMN2 12/14, 12/12), SCS cross references (HRE/HRSTT
' 07/01-07/04), authorization codes and their account lines (08/01-08/04, 08/11-08/14) and employee cross
' references (09/01-09/04). Records are kept as the client sends them, one a line, in masterfile-*.txt.
' A write comes in three steps: status 01 starts it, each 02 brings records (cut by the request's record
' size), 03 applies them and answers with each record followed by a 2-character result code.
Imports TELTANORSystem.Databases.PERPAY

Public Class MasterfileCommands

    Private Const LOCATIONS As String = "masterfile-locations.txt"  ' district|PERPAY.LOCATION record
    Private Const JOBCODES As String = "masterfile-jobcodes.txt"    ' M_JOB_CODE records (district 1-2)
    Private Const CROSSREFS As String = "masterfile-crossref.txt"   ' 72-character records
    Private Const AUTHCODES As String = "masterfile-authcodes.txt"  ' 534-character records
    Private Const AUTHLINES As String = "masterfile-authlines.txt"  ' 180-character records
    Private Const EMPXREFS As String = "masterfile-empxref.txt"     ' 139-character records

    ' Result codes written after each record of a write reply.
    Private Const OK As String = "00"
    Private Const UPDATED As String = "03"
    Private Const BAD_DISTRICT As String = "01"
    Private Const BAD_YEAR As String = "02"
    Private Const NOT_FOUND As String = "04"
    Private Const EXISTS As String = "05"

    ' Writes in progress: user and command -> the records sent so far.
    Private Shared ReadOnly _pending As New Dictionary(Of String, List(Of String))

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
        ' Metadata set-up: nothing to return.
        server.Handle("HRE/HRMFMNT 02/01", Function(r) One(r, "03", ""))
        server.Handle("HRE/HRMFMNT 03/01", Function(r) One(r, "03", ""))

        ' Locations of a district (data = district), job codes (data = district 2 + job code 6).
        server.Handle("HRE/HRMFMN2 12/14", Function(r) Request.RecordSet(r, store.Rows(LOCATIONS).
                      Where(Function(x) SameDistrict(x(0), r.Data)).Select(Function(x) x(1))))
        server.Handle("HRE/HRMFMN2 12/12", Function(r) Request.RecordSet(r, store.Lines(JOBCODES).
                      Where(Function(x) SameDistrict(x.Substring(0, 2), Left8(r.Data).Substring(0, 2)) AndAlso
                                        Matches(x.Substring(2, 6), Left8(r.Data).Substring(2, 6)))))

        ' Cross references: key district 3, type 4, code 4, SCS code 16, status 1.
        server.Handle("HRE/HRSTT 07/01", Function(r) Request.RecordSet(r, FindCrossRefs(r.Data, store)))
        server.Handle("HRE/HRSTT 07/02", Function(r) Batch(r, Function(recs) WriteAll(r, store, CROSSREFS, 72, 15, recs, True)))
        server.Handle("HRE/HRSTT 07/03", Function(r) Batch(r, Function(recs) WriteAll(r, store, CROSSREFS, 72, 15, recs, False)))
        server.Handle("HRE/HRSTT 07/04", Function(r) Batch(r, Function(recs) DeleteAll(r, store, CROSSREFS, 72, 15, recs)))

        ' Authorization codes and their lines.
        server.Handle("HRE/HRSTT 08/01", Function(r) Request.RecordSet(r, FindAuthCodes(r.Data, store)))
        server.Handle("HRE/HRSTT 08/02", Function(r) Batch(r, Function(recs) AddAuthCodes(r, store, recs)))
        server.Handle("HRE/HRSTT 08/03", Function(r) Batch(r, Function(recs) Request.RecordSet(r, recs.Select(Function(x) UpdateOne(store, AUTHCODES, 534, AuthKey(x), AddressOf AuthKey, Stamp(x, 534, 487, r.User))))))
        server.Handle("HRE/HRSTT 08/04", Function(r) Batch(r, Function(recs) Request.RecordSet(r, recs.Select(Function(x) DeleteAuthCode(store, x)))))
        server.Handle("HRE/HRSTT 08/11", Function(r) Request.RecordSet(r, store.Lines(AUTHLINES).
                      Select(Function(x) x.PadRight(180)).Where(Function(x) x.Substring(0, 27) = r.Data.PadRight(27).Substring(0, 27))))
        server.Handle("HRE/HRSTT 08/12", Function(r) Batch(r, Function(recs) Request.RecordSet(r, recs.Select(Function(x) AddOne(store, AUTHLINES, 180, Function(l) Left(l, 35), Stamp(x, 180, 133, r.User))))))
        server.Handle("HRE/HRSTT 08/13", Function(r) Batch(r, Function(recs) Request.RecordSet(r, recs.Select(Function(x) UpdateOne(store, AUTHLINES, 180, Left(x, 35), Function(l) Left(l, 35), Stamp(x, 180, 157, r.User))))))
        server.Handle("HRE/HRSTT 08/14", Function(r) Batch(r, Function(recs) Request.RecordSet(r, recs.Select(Function(x) DeleteOne(store, AUTHLINES, 180, 35, x)))))

        ' Employee cross references: key district 3 (list) or district 3 + SSN 9 (one employee).
        server.Handle("HRE/HRSTT 09/01", Function(r) Request.RecordSet(r, FindEmpXrefs(r.Data, store)))
        server.Handle("HRE/HRSTT 09/02", Function(r) Batch(r, Function(recs) WriteAll(r, store, EMPXREFS, 139, 12, recs, True)))
        server.Handle("HRE/HRSTT 09/03", Function(r) Batch(r, Function(recs) WriteAll(r, store, EMPXREFS, 139, 12, recs, False)))
        server.Handle("HRE/HRSTT 09/04", Function(r) Batch(r, Function(recs) DeleteAll(r, store, EMPXREFS, 139, 12, recs)))
    End Sub

#Region "Three-step writes"

    Private Shared Function Batch(ByVal req As Request, ByVal apply As Func(Of List(Of String), List(Of String()))) As List(Of String())
        Dim key = req.User & " " & req.Cmd & "/" & req.Opt
        Select Case req.Status
            Case "01"
                _pending(key) = New List(Of String)
                Return One(req, "01", "")
            Case "02"
                If Not _pending.ContainsKey(key) Then Return One(req, "04", "NO WRITE STARTED")
                Dim size = CInt(Val(req.Field(9)))
                Dim data = req.Data
                If size <= 0 OrElse data.Length <= size Then
                    _pending(key).Add(data)
                Else
                    For i = 0 To data.Length - 1 Step size
                        _pending(key).Add(data.Substring(i, Math.Min(size, data.Length - i)))
                    Next
                End If
                Return One(req, "01", "")
            Case "03"
                Dim recs As List(Of String) = Nothing
                If Not _pending.TryGetValue(key, recs) OrElse recs.Count = 0 Then Return One(req, "04", "NO RECORDS SENT")
                _pending.Remove(key)
                Return apply(recs)
            Case Else
                Return One(req, "04", "INVALID STATUS " & req.Status)
        End Select
    End Function

    ''' <summary>Adds (or changes) every record, or none when one of them already exists (is missing): then 04.</summary>
    Private Shared Function WriteAll(ByVal req As Request, ByVal store As Store, ByVal file As String, ByVal size As Integer, ByVal keyLen As Integer,
                                     ByVal recs As List(Of String), ByVal add As Boolean) As List(Of String())
        Dim lines = store.Lines(file).Select(Function(l) l.PadRight(size)).ToList
        Dim result As New List(Of String)
        For Each rec In recs
            Dim r = Stamp(rec, size, AuditAt(size), req.User)
            Dim i = lines.FindIndex(Function(l) Left(l, keyLen) = Left(r, keyLen))
            If add AndAlso i >= 0 Then Return One(req, "04", "RECORD ALREADY EXISTS " & Left(r, keyLen).Trim)
            If Not add AndAlso i < 0 Then Return One(req, "04", "RECORD NOT FOUND " & Left(r, keyLen).Trim)
            If add Then lines.Add(r) Else lines(i) = r
            result.Add(r & If(add, OK, UPDATED))
        Next
        store.Save(file, lines)
        Return Request.RecordSet(req, result)
    End Function

    ''' <summary>Removes every record, or none when one of them is missing: then 04.</summary>
    Private Shared Function DeleteAll(ByVal req As Request, ByVal store As Store, ByVal file As String, ByVal size As Integer, ByVal keyLen As Integer,
                                      ByVal recs As List(Of String)) As List(Of String())
        Dim lines = store.Lines(file).Select(Function(l) l.PadRight(size)).ToList
        For Each rec In recs
            Dim k = Left(rec.PadRight(size), keyLen)
            If lines.RemoveAll(Function(l) Left(l, keyLen) = k) = 0 Then Return One(req, "04", "RECORD NOT FOUND " & k.Trim)
        Next
        store.Save(file, lines)
        Return Request.RecordSet(req, recs.Select(Function(x) x.PadRight(size) & OK))
    End Function

    Private Shared Function UpdateOne(ByVal store As Store, ByVal file As String, ByVal size As Integer, ByVal key As String, ByVal keyOf As Func(Of String, String), ByVal rec As String) As String
        Dim lines = store.Lines(file).Select(Function(l) l.PadRight(size)).ToList
        Dim i = lines.FindIndex(Function(l) keyOf(l) = key)
        If i < 0 Then Return rec & NOT_FOUND
        lines(i) = rec
        store.Save(file, lines)
        Return rec & UPDATED
    End Function

    Private Shared Function DeleteOne(ByVal store As Store, ByVal file As String, ByVal size As Integer, ByVal keyLen As Integer, ByVal rec As String) As String
        rec = rec.PadRight(size).Substring(0, size)
        Dim lines = store.Lines(file).Select(Function(l) l.PadRight(size)).ToList
        If lines.RemoveAll(Function(l) Left(l, keyLen) = Left(rec, keyLen)) = 0 Then Return rec & NOT_FOUND
        store.Save(file, lines)
        Return rec & OK
    End Function

    ''' <summary>Where the audit stamp (ID, date, time) of a cross reference (49) or employee cross reference (116) goes.</summary>
    Private Shared Function AuditAt(ByVal size As Integer) As Integer
        Return If(size = 72, 49, 116)
    End Function

    ''' <summary>The record fitted to size with the audit stamp at 'at': ID, date, time for the 72- and 139-character
    ''' records; date, time, ID for the authorization codes and lines.</summary>
    Private Shared Function Stamp(ByVal rec As String, ByVal size As Integer, ByVal at As Integer, ByVal user As String) As String
        Dim b As New Text.StringBuilder(rec.PadRight(size).Substring(0, size))
        Dim now = DateTime.Now
        Dim id = If(user, "").PadRight(8).Substring(0, 8)
        Dim stampText As String
        If size = 72 OrElse size = 139 Then
            stampText = id & now.ToString("yyyyMMdd") & now.ToString("HHmmss") & "00"
        Else
            stampText = now.ToString("yyyyMMdd") & now.ToString("HHmmss") & "00" & id
        End If
        b.Remove(at - 1, 24)
        b.Insert(at - 1, stampText)
        Return b.ToString
    End Function

#End Region

#Region "Queries and checks"

    Private Shared Function FindCrossRefs(ByVal key As String, ByVal store As Store) As IEnumerable(Of String)
        key = key.PadRight(28)
        Dim code = key.Substring(7, 4).Trim
        Dim scs = key.Substring(11, 16).Trim
        Dim status = key.Substring(27, 1).Trim
        Return store.Lines(CROSSREFS).Select(Function(l) l.PadRight(72)).
            Where(Function(l) l.Substring(0, 7) = key.Substring(0, 7) AndAlso
                              l.Substring(7, 8).StartsWith(code) AndAlso Matches(l.Substring(15, 16), scs) AndAlso Matches(l.Substring(47, 1), status)).
            OrderBy(Function(l) l.Substring(7, 8))
    End Function

    ''' <summary>Key: district 3, CCYY 4, code from 20, code to 20, employee ID 9, SSN 9, location 16, reason 16, status 1.</summary>
    Private Shared Function FindAuthCodes(ByVal key As String, ByVal store As Store) As IEnumerable(Of String)
        key = key.PadRight(98)
        Dim year = key.Substring(3, 4).Trim
        Dim codeFrom = key.Substring(7, 20).Trim
        Dim codeTo = key.Substring(27, 20).Trim
        Return store.Lines(AUTHCODES).Select(Function(l) l.PadRight(534)).
            Where(Function(l) SameDistrict(l.Substring(0, 3), key.Substring(0, 3)) AndAlso Matches(l.Substring(3, 4), year) AndAlso
                              (codeFrom = "" OrElse String.CompareOrdinal(l.Substring(15, 20).Trim, codeFrom) >= 0) AndAlso
                              (codeTo = "" OrElse String.CompareOrdinal(l.Substring(15, 20).Trim, codeTo) <= 0) AndAlso
                              Matches(l.Substring(35, 9), key.Substring(47, 9).Trim) AndAlso Matches(l.Substring(44, 9), key.Substring(56, 9).Trim) AndAlso
                              Matches(l.Substring(229, 16), key.Substring(65, 16).Trim) AndAlso Matches(l.Substring(245, 16), key.Substring(81, 16).Trim) AndAlso
                              Matches(l.Substring(261, 1), key.Substring(97, 1).Trim)).
            OrderBy(Function(l) l.Substring(15, 20))
    End Function

    ''' <summary>District 1-3, FY 4-7, code 16-35.</summary>
    Private Shared Function AuthKey(ByVal rec As String) As String
        rec = rec.PadRight(35)
        Return rec.Substring(0, 7) & rec.Substring(15, 20)
    End Function

    Private Shared Function AddAuthCodes(ByVal req As Request, ByVal store As Store, ByVal recs As List(Of String)) As List(Of String())
        Dim districts = store.Lines("mf/PERPAY.DISTRICT.txt").Select(Function(l) Left(l, 2)).ToList
        Dim result As New List(Of String)
        For Each rec In recs
            Dim r = Stamp(rec, 534, 463, req.User)
            Dim year = r.Substring(3, 4)
            If Not districts.Any(Function(d) SameDistrict(d, r.Substring(0, 3))) Then
                result.Add(r & BAD_DISTRICT)
            ElseIf Not year.All(Function(c) Char.IsDigit(c)) OrElse CInt(year) < 1900 Then
                result.Add(r & BAD_YEAR)
            ElseIf r.Substring(15, 20).Trim = "" Then
                result.Add(r & NOT_FOUND)
            Else
                result.Add(AddOne(store, AUTHCODES, 534, AddressOf AuthKey, r))
            End If
        Next
        Return Request.RecordSet(req, result)
    End Function

    Private Shared Function AddOne(ByVal store As Store, ByVal file As String, ByVal size As Integer, ByVal keyOf As Func(Of String, String), ByVal rec As String) As String
        Dim lines = store.Lines(file).Select(Function(l) l.PadRight(size)).ToList
        If lines.Any(Function(l) keyOf(l) = keyOf(rec)) Then Return rec & EXISTS
        lines.Add(rec)
        store.Save(file, lines)
        Return rec & OK
    End Function

    ''' <summary>A code with account lines is not deleted (05).</summary>
    Private Shared Function DeleteAuthCode(ByVal store As Store, ByVal rec As String) As String
        rec = rec.PadRight(534).Substring(0, 534)
        Dim k = AuthKey(rec)
        If store.Lines(AUTHLINES).Any(Function(l) Left(l.PadRight(27), 27) = k) Then Return rec & EXISTS
        Dim lines = store.Lines(AUTHCODES).Select(Function(l) l.PadRight(534)).ToList
        If lines.RemoveAll(Function(l) AuthKey(l) = k) = 0 Then Return rec & NOT_FOUND
        store.Save(AUTHCODES, lines)
        Return rec & OK
    End Function

    ''' <summary>Each record is followed by the employee's PER_PAY record (618), made from the employee records.</summary>
    Private Shared Function FindEmpXrefs(ByVal key As String, ByVal store As Store) As IEnumerable(Of String)
        Dim district = Left(key.PadRight(3), 3)
        Dim ssn = If(key.Length > 3, key.Substring(3).Trim, "")
        Dim employees = EmployeeCommands.Employees(store)
        Return store.Lines(EMPXREFS).Select(Function(l) l.PadRight(139)).
            Where(Function(l) l.Substring(0, 3) = district AndAlso Matches(l.Substring(3, 9), ssn)).
            Select(Function(l) l & PerPayOf(employees, l.Substring(0, 3), l.Substring(3, 9)))
    End Function

    Private Shared Function PerPayOf(ByVal employees As List(Of String), ByVal district As String, ByVal ssn As String) As String
        Dim pp As New PER_PAY(Nothing)
        pp.DiSsn = district
        pp.Ssn = CInt(Val(ssn))
        Dim e = employees.FirstOrDefault(Function(x) SameDistrict(x.Substring(0, 2), district) AndAlso x.Substring(3, 9) = ssn)
        If e IsNot Nothing Then
            pp.EmpNo = e.Substring(12, 6).Trim
            pp.Appel = e.Substring(18, 4).Trim
            pp.FirstName = e.Substring(22, 20).Trim
            pp.MidInit = e.Substring(42, 1).Trim
            pp.LastName = e.Substring(62, 30).Trim
            pp.EmpType = e.Substring(182, 2).Trim
            pp.Sex = e.Substring(195, 1).Trim
        End If
        Return pp.ToRecord()
    End Function

    Private Shared Function SameDistrict(ByVal a As String, ByVal b As String) As Boolean
        Return a.Trim <> "" AndAlso Val(a) = Val(b)
    End Function

    ''' <summary>A blank wanted value matches anything.</summary>
    Private Shared Function Matches(ByVal value As String, ByVal wanted As String) As Boolean
        Return wanted.Trim = "" OrElse value.Trim = wanted.Trim
    End Function

    Private Shared Function Left8(ByVal s As String) As String
        Return s.PadRight(8).Substring(0, 8)
    End Function

    Private Shared Function Left(ByVal s As String, ByVal n As Integer) As String
        Return s.PadRight(n).Substring(0, n)
    End Function

    Private Shared Function One(ByVal req As Request, ByVal status As String, ByVal data As String) As List(Of String())
        Return New List(Of String()) From {Request.Reply(req, status, data)}
    End Function

#End Region

End Class
