''' <summary>
''' Holds one command request as public value fields: task identifiers, command and option text,
''' status and encrypt strings, key, buffer size, record count and size, and outcome messages.
''' </summary>
Public Structure CommandKey
    Public CK_TaskApp As String
    Public CK_TaskModule As String
    Public CK_TaskTask As String
    Public CK_Command As String
    Public CK_Option As String
    Public CK_ipStatus As String
    Public CK_ipEncrypt As String
    Public CK_Key As String
    Public CK_BufferSize As Integer
    Public CK_StatusMessageSuccess As String
    Public CK_StatusMessageFail As String
    Public CK_BypassWait As Boolean
    Public CK_NumberofRecords As Integer
    Public CK_RecordSize As Integer
End Structure
