' Fills the results grid from an array of employee records, masks the identifier column by the
' user's security codes, and moves selection to a row whose district the user may access, then
' loads it through the grid's double-click handler. It also runs blocking request and reply
' exchanges with servers: SetupMetaData sends two commands and ValidatePseudoCode sends a lookup,
' each spinning on Application.DoEvents until a reply handler clears the shared _IsSearching flag.
' Handlers must be attached before each send. ProcessMetaData and ProcessPseudoCode detach
' themselves, so every new request re-attaches them.
Imports TELTANORSystem.GUI.Controls
Imports Microsoft.Win32
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy
Imports TELTANORSystem.QSSNETDatabaseServices

Partial Public Class frmMain
   Inherits System.Windows.Forms.Form

   Implements ITerminator

   'UserSecurity Related Variables

   Private Sub ShowSearchResultsNoAutoLoad(ByVal pE() As Employee.EMP_DATA, ByVal isImporting As Boolean, ByVal selectFirstRow As Boolean)
      _invokedByDropdownSelection = False
      With grdResults
         .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
         .Rows.Clear()
         ' The header of column 4 follows _GETEMXByte11: "L" or "R" gives External Ref, "B" gives
         ' SSN/Ext Ref, and digits or any other value give SSN. The cell text itself comes from
         ' EnforceUserSecForGrid further down.
         Select Case _GETEMXByte11
            Case "L", "R"
               .Columns(4).HeaderText = "External Ref"
            Case "B"
               .Columns(4).HeaderText = "SSN/Ext Ref"

            Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
               .Columns(4).HeaderText = "SSN"
            Case Else
               .Columns(4).HeaderText = "SSN"
         End Select
         .Columns(4).Visible = True

         ' Rows are created up front so cells can be written by index. An array with UBound 2
         ' yields three rows, indexed 0 to 2.
         .RowCount = UBound(pE) + 1

         For I As Integer = LBound(pE) To UBound(pE)
            .Item(0, I).Value = getDisplayNameForGrid(pE(I))

            ' Only the first letter of the gender's text form is shown, and "U" is displayed as
            ' "-".
            Dim genderstr As String = pE(I).Gender.ToString().Substring(0, 1)
            If genderstr = "U" Then genderstr = "-"
            .Item(5, I).Value = genderstr
            ' Column 1 stays empty when HLName trims to nothing; otherwise it reads "HLName,
            ' HFName HMName" with each part trimmed.
            If String.IsNullOrEmpty(Trim(pE(I).HLName)) Then
               .Item(1, I).Value = Nothing
            Else
               .Item(1, I).Value = Trim(pE(I).HLName) & ", " & Trim(pE(I).HFName) & Space(1) & Trim(pE(I).HMName)
            End If
            .Item(2, I).Value = Trim(pE(I).PName)
            .Item(3, I).Value = pE(I).District
            ' The raw SSN is kept in the cell's Tag while the visible value is whatever
            ' EnforceUserSecForGrid returns, so code reading the Tag sees the unmasked value.
            .Item(4, I).Tag = pE(I).SSN
            .Item(4, I).Value = EnforceUserSecForGrid(pE(I), _GETEMXByte11, _GETEMXByte12)
            .Item(6, I).Value = pE(I).EmpType
            .Item(7, I).Value = pE(I).WorkLocation
            .Item(8, I).Value = pE(I).BargainingUnit
            .Item(9, I).Value = pE(I).ReportCode
            .Item(10, I).Value = pE(I).LeaveGroup

            ' A termination date appears only when TermFlag is "Y" in either case; a Nothing flag
            ' or any other value leaves column 11 empty.
            If pE(I).TermFlag IsNot Nothing Then
               If UCase(pE(I).TermFlag) = "Y" Then
                  .Item(11, I).Value = getMMDDYYYYDateFromDate(pE(I).TermDate)
               Else
                  .Item(11, I).Value = Nothing
               End If
            Else
               .Item(11, I).Value = Nothing
            End If
            .Item(12, I).Value = GetTrimmedPhoneNumber(pE(I).WorkPhone.Number.ToString())

            ' The whole record rides on the row Tag, which IsEmployeeInGrid and GoToRowNoAutoLoad
            ' read back.
            .Rows(I).Tag = pE(I)

         Next I

         If selectFirstRow Then .Rows(0).Selected = True

      End With

      ' No status message is shown in cumulative search mode. The count shown is UBound + 1.
      If Not IsCumulativeSearchMode Then
         If Not isImporting Then
            EntryPoint._mainForm.DisplayStatus("Search complete. " & (UBound(pE) + 1).ToString & " record(s) found.")
         Else
            EntryPoint._mainForm.DisplayStatus("Import complete. " & (UBound(pE) + 1).ToString & " record(s) imported.")
         End If
      End If
      TELTANORGlobal.CloseProgress()
      ' Coloring uses _DisplayedEmployees, not the pE array passed in.
      ColorGridRows(_DisplayedEmployees)
      If selectFirstRow Then _GridIndex = 0

      ' Set to True unconditionally here, unlike ShowSearchResults, where it depends on the number
      ' of records.
      _donotProcessLoadOfMultipleDataforms = True

      ' Without selectFirstRow, no row is moved to or loaded; with it, GoToRowNoAutoLoad may land
      ' on a later row if row 0's district is not allowed.
      If selectFirstRow Then
         GoToRowNoAutoLoad(_GridIndex)
      End If
   End Sub

   Private Sub ShowSearchResults(ByVal pE() As Employee.EMP_DATA, ByVal isImporting As Boolean)
      _invokedByDropdownSelection = False
      With grdResults
         .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
         .Rows.Clear()
         Select Case _GETEMXByte11
            Case "L", "R"
               .Columns(4).HeaderText = "External Ref"
            Case "B"
               .Columns(4).HeaderText = "SSN/Ext Ref"

            Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
               .Columns(4).HeaderText = "SSN"
            Case Else
               .Columns(4).HeaderText = "SSN"
         End Select
         .Columns(4).Visible = True

         .RowCount = UBound(pE) + 1

         For I As Integer = LBound(pE) To UBound(pE)
            .Item(0, I).Value = getDisplayNameForGrid(pE(I))

            Dim genderstr As String = pE(I).Gender.ToString().Substring(0, 1)
            If genderstr = "U" Then genderstr = "-"
            .Item(5, I).Value = genderstr
            If String.IsNullOrEmpty(Trim(pE(I).HLName)) Then
               .Item(1, I).Value = Nothing
            Else
               .Item(1, I).Value = Trim(pE(I).HLName) & ", " & Trim(pE(I).HFName) & Space(1) & Trim(pE(I).HMName)
            End If
            .Item(2, I).Value = Trim(pE(I).PName)
            .Item(3, I).Value = pE(I).District
            .Item(4, I).Tag = pE(I).SSN
            .Item(4, I).Value = EnforceUserSecForGrid(pE(I), _GETEMXByte11, _GETEMXByte12)
            .Item(6, I).Value = pE(I).EmpType
            .Item(7, I).Value = pE(I).WorkLocation
            .Item(8, I).Value = pE(I).BargainingUnit
            .Item(9, I).Value = pE(I).ReportCode
            .Item(10, I).Value = pE(I).LeaveGroup

            If pE(I).TermFlag IsNot Nothing Then
               If UCase(pE(I).TermFlag) = "Y" Then
                  .Item(11, I).Value = getMMDDYYYYDateFromDate(pE(I).TermDate)
               Else
                  .Item(11, I).Value = Nothing
               End If
            Else
               .Item(11, I).Value = Nothing
            End If

            .Item(12, I).Value = GetTrimmedPhoneNumber(pE(I).WorkPhone.Number.ToString())
            .Rows(I).Tag = pE(I)
         Next I

         .Select()
         .Rows(0).Selected = True
      End With

      If Not IsCumulativeSearchMode Then
         If Not isImporting Then
            EntryPoint._mainForm.DisplayStatus("Search complete. " & (UBound(pE) + 1).ToString & " record(s) found.")
         Else
            EntryPoint._mainForm.DisplayStatus("Import complete. " & (UBound(pE) + 1).ToString & " record(s) imported.")
         End If
      End If
      TELTANORGlobal.CloseProgress()
      ColorGridRows(_DisplayedEmployees)
      _GridIndex = 0

      ' One record sets the flag to False; two or more set it to True.
      If pE IsNot Nothing Then _donotProcessLoadOfMultipleDataforms = pE.Length > 1

      GoToRow(_GridIndex)
   End Sub

   Private Function IsEmployeeInGrid(ByVal emp As Employee.EMP_DATA) As Boolean
      ' With On Error Resume Next, a failing statement is skipped and the loop goes on. Return
      ' Nothing in a Boolean function yields False, as does falling off the end when no row
      ' matches.
      On Error Resume Next
      With grdResults
         If .Rows Is Nothing Then Return Nothing
         If .Rows.Count < 1 Then Return Nothing
         For Each gridRow As DataGridViewRow In .Rows
            Dim grdEmp As Employee.EMP_DATA = gridRow.Tag
            ' Rows match on DI0SSNKey alone, read from each row's Tag.
            If grdEmp.DI0SSNKey = emp.DI0SSNKey Then Return True
         Next
      End With
   End Function
   Private Sub GoToRowNoAutoLoad(ByVal rowindex As Integer)
      ' An index outside 0 to RowCount - 1 leaves the grid untouched.
      If rowindex >= 0 AndAlso grdResults.Rows IsNot Nothing AndAlso rowindex < grdResults.RowCount Then
         Dim currentrowindex As Integer = -1
         If grdResults.CurrentRow IsNot Nothing Then currentrowindex = grdResults.CurrentRow.Index
         Dim grdEmp As Employee.EMP_DATA = grdResults.Rows(rowindex).Tag
         ' Only rows with a non-empty SSN are checked against district access. When a row is
         ' refused, the nearest allowed row is sought: forward from the first row, backward from
         ' the last, and otherwise in the direction of travel from the current row.
         If Not String.IsNullOrEmpty(grdEmp.SSN) AndAlso Not IsDistrictAllowed(grdEmp.District, True, True) Then
            If rowindex = 0 Then
               While rowindex < grdResults.RowCount - 1
                  rowindex += 1
                  grdEmp = grdResults.Rows(rowindex).Tag
                  If IsDistrictAllowed(grdEmp.District, True, True) Then Exit While
               End While
               If Not IsDistrictAllowed(grdEmp.District, True, True) Then
                  DisplayStatus(STR_DISTNOACCESS)
                  Exit Sub
               End If

            ElseIf rowindex = grdResults.RowCount - 1 Then
               While rowindex >= 1
                  rowindex -= 1
                  grdEmp = grdResults.Rows(rowindex).Tag
                  If IsDistrictAllowed(grdEmp.District, True, True) Then Exit While
               End While
               If Not IsDistrictAllowed(grdEmp.District, True, True) Then
                  DisplayStatus(STR_DISTNOACCESS)
                  Exit Sub
               End If
            Else
               ' Example: with the current row at 5 and a refused target at 4, rows 3, 2, 1 and 0
               ' are tried in turn; the first allowed one is used.
               If rowindex < currentrowindex Then
                  While rowindex >= 1
                     rowindex -= 1
                     grdEmp = grdResults.Rows(rowindex).Tag
                     If IsDistrictAllowed(grdEmp.District, True, True) Then Exit While
                  End While
                  ' After the loop, grdEmp holds the last row examined. If that row is still
                  ' refused, the status shows the no-access message and nothing moves.
                  If Not IsDistrictAllowed(grdEmp.District, True, True) Then
                     DisplayStatus(STR_DISTNOACCESS)
                     Exit Sub
                  End If
               Else
                  While rowindex < grdResults.RowCount - 1
                     rowindex += 1
                     grdEmp = grdResults.Rows(rowindex).Tag
                     If IsDistrictAllowed(grdEmp.District, True, True) Then Exit While
                  End While
                  If Not IsDistrictAllowed(grdEmp.District, True, True) Then
                     DisplayStatus(STR_DISTNOACCESS)
                     Exit Sub
                  End If
               End If
            End If
         End If
         ' The flags mark the handler call as a grid double-click that is not a dropdown
         ' selection. Any exception from the move or the handler is swallowed.
         Try
            grdResults.GoToRow(rowindex)

            _donotProcessLoadOfMultipleDataforms = True
            _invokedByGridDoubleClick = True
            _invokedByDropdownSelection = False
            HandleGridRowDoubleClick(grdResults, New EventArgs)
            _invokedByGridDoubleClick = False
         Catch ex As Exception

         End Try
      End If
   End Sub

   ''' <summary>
   ''' Sends command "02" and then "03" on the same task. Each round re-sets caching, clears cached
   ''' records and re-adds the handlers, because ProcessMetaData removes them after every reply. It
   ''' always returns an empty string.
   ''' </summary>
   Public Function SetupMetaData() As String
      EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
      EntryPoint._SocketCallBack.ResetRecords()
      EntryPoint._SocketCallBack.SuppressStatus = True
      AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessMetaData
      AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
      _IsSearching = True

      Dim TI As New ServerTaskInfo("HRE", "HRMFMNT", "GENERAL")

      EntryPoint._MySocketProxy.SendCommand(TI, New ServerCommandInfo(TI, "02", "01", "00", "N", ""))
      ' Pumping messages lets the socket callback run; the loop ends only when _IsSearching is
      ' cleared.
      While _IsSearching : Application.DoEvents() : End While

      EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
      EntryPoint._SocketCallBack.ResetRecords()
      EntryPoint._SocketCallBack.SuppressStatus = True
      AddHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessMetaData
      AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
      _IsSearching = True


      EntryPoint._MySocketProxy.SendCommand(TI, New ServerCommandInfo(TI, "03", "01", "00", "N", ""))
      While _IsSearching : Application.DoEvents() : End While

      ' Marked set up only after both replies have released their waits.
      _booMetaDataSetup = True
      Return ""

   End Function

   ''' <summary>
   ''' The reply content is not read. The handler only detaches itself and HandleTimeout, then
   ''' clears _IsSearching to release the wait in SetupMetaData. Each removal sits in its own Try so
   ''' one failure does not stop the others.
   ''' </summary>
   Public Sub ProcessMetaData(ByVal sender As Object, ByRef MH As MessageHeaderNET, _
                                               ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

      Try
         RemoveHandler EntryPoint._SocketCallBack.NotifyReceiveComplete, AddressOf ProcessMetaData
      Catch ex As Exception

      End Try
      Try
         RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessMetaData
      Catch ex As Exception

      End Try
      Try
         RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
      Catch ex As Exception

      End Try
      _IsSearching = False
   End Sub

   Public Function ValidatePseudoCode(ByVal District As String, ByVal Pseudo As String) As Boolean
      Dim DIPseudo As String = ""
      ' The lookup key is District, then UserYear, then Pseudo, concatenated with no separator;
      ' for example, District "D1" and Pseudo "P9" become "D1", the year text, then "P9".
      DIPseudo = District & TELTANORClass.UserYear & Pseudo

      EntryPoint._GLSCB.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
      EntryPoint._GLSCB.ResetRecords()

      ' The result is reset before sending so an earlier True cannot leak into this answer.
      booPseudoCodeFound = False
      _IsSearching = True
      AddHandler EntryPoint._GLSCB.NotifyReceiveComplete, AddressOf ProcessPseudoCode
      AddHandler EntryPoint._GLSCB.NotifyProcessCommand, AddressOf ProcessPseudoCode
      ' Removing before adding keeps HandleTimeout from being attached twice when this runs
      ' repeatedly.
      RemoveHandler EntryPoint._GLSCB.NotifyServerTimeout, AddressOf HandleTimeout
      AddHandler EntryPoint._GLSCB.NotifyServerTimeout, AddressOf HandleTimeout

      EntryPoint._GLSocketProxy.TaskInfo = New ServerTaskInfo("GLD", "GLD", "GENERAL")
      EntryPoint._GLSocketProxy.SendCommand(New ServerCommandInfo(EntryPoint._GLSocketProxy.TaskInfo, "07", "02", _
                                                        "00", "Y", DIPseudo))
      While _IsSearching
         Application.DoEvents()
      End While

      ' A second wait on _IsProcessing. ProcessPseudoCode clears it together with _IsSearching on
      ' a final status.
      While _IsProcessing
         Application.DoEvents()
      End While

      Return booPseudoCodeFound

   End Function

   Public Sub ProcessPseudoCode(ByVal sender As Object, ByRef MH As MessageHeaderNET, _
                                               ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)

      ' Statuses "01" and "02" are interim and leave the handlers attached. "03" means found and
      ' "04" means not found; both detach the handlers and release the waits. Any other status
      ' changes nothing.
      Select Case MH.strStatus
         Case "01", "02"
            Exit Sub

         Case "03"
            booPseudoCodeFound = True
            RemoveHandler EntryPoint._GLSCB.NotifyReceiveComplete, AddressOf ProcessPseudoCode
            RemoveHandler EntryPoint._GLSCB.NotifyProcessCommand, AddressOf ProcessPseudoCode
            _IsProcessing = False
            _IsSearching = False
            Exit Sub

         Case "04"
            booPseudoCodeFound = False
            RemoveHandler EntryPoint._GLSCB.NotifyReceiveComplete, AddressOf ProcessPseudoCode
            RemoveHandler EntryPoint._GLSCB.NotifyProcessCommand, AddressOf ProcessPseudoCode
            _IsProcessing = False
            _IsSearching = False
      End Select
   End Sub

End Class 'frmMain
