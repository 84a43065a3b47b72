Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Report presets of the SCS screens: the screen adds tag/value pairs, then saves them under its
''' system, category, script and job for the user's district; retrieving loads them back by tag.
''' A preset is kept as one XDS setting (section GENERAL, key PRESET-cat-district-script-job) of
''' tag=value pairs separated by "`", each value URI-escaped.
''' </summary>
Public Class ProcessPreset

    Private Const SECTION As String = "GENERAL"
    Private Const PAIR_SEPARATOR As String = "`"

    Private _di As String
    Private ReadOnly _pendingTags As New List(Of KeyValuePair(Of String, String))
    Private ReadOnly _bulkTags As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' District the presets belong to.
    ''' </summary>
    Public Property DI() As String
        Get
            Return _di
        End Get
        Set(ByVal value As String)
            _di = value
        End Set
    End Property

    ''' <summary>
    ''' Queues one value for the next SaveBulkTags. A tag added twice keeps the last value.
    ''' </summary>
    Public Sub AddBulkTagValue(ByVal tag As String, ByVal value As String, ByVal encrypt As Boolean)
        If encrypt Then Throw New NotImplementedException()
        _pendingTags.RemoveAll(Function(kvp) String.Equals(kvp.Key, tag, StringComparison.OrdinalIgnoreCase))
        _pendingTags.Add(New KeyValuePair(Of String, String)(tag, value))
    End Sub

    ''' <summary>
    ''' Stores the queued values as the preset and empties the queue.
    ''' </summary>
    Public Sub SaveBulkTags(ByVal system As String, ByVal category As String, ByVal script As String, ByVal job As String)
        Dim sb As New System.Text.StringBuilder
        For Each kvp As KeyValuePair(Of String, String) In _pendingTags
            If sb.Length > 0 Then sb.Append(PAIR_SEPARATOR)
            sb.Append(kvp.Key).Append("=").Append(Uri.EscapeDataString(If(kvp.Value, "")))
        Next
        Dim lss As New TELTANOR.Data.LargeStringSaver("HRE", system)
        lss.SaveLargeStringSetting(SECTION, PresetKey(category, script, job), sb.ToString, category & " preset")
        QSSXDSProxy.UpdateSettings()
        _pendingTags.Clear()
    End Sub

    ''' <summary>
    ''' Loads the preset; False when none was saved.
    ''' </summary>
    Public Function GetBulkTags(ByVal system As String, ByVal category As String, ByVal script As String, ByVal job As String) As Boolean
        _bulkTags.Clear()
        Dim lss As New TELTANOR.Data.LargeStringSaver("HRE", system)
        Dim saved As String = lss.RetrieveLargeStringSetting(SECTION, PresetKey(category, script, job), Nothing)
        If String.IsNullOrEmpty(saved) Then Return False
        For Each pair As String In saved.Split(New String() {PAIR_SEPARATOR}, StringSplitOptions.RemoveEmptyEntries)
            Dim eq As Integer = pair.IndexOf("="c)
            If eq <= 0 Then Continue For
            _bulkTags(pair.Substring(0, eq)) = Uri.UnescapeDataString(pair.Substring(eq + 1))
        Next
        Return _bulkTags.Count > 0
    End Function

    ''' <summary>
    ''' A value of the preset last loaded by GetBulkTags; defaultValue when the tag is not there.
    ''' </summary>
    Public Function BulkTagsValue(ByVal tag As String, Optional ByVal defaultValue As String = "") As String
        Dim value As String = Nothing
        If _bulkTags.TryGetValue(tag, value) Then Return value
        Return defaultValue
    End Function

    Private Function PresetKey(ByVal category As String, ByVal script As String, ByVal job As String) As String
        Return "PRESET-" & Trim(category) & "-" & Trim(DI) & "-" & Trim(script) & "-" & Trim(job)
    End Function

End Class
