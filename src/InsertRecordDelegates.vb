''' <summary>
''' Callback signatures passing a record array, found flag, and optionally a message.
''' </summary>
Public Delegate Sub InsertRecordDelegate(ByVal SBCRecords() As String, ByVal Found As Boolean)
Public Delegate Sub InsertRecordsMessageDelegate(ByVal SBCRecords() As String, ByVal Mess As String, ByVal Found As Boolean)
