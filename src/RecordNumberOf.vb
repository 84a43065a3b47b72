''' <summary>
''' Holds a record count, start index, length and record-header flag.
''' </summary>
Public Structure RecordNumberOf
    Public Count As Integer
    Public StartIndex As Integer
    Public Length As Integer
    Public UseRecordHeader As Boolean
End Structure
