' Stand-in for the client framework's SYSCTL records (TELTANORSystem.Databases.SYSCTL).
' Field conversions are in RecordText.vb. Positions are 1-based.
Imports TELTANORSystem.TELTANORNetBase

Namespace TELTANORSystem.Databases.SYSCTL

    ''' <summary>
    ''' Stored user setting (SerializedObjectSaver keeps serialized objects in these). Layout: a
    ''' 152-character key part followed by the value, which runs to the end of the record and is
    ''' neither padded nor cut (src sends the record with an empty value as a lookup key, and sends
    ''' values in pieces of up to 8000 characters). Widths are plain choices; nothing in src fixes them.
    '''     1  10  UserId      text
    '''    11  10  KeyUserId   text
    '''    21   8  KeyAppId    text
    '''    29   8  KeyModId    text
    '''    37  30  KeySection  text
    '''    67  30  KeyKey      text
    '''    97   8  SeAppId     text
    '''   105   8  SeModId     text
    '''   113  30  SeSection   text
    '''   143  10  SeUserId    text
    '''   153   *  Value       as given
    ''' </summary>
    Public Structure D_SETTINGS
        Implements IMasterfileRetriever

        Private Const KeySize As Integer = 152

        Public Property UserId As String
        Public Property KeyUserId As String
        Public Property KeyAppId As String
        Public Property KeyModId As String
        Public Property KeySection As String
        Public Property KeyKey As String
        Public Property SeAppId As String
        Public Property SeModId As String
        Public Property SeSection As String
        Public Property SeUserId As String
        Public Property Value As String

        ''' <summary>A blank setting (text "", empty value). The argument is not used; callers pass Nothing.</summary>
        Public Sub New(ByVal init As String)
            LoadFromRecord(Nothing)
        End Sub

        Public Function AsString(ByVal serverDataType As String) As String
            Return ToRecord()
        End Function

        Public Sub LoadFromRecord(ByVal record As String) Implements IMasterfileRetriever.LoadFromRecord
            Dim keys As String = Fit(record, KeySize)
            UserId = GetText(keys, 1, 10)
            KeyUserId = GetText(keys, 11, 10)
            KeyAppId = GetText(keys, 21, 8)
            KeyModId = GetText(keys, 29, 8)
            KeySection = GetText(keys, 37, 30)
            KeyKey = GetText(keys, 67, 30)
            SeAppId = GetText(keys, 97, 8)
            SeModId = GetText(keys, 105, 8)
            SeSection = GetText(keys, 113, 30)
            SeUserId = GetText(keys, 143, 10)
            If record IsNot Nothing AndAlso record.Length > KeySize Then
                Value = record.Substring(KeySize)
            Else
                Value = ""
            End If
        End Sub

        Public Function ToRecord() As String Implements IMasterfileRetriever.ToRecord
            Dim b As New Text.StringBuilder(Space(KeySize))
            PutText(b, 1, 10, UserId)
            PutText(b, 11, 10, KeyUserId)
            PutText(b, 21, 8, KeyAppId)
            PutText(b, 29, 8, KeyModId)
            PutText(b, 37, 30, KeySection)
            PutText(b, 67, 30, KeyKey)
            PutText(b, 97, 8, SeAppId)
            PutText(b, 105, 8, SeModId)
            PutText(b, 113, 30, SeSection)
            PutText(b, 143, 10, SeUserId)
            b.Append(Value)
            Return b.ToString()
        End Function
    End Structure

End Namespace
