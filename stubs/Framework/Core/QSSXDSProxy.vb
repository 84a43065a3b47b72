' Stand-in for the client framework's XDS proxy (TELTANORSystem.TELTANORNetBase.QSSXDSProxy): the user's
' settings (get, update, clear all), master files as objects or tables, and module/task security, all kept
' by the XDS part of the server stand-in.
Imports System.Reflection

Namespace TELTANORSystem.TELTANORNetBase

    Public Class QSSXDSProxy

        ''' <summary>One stored setting.</summary>
        Public Structure SettingsEntryNET
            Public Section As String
            Public Key As String
            Public Value As String
            Public Description As String
        End Structure

        Private Class MFSetup
            Public MFName As String
            Public KeyFields As New List(Of String)
        End Class

        Private Shared _app As String = ""
        Private Shared _module As String = ""
        Private Shared _task As String = ""
        Private Shared _user As String = ""
        Private Shared ReadOnly _settings As New Dictionary(Of String, SettingsEntryNET)(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly _pendingUpdates As New List(Of String())
        Private Shared ReadOnly _requestedMF As New List(Of String)
        Private Shared ReadOnly _mfRecords As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly _setupsById As New Dictionary(Of String, MFSetup)(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly _setupsByMF As New Dictionary(Of String, MFSetup)(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly _objectsById As New Dictionary(Of String, Dictionary(Of String, IMasterfileRetriever))(StringComparer.OrdinalIgnoreCase)
        Private Shared ReadOnly _security As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)

        Private Shared Function SettingKey(ByVal section As String, ByVal key As String) As String
            Return section.Trim & "|" & key.Trim
        End Function

        Friend Shared Function LoadSettings(ByVal user As String, ByVal app As String, ByVal [module] As String, ByVal task As String) As SettingsEntryNET()
            _user = user : _app = app : _module = [module] : _task = task
            _settings.Clear()
            For Each r In TELTANORStartup.Connection.Request("XDSGET", user, app, [module], task)
                Dim e As New SettingsEntryNET With {.Section = r(1), .Key = r(2), .Value = r(3), .Description = r(4)}
                _settings(SettingKey(e.Section, e.Key)) = e
            Next
            Return _settings.Values.ToArray
        End Function

        ''' <summary>The stored value of the setting, or the default when there is none.</summary>
        Public Shared Function SettingValue(ByVal section As String, ByVal key As String, ByVal defaultValue As Object) As String
            Dim e As SettingsEntryNET
            If _settings.TryGetValue(SettingKey(section, key), e) Then Return e.Value
            Return If(defaultValue Is Nothing, Nothing, CStr(defaultValue))
        End Function

        ''' <summary>Queues a setting to store; a blank section and key with "True" clears all of the user's settings.</summary>
        Public Shared Sub AddSettingsUpdate(ByVal section As String, ByVal key As String, ByVal value As String, ByVal description As String, ByVal flag As Boolean)
            If section = "" AndAlso key = "" Then
                If description = CStr(True) Then _pendingUpdates.Add(New String() {"XDSCLEAR", _user, _app, _module, _task})
                Return
            End If
            _pendingUpdates.Add(New String() {"XDSSET", _user, _app, _module, _task, section, key, value, description})
            _settings(SettingKey(section, key)) = New SettingsEntryNET With {.Section = section, .Key = key, .Value = value, .Description = description}
        End Sub

        ''' <summary>Sends the queued updates to the XDS service.</summary>
        Public Shared Sub UpdateSettings()
            For Each u In _pendingUpdates
                TELTANORStartup.Connection.Request(u)
                If u(0) = "XDSCLEAR" Then _settings.Clear()
            Next
            _pendingUpdates.Clear()
            If TELTANORGlobal.XDSCallBack IsNot Nothing Then TELTANORGlobal.XDSCallBack.XDS_CB_DoneUpdatingSettings(Nothing)
        End Sub

        Public Shared Sub ADDMF(ByVal mfName As String, ByVal selection As String)
            If Not _requestedMF.Contains(mfName) Then _requestedMF.Add(mfName)
        End Sub

        ''' <summary>Fetches the master files asked for with ADDMF and tells the XDS callback.</summary>
        Public Shared Sub GetRequestedMF()
            For Each name In _requestedMF
                _mfRecords(name) = TELTANORStartup.Connection.Request("XDSMF", name).Select(Function(r) r(1)).ToList
            Next
            _requestedMF.Clear()
            If TELTANORGlobal.XDSCallBack IsNot Nothing Then TELTANORGlobal.XDSCallBack.XDS_CB_DoneGettingMF(Nothing)
        End Sub

        ''' <summary>The display spec of a list: the field shown and its place.</summary>
        Public Shared Function SetListDisplay(ByVal field As String, ByVal position As Integer, ByVal count As Integer) As String
            Return field & "," & position & "," & count
        End Function

        ''' <summary>Names a fetched master file with an id and gives its key fields (each of the key arguments that is not "NO VALUE!").</summary>
        Public Shared Sub SetupMF(ByVal mfName As String, ByVal id As String, ByVal listDisplay As Dictionary(Of String, Object),
                                  ByVal key1 As String, ByVal a1 As String, ByVal b1 As String,
                                  ByVal key2 As String, ByVal a2 As String, ByVal b2 As String,
                                  ByVal key3 As String, ByVal a3 As String, ByVal b3 As String,
                                  ByVal key4 As String)
            Dim s As New MFSetup With {.MFName = mfName}
            For Each k In {key1, key2, key3, key4}
                If k <> "NO VALUE!" AndAlso Not s.KeyFields.Contains(k) Then s.KeyFields.Add(k)
            Next
            _setupsById(id) = s
            _setupsByMF(mfName) = s
            _objectsById.Remove(id)
        End Sub

        Private Shared Function MFNameOf(ByVal target As Object) As String
            Dim parts = target.GetType.FullName.Split("."c)
            Return parts(parts.Length - 2) & "." & parts(parts.Length - 1)
        End Function

        Private Shared Function FieldValue(ByVal obj As Object, ByVal field As String) As Object
            Dim p = obj.GetType.GetProperty(field, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            If p IsNot Nothing Then Return p.GetValue(obj, Nothing)
            Dim f = obj.GetType.GetField(field, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
            If f IsNot Nothing Then Return f.GetValue(obj)
            Return Nothing
        End Function

        Private Shared Function MakeObjects(ByVal target As Object) As List(Of IMasterfileRetriever)
            Dim result As New List(Of IMasterfileRetriever)
            Dim records As List(Of String) = Nothing
            If Not _mfRecords.TryGetValue(MFNameOf(target), records) Then Return result
            For Each rec In records
                Dim o = CType(Activator.CreateInstance(target.GetType), IMasterfileRetriever)
                o.LoadFromRecord(rec)
                result.Add(o)
            Next
            Return result
        End Function

        ''' <summary>The fetched master file of the target's record class as objects keyed by the key fields of its SetupMF.</summary>
        Public Shared Function ReturnMFAsObjectDictionary(ByVal listDisplay As Dictionary(Of String, Object), ByVal target As Object, ByVal serverDataType As String) As Dictionary(Of String, IMasterfileRetriever)
            Dim dict As New Dictionary(Of String, IMasterfileRetriever)
            Dim mfName = MFNameOf(target)
            Dim setup As MFSetup = Nothing
            _setupsByMF.TryGetValue(mfName, setup)
            For Each o In MakeObjects(target)
                Dim key As String = ""
                If setup IsNot Nothing Then
                    For Each k In setup.KeyFields
                        key &= CStr(FieldValue(o, k))
                    Next
                Else
                    key = o.ToRecord
                End If
                If Not dict.ContainsKey(key) Then dict.Add(key, o)
            Next
            For Each pair In _setupsById
                If pair.Value Is setup Then _objectsById(pair.Key) = dict
            Next
            Return dict
        End Function

        ''' <summary>The objects made for the id given to SetupMF.</summary>
        Public Shared Function GetMasterfileObjectsDictionary(ByVal id As String) As Dictionary(Of String, IMasterfileRetriever)
            Dim dict As Dictionary(Of String, IMasterfileRetriever) = Nothing
            If _objectsById.TryGetValue(id, dict) Then Return dict
            Return New Dictionary(Of String, IMasterfileRetriever)
        End Function

        ''' <summary>The fetched master file of the table's target class as a table of the fields asked for (and the object itself).</summary>
        Public Shared Function ReturnMFAsDataTable(ByVal spec As SettingsMFDataTable) As DataTable
            Dim dt As New DataTable(MFNameOf(spec.targetObject))
            For Each f In spec.FieldsToBeIncluded
                dt.Columns.Add(f)
            Next
            If spec.CreateDisplayColumn Then dt.Columns.Add("Display")
            If spec.ReturnTheObject Then dt.Columns.Add(spec.ReturnObjectColumnName, GetType(Object))
            For Each o In MakeObjects(spec.targetObject)
                Dim row = dt.NewRow
                Dim display As New List(Of String)
                For Each f In spec.FieldsToBeIncluded
                    row(f) = CStr(FieldValue(o, f))
                    display.Add(CStr(row(f)))
                Next
                If spec.CreateDisplayColumn Then row("Display") = String.Join(" - ", display.ToArray)
                If spec.ReturnTheObject Then row(spec.ReturnObjectColumnName) = o
                dt.Rows.Add(row)
            Next
            If spec.Sorted AndAlso spec.FieldsToBeIncluded.Length > 0 Then dt.DefaultView.Sort = spec.FieldsToBeIncluded(0)
            Return dt
        End Function

        ''' <summary>Fetches the enabled and access flags of the module and its tasks for the user.</summary>
        Public Shared Sub SecurityRequestForModule(ByVal app As String, ByVal [module] As String)
            For Each r In TELTANORStartup.Connection.Request("SECURITY", TELTANORClass.UserName, app, [module])
                _security(app & "|" & [module] & "|" & r(1)) = New String() {r(2), r(3)}
            Next
        End Sub

        ''' <summary>True when the module's flags were fetched.</summary>
        Public Shared Function SecurityRetrieveForModule(ByVal app As String, ByVal [module] As String, ByVal b1 As Boolean, ByVal b2 As Boolean) As Boolean
            Return _security.ContainsKey(app & "|" & [module] & "|" & [module])
        End Function

        ''' <summary>The enabled flag (Y/N) of a task, or of the module itself when forModule is True; "" when none is kept.</summary>
        Public Shared Function SecurityRetrieveEnabledFlag(ByVal app As String, ByVal [module] As String, ByVal name As String, Optional ByVal forModule As Boolean = False) As String
            Return SecurityFlag(app, [module], name, forModule, 0)
        End Function

        ''' <summary>The access flag (R/W) of a task; with forModule the module's own, and name is the default.</summary>
        Public Shared Function SecurityRetrieveAccessFlag(ByVal app As String, ByVal [module] As String, ByVal name As String, Optional ByVal forModule As Boolean = False) As String
            Return SecurityFlag(app, [module], name, forModule, 1)
        End Function

        Private Shared Function SecurityFlag(ByVal app As String, ByVal [module] As String, ByVal name As String, ByVal forModule As Boolean, ByVal index As Integer) As String
            Dim flags As String() = Nothing
            If _security.TryGetValue(app & "|" & [module] & "|" & If(forModule, [module], name), flags) Then Return flags(index)
            Return If(forModule, name, "")
        End Function

    End Class

    ''' <summary>What ReturnMFAsDataTable builds: the target record class, the fields and the object column.</summary>
    Public Class SettingsMFDataTable
        Public SelectionParms As Dictionary(Of String, Object)
        Public targetObject As Object
        Public ServerDataType As String
        Public CreateDisplayColumn As Boolean
        Public FieldsToBeIncluded As String() = New String() {}
        Public ReturnTheObject As Boolean
        Public ReturnObjectColumnName As String = "DataObject"
        Public Sorted As Boolean
    End Class

End Namespace
