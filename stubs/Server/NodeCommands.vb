' Server stand-in: the request-routing node commands (05/01-05/07).
' Nodes are kept in nodes.txt, one 108-character M_REQ_NODE record a line: district 1-2, node ID 3-14,
' name 15-44, abbreviation 45-52, queue district 53-54, queue 55-66, rule district 67-68, rule 69-80,
' audit date 81-88 (CCYYMMDD), audit time 89-96 (HHMMSScc), audit ID 97-104, flags 105-108.
' Node.vb sends on the main socket with whatever task that socket last carried (after start the
' recently-viewed load leaves QHRE/PROSET; other jobs leave HRSTT, HRELSX, HRMFMN2 ...), so the
' commands are answered under each task the program puts on its main socket.
Public Class NodeCommands

    Private Const RECORD_SIZE As Integer = 108
    Private Const GRID_ELEMENT_SIZE As Integer = 100
    Private Const FILE_NAME As String = "nodes.txt"

    Private Shared ReadOnly Tasks As String() = {"HRE/HRSTT", "HRE/HRELSX", "HRE/HRPPMN", "HRE/HRPXMN",
                                                 "HRE/HRMFMN2", "HRE/HRMFMNT", "HRE/HRXSUB", "QHRE/PROSET"}

    Public Shared Sub Register(ByVal server As Program, ByVal store As Store)
        For Each task In Tasks
            ' 05/01: one node, data = district(2) + node ID(12).
            server.Handle(task & " 05/01", Function(r)
                                               Dim rec = Find(store, r.Data)
                                               If rec Is Nothing Then Return One(r, "04", "NODE " & Trim(Mid(r.Data, 3, 12)) & " NOT FOUND")
                                               Return Request.RecordSet(r, New String() {rec})
                                           End Function)
            ' 05/02: add a node record.
            server.Handle(task & " 05/02", Function(r) Save(store, r, True))
            ' 05/03: change a node record.
            server.Handle(task & " 05/03", Function(r) Save(store, r, False))
            ' 05/04: delete, data = district(2) + node ID(12).
            server.Handle(task & " 05/04", Function(r)
                                               Dim recs = Records(store)
                                               Dim idx = recs.FindIndex(Function(x) SameKey(x, r.Data))
                                               If idx < 0 Then Return One(r, "04", "NODE " & Trim(Mid(r.Data, 3, 12)) & " NOT FOUND")
                                               recs.RemoveAt(idx)
                                               store.Save(FILE_NAME, recs)
                                               Return One(r, "03", "NODE DELETED")
                                           End Function)
            ' 05/05: the district's nodes as 100-character grid elements; 05/07: whole records.
            server.Handle(task & " 05/05", Function(r) List(r, District(store, r.Data).Select(Function(x) x.Substring(0, GRID_ELEMENT_SIZE))))
            server.Handle(task & " 05/07", Function(r) List(r, District(store, r.Data)))
        Next
    End Sub

    Private Shared Function One(ByVal r As Request, ByVal status As String, ByVal data As String) As List(Of String())
        Return New List(Of String()) From {Request.Reply(r, status, data)}
    End Function

    ''' <summary>A list that may be empty: 01, one 02 per record, 03 (an empty district is no error).</summary>
    Private Shared Function List(ByVal r As Request, ByVal recs As IEnumerable(Of String)) As List(Of String())
        Dim l = recs.ToList
        If l.Count > 0 Then Return Request.RecordSet(r, l)
        Return New List(Of String()) From {Request.Reply(r, "01", ""), Request.Reply(r, "03", "")}
    End Function

    Private Shared Function Records(ByVal store As Store) As List(Of String)
        Return store.Lines(FILE_NAME).Select(Function(l) l.PadRight(RECORD_SIZE).Substring(0, RECORD_SIZE)).ToList
    End Function

    ''' <summary>Same district and node ID as the key (district 2 + node ID 12), blanks trimmed.</summary>
    Private Shared Function SameKey(ByVal rec As String, ByVal key As String) As Boolean
        Return Trim(Mid(rec, 1, 2)) = Trim(Mid(key, 1, 2)) AndAlso Trim(Mid(rec, 3, 12)) = Trim(Mid(key, 3, 12))
    End Function

    Private Shared Function Find(ByVal store As Store, ByVal key As String) As String
        Return Records(store).FirstOrDefault(Function(x) SameKey(x, key))
    End Function

    Private Shared Function District(ByVal store As Store, ByVal data As String) As IEnumerable(Of String)
        Return Records(store).Where(Function(x) Trim(Mid(x, 1, 2)) = Trim(data)).OrderBy(Function(x) Trim(Mid(x, 3, 12)))
    End Function

    ''' <summary>Adds or changes the node in the data, stamped with today's date and time and the user.</summary>
    Private Shared Function Save(ByVal store As Store, ByVal r As Request, ByVal isAdd As Boolean) As List(Of String())
        Dim rec = If(r.Data, "").PadRight(RECORD_SIZE).Substring(0, RECORD_SIZE)
        Dim id = Trim(Mid(rec, 3, 12))
        If Trim(Mid(rec, 1, 2)) = "" OrElse id = "" Then Return One(r, "04", "DISTRICT AND NODE ID ARE REQUIRED")
        Dim recs = Records(store)
        Dim idx = recs.FindIndex(Function(x) SameKey(x, rec))
        If isAdd AndAlso idx >= 0 Then Return One(r, "04", "NODE " & id & " ALREADY EXISTS")
        If Not isAdd AndAlso idx < 0 Then Return One(r, "04", "NODE " & id & " NOT FOUND")
        rec = rec.Substring(0, 80) & Now.ToString("yyyyMMdd") & Now.ToString("HHmmss") & "00" &
              If(r.User, "").PadRight(8).Substring(0, 8) & rec.Substring(104)
        If isAdd Then recs.Add(rec) Else recs(idx) = rec
        store.Save(FILE_NAME, recs)
        Return One(r, "03", If(isAdd, "NODE ADDED", "NODE CHANGED"))
    End Function

End Class
