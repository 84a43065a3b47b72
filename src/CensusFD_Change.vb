Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Friend Module CensusFD_Change
    ''' <summary>
    ''' Splits a pipe-delimited census record into five columns: the first three fields as they are,
    ''' then two columns taken from re-splitting the fourth field, whose own fields are set off by
    ''' escaped pipes ("_|").
    ''' </summary>
    Friend Function CSVParseSTT002(ByVal record As String, ByVal splitData As Boolean) As String()
        Dim arrList As New ArrayList
        Dim arr As New ArrayList
        Dim countf, flength As Integer
        Dim c As Char
        Dim concat As String
        Dim Val As String
        Dim Results() As Object
        Dim noparse As Boolean

        ' Trim drops leading and trailing spaces before scanning, so padding after the final pipe
        ' is ignored.
        Val = Trim(record)
        flength = Val.Length

        ' A field is added only when a pipe follows it, so text after the last pipe is dropped:
        ' "a|b|c" yields a and b.
        For countf = 0 To flength - 1
            c = Val.Chars(countf)
            Select Case c
                Case "|"
                    If noparse = True Then
                        noparse = False
                        concat = concat & vbTab
                    Else
                        'arrList--Contains the individuals strings for the detail record
                        arrList.Add(concat)
                        concat = ""
                    End If
                Case "_"
                    noparse = True
                Case <> "|"
                    'Adds the chars until the pipe is reached
                    concat = concat & CStr(c)
            End Select
        Next

        ' At least four pipe-terminated fields are needed or Results(3) is out of range; fields
        ' after the fourth are ignored.
        Results = arrList.ToArray
        Dim tempStr(4) As String
        'Reference data
        tempStr(0) = Results(0)
        'Recipient identifier
        tempStr(1) = Results(1)
        'Sending Agency's File
        tempStr(2) = Results(2)
        'Reference data

        Dim newrecord() As String = SubCSVParseSTT002(Replace(CStr(Results(3)), vbTab, "|"), splitData)
        tempStr(3) = newrecord(0)
        tempStr(4) = newrecord(1)
        Return tempStr
    End Function

    ''' <summary>
    ''' Needs at least eleven pipe-terminated fields in record, or Results(10) is out of range.
    ''' </summary>
    Private Function SubCSVParseSTT002(ByVal record As String, ByVal splitData As Boolean) As String()
        Dim arrList As New ArrayList
        Dim arr As New ArrayList
        Dim countf, flength As Integer
        Dim c As Char
        Dim concat As String
        Dim Val As String
        Dim Results() As Object
        Dim noparse As Boolean
        Val = Trim(record)
        flength = Val.Length

        For countf = 0 To flength - 1
            c = Val.Chars(countf)
            Select Case c
                Case "|"
                    If noparse = True Then
                        noparse = False
                        concat = concat & vbTab
                    Else
                        'arrList--Contains the individuals strings for the detail record
                        arrList.Add(concat)
                        concat = ""
                    End If
                Case "_"
                    noparse = True
                Case <> "|"
                    'Adds the chars until the pipe is reached
                    concat = concat & CStr(c)
            End Select
        Next

        Results = arrList.ToArray

        ' Fifteen columns: 0, 1 and 10 are blank, 2 to 9 and 11 to 13 take fields 0 to 10 in
        ' order, and 14 is always the action code "A".
        Dim tempStr(14) As String
        'ReferenceData
        tempStr(0) = ""
        'Recipient identifier
        tempStr(1) = ""
        'First name of child
        tempStr(2) = Results(0)
        'Middle name of child
        tempStr(3) = Results(1)
        'Last of child
        tempStr(4) = Results(2)
        'Child Date of Birth
        tempStr(5) = Results(3)
        'child street
        tempStr(6) = Results(4)
        'child city
        tempStr(7) = Results(5)
        'child state
        tempStr(8) = Results(6)
        'child zip
        tempStr(9) = Results(7)
        'Reference data
        tempStr(10) = ""
        'parent first name
        tempStr(11) = Results(8)
        'parent middle name
        tempStr(12) = Results(9)
        'parent last name
        tempStr(13) = Results(10)
        'action code
        tempStr(14) = "A"

        Return tempStr
    End Function

End Module
