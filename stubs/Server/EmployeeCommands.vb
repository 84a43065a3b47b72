' Server stand-in: the employee searches and lists (HRE/HRELSX) and the saved objects (QHRE/PROSET).
' Employees are the 292-character EMP_DATA records of employees.txt (district 1-2, "0", SSN 4-12, external
' reference 13-18, first name 23-42, last name 63-92, employee type 183-184 ("AP" = applicant), terminated
' flag 185 ("Y")).
Public Class EmployeeCommands

    Public Const EMP_LENGTH As Integer = 292

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
        ' HRE/HRELSX 02/01: employee search. Request: type 1, district 2 (" A" = all), category 2
        ' (SS/ER/NM), value 40, term flag 1 (" " active, "O" terminated only, "I" both), coverage 1
        ' (E/A/B), fiscal year 2, gender 1, ID type 4.
        server.Handle("HRE/HRELSX 02/01", Function(r) Search(r, store))
    End Sub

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
