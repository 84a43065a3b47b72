' Stand-in for the client framework's fixed-width record field conversions (TELTANORSystem.Databases).
' Shared by every record structure in this folder. Positions are 1-based, as in the layout comments.
'   text   : left-justified, blank-padded; read back with trailing blanks removed.
'   number : right-justified, zero-filled digits; blank reads as 0. A value with implied decimals
'            is stored as value * 10^decimals without a point ("01250" with 1 decimal = 125.0).
'   date   : CCYYMMDD; blank, all zeros or an impossible date reads as Nothing (Date.MinValue),
'            and Nothing is written as "00000000".
Namespace TELTANORSystem.Databases

    Friend Module RecordText

        ''' <summary>The record padded with blanks (or cut) to exactly size characters.</summary>
        Friend Function Fit(ByVal record As String, ByVal size As Integer) As String
            If record Is Nothing Then record = ""
            If record.Length >= size Then Return record.Substring(0, size)
            Return record.PadRight(size)
        End Function

        Friend Function GetText(ByVal record As String, ByVal start As Integer, ByVal width As Integer) As String
            If record Is Nothing OrElse record.Length < start Then Return ""
            Return Mid(record, start, width).TrimEnd(" "c)
        End Function

        Friend Function GetLong(ByVal record As String, ByVal start As Integer, ByVal width As Integer) As Long
            Dim s As String = GetText(record, start, width).Trim()
            Dim v As Long
            If Long.TryParse(s, v) Then Return v
            Return 0
        End Function

        Friend Function GetInt(ByVal record As String, ByVal start As Integer, ByVal width As Integer) As Integer
            Return CInt(GetLong(record, start, width))
        End Function

        Friend Function GetDouble(ByVal record As String, ByVal start As Integer, ByVal width As Integer, ByVal decimals As Integer) As Double
            Return GetLong(record, start, width) / (10 ^ decimals)
        End Function

        Friend Function GetDate(ByVal record As String, ByVal start As Integer) As Date
            Dim s As String = GetText(record, start, 8).Trim()
            Dim d As Date
            If s.Length = 8 AndAlso Date.TryParseExact(s, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                Return d
            End If
            Return Nothing
        End Function

        Friend Sub PutText(ByVal buffer As Text.StringBuilder, ByVal start As Integer, ByVal width As Integer, ByVal value As String)
            Dim s As String = If(value, "")
            If s.Length > width Then s = s.Substring(0, width) Else s = s.PadRight(width)
            buffer.Remove(start - 1, width)
            buffer.Insert(start - 1, s)
        End Sub

        Friend Sub PutLong(ByVal buffer As Text.StringBuilder, ByVal start As Integer, ByVal width As Integer, ByVal value As Long)
            Dim s As String = Math.Abs(value).ToString().PadLeft(width, "0"c)
            ' Keeps the low-order digits when the value does not fit.
            s = s.Substring(s.Length - width)
            If value < 0 Then s = "-" & s.Substring(1)
            PutText(buffer, start, width, s)
        End Sub

        Friend Sub PutDouble(ByVal buffer As Text.StringBuilder, ByVal start As Integer, ByVal width As Integer, ByVal decimals As Integer, ByVal value As Double)
            PutLong(buffer, start, width, CLng(Math.Round(value * (10 ^ decimals))))
        End Sub

        Friend Sub PutDate(ByVal buffer As Text.StringBuilder, ByVal start As Integer, ByVal value As Date)
            If value = Nothing Then
                PutText(buffer, start, 8, "00000000")
            Else
                PutText(buffer, start, 8, value.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture))
            End If
        End Sub

    End Module

    ''' <summary>
    ''' A record src reads no field of: it is kept whole, and ToRecord returns the record
    ''' LoadFromRecord was given ("" before any).
    ''' </summary>
    Public MustInherit Class WholeRecord
        Implements TELTANORNetBase.IMasterfileRetriever

        Private _record As String = ""

        Public Sub LoadFromRecord(ByVal record As String) Implements TELTANORNetBase.IMasterfileRetriever.LoadFromRecord
            _record = record
        End Sub

        Public Function ToRecord() As String Implements TELTANORNetBase.IMasterfileRetriever.ToRecord
            Return If(_record, "")
        End Function
    End Class

End Namespace
