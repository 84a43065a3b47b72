' Server stand-in: the employee searches and lists (HRE/HRELSX) and the saved objects (QHRE/PROSET).
' Employees are the 292-character EMP_DATA records of employees.txt (district 1-2, "0", SSN 4-12, external
' reference 13-18, first name 23-42, last name 63-92, employee type 183-184 ("AP" = applicant), terminated
' flag 185 ("Y")). A user's employee lists are rows of emplists.txt (district|user|list file|description|
' format, "N" = new format); the members of a list are the 12-character DI0SSN keys in emplists/<list file>.txt.
' Saved objects are rows of savedobjects.txt (user|app|module|section|key|value, the value escaped as on the
' wire so that any character survives).
Imports TELTANORSystem.TELTANORNetBase
Public Class EmployeeCommands

    Public Const EMP_LENGTH As Integer = 292

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
        ' HRE/HRELSX 02/01: employee search. Request: type 1, district 2 (" A" = all), category 2
        ' (SS/ER/NM), value 40, term flag 1 (" " active, "O" terminated only, "I" both), coverage 1
        ' (E/A/B), fiscal year 2, gender 1, ID type 4.
        server.Handle("HRE/HRELSX 02/01", Function(r) Search(r, store))
        ' HRE/HRELSX 03/01: the user's employee lists. Request: district 2 + user 8 + 50 blanks; reply: 60-character
        ' EMPLOYEE_LIST records (list file 8, description 40, format 1, RFU 11).
        server.Handle("HRE/HRELSX 03/01", Function(r) Lists(r, store))
        ' HRE/HRELSX 03/05: the members of a list. Request: district 2 + list file 8 + 50 blanks; reply: EMP_DATA.
        server.Handle("HRE/HRELSX 03/05", Function(r) ListMembers(r, store))
        ' QHRE/PROSET 08/01: read a saved object. Request: the D_SETTINGS record naming it (value empty).
        server.Handle("QHRE/PROSET 08/01", Function(r) ReadSaved(r, store))
        ' QHRE/PROSET 08/02: save an object: status 01 the D_SETTINGS record naming it, 02 each piece of the value,
        ' 03 keep it. Only 03 is answered (03 kept, 04 and a reason).
        server.Handle("QHRE/PROSET 08/02", Function(r) Save(r, store))
    End Sub

    Private Shared Function Lists(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim data = req.Data.PadRight(10)
        Dim district = data.Substring(0, 2)
        Dim user = data.Substring(2, 8).Trim
        If district.Trim = "" OrElse user = "" Then Return Fail(req, "DISTRICT AND USER REQUIRED")
        Dim found = store.Rows("emplists.txt").Where(Function(l) l.Length >= 5 AndAlso l(0) = district AndAlso String.Equals(l(1), user, StringComparison.OrdinalIgnoreCase))
        Return Request.RecordSet(req, found.Select(Function(l) l(2).PadRight(8).Substring(0, 8) & l(3).PadRight(40).Substring(0, 40) & l(4).PadRight(1).Substring(0, 1) & Space(11)))
    End Function

    Private Shared Function ListMembers(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim data = req.Data.PadRight(10)
        Dim district = data.Substring(0, 2)
        Dim listFile = data.Substring(2, 8).Trim
        If Not store.Rows("emplists.txt").Any(Function(l) l.Length >= 3 AndAlso l(0) = district AndAlso String.Equals(l(2), listFile, StringComparison.OrdinalIgnoreCase)) Then
            Return Fail(req, "LIST NOT FOUND")
        End If
        Dim keys = store.Lines("emplists/" & listFile.ToUpperInvariant & ".txt").Select(Function(k) k.Trim).ToList
        Return Request.RecordSet(req, Employees(store).Where(Function(e) keys.Contains(e.Substring(0, 12))))
    End Function

    ''' <summary>The name of a saved object: user, app, module, section and key of its D_SETTINGS record.</summary>
    Private Shared Function SavedKey(ByVal record As String) As String()
        Dim r = record.PadRight(152)
        Return New String() {r.Substring(0, 10).Trim, r.Substring(20, 8).Trim, r.Substring(28, 8).Trim, r.Substring(36, 30).Trim, r.Substring(66, 30).Trim}
    End Function

    Private Shared Function SameKey(ByVal row As String(), ByVal key As String()) As Boolean
        Return row.Length >= 5 AndAlso Enumerable.Range(0, 5).All(Function(i) String.Equals(row(i), key(i), StringComparison.OrdinalIgnoreCase))
    End Function

    Private Shared Function ReadSaved(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim key = SavedKey(req.Data)
        Dim row = store.Lines("savedobjects.txt").Select(Function(l) l.Split(New Char() {"|"c}, 6)).FirstOrDefault(Function(r) r.Length = 6 AndAlso SameKey(r, key))
        If row Is Nothing Then Return Fail(req, "NO RECORDS FOUND")
        Dim value = Wire.Unescape(row(5))
        Return New List(Of String()) From {Request.Reply(req, "01", ""), Request.Reply(req, "02", value, 1, 1), Request.Reply(req, "03", "", 1, 1)}
    End Function

    ''' <summary>Saves in progress, by user and session: the name and the pieces received so far.</summary>
    Private Shared ReadOnly _pendingSaves As New Dictionary(Of String, KeyValuePair(Of String(), System.Text.StringBuilder))

    Private Shared Function Save(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim session = req.User & "/" & req.Field(12)
        Select Case req.Status
            Case "01"
                _pendingSaves(session) = New KeyValuePair(Of String(), System.Text.StringBuilder)(SavedKey(req.Data), New System.Text.StringBuilder)
            Case "02"
                If _pendingSaves.ContainsKey(session) Then _pendingSaves(session).Value.Append(req.Data)
            Case "03"
                If Not _pendingSaves.ContainsKey(session) Then Return Fail(req, "NO SAVE STARTED")
                Dim pending = _pendingSaves(session)
                _pendingSaves.Remove(session)
                Dim rows = store.Lines("savedobjects.txt").Where(Function(l) Not SameKey(l.Split(New Char() {"|"c}, 6), pending.Key)).ToList
                rows.Add(String.Join("|", pending.Key) & "|" & Wire.Escape(pending.Value.ToString))
                store.Save("savedobjects.txt", rows)
                Return New List(Of String()) From {Request.Reply(req, "03", "")}
            Case Else
                Return Fail(req, "INVALID STATUS")
        End Select
        Return New List(Of String())
    End Function

    Private Shared Function Search(ByVal req As Request, ByVal store As Store) As List(Of String())
        Dim spec = req.Data.PadRight(54)
        Dim district = spec.Substring(1, 2)
        Dim category = spec.Substring(3, 2)
        Dim value = spec.Substring(5, 40).Trim
        Dim term = spec.Substring(45, 1)
        Dim coverage = spec.Substring(46, 1)

        If district.Trim = "" Then Return Fail(req, "INVALID DISTRICT")
        If value = "" Then Return Fail(req, "SEARCH VALUE REQUIRED")
        If term <> " " AndAlso term <> "O" AndAlso term <> "I" Then Return Fail(req, "INVALID TERMINATION FLAG")
        If coverage <> "E" AndAlso coverage <> "A" AndAlso coverage <> "B" Then Return Fail(req, "INVALID COVERAGE")

        Dim match As Func(Of String, Boolean)
        Select Case category
            Case "SS"
                If value.Length > 9 OrElse value.Any(Function(c) Not Char.IsDigit(c) AndAlso c <> "?"c) Then Return Fail(req, "INVALID SSN")
                Dim pattern = value.PadRight(9, "?"c)
                match = Function(e) Enumerable.Range(0, 9).All(Function(i) pattern(i) = "?"c OrElse pattern(i) = e(3 + i))
            Case "ER"
                match = Function(e) e.Substring(12, 6).Trim = value
            Case "NM"
                Dim parts = value.Split(New Char() {","c}, 2)
                Dim last = parts(0).Trim
                Dim first = If(parts.Length > 1, parts(1).Trim, "")
                Dim exact = last.EndsWith("/")
                If exact Then last = last.TrimEnd("/"c).Trim
                If last = "" Then Return Fail(req, "INVALID NAME")
                match = Function(e)
                            Dim lname = e.Substring(62, 30).Trim
                            Dim sameLast = If(exact, String.Equals(lname, last, StringComparison.OrdinalIgnoreCase), Soundex(lname) = Soundex(last))
                            Return sameLast AndAlso e.Substring(22, 20).Trim.StartsWith(first, StringComparison.OrdinalIgnoreCase)
                        End Function
            Case Else
                Return Fail(req, "INVALID SEARCH CATEGORY")
        End Select

        Dim found = Employees(store).Where(Function(e) (district = " A" OrElse e.Substring(0, 2) = district) AndAlso
                                                       TermMatches(e, term) AndAlso CoverageMatches(e, coverage) AndAlso match(e))
        Return Request.RecordSet(req, found)
    End Function

    ''' <summary>The employee records, each 292 characters.</summary>
    Public Shared Function Employees(ByVal store As Store) As List(Of String)
        Return store.Lines("employees.txt").Select(Function(l) l.PadRight(EMP_LENGTH).Substring(0, EMP_LENGTH)).ToList
    End Function

    Private Shared Function TermMatches(ByVal e As String, ByVal term As String) As Boolean
        Dim terminated = e.Substring(184, 1) = "Y"
        Select Case term
            Case "O" : Return terminated
            Case "I" : Return True
            Case Else : Return Not terminated
        End Select
    End Function

    Private Shared Function CoverageMatches(ByVal e As String, ByVal coverage As String) As Boolean
        Dim applicant = e.Substring(182, 2) = "AP"
        Select Case coverage
            Case "A" : Return applicant
            Case "B" : Return True
            Case Else : Return Not applicant
        End Select
    End Function

    ''' <summary>American soundex: first letter and three digits.</summary>
    Public Shared Function Soundex(ByVal name As String) As String
        Const codes As String = "01230120022455012623010202"
        Dim letters = name.ToUpperInvariant.Where(Function(c) c >= "A"c AndAlso c <= "Z"c).ToArray
        If letters.Length = 0 Then Return ""
        Dim result As New System.Text.StringBuilder(letters(0).ToString)
        Dim prev = codes(AscW(letters(0)) - 65)
        For i = 1 To letters.Length - 1
            Dim c = letters(i)
            Dim code = codes(AscW(c) - 65)
            If code <> "0"c AndAlso code <> prev Then result.Append(code)
            ' H and W do not separate letters of the same code; vowels do.
            If c <> "H"c AndAlso c <> "W"c Then prev = code
            If result.Length = 4 Then Exit For
        Next
        Return result.ToString.PadRight(4, "0"c)
    End Function

    Private Shared Function Fail(ByVal req As Request, ByVal reason As String) As List(Of String())
        Return New List(Of String()) From {Request.Reply(req, "04", reason)}
    End Function

End Class
