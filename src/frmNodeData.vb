Imports TELTANORSystem
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.Databases
Imports TELTANORSystem.Databases.GLDSYS
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Maintenance form for one approval routing node. Records are fetched and saved through
''' EntryPoint._Node, and each server reply arrives as an event. The form is held (disabled) while a
''' request is outstanding and released when the reply handler runs.
''' </summary>
Friend Class frmNodeData
    Dim _MyMode As DATA_FORM_MODE
    Dim _CurrentNode As M_REQ_NODE
    Dim _XferRecord As GLDSYS.M_REQ_NODE
    ''' <summary>
    ''' Stays False until the first record has been shown. ShowNode uses it so the form is made
    ''' visible only once.
    ''' </summary>
    Dim _CompletedLoad As Boolean = False
    ''' <summary>
    ''' Set before a save that should close the form. FinishedUpdating closes only after the server
    ''' confirms. While it is set, peer selection changes are ignored.
    ''' </summary>
    Dim _SaveClose As Boolean = False
    ''' <summary>
    ''' Raised while code sets cboPeers itself, so its SelectedIndexChanged handler does not start
    ''' another fetch.
    ''' </summary>
    Dim _ChangingPeer As Boolean
    ''' <summary>
    ''' Set by the field change handlers and reset after a record is loaded, cleared or saved. It
    ''' drives the unsaved changes prompts.
    ''' </summary>
    Dim _DirtyFields As Boolean = False
    Dim _DropdownsLoaded As Boolean = False

    Private Sub cboPeers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPeers.SelectedIndexChanged
        ' The peer list is also set from code, and it is disabled in Add mode. Only a user pick
        ' outside those cases should navigate.
        If _SaveClose Or _ChangingPeer Or (_MyMode = DATA_FORM_MODE.ADD) Then Exit Sub
        ' Items hold the node ID as their tag, and the text as "ID - name". The tag is what gets
        ' fetched.
        Dim strSelectedPeer As String = cboPeers.ListItemTag(cboPeers.SelectedIndex).ToString
        'If requesting a new record, see first if there are any changes pending (free-typed changes or incomplete updates)
        If (IsAnythingDirty() And _MyMode = DATA_FORM_MODE.CHANGE) Then
            Dim intResponse As DialogResult
            intResponse = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before moving to another record?", "Save Dialog", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            'If responded "No", then do not save and head down the original path
            If intResponse = DialogResult.No Then
                'User said not to save his work; move on
                NavSpecified(strSelectedPeer)
                Exit Sub
            ElseIf intResponse = DialogResult.Yes Then
                ' User said yes to save; test for validated fields and if OK - then save and move on; otherwise halt the nav
                If ValidateFields() Then
                    ' SaveData only sends the request. DoEvents lets pending messages run before
                    ' the next fetch is issued.
                    SaveData()
                    Application.DoEvents()
                    NavSpecified(strSelectedPeer)
                    Exit Sub
                End If
            End If
        Else
            NavSpecified(strSelectedPeer)
        End If
    End Sub

    Private Sub frmNodeData_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Stop the timers first so they cannot touch controls while the form is torn down.
        tmrStatus.Enabled = False
        tmrRotate.Enabled = False
        SaveSettings()
        ' Tells the main form this data form is gone.
        EntryPoint._mainForm.DataFormClosed("Node")
    End Sub

    Private Sub frmNodeData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Size and position are restored before the form is first shown.
        ApplySettings()
        UpdateDateTimeInfo()
        tmrStatus.Enabled = True
        tmrRotate.Enabled = True
        SetupMenuIcons()
        ' Fills the default referral list before any record can be loaded into it.
        SetupDropdowns()
        SetupToolbar()
    End Sub

    Private Sub SetFormMode()

        ' Mode comes from the main form. FormHolding(False) calls this again after every hold, so
        ' it must leave the controls in their final state for the mode.
        Select Case EntryPoint._mainForm.ProgMode
            Case Is = Program_Modes.Inspect
                _MyMode = DATA_FORM_MODE.INQUIRE
                tsbSave.Enabled = False
                tsbSaveClose.Enabled = False
                tsmSave.Enabled = False
                tsmSaveClose.Enabled = False
                tslMode.Text = "Inspect"
                ToolStripSeparatorClearBar.Visible = False
                ToolStripSeparatorClearMenu.Visible = False
                tsmClear.Visible = False
                tsmClear.Enabled = False
                tsbClear.Visible = False
                tsbClear.Enabled = False
                ToggleDataControlEdit(False)
                ' Inspect still allows picking another node from the peer list, even though the
                ' data fields are read-only.
                cboPeers.Editable = True

            Case Is = Program_Modes.Change
                _MyMode = DATA_FORM_MODE.CHANGE
                tsbSave.Enabled = True
                tsbSaveClose.Enabled = True
                tsmSave.Enabled = True
                tsmSaveClose.Enabled = True
                tslMode.Text = "Change"
                ToolStripSeparatorClearBar.Visible = False
                ToolStripSeparatorClearMenu.Visible = False
                tsmClear.Visible = False
                tsmClear.Enabled = False
                tsbClear.Visible = False
                tsbClear.Enabled = False
                ToggleDataControlEdit(True)
                ' In Change the node ID stays read-only because it is the value the record is
                ' fetched by.
                txtNode.Editable = False
                cboPeers.Editable = True
                txtName.Focus()

            Case Is = Program_Modes.AddNew, Program_Modes.AddFrom
                _MyMode = DATA_FORM_MODE.ADD
                tslMode.Text = "Add"
                tsbSave.Enabled = True
                tsmSave.Enabled = True
                tsbSaveClose.Enabled = True
                tsmSaveClose.Enabled = True
                ToolStripSeparatorClearBar.Visible = True
                ToolStripSeparatorClearMenu.Visible = True
                ' Clear is shown in Add but stays disabled until FinishedUpdating enables it after
                ' the first save.
                tsmClear.Visible = True
                tsmClear.Enabled = False
                tsbClear.Visible = True
                tsbClear.Enabled = False

                ToggleDataControlEdit(True)
                cboPeers.Editable = False
                txtNode.Focus()
            Case Else

        End Select
    End Sub


    ''' <summary>
    ''' Callers adjust txtNode and cboPeers after this call where their mode needs something
    ''' different.
    ''' </summary>
    Private Sub ToggleDataControlEdit(booEditable As Boolean)
        txtNode.Editable = booEditable
        txtName.Editable = booEditable
        txtNameAbbr.Editable = booEditable
        txtAppQueueName.Editable = booEditable
        txtNode.Editable = booEditable
        txtRuleName.Editable = booEditable
        chkPOAssign.Editable = booEditable
        cboRule.Editable = booEditable
        cboAppQueue.Editable = booEditable
        chkUseInRoute.Editable = booEditable
        cboDefReferral.Editable = booEditable
        chkEvalRoute.Editable = booEditable
    End Sub

    Private Sub frmNodeData_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        Me.Activate()
        ' The mode is applied after the form is visible, since the Focus calls in SetFormMode only
        ' take effect on a shown control.
        SetFormMode()
    End Sub

    Private Sub tsbClear_Click(sender As Object, e As EventArgs) Handles tsbClear.Click
        ClearForm()
    End Sub

    Private Sub tsmClear_Click(sender As Object, e As EventArgs) Handles tsmClear.Click
        ClearForm()
    End Sub

    Private Sub tmrStatus_Tick(sender As Object, e As EventArgs) Handles tmrStatus.Tick
        UpdateDateTimeInfo()
    End Sub

    Private Sub tmrRotate_Tick(sender As Object, e As EventArgs) Handles tmrRotate.Tick
        ' Repaints the node caption every tmrRotate interval (500 ms).
        tslNode.Invalidate()
    End Sub

    Private Sub tsmClose_Click(sender As Object, e As EventArgs) Handles tsmClose.Click
        DoClose(sender)
    End Sub

    Private Sub tsbLast_Click(sender As Object, e As EventArgs) Handles tsbLast.Click
        'Scenarios to be tested here:
        '   A- Changes were made to this record but they were not upserted to the database
        '   B- The data retrieved from the database is different than what you see on screen (typed over the original right on this form)

        'If requesting a new record, see first if there are any changes pending (free-typed changes or incomplete updates)
        If (IsAnythingDirty() And _MyMode = DATA_FORM_MODE.CHANGE) Then
            Dim intResponse As DialogResult
            intResponse = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before moving to another record?", "Save Dialog", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            'If responded "No", then do not save and head down the original path
            If intResponse = DialogResult.No Then
                'User said not to save his work; move on
                NavLast()
                Exit Sub
            ElseIf intResponse = DialogResult.Yes Then
                ' User said yes to save; test for validated fields and if OK - then save and move on; otherwise halt the nav
                If ValidateFields() Then
                    SaveData()
                    Application.DoEvents()
                    NavLast()
                    Exit Sub
                End If
            End If
        Else
            NavLast()
        End If
    End Sub

    Private Sub tsbFirst_Click(sender As Object, e As EventArgs) Handles tsbFirst.Click
        'Scenarios to be tested here:
        '   A- Though unlikely, they clicked this menu option and it was changed anyway
        '   B- Changes were made to this record but they were not upserted to the database
        '   C- The data retrieved from the database is different than what you see on screen (typed over the original right on this form)

        ' If requesting a new record, see first if there are any changes pending (free-typed changes or incomplete updates)
        If (IsAnythingDirty() And _MyMode = DATA_FORM_MODE.CHANGE) Then
            Dim intResponse As DialogResult
            intResponse = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before moving to another record?", "Save Dialog", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' If responded "No", then do not save and head down the original path
            If intResponse = DialogResult.No Then
                'User said not to save his work; move on
                NavFirst()
                Exit Sub
            ElseIf intResponse = DialogResult.Yes Then
                ' User said yes to save; test for validated fields and if OK - then save and move on; otherwise halt the nav
                If ValidateFields() Then
                    SaveData()
                    Application.DoEvents()
                    NavFirst()
                    Exit Sub
                End If
            End If
        Else
            NavFirst()
        End If
    End Sub

    Private Sub tsbNext_Click(sender As Object, e As EventArgs) Handles tsbNext.Click
        'Scenarios to be tested here:
        '   A- Though unlikely, they clicked this menu option and it was changed anyway
        '   B- Changes were made to this record but they were not upserted to the database
        '   C- The data retrieved from the database is different than what you see on screen (typed over the original right on this form)

        ' If requesting a new record, see first if there are any changes pending (free-typed changes or incomplete updates)
        If (IsAnythingDirty() And _MyMode = DATA_FORM_MODE.CHANGE) Then
            Dim intResponse As DialogResult
            intResponse = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before moving to another record?", "Save Dialog", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' If responded "No", then do not save and head down the original path
            If intResponse = DialogResult.No Then
                'User said not to save his work; move on
                NavNext()
                Exit Sub
            ElseIf intResponse = DialogResult.Yes Then
                ' User said yes to save; test for validated fields and if OK - then save and move on; otherwise halt the nav
                If ValidateFields() Then
                    SaveData()
                    Application.DoEvents()
                    NavNext()
                End If
            End If
        Else
            NavNext()
        End If
    End Sub

    Private Sub tsbPrevious_Click(sender As Object, e As EventArgs) Handles tsbPrevious.Click
        'Scenarios to be tested here:
        '   A- Though unlikely, they clicked this menu option and it was changed anyway
        '   B- Changes were made to this record but they were not upserted to the database
        '   C- The data retrieved from the database is different than what you see on screen (typed over the original right on this form)

        ' If requesting a new record, see first if there are any changes pending (free-typed changes or incomplete updates)
        If (IsAnythingDirty() And _MyMode = DATA_FORM_MODE.CHANGE) Then
            Dim intResponse As DialogResult
            intResponse = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before moving to another record?", "Save Dialog", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' If responded "No", then do not save and head down the original path
            If intResponse = DialogResult.No Then
                'User said not to save his work; move on
                NavPrev()
                Exit Sub
            ElseIf intResponse = DialogResult.Yes Then
                ' User said yes to save; test for validated fields and if OK - then save and move on; otherwise halt the nav
                If ValidateFields() Then
                    SaveData()
                    Application.DoEvents()
                    NavPrev()
                    Exit Sub
                End If
            End If
        Else
            NavPrev()
        End If
    End Sub

    Private Sub tsbClose_Click(sender As Object, e As EventArgs) Handles tsbClose.Click
        DoClose(sender)
    End Sub

    Private Sub tsmFirst_Click(sender As Object, e As EventArgs) Handles tsmFirst.Click
        'Scenarios to be tested here:
        '   A- Though unlikely, they clicked this menu option and it was changed anyway
        '   B- Changes were made to this record but they were not upserted to the database
        '   C- The data retrieved from the database is different than what you see on screen (typed over the original right on this form)

        ' If requesting a new record, see first if there are any changes pending (free-typed changes or incomplete updates)
        If (IsAnythingDirty() And _MyMode = DATA_FORM_MODE.CHANGE) Then
            Dim intResponse As DialogResult
            intResponse = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before moving to another record?", "Save Dialog", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' If responded "No", then do not save and head down the original path
            If intResponse = DialogResult.No Then
                'User said not to save his work; move on
                NavFirst()
                Exit Sub
            ElseIf intResponse = DialogResult.Yes Then
                ' User said yes to save; test for validated fields and if OK - then save and move on; otherwise halt the nav
                If ValidateFields() Then
                    SaveData()
                    Application.DoEvents()
                    NavFirst()
                    Exit Sub
                End If
            End If
        Else
            NavFirst()
        End If
    End Sub

    Private Sub tsmPrevious_Click(sender As Object, e As EventArgs) Handles tsmPrevious.Click
        'Scenarios to be tested here:
        '   A- Though unlikely, they clicked this menu option and it was changed anyway
        '   B- Changes were made to this record but they were not upserted to the database
        '   C- The data retrieved from the database is different than what you see on screen (typed over the original right on this form)

        ' If requesting a new record, see first if there are any changes pending (free-typed changes or incomplete updates)
        If (IsAnythingDirty() And _MyMode = DATA_FORM_MODE.CHANGE) Then
            Dim intResponse As DialogResult
            intResponse = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before moving to another record?", "Save Dialog", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' If responded "No", then do not save and head down the original path
            If intResponse = DialogResult.No Then
                'User said not to save his work; move on
                NavPrev()
                Exit Sub
            ElseIf intResponse = DialogResult.Yes Then
                ' User said yes to save; test for validated fields and if OK - then save and move on; otherwise halt the nav
                If ValidateFields() Then
                    SaveData()
                    Application.DoEvents()
                    NavPrev()
                    Exit Sub
                End If
            End If
        Else
            NavPrev()
        End If
    End Sub

    Private Sub tsmNext_Click(sender As Object, e As EventArgs) Handles tsmNext.Click
        'Scenarios to be tested here:
        '   A- Though unlikely, they clicked this menu option and it was changed anyway
        '   B- Changes were made to this record but they were not upserted to the database
        '   C- The data retrieved from the database is different than what you see on screen (typed over the original right on this form)

        ' If requesting a new record, see first if there are any changes pending (free-typed changes or incomplete updates)
        If (IsAnythingDirty() And _MyMode = DATA_FORM_MODE.CHANGE) Then
            Dim intResponse As DialogResult
            intResponse = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before moving to another record?", "Save Dialog", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' If responded "No", then do not save and head down the original path
            If intResponse = DialogResult.No Then
                'User said not to save his work; move on
                NavNext()
                Exit Sub
            ElseIf intResponse = DialogResult.Yes Then
                ' User said yes to save; test for validated fields and if OK - then save and move on; otherwise halt the nav
                If ValidateFields() Then
                    SaveData()
                    Application.DoEvents()
                    NavNext()
                    Exit Sub
                End If
            End If
        Else
            NavNext()
        End If
    End Sub

    Private Sub tsmLast_Click(sender As Object, e As EventArgs) Handles tsmLast.Click
        'Scenarios to be tested here:
        '   A- Though unlikely, they clicked this menu option and it was changed anyway
        '   B- Changes were made to this record but they were not upserted to the database
        '   C- The data retrieved from the database is different than what you see on screen (typed over the original right on this form)

        ' If requesting a new record, see first if there are any changes pending (free-typed changes or incomplete updates)
        If (IsAnythingDirty() And _MyMode = DATA_FORM_MODE.CHANGE) Then
            Dim intResponse As DialogResult
            intResponse = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before moving to another record?", "Save Dialog", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' If responded "No", then do not save and head down the original path
            If intResponse = DialogResult.No Then
                'User said not to save his work; move on
                NavLast()
                Exit Sub
            ElseIf intResponse = DialogResult.Yes Then
                ' User said yes to save; test for validated fields and if OK - then save and move on; otherwise halt the nav
                If ValidateFields() Then
                    SaveData()
                    Application.DoEvents()
                    NavLast()
                    Exit Sub
                End If
            End If
        Else
            NavLast()
        End If
    End Sub

    Private Sub tsbSaveClose_Click(sender As Object, e As EventArgs) Handles tsbSaveClose.Click
        ' Assume close after form upsert
        _SaveClose = True
        ' On failed validation the flag is reset, so a later plain save does not close the form.
        If ValidateFields() Then
            SaveData()
        Else
            _SaveClose = False
        End If
    End Sub

    Private Sub tsbSave_Click(sender As Object, e As EventArgs) Handles tsbSave.Click
        If ValidateFields() Then
            SaveData()
        End If
    End Sub

    Private Sub tsbPrintForm_Click(sender As Object, e As EventArgs) Handles tsbPrintForm.Click
        PrintForm()
    End Sub

    Private Sub tsmPrint_Click(sender As Object, e As EventArgs) Handles tsmPrint.Click
        PrintForm()
    End Sub

    Private Sub tsmSave_Click(sender As Object, e As EventArgs) Handles tsmSave.Click
        If ValidateFields() Then
            SaveData()
        End If
    End Sub

    Private Sub tsbPrintForm_MouseEnter(sender As Object, e As EventArgs) Handles tsbNext.MouseEnter, tsbPrevious.MouseEnter, tsbSaveClose.MouseEnter, tsbSave.MouseEnter, tsbFirst.MouseEnter, tsbLast.MouseEnter, tsbClose.MouseEnter, tsbPrintForm.MouseEnter, tsmFile.MouseEnter, tsmNavigation.MouseEnter
        ' Activates the form when the pointer reaches a toolbar or menu item, so the first click
        ' acts on the item rather than only activating the form.
        Me.Activate()
    End Sub

    Private Sub NavSpecified(ByVal SpecRec As String)
        ' Held until NodeDataRcvd releases it.
        FormHolding(True)
        ' Keeps the main form's current record in step, so later First/Prev/Next/Last moves start
        ' from this node.
        EntryPoint._mainForm.SetSelectedRecord(SpecRec)
        GetRecord(SpecRec)
    End Sub

    Private Sub NavFirst()
        FormHolding(True)
        Dim pkid As String = EntryPoint._mainForm.GetFirstRecord()
        GetRecord(pkid)
    End Sub

    Private Sub NavLast()
        FormHolding(True)
        Dim pkid As String = EntryPoint._mainForm.GetLastRecord()
        GetRecord(pkid)
    End Sub

    Private Sub NavNext()
        FormHolding(True)
        Dim pkid As String = EntryPoint._mainForm.GetNextRecord()
        GetRecord(pkid)
    End Sub

    Private Sub NavPrev()
        FormHolding(True)
        Dim pkid As String = EntryPoint._mainForm.GetPrevRecord()
        GetRecord(pkid)
    End Sub

    Private Sub GetRecord(ByVal recinfo As String)
        ' Search parameters are read, changed and written back as a whole before the request.
        Dim objSearchParms As Node.NodeSearchParms = EntryPoint._Node.SearchParms
        objSearchParms.NodeID = recinfo
        objSearchParms.District = TELTANORClass.UserDiNo
        EntryPoint._Node.SearchParms = objSearchParms
        ' One-shot subscription: NodeDataRcvd removes it. Adding it here without that removal
        ' would run the handler once more for every earlier fetch.
        AddHandler EntryPoint._Node.NotifyRecordRetrieved, AddressOf NodeDataRcvd
        EntryPoint._Node.GetNodeRecord(EntryPoint._MySocketProxy)
    End Sub

    Private Sub NodeDataRcvd()
        RemoveHandler EntryPoint._Node.NotifyRecordRetrieved, AddressOf NodeDataRcvd
        ' If the retrieved node cannot be read, _CurrentNode keeps the previously shown record.
        Try
            _CurrentNode = EntryPoint._Node.Requested_Node
        Catch
        End Try

        ' Filling the fields fires the change handlers, which set _DirtyFields. That is why the
        ' flag is reset only after this call.
        ShowNode(_CurrentNode)
        Application.DoEvents()

        ResolveQueue()
        ResolveRule()

        _DirtyFields = False

        ' Release comes last. It re-enables the controls and reapplies the mode through
        ' SetFormMode.
        FormHolding(False)
    End Sub

    Private Sub ResolveQueue()

    End Sub

    Private Sub ResolveRule()

    End Sub

    Private Sub txtNode_TextChanged(sender As Object, e As EventArgs) Handles txtNode.TextChanged
        ' In Add mode any edit counts as a change. Otherwise only text that differs (trimmed) from
        ' the loaded value does.
        If _MyMode = DATA_FORM_MODE.ADD Then
            _DirtyFields = True
        ElseIf Not Trim(txtNode.Text) = _CurrentNode.RqndNode.ToString Then
            _DirtyFields = True
        End If
    End Sub

    Private Sub txtName_TextChanged(sender As Object, e As EventArgs) Handles txtName.TextChanged
        If _MyMode = DATA_FORM_MODE.ADD Then
            _DirtyFields = True
        ElseIf Not Trim(txtName.Text) = _CurrentNode.RqndName.ToString Then
            _DirtyFields = True
        End If
    End Sub

    Private Sub txtNameAbbr_TextChanged(sender As Object, e As EventArgs) Handles txtNameAbbr.TextChanged
        If _MyMode = DATA_FORM_MODE.ADD Then
            _DirtyFields = True
        ElseIf Not Trim(txtNameAbbr.Text) = _CurrentNode.RqndNameAbbr.ToString Then
            _DirtyFields = True
        End If
    End Sub

    Private Sub txtRule_Leave(sender As Object, e As EventArgs)
        If _MyMode = DATA_FORM_MODE.INQUIRE Then
            Exit Sub
        End If
    End Sub

    Private Sub txtRule_TextChanged(sender As Object, e As EventArgs)
        If _MyMode = DATA_FORM_MODE.ADD Then
            _DirtyFields = True
        ElseIf Not Trim(cboRule.Text) = _CurrentNode.RqndRule.ToString Then
            _DirtyFields = True
        End If
    End Sub

    Private Sub tsmSaveClose_Click(sender As Object, e As EventArgs) Handles tsmSaveClose.Click
        ' Assume close after form upsert
        _SaveClose = True
        If ValidateFields() Then
            SaveData()
        Else
            _SaveClose = False
        End If
    End Sub

    Private Sub cboAppQueue_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboAppQueue.SelectedValueChanged
        If _MyMode <> DATA_FORM_MODE.INQUIRE Then
            ResolveQueue()
        End If
        ' When the loaded record has no queue, any selection change counts as a change.
        If Not _CurrentNode.RqndQueue = "" Then
            If Not Trim(cboAppQueue.Text) = _CurrentNode.RqndQueue.ToString Then
                _DirtyFields = True
            End If
        Else
            _DirtyFields = True
        End If
    End Sub

    Private Sub cboRule_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboRule.SelectedValueChanged
        If _MyMode <> DATA_FORM_MODE.INQUIRE Then
            ResolveRule()
        End If
        ' When the loaded record has no rule, any selection change counts as a change.
        If Not _CurrentNode.RqndRule = "" Then
            If Not Trim(cboRule.Text) = _CurrentNode.RqndRule.ToString Then
                _DirtyFields = True
            End If
        Else
            _DirtyFields = True
        End If
    End Sub

    Private Sub cboDefReferral_SelectedValueChanged(sender As Object, e As EventArgs) Handles cboDefReferral.SelectedValueChanged
        If _MyMode = DATA_FORM_MODE.ADD Then
            _DirtyFields = True
        ElseIf Not Trim(cboDefReferral.Text) = _CurrentNode.RqndDefReferral.ToString Then
            _DirtyFields = True
        End If
    End Sub

    Private Sub chkUseInRoute_CheckedChanged(sender As Object, e As EventArgs) Handles chkUseInRoute.CheckedChanged
        ' Any toggle counts as a change, including the ones made while loading. NodeDataRcvd
        ' clears the flag after the load.
        _DirtyFields = True
    End Sub

    Private Sub chkEvalRoute_CheckedChanged(sender As Object, e As EventArgs) Handles chkEvalRoute.CheckedChanged
        _DirtyFields = True
    End Sub

    Private Sub chkPOAssign_CheckedChanged(sender As Object, e As EventArgs) Handles chkPOAssign.CheckedChanged
        _DirtyFields = True
    End Sub

    Friend Sub ShowNode(nde As M_REQ_NODE)
        ' Fields are filled from _CurrentNode, not from nde. The caller must set _CurrentNode
        ' first.
        LoadDataFields()
        ' Add From copies a record's queue, rule, referral and flags, but blanks its ID, name and
        ' abbreviation so a new node is entered.
        If EntryPoint._mainForm.ProgMode = Program_Modes.AddFrom Then
            tslNode.Text = ""
            txtNode.Text = ""
            txtName.Text = ""
            txtNameAbbr.Text = ""
            _ChangingPeer = True
            cboPeers.SelectedItem = Nothing
            _ChangingPeer = False
        Else
            tslNode.Text = getDisplayedNode(nde)
            tslNode.Invalidate()
            _ChangingPeer = True
            ' FindString matches by prefix. This relies on each peer item starting with the node
            ' ID.
            cboPeers.SelectedIndex = cboPeers.FindString(nde.RqndNode.ToString)
            _ChangingPeer = False
        End If

        ' The first record loaded makes the form visible. Later loads only refresh the fields.
        If Not _CompletedLoad Then
            ShowForm(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Leaves the ID, name and abbreviation alone. After an add, FinishedUpdating has already
    ''' blanked those.
    ''' </summary>
    Private Sub ClearForm()
        cboAppQueue.SelectedItem = Nothing
        txtAppQueueName.Text = ""
        cboRule.SelectedItem = Nothing
        txtRuleName.Text = ""
        cboDefReferral.SelectedItem = Nothing
        chkUseInRoute.Checked = False
        chkEvalRoute.Checked = False
        chkPOAssign.Checked = False

        _DirtyFields = False
    End Sub

    Private Sub LoadPeers()

        Dim NodeIDList As New Hashtable
        Dim strAddItem As String
        NodeIDList = EntryPoint._Node.IDtoNameDescHash
        ' Hashtable order is undefined, so the list is sorted after filling.
        For Each key As String In NodeIDList.Keys
            ' For key "A100" with description "Purchasing", the item reads "A100 - Purchasing" and
            ' its tag is "A100".
            strAddItem = key & " - " & NodeIDList.Item(key).ToString
            cboPeers.AddItem(strAddItem, key)
        Next
        cboPeers.Sorted = True
    End Sub

    Private Sub SaveData()
        ' Held until FinishedUpdating releases it.
        FormHolding(True)
        PopXferRecord()

        If _MyMode = DATA_FORM_MODE.ADD Then
            ' The handler is attached per save and removed in FinishedUpdating. The event it waits
            ' on must match the mode used here.
            AddHandler EntryPoint._Node.NotifyRecordAdded, AddressOf FinishedUpdating
            EntryPoint._Node.Add(EntryPoint._MySocketProxy, _XferRecord)
        Else
            AddHandler EntryPoint._Node.NotifyRecordUpdated, AddressOf FinishedUpdating
            EntryPoint._Node.Update(EntryPoint._MySocketProxy, _XferRecord)
        End If
    End Sub

    Private Sub CloseForm(caller As Object)
        ' Close raises FormClosing, which stops the timers and saves the window settings.
        Me.Close()

    End Sub

    Private Function ValidateFields() As Boolean
        'Only those fields that are marked as "required" need to be forced here
        ValidateFields = True
        ' The first empty required field wins. Its message goes to tslNode, focus moves to it, and
        ' the same text is repeated in the message box.
        If Trim(txtNode.Text) = "" Then
            tslNode.Text = "Node ID is Blank"
            ValidateFields = False
            ' Releases any hold so the user can correct the field right away.
            FormHolding(False)
            txtNode.Focus()
        ElseIf Trim(txtName.Text) = "" Then
            tslNode.Text = "Node Name is Blank"
            ValidateFields = False
            FormHolding(False)
            txtName.Focus()
        ElseIf Trim(cboAppQueue.Text) = "" Then
            tslNode.Text = "Approval Queue Not Selected"
            ValidateFields = False
            FormHolding(False)
            cboAppQueue.Focus()
        ElseIf Trim(cboRule.Text) = "" Then
            tslNode.Text = "No Rule Selected"
            ValidateFields = False
            FormHolding(False)
            cboRule.Focus()

        Else
            ' On success the status line goes back to the current node caption.
            tslNode.Text = getDisplayedNode(_CurrentNode)
        End If

        If ValidateFields = False Then MsgBox("Validation failed on one or more required fields." & vbCrLf & tslNode.Text, MsgBoxStyle.Exclamation, TELTANORNetBase.TELTANORGlobal.ApplicationFriendlyName)
    End Function

    Private Sub PopDropDowns()
        ' With Sorted set, the blank entry sorts to the top of each list.
        cboAppQueue.Items.Add("")
        cboAppQueue.Sorted = True
        cboRule.Items.Add("")
        cboRule.Sorted = True
    End Sub

    Private Sub PopXferRecord()
        'This record's district is recorded as the user's current UserDiNo value
        With _XferRecord
            ' All three district fields take the user's current district, whatever district the
            ' loaded record came from.
            .RqndDiNode = TELTANORClass.UserDiNo
            .RqndDiQueue = TELTANORClass.UserDiNo
            .RqndDiRule = TELTANORClass.UserDiNo

            .RqndNode = Trim(txtNode.Text)
            .RqndName = Trim(txtName.Text)
            .RqndNameAbbr = Trim(txtNameAbbr.Text)
            .RqndQueue = Trim(cboAppQueue.Text)
            Try
                ' Stores only the code letter. The " " item trims to empty and is stored as "".
                ' With nothing selected, the field is also stored as "".
                If cboDefReferral.SelectedItem IsNot Nothing AndAlso Not Trim(cboDefReferral.SelectedItem.ToString) = "" Then
                    .RqndDefReferral = Microsoft.VisualBasic.Left(cboDefReferral.SelectedItem.ToString, 1)
                Else
                    .RqndDefReferral = ""
                End If
            Catch ex As Exception

            End Try

            If chkEvalRoute.Checked Then
                ' Flags are stored as "I" or a single space, and PO assign as "Y" or "N".
                ' LoadDataFields reads back the same encodings.
                .RqndEvaluateRoute = "I"
            Else
                .RqndEvaluateRoute = " "
            End If
            .RqndNode = Trim(txtNode.Text)
            If chkPOAssign.Checked Then
                .RqndPoAssign = "Y"
            Else
                .RqndPoAssign = "N"
            End If
            .RqndRule = Trim(cboRule.Text)
            If chkUseInRoute.Checked Then
                .RqndUseInRoute = "I"
            Else
                .RqndUseInRoute = " "
            End If
        End With
    End Sub

    ''' <summary>
    ''' Queue and rule lists are rebuilt to hold just the record's own value.
    ''' </summary>
    Private Sub LoadDataFields()
        If Not _DropdownsLoaded Then
            SetupDropdowns()
        End If

        Dim intDefRefIdx As Integer
        With _CurrentNode
            txtNode.Text = .RqndNode
            txtName.Text = .RqndName
            txtNameAbbr.Text = .RqndNameAbbr
            'Rule and Queue Subform population
            cboAppQueue.Clear()
            cboAppQueue.AddItem(.RqndQueue)
            cboAppQueue.Text = .RqndQueue
            'find the matching entry in the Default Referral dropdown combobox and select it
            Try
                ' The index counts items until the first letter matches. Item 0 is the " " entry
                ' from SetupDropdowns, so a stored "P" gives index 2.
                intDefRefIdx = 0
                For Each compval As Object In cboDefReferral.Items
                    If Microsoft.VisualBasic.Left(compval.ToString, 1) = .RqndDefReferral Then
                        Exit For
                    Else
                        intDefRefIdx += 1
                    End If
                Next
                ' Index 0 (the blank entry) shows as no selection. An index past the list is
                ' either caught here or fails in SelectedIndex and lands in the Catch.
                If intDefRefIdx = 0 Or intDefRefIdx > cboDefReferral.ListCount Then
                    cboDefReferral.SelectedItem = Nothing
                Else
                    cboDefReferral.SelectedIndex = intDefRefIdx

                End If
            Catch ex As Exception
                cboDefReferral.SelectedItem = Nothing
            End Try

            If .RqndEvaluateRoute = "I" Then
                chkEvalRoute.Checked = True
            Else
                chkEvalRoute.Checked = False
            End If
            txtNode.Text = .RqndNode
            If .RqndPoAssign = "Y" Then
                chkPOAssign.Checked = True
            Else
                chkPOAssign.Checked = False
            End If
            cboRule.Clear()
            cboRule.AddItem(.RqndRule)
            cboRule.Text = .RqndRule
            If .RqndUseInRoute = "I" Then
                chkUseInRoute.Checked = True
            Else
                chkUseInRoute.Checked = False
            End If
        End With
    End Sub

    Private Sub PrintForm()
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub SetupMenuIcons()
        tsmSave.ToolTipText = "Save"
        tsmSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsmSaveClose.ToolTipText = "Save and Close"
        tsmSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap()
        tsmPrint.ToolTipText = "Print this Form"
        tsmPrint.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsmClose.ToolTipText = "Close this Form"
        tsmClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        tsmFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap()
        tsmNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap()
        tsmPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap()
        tsmLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap()
        tsmClear.ToolTipText = "Clear Fields [F4]"
        tsmClear.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
    End Sub

    Private Sub SetupToolbar()
        tsbSave.ToolTipText = "Save [F9]"
        tsbSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tsbClose.ToolTipText = "Close [F12]"
        tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        tsbSaveClose.ToolTipText = "Save and Close [Ctrl + F9]"
        tsbSaveClose.Image = TELTANORGlobal.GetTELTANORIcon("icoFOLDERANDDISK24").ToBitmap()
        tsbPrintForm.ToolTipText = "Print this Form [F11]"
        tsbPrintForm.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tsbFirst.ToolTipText = "First Node [Shift + F5]"
        tsbFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap()
        tsbNext.ToolTipText = "Next Node [F6]"
        tsbNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap()
        tsbPrevious.ToolTipText = "Previous Node [F5]"
        tsbPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap()
        tsbLast.ToolTipText = "Last Node [Shift + F6]"
        tsbLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap()
        tsbClear.ToolTipText = "Clear Fields [F4]"
        tsbClear.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
    End Sub

    Overloads Sub ShowForm(caller As Object)

        Me.Show()
        Application.DoEvents()
        ' Set after the form is visible, so ShowNode does not call this again.
        _CompletedLoad = True
    End Sub

    Overloads Sub ShowForm(caller As Object, ByVal recordid As String)

        ' Entry point from the main form. The program mode decides whether a record is fetched and
        ' whether navigation stays available.
        If EntryPoint._mainForm.ProgMode = Program_Modes.AddNew Then
            tslNode.Text = ""
            tslNode.Invalidate()
            FormHolding(False)
            ' Adding has no record to navigate from, so navigation and the peer list are disabled.
            tsmNavigation.Enabled = False
            tsbFirst.Enabled = False
            tsbPrevious.Enabled = False
            tsbNext.Enabled = False
            tsbLast.Enabled = False
            cboPeers.Enabled = False
            PopDropDowns()
            ' New records skip the fetch, so the form is shown directly and never held.
            ShowForm(caller)

        ElseIf EntryPoint._mainForm.ProgMode = Program_Modes.AddFrom Then
            FormHolding(True)
            tsmNavigation.Enabled = False
            tsbFirst.Enabled = False
            tsbPrevious.Enabled = False
            tsbNext.Enabled = False
            tsbLast.Enabled = False
            cboPeers.Enabled = False
            PopDropDowns()
            ' The source record is fetched and then blanked in ShowNode. The form stays held until
            ' it arrives.
            GetRecord(recordid)
        Else
            FormHolding(True)
            ' Inspect gets no blank entries. Its queue and rule lists only show the loaded value.
            If EntryPoint._mainForm.ProgMode = Program_Modes.Change Then PopDropDowns()
            LoadPeers()
            GetRecord(recordid)
        End If
    End Sub

    Private Sub FinishedUpdating()
        If _MyMode = DATA_FORM_MODE.ADD Then
            ' Blanking these in Add fires the change handlers, so the dirty flag is reset after
            ' it.
            txtNode.Text = ""
            txtName.Text = ""
            txtNameAbbr.Text = ""
        End If
        _DirtyFields = False
        If _MyMode = DATA_FORM_MODE.ADD Then
            RemoveHandler EntryPoint._Node.NotifyRecordAdded, AddressOf FinishedUpdating
        Else
            RemoveHandler EntryPoint._Node.NotifyRecordUpdated, AddressOf FinishedUpdating
        End If
        If _MyMode = DATA_FORM_MODE.CHANGE Then
            booUpdateRefresh = True
        End If
        EntryPoint._mainForm.cmdRefreshGrid()
        EntryPoint._mainForm.FormHolding(True)
        FormHolding(False)
        ' Clear becomes usable only after a save has completed.
        tsmClear.Enabled = True
        tsbClear.Enabled = True

        If _MyMode = DATA_FORM_MODE.ADD Then
            tslNode.Text = "Record was successfully added."
        Else
            tslNode.Text = "Record was successfully updated."
        End If
        ' Closing waits for this confirmation, so Save and Close never closes on a failed
        ' validation.
        If _SaveClose Then
            _SaveClose = False
            CloseForm(Nothing)
        End If
    End Sub

    Private Sub SetupDropdowns()
        If Not _DropdownsLoaded Then
            ' Replaces the designer's one-letter items. The leading " " entry shifts every
            ' referral index by one.
            cboDefReferral.Clear()
            cboDefReferral.AddItem(" ")
            cboDefReferral.AddItem("O - Refer the requisition back to the Originator")
            cboDefReferral.AddItem("P - Refer the requisition back to the previous Queue")
            cboDefReferral.AddItem("R - Choose either O or P")
            cboDefReferral.AddItem("S - Specify the Originator or any previous Queue")
            _DropdownsLoaded = True
        End If
    End Sub

    ''' <summary>
    ''' "A100" named "Purchasing" in district 5 gives "A100, Purchasing - District 5". With an empty
    ''' name only "A100" is returned.
    ''' </summary>
    Private Function getDisplayedNode(ByVal nde As M_REQ_NODE) As String

        Dim strbDisplayNode As New Text.StringBuilder

        strbDisplayNode.Append(Trim(nde.RqndNode))
        If Not Trim(nde.RqndName) = "" Then
            strbDisplayNode.Append(",")
            strbDisplayNode.Append(Space(1))
            strbDisplayNode.Append(Trim(nde.RqndName))
            strbDisplayNode.Append(" - District " & nde.RqndDiNode)
        End If
        Return strbDisplayNode.ToString()
    End Function

    Private Sub UpdateDateTimeInfo()
        Dim stInfo As String
        Dim dtfi As System.Globalization.DateTimeFormatInfo

        ' Time is formatted with en-US rules. The date uses the current culture.
        dtfi = New System.Globalization.CultureInfo("en-US", False).DateTimeFormat

        tslDate.Text = Now.ToShortDateString
        tslTime.Text = DateTime.Now.ToString("T", dtfi)
        stInfo = "Yr: " & modGlobal.getFullYear(TELTANORClass.UserYear) & " Dist: " & TELTANORClass.UserDiNo & " Site: " & ProcessSiteNumber(TELTANORClass.UserSite)
        tslInfo.Text = stInfo
    End Sub

    Private Sub EnableDisableNodeNavigation(ByVal disable As Boolean)
        tsmNavigation.Enabled = Not disable
        tsbFirst.Enabled = Not disable
        tsbPrevious.Enabled = Not disable
        tsbNext.Enabled = Not disable
        tsbLast.Enabled = Not disable
    End Sub

    ''' <summary>
    ''' Only top-level controls are toggled. Controls inside GroupBox1 follow the group's Enabled
    ''' state.
    ''' </summary>
    Private Sub FormHolding(ByVal onhold As Boolean)
        Dim frmObjects As Control
        For Each frmObjects In Controls
            If frmObjects.Enabled = onhold Then
                Try
                    frmObjects.Enabled = Not onhold
                Catch
                End Try
            End If
        Next
        ' Timers stop while held so the status labels are not updated mid-request.
        tmrStatus.Enabled = Not onhold
        tmrRotate.Enabled = Not onhold
        If Not onhold Then SetFormMode()
    End Sub

    Private Function IsAnythingDirty() As Boolean
        Dim result As Boolean = False

        If _DirtyFields Then
            result = True
        End If
        Return result
    End Function

    Private Sub DoClose(sender As Object)
        ' A save and close is already under way, so close without asking again.
        If _SaveClose Then
            CloseForm(Nothing)
        ElseIf IsAnythingDirty() And _MyMode <> DATA_FORM_MODE.INQUIRE Then
            Dim intResponse As DialogResult
            intResponse = MessageBox.Show("You have unsaved changes in this form. Do you want to save them before closing?", "Save Dialog", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If intResponse = DialogResult.No Then
                'User said not to save his work; move on
                CloseForm(sender)
            ElseIf intResponse = DialogResult.Yes Then
                If ValidateFields() Then
                    ' Closing happens in FinishedUpdating once the save is confirmed.
                    _SaveClose = True
                    SaveData()
                Else
                    _SaveClose = False
                End If
            End If
        Else
            CloseForm(sender)
        End If

    End Sub

#Region " Settings "

    Private Sub SaveSettings()
        QSSXDSProxy.AddSettingsUpdate("GENERAL", ("frmNode-HEIGHT").ToUpper, Me.Height.ToString, "Node Form - Height", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", ("frmNode-WIDTH").ToUpper, Me.Width.ToString, "Node Form - Width", False)
        ' X is stored under TOP and Y under LEFT. ApplySettings reads them back the same way, so
        ' both must change together.
        QSSXDSProxy.AddSettingsUpdate("GENERAL", ("frmNode-TOP").ToUpper, Me.Location.X.ToString, "Node Form - Top", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", ("frmNode-LEFT").ToUpper, Me.Location.Y.ToString, "Node Form - Left", False)
        ' Queued updates are sent in one call.
        QSSXDSProxy.UpdateSettings()
    End Sub

    Private Sub ApplySettings()

        ' The 380 default is below the 400 minimum, so a form with no saved height opens 400 high,
        ' matching MinimumSize.
        Me.Height = CInt(QSSXDSProxy.SettingValue("GENERAL", ("frmNode-HEIGHT").ToUpper, CStr(380)))
        If Me.Height < 400 Then Me.Height = 400
        Me.Width = CInt(QSSXDSProxy.SettingValue("GENERAL", ("frmNode-WIDTH").ToUpper, CStr(689)))
        If Me.Width < 689 Then Me.Width = 689

        Dim pnt As New System.Drawing.Point
        pnt.X = CInt(QSSXDSProxy.SettingValue("GENERAL", ("frmNode-TOP").ToUpper, CStr(0)))
        ' A saved X greater than the form height, or a Y greater than the width, falls back to 0.
        ' With Height 400, a saved X of 450 becomes 0.
        If Me.Height - pnt.X < 0 Then pnt.X = 0
        pnt.Y = CInt(QSSXDSProxy.SettingValue("GENERAL", ("frmNode-LEFT").ToUpper, CStr(0)))
        If Me.Width - pnt.Y < 0 Then pnt.Y = 0
        Me.Location = pnt
    End Sub

#End Region

End Class
