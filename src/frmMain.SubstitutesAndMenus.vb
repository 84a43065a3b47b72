' Fetches one employee's substitute record and assignment history from the server, and also keeps
' the main form's status bar, toolbar, results grid and saved window settings in step.
' GetSubstitute and GetAssnHistory each build a key and a CommandKey, then hand insertSubstitute
' or insertAssnHist to a DataprocessorX as the record callback. The callbacks pass their results
' back through the fields _dsub and _tatTable, which the caller reads after GetData. The progress
' handlers add and remove one another so that only one set is subscribed at a time. SaveSettings
' and ApplySettings write and read the same setting keys, so both must change together.
Imports TELTANOR.Data
Imports BRIVOZA.TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase.TELTANORStartup
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.IO.IsolatedStorage
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases.PERPAY
Imports TELTANORSystem.GUI.Controls

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements TELTANORSystem.TELTANORNetBase.ITerminator

#Region "Private Variables"

#End Region

#Region "Controls"

#End Region

    ''' <summary>
    ''' With no SSN passed, the key is the selected employee's district padded to three digits, then
    ''' the SSN, then the four-digit year (district "7" gives "007" first). Passed values are joined
    ''' exactly as given, with no padding. _dsub is cleared first so a record left over from an
    ''' earlier call is not handed back if the callback does not set it.
    ''' </summary>
    Public Sub GetSubstitute(ByRef DSUB As D_SUBSTITUTE, Optional ByVal strSSN As String = "", Optional ByVal strDistrict As String = "", Optional ByVal strYear As String = "")
        Dim objMyDP As DataprocessorX = Nothing
        Dim objMyCK As New CommandKey
        Dim s As New System.Text.StringBuilder
        _dsub = Nothing
        If strSSN = "" Then
            s.Append(SelectedEmployee.District.PadLeft(3, "0"c))
            s.Append(SelectedEmployee.SSN)
            s.Append(modGlobal.GetCCYYfromYYString(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear))
        Else
            s.Append(strDistrict)
            s.Append(strSSN)
            s.Append(strYear)
        End If

        ' The buffer size comes from the record layout for the server's data type, and dynamic
        ' buffering is turned off further down, so each reply is read in fixed blocks of this
        ' size.
        Dim iBufferSize As Integer = TELTANORSystem.Databases.PERPAY.STT_D_SUBSTITUTE.GetSize(_MySocketProxy.ServerDataType)
        objMyCK.CK_TaskApp = "HRE"
        objMyCK.CK_TaskModule = "HRSTT"
        objMyCK.CK_TaskTask = "GENERAL"
        ' Command "04" is shared with GetAssnHistory; option "01" here and "02" there choose which
        ' record set comes back.
        objMyCK.CK_Command = "04"
        objMyCK.CK_Option = "01"
        objMyCK.CK_ipStatus = "00"
        objMyCK.CK_ipEncrypt = "N"
        objMyCK.CK_Key = s.ToString()
        objMyCK.CK_StatusMessageFail = ""
        objMyCK.CK_StatusMessageSuccess = ""
        objMyCK.CK_BufferSize = iBufferSize

        If objMyDP Is Nothing Then
            objMyDP = New DataprocessorX(objMyCK, Nothing, _MySocketProxy)
        Else
            objMyDP.CommandKey = objMyCK
        End If

        objMyDP.SetDatAction(DataprocessorX.DataActions.RetrieveData)
        ' insertSubstitute fills _dsub, which is copied into DSUB once GetData returns.
        objMyDP.InsertRecordDelegate = AddressOf insertSubstitute
        objMyDP.UseDynamicBuffer = False
        objMyDP.GetData()
        DSUB = _dsub

    End Sub

    ''' <summary>
    ''' Takes the same key rules as GetSubstitute. _tatTable is pointed at the caller's table and
    ''' its rows are cleared, so the rows that insertAssnHist appends replace any earlier contents.
    ''' </summary>
    Public Sub GetAssnHistory(ByRef dt As DataTable, Optional ByVal strSSN As String = "", Optional ByVal strDistrict As String = "", Optional ByVal strYear As String = "")
        Dim objMyDP As DataprocessorX = Nothing
        Dim objMyCK As New CommandKey
        Dim s As New System.Text.StringBuilder
        _tatTable = dt
        If strSSN = "" Then
            s.Append(SelectedEmployee.District.PadLeft(3, "0"c))
            s.Append(SelectedEmployee.SSN)
            s.Append(modGlobal.GetCCYYfromYYString(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear))
        Else
            s.Append(strDistrict)
            s.Append(strSSN)
            s.Append(strYear)
        End If
        dt.Rows.Clear()
        Dim iBufferSize As Integer = TELTANORSystem.Databases.PERPAY.STT_D_ASSIGNMENT.GetSize(_MySocketProxy.ServerDataType)
        objMyCK.CK_TaskApp = "HRE"
        objMyCK.CK_TaskModule = "HRSTT"
        objMyCK.CK_TaskTask = "GENERAL"
        objMyCK.CK_Command = "04"
        objMyCK.CK_Option = "02"
        objMyCK.CK_ipStatus = "00"
        objMyCK.CK_ipEncrypt = "N"
        objMyCK.CK_Key = s.ToString()
        objMyCK.CK_StatusMessageFail = ""
        objMyCK.CK_StatusMessageSuccess = ""
        objMyCK.CK_BufferSize = iBufferSize

        If objMyDP Is Nothing Then
            objMyDP = New DataprocessorX(objMyCK, Nothing, _MySocketProxy)
        Else
            objMyDP.CommandKey = objMyCK
        End If

        objMyDP.SetDatAction(DataprocessorX.DataActions.RetrieveData)
        ' insertAssnHist is Shared and writes into _tatTable, so the table set above is the one
        ' that receives the rows.
        objMyDP.InsertRecordDelegate = AddressOf insertAssnHist
        objMyDP.UseDynamicBuffer = False
        objMyDP.GetData()
        dt = _tatTable

    End Sub

    ''' <summary>
    ''' Only the first parsed record is kept: _dsub wraps result(0), and any later records are
    ''' parsed but then dropped.
    ''' </summary>
    Protected Sub insertSubstitute(ByVal records() As String, ByVal bFound As Boolean)
        _dsub = Nothing
        If records Is Nothing Then Exit Sub
        If records.Length = 0 Then Exit Sub

        Dim result As D_SUBST_RECORD()
        Dim length As Integer = records.Length
        ReDim result(UBound(records))
        result(LBound(records) _
            ) = New D_SUBST_RECORD("dummy")
        Dim i As Integer

        Try

            ' A parse failure leaves _dsub Nothing, and the entries after it are left
            ' unparsed.
            For i = 0 To length - 1

                result(i).DSUBT = result(i).DSUBT.FromString(records(i), _MySocketProxy.ServerDataType)

            Next i
        Catch ex As Exception
            Exit Sub
        End Try

        _dsub = New D_SUBSTITUTE
        _dsub.Structure = result(0)

    End Sub

    ''' <summary>
    ''' Adds one row per returned assignment to _tatTable. If any record fails to parse, the method
    ''' exits before the row loop, so no rows are added for that batch.
    ''' </summary>
    Protected Shared Sub insertAssnHist(ByVal records() As String, ByVal bFound As Boolean)

        If records Is Nothing Then Exit Sub
        If records.Length = 0 Then Exit Sub

        Dim result As D_ASSN_RECORD()
        Dim length As Integer = records.Length
        ReDim result(UBound(records))
        result(LBound(records)) = New D_ASSN_RECORD("dummy")

        Dim Row As DataRow
        Dim i As Integer

        Try

            For i = 0 To length - 1

                result(i).DASSN = result(i).DASSN.FromString(records(i), _MySocketProxy.ServerDataType)

            Next i
        Catch ex As Exception
            Exit Sub
        End Try

        ' Columns 0 to 5 are always filled. The day and period go into columns 6 and 7 for most
        ' types, and into columns 8 and 9 (as integers) for types "LI" and "LO". A zero or
        ' non-numeric value leaves its cell unset, and so does a Nothing type for columns 6 to 9.
        For ll As Integer = 0 To result.Length - 1

            Row = _tatTable.NewRow()
            Row(0) = result(ll).DASSN.StasSsdDate
            Row(1) = result(ll).DASSN.StasSchoolCode
            Row(2) = result(ll).DASSN.StasTeacherName
            Row(3) = result(ll).DASSN.StasSubjectGrade
            Row(4) = result(ll).DASSN.StasPseudo
            Row(5) = result(ll).DASSN.StasSatType

            If Not result(ll).DASSN.StasSatType Is Nothing _
               Then
                If result(ll).DASSN.StasSatType.Trim <> "LI" And result(ll).DASSN.StasSatType.Trim <> "LO" Then

                    If result(ll).DASSN.StasAssignDay <> 0 Then
                        Row(6) = result(ll).DASSN.StasAssignDay
                    End If

                    ' The period is run through ToInt, so a blank or non-numeric period counts as
                    ' zero and is skipped.
                    If ToInt(result(ll).DASSN.StasAssignPeriod) <> 0 Then
                        Row(7) = result(ll).DASSN.StasAssignPeriod
                    End If

                Else
                    If result(ll).DASSN.StasAssignDay <> 0 Then
                        Row(8) = ToInt(result(ll).DASSN.StasAssignDay)
                    End If

                    If ToInt(result(ll).DASSN.StasAssignPeriod) <> 0 Then

                        Row(9) = ToInt(result(ll).DASSN.StasAssignPeriod)

                    End If

                End If
            End If

            _tatTable.Rows.Add(Row)
        Next
    End Sub

    ''' <summary>
    ''' Turns Nothing or a non-numeric value into 0 rather than throwing; for example "12" gives 12
    ''' and "abc" gives 0. CInt rounds fractions to the nearest even integer, so "2.5" gives 2.
    ''' </summary>
    Protected Shared Function ToInt(ByVal obj As Object) As Integer
        If obj Is Nothing Then
            Return 0
        Else
            If Not IsNumeric(obj) Then
                Return 0
            Else
                Return CInt(obj)
            End If
        End If
    End Function

    ''' <summary>
    ''' Unlike insertAssnHist, each record is parsed inside its own Try, so a bad record is skipped
    ''' and the others are still listed.
    ''' </summary>
    Protected Shared Sub insertTeachAbsence(ByVal records() As String, ByVal bFound As Boolean)
        If records Is Nothing Then Exit Sub
        If records.Length = 0 Then Exit Sub

        Dim result As D_ABSENCE_TYPE()
        Dim length As Integer = records.Length
        ReDim result(UBound(records))
        result(LBound(records)) = New D_ABSENCE_TYPE("dummy")

        Dim Row As DataRow
        Dim i As Integer

        ' Keys are ordered by CallInStringComparer, so the rows come out in that comparer's order
        ' of StatTeltanorType, not in the order they arrived. Each value is the record's index in
        ' result.
        Dim sl As New SortedList(Of String, Integer)(New CallInStringComparer)

        For i = 0 To length - 1

            Try

                result(i).DABT = result(i).DABT.FromString(records(i), _MySocketProxy.ServerDataType)
                ' A SortedList rejects duplicate keys, so only the first record of a repeated
                ' type is listed.
                If Not sl.ContainsKey(result(i).DABT.StatTeltanorType) Then
                    sl.Add(result(i).DABT.StatTeltanorType, i)
                End If
            Catch ex As Exception

            End Try
        Next i

        ' Only records whose index made it into the sorted list are read, so entries that failed
        ' to parse are never touched here.
        For Each pair As KeyValuePair(Of String, Integer) In sl

            Row = _tatTable.NewRow()

            Row(0) = result(pair.Value).DABT.StatSttType
            Row(1) = result(pair.Value).DABT.StatAbsSttDesc
            Row(2) = result(pair.Value).DABT.StatAbsTypeRate
            Row(3) = result(pair.Value).DABT.StatTeltanorType

            _tatTable.Rows.Add(Row)

        Next pair

    End Sub

#Region "Mygod"

    ''' <summary>
    ''' The handler detaches itself first, so it runs once for each time it is attached, and then
    ''' reloads the settings for this module.
    ''' </summary>
    Private Sub SettingsUpdated(ByVal sender As Object)

        RemoveHandler _XDSCallBack.DoneUpdatingSettings, AddressOf SettingsUpdated
        Application.DoEvents()
        TELTANORSystem.TELTANORNetBase.TELTANORStartup.GetSettings(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserName, "HRE", "HRSTT", "GENERAL", "", False, False)
    End Sub

#End Region

#Region "Form Load Code"

    Private Sub UpdateDateTimeInfo()
        tslDate.Text = Now.ToShortDateString
        tslTime.Text = DateTime.Now.ToLongTimeString
        ' The status text shows the full year, the district number and the processed site number.
        tslInfo.Text = "Yr: " & getFullYear(TELTANORClass.UserYear) & " " & "Dist: " & TELTANORClass.UserDiNo & " " & "Site: " & ProcessSiteNumber(TELTANORClass.UserSite)

    End Sub
    ''' <summary>
    ''' Only StartProgress is subscribed at first; the other two progress events are attached once a
    ''' run starts.
    ''' </summary>
    Private Sub RegisterEventDelegates()

        AddHandler _ServerStatusCallBack.StartProgress, AddressOf StartProgressInStatusBar
    End Sub
    Private Sub UpdateProgressinStatusBar(ByVal sender As Object, ByVal progress As Integer)
        tspStatus.Value = progress
    End Sub

    ''' <summary>
    ''' On start, this handler swaps itself out for the Close and Progress handlers. A second
    ''' StartProgress before CloseProgress therefore finds no handler and cannot subscribe the pair
    ''' twice.
    ''' </summary>
    Private Sub StartProgressInStatusBar(ByVal sender As Object)
        RemoveHandler _ServerStatusCallBack.StartProgress, AddressOf StartProgressInStatusBar
        AddHandler _ServerStatusCallBack.CloseProgress, AddressOf CloseProgressInStatusBar
        AddHandler _ServerStatusCallBack.Progress, AddressOf UpdateProgressinStatusBar
        tspStatus.Visible = True
    End Sub

    ''' <summary>
    ''' Reverses StartProgressInStatusBar so the next run is caught again. Hiding the bar is wrapped
    ''' in a Try, and any error it throws is dropped.
    ''' </summary>
    Private Sub CloseProgressInStatusBar(ByVal sender As Object)
        RemoveHandler _ServerStatusCallBack.CloseProgress, AddressOf CloseProgressInStatusBar
        RemoveHandler _ServerStatusCallBack.Progress, AddressOf UpdateProgressinStatusBar
        AddHandler _ServerStatusCallBack.StartProgress, AddressOf StartProgressInStatusBar
        Try
            tspStatus.Visible = False
        Catch
        End Try
    End Sub
#End Region

#Region "Form Code"

    ''' <summary>
    ''' Loads toolbar and menu images from the shared icon store and adds four keyed images to
    ''' imgTree, so any code that picks an image by key needs this to run first.
    ''' </summary>
    Private Sub SetupIcons()
        mnuClearSettings.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTRASH24").ToBitmap
        mnuShowStatus.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQSSSTUDENTINFO24").ToBitmap
        mnuExit.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap

        'Toolbar code. 
        tsmGridOutput.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsbAddFrom.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCREATE24").ToBitmap
        tsbAddNew.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoCREATE_NO_PRELOAD24").ToBitmap
        tsbInspect.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoSEARCH224").ToBitmap
        tsbChange.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoUP24").ToBitmap
        tsbDelete.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDELETE24").ToBitmap
        tsbGridOutput.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap
        tsbPrint.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbFirst.ToolTipText = "First employee"
        tsbFirst.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap
        tsbNext.ToolTipText = "Next employee"
        tsbNext.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
        tsbPrevious.ToolTipText = "Previous employee"
        tsbPrevious.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        tsbLast.ToolTipText = "Last employee"
        tsbLast.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap
        tsbSelect.ToolTipText = "Select Highlighted - F4"
        tsbSelect.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoQSSPERRPTSELECTOR24").ToBitmap

        tsbGridRefresh.Image = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoREFRESH24").ToBitmap
        tsbGridRefresh.Enabled = True

        ToolStripSeparator3.Visible = True
        tsbInspect.Visible = True
        tsbChange.Visible = True
        tsbDelete.Visible = True
        tsbGridOutput.Visible = True
        tsbPrint.Visible = True
        tsbPrint.Enabled = True

        imgTree.Images.Add("NOACCESS", TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDOCNOACCESS16").ToBitmap)
        imgTree.Images.Add("ACCESSOK", TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoDOCOPTIONS16").ToBitmap)
        imgTree.Images.Add("CLOSED", TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERCLOSED16").ToBitmap)
        imgTree.Images.Add("OPEN", TELTANORSystem.TELTANORNetBase.TELTANORGlobal.GetTELTANORIcon("icoFOLDERMOVETO16").ToBitmap)

    End Sub
#End Region

#Region "Handle All Menu Functions"

    ''' <summary>
    ''' Selecting from the toolbar takes the same path as double-clicking a grid row.
    ''' </summary>
    Private Sub tsbSelect_Click(sender As Object, e As EventArgs) Handles tsbSelect.Click
        HandleGridRowDoubleClick(sender, e)
    End Sub

    Private Sub HandleMenu(ByVal sender As Object, ByVal e As System.EventArgs, ByVal Tag As String)

    End Sub

    ''' <summary>
    ''' Pads the value with eight zeros and keeps the rightmost len characters, so "123" with len 5
    ''' gives "00123" and a longer value loses its leftmost characters. Because val is a String, the
    ''' F0 format leaves it unchanged. When asValue is False the result is a single space.
    ''' </summary>
    Private Function FormatFieldValue(ByVal val As String, ByVal len As Integer, ByVal asValue As Boolean) As String
        If asValue Then
            FormatFieldValue = Microsoft.VisualBasic.Right("00000000" & String.Format("{0:F0}", val), len)
        Else
            FormatFieldValue = " "
        End If
    End Function

    ''' <summary>
    ''' Takes the selection ID from the second cell of the current row. With no current row, or when
    ''' reading the cell throws, _SelectionID keeps its earlier value. A selection counts as valid
    ''' only when the ID is non-empty and _NoSelMFPerms is False.
    ''' </summary>
    Private Sub CheckSelection()
        Application.DoEvents()
        qgResults.Refresh()
        Try
            If qgResults.CurrentRow IsNot Nothing Then
                _SelectionID = qgResults.CurrentRow.Cells(1).Value.ToString
            End If
        Catch
        End Try
        If _SelectionID <> "" And _NoSelMFPerms = False Then
            _ValidSelection = True
        Else
            _ValidSelection = False
        End If
    End Sub

    ''' <summary>
    ''' Everything is disabled first and only the items allowed now are re-enabled, so nothing stays
    ''' enabled from an earlier mode. The four navigation buttons are the only toolbar items left on
    ''' by the reset loop.
    ''' </summary>
    Private Sub SetMode_ToolBarandStatus()
        tslMode.Text = ""
        tslMode.Visible = False

        'First Disable everything
        For ll As Integer = 0 To tsMain.Items.Count - 1

            Dim itemName As String = tsMain.Items.Item(ll).Name

            If itemName = "tsbNext" OrElse
               itemName = "tsbPrevious" OrElse
               itemName = "tsbLast" OrElse
               itemName = "tsbFirst" Then
                tsMain.Items.Item(ll).Enabled = True
            Else
                tsMain.Items.Item(ll).Enabled = False
            End If

        Next

        For ix As Integer = 0 To Me.mnuOptions.DropDownItems.Count - 1
            mnuOptions.DropDownItems.Item(ix).Enabled = False
        Next

        'Then, expose selected toolbar items
        tsbPrint.Enabled = True
        tsmPrint.Enabled = True
        tsbGridRefresh.Enabled = True
        tsmGridRefresh.Enabled = True
        tsbGridOutput.Enabled = True
        tsmGridOutput.Enabled = True

        ' Add is offered only below the root tree node and only when _NoSelMFPerms is False.
        If _SelectedTreeNode <> "NodeRoot" And _NoSelMFPerms = False Then
            tsbAddFrom.Enabled = True
            tsmAddFrom.Enabled = True
            tsbAddNew.Enabled = True
            tsmAddNew.Enabled = True
        End If
        ' CheckSelection must run before the mode switch because Lookup and Inspect read
        ' _ValidSelection.
        CheckSelection()
        Select Case _MainMode
            Case Program_Modes.Lookup
                tslMode.Text = " "
                tslMode.Visible = False
                ' In Lookup, Change, Inspect and Delete follow the current selection; the other
                ' modes only set the mode label and leave those items as the reset above left
                ' them.
                If _ValidSelection = True And _NoSelMFPerms = False Then
                    tsbChange.Enabled = True
                    tsmChange.Enabled = True
                    tsbInspect.Enabled = True
                    tsmInspect.Enabled = True
                    tsbDelete.Enabled = True
                    tsmDelete.Enabled = True
                Else
                    tsbChange.Enabled = False
                    tsmChange.Enabled = False
                    tsbInspect.Enabled = False
                    tsmInspect.Enabled = False
                    tsbDelete.Enabled = False
                    tsmDelete.Enabled = False
                End If
            Case Program_Modes.Inspect
                tslMode.Text = "Inspect"
                tslMode.Visible = True
                If _ValidSelection = True Then
                    tsmChange.Enabled = True
                End If

            Case Program_Modes.Change
                tslMode.Text = "Change"
                tslMode.Visible = True
                tsbInspect.Enabled = True
                tsmInspect.Enabled = True

            Case Program_Modes.AddNew
                tslMode.Text = "Add"
                tslMode.Visible = True

            Case Program_Modes.AddFrom
                tslMode.Text = "Add"
                tslMode.Visible = True

            Case Program_Modes.Delete
                tslMode.Text = "Delete"
                tslMode.Visible = True

            Case Else
                tslMode.Text = ""
                tslMode.Visible = False
        End Select

    End Sub

    ''' <summary>
    ''' Rebinds the results grid when node data arrives. The grid stays hidden and
    ''' _IsProgWidthChange stays True until the columns, sort, row position and widths are all set.
    ''' </summary>
    Private Sub GridUpdateRespond()

        qgResults.Visible = False
        _IsProgWidthChange = True
        qgResults.WordWrap = False
        Select Case _SelectedTreeNode
            Case "NodeNodes"
                ' The handler detaches itself, so each data request gets one response.
                RemoveHandler _Node.NotifyGridDataDone, AddressOf GridUpdateRespond
                Try
                    _GridBindingSource.DataSource = _Node.GridData.Tables("Table1")
                Catch
                End Try

                Try
                    qgResults.DataSource = _GridBindingSource.DataSource
                Catch
                End Try

                Application.DoEvents()
                Try

                    ' Column setup is inside a Try because naming a column the table lacks throws.
                    ' A missing column stops the remaining layout steps but does not stop the
                    ' rebinding.
                    With qgResults
                        .Columns("District").Visible = False
                        .Columns("NodeID").DisplayIndex = 0
                        .Columns("NodeID").HeaderText = "Node ID"
                        .Columns("Name").DisplayIndex = 1
                        .Columns("Abbreviation").DisplayIndex = 2
                        .Columns("QueueID").DisplayIndex = 3
                        .Columns("RuleID").DisplayIndex = 4
                        .Columns("RuleID").HeaderText = "Rule ID"
                        .Columns("AuditDate").DisplayIndex = 5
                        .Columns("AuditDate").HeaderText = "Audit Date"
                        .Columns("AuditTime").DisplayIndex = 6
                        .Columns("AuditTime").HeaderText = "Audit Time"
                        .Columns("AuditID").DisplayIndex = 7
                        .Columns("AuditID").HeaderText = "Audit ID"
                    End With
                Catch ex As Exception

                End Try

                qgResults.Sort(qgResults.Columns("NodeID"), System.ComponentModel.ListSortDirection.Ascending)

            Case Else

        End Select
        ' After an update refresh, the cursor goes back to the held row (row 0 is treated as
        ' nothing held), and the held state is then reset. Otherwise the cursor moves to the first
        ' row.
        If booUpdateRefresh = True Then
            If _HeldRefreshRow <> 0 Then
                Try
                    qgResults.GoToRow(_HeldRefreshRow)
                Catch ex As Exception

                End Try

            End If
            booUpdateRefresh = False
            _HeldRefreshRow = 0
        Else
            Try
                qgResults.GoToRow(0)
            Catch ex As Exception

            End Try
        End If
        FormHolding(False)
        SetGridWidths()
        qgResults.Refresh()
        _IsProgWidthChange = False
        qgResults.Visible = True

    End Sub
#End Region

#Region "Form Exit Sub"

    ''' <summary>
    ''' When clearing on exit is set, a single clear request is sent and none of the window, history
    ''' or account settings are saved.
    ''' </summary>
    Private Sub SaveSettings()

        If booClearSettingsOnExit = True Then
            QSSXDSProxy.AddSettingsUpdate("", "", "", CStr(True), False)
            QSSXDSProxy.UpdateSettings()
            Exit Sub
        End If

        QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmMain-HEIGHT".ToUpper, Me.Height.ToString, "main form - HEIGHT", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmMain-WIDTH".ToUpper, Me.Width.ToString, "main form - WIDTH", False)
        ' ApplySettings reads frmMain-TOP back into X and frmMain-LEFT into Y, matching how they
        ' are written here, so the two methods must change together.
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmMain-TOP".ToUpper, Me.Location.X.ToString, "main form - Top", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "frmMain-LEFT".ToUpper, Me.Location.Y.ToString, "main form - Left", False)

        QSSXDSProxy.AddSettingsUpdate("GENERAL", "NoOfRecentlyViewedEmployees", SettingsNumberOfRecentlyViewedEmployees, "NumberOfRecentlyViewedEmployees", False)

        ' Boolean.Parse throws unless the stored text is "True" or "False" in any letter case. The
        ' serialized byte length is recorded only when SaveRecentlyViewedEmployeesManager leaves
        ' _SaveBytes set.
        If Boolean.Parse(SettingsSaveEmployeeHistoryList) = True Then
            SaveRecentlyViewedEmployeesManager()
            If _SaveBytes IsNot Nothing Then
                QSSXDSProxy.AddSettingsUpdate("GENERAL", "RECENTLYVIEWEDLENGTH", _SaveBytes.Length.ToString, "No of bytes in the serialized file", False)
            End If
        End If

        QSSXDSProxy.AddSettingsUpdate("GENERAL", "SaveEmployeeHistoryList", SettingsSaveEmployeeHistoryList, "SaveEmployeeHistoryList", False)

        Dim lss As New TELTANOR.Data.LargeStringSaver("HRE", "HRSTT")
        Dim strQuotedAccountList As String = String.Empty
        Try
            ' The recent accounts are joined with a backtick, so an account containing that
            ' character would split into two when read back. The list stays String.Empty when it
            ' is empty or when reading it throws.
            If __mruAccounts.Count > 0 Then

                Dim arr As String() = __mruAccounts.ToArray()
                If arr IsNot Nothing Then
                    If arr.Length > 0 Then
                        strQuotedAccountList = Join(arr, "`")
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
        lss.SaveLargeStringSetting("GENERAL", "ACCTMRU", strQuotedAccountList, "Recently used accounts")

        ' The settings queued above are only sent by this call, so it has to stay last.
        QSSXDSProxy.UpdateSettings()

    End Sub

    ''' <summary>
    ''' Falls back to 768 by 1023 when nothing is stored and keeps each side at least 300.
    ''' </summary>
    Private Sub ApplySettings()
        Dim MyPosition As Point
        Me.Height = CInt(QSSXDSProxy.SettingValue("GENERAL", "frmMain-HEIGHT".ToUpper, CStr(768)))
        If Me.Height < 300 Then
            Me.Height = 300
        End If

        Me.Width = CInt(QSSXDSProxy.SettingValue("GENERAL", "frmMain-WIDTH".ToUpper, CStr(1023)))
        If Me.Width < 300 Then
            Me.Width = 300
        End If

        MyPosition = New Point
        MyPosition.X = CInt(QSSXDSProxy.SettingValue("GENERAL", "frmMain-TOP".ToUpper, CStr(0)))
        ' A stored coordinate larger than the matching size resets to 0; for example, with a
        ' height of 768, a stored X of 900 gives 768 - 900 < 0, so X becomes 0.
        If Me.Height - MyPosition.X < 0 Then MyPosition.X = 0
        MyPosition.Y = CInt(QSSXDSProxy.SettingValue("GENERAL", "frmMain-LEFT".ToUpper, CStr(0)))
        If Me.Width - MyPosition.Y < 0 Then MyPosition.Y = 0
        Me.Location = MyPosition

    End Sub

#End Region

End Class
