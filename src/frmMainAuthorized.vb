' Keeps the main form's result grid and navigation tree in step with the tree entry the user has
' picked. The key of that entry, held in _SelectedTreeNode, decides which column set SetGridWidths
' sizes from stored GENERAL settings and which set SaveGridWidths writes back through the settings
' proxy. TreeAndGridInit prepares the tree and grid, selects the users entry and passes it to
' TreeNodeSelect. TreeNodeSelect records the choice, starts an asynchronous grid data request for
' the nodes entry, and hands the root entry to NoSelection. NoSelection empties the grid and
' switches off the toolbar and menu commands that need a selected row.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " GridSettings "

    ''' <summary>
    ''' Sizes each column of the current grid from a stored setting. SettingValue gets the section
    ''' "GENERAL", an uppercased key and a fallback width. Each tree entry has its own key prefix
    ''' (U, Q, Ru, G, N, Ro), so the same column name, such as Name, keeps a separate width per
    ''' entry.
    ''' </summary>
    Private Sub SetGridWidths()
        ' The flag is only ever set to True here and is never cleared in this method, so it stays
        ' True after the first call.
        If _IsProgWidthChange = False Then
            _IsProgWidthChange = True
        End If
        ' Only the six entry keys below are handled; "NodeRoot" or any other value leaves the
        ' column widths unchanged.
        Select Case _SelectedTreeNode
            Case "NodeUsers"
                With qgResults
                    ' Worked example: ("qgrU-UID").ToUpper gives "QGRU-UID"; if no value is stored
                    ' under that key, UserID gets the default width of 85. SaveGridWidths builds
                    ' the same uppercased key, so a saved width is read back here.
                    .Columns.Item("UserID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrU-UID").ToUpper, 85)
                    .Columns.Item("Name").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrU-Nam").ToUpper, 200)
                    .Columns.Item("AuditDate").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrU-ADa").ToUpper, 75)
                    .Columns.Item("AuditTime").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrU-ATi").ToUpper, 75)
                    .Columns.Item("AuditID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrU-AID").ToUpper, 60)
                End With
            Case "NodeQueues"
                With qgResults
                    .Columns.Item("QueueID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrQ-QID").ToUpper, 100)
                    .Columns.Item("Name").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrQ-Nam").ToUpper, 200)
                    .Columns.Item("Abbreviation").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrQ-Abb").ToUpper, 75)
                    ' This key is written "qgrQ-Ada" here but "qgrQ-ADa" in SaveGridWidths.
                    ' ToUpper turns both into "QGRQ-ADA", so the saved and loaded values still
                    ' match.
                    .Columns.Item("AuditDate").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrQ-Ada").ToUpper, 75)
                    .Columns.Item("AuditTime").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrQ-ATi").ToUpper, 75)
                    .Columns.Item("AuditID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrQ-AID").ToUpper, 60)
                End With
            Case "NodeRules"
                With qgResults
                    .Columns.Item("RuleID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrRu-RID").ToUpper, 85)
                    .Columns.Item("Name").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrRu-Nam").ToUpper, 200)
                    .Columns.Item("Abbreviation").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrRu-Abb").ToUpper, 75)
                    .Columns.Item("AuditDate").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrRu-ADa").ToUpper, 75)
                    .Columns.Item("AuditTime").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrRu-ATi").ToUpper, 75)
                    .Columns.Item("AuditID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrRu-AID").ToUpper, 60)
                End With
            Case "NodeGroups"
                With qgResults
                    .Columns.Item("GroupID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrG-GID").ToUpper, 85)
                    .Columns.Item("Name").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrG-Nam").ToUpper, 200)
                    .Columns.Item("Abbreviation").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrG-Abb").ToUpper, 75)
                    .Columns.Item("AuditDate").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrG-ADa").ToUpper, 75)
                    .Columns.Item("AuditTime").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrG-ATi").ToUpper, 75)
                    .Columns.Item("AuditID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrG-AID").ToUpper, 60)
                End With
            ' The nodes grid is the only one with QueueID and RuleID columns, giving eight widths
            ' in all; QueueID and RuleID default to 85.
            Case "NodeNodes"
                With qgResults
                    .Columns.Item("NodeID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrN-NID").ToUpper, 100)
                    .Columns.Item("Name").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrN-Nam").ToUpper, 200)
                    .Columns.Item("Abbreviation").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrN-Abb").ToUpper, 75)
                    .Columns.Item("QueueID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrN-QID").ToUpper, 85)
                    .Columns.Item("RuleID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrN-RID").ToUpper, 85)
                    .Columns.Item("AuditDate").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrN-ADa").ToUpper, 75)
                    .Columns.Item("AuditTime").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrN-ATi").ToUpper, 75)
                    .Columns.Item("AuditID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrN-AID").ToUpper, 60)
                End With
            ' Routes use the prefix "Ro" and rules use "Ru". "qgrRo-RID" becomes "QGRRO-RID" and
            ' "qgrRu-RID" becomes "QGRRU-RID", so the two RID columns never share a stored width.
            Case "NodeRoutes"
                With qgResults
                    .Columns.Item("RouteID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrRo-RID").ToUpper, 85)
                    .Columns.Item("Name").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrRo-Nam").ToUpper, 200)
                    .Columns.Item("Abbreviation").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrRo-Abb").ToUpper, 75)
                    .Columns.Item("AuditDate").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrRo-ADa").ToUpper, 75)
                    .Columns.Item("AuditTime").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrRo-ATi").ToUpper, 75)
                    .Columns.Item("AuditID").Width = TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue("GENERAL", ("qgrRo-AID").ToUpper, 60)
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Saves the current column widths under the same keys SetGridWidths reads. Each
    ''' AddSettingsUpdate queues one value, and a single UpdateSettings per entry sends the batch.
    ''' Completion is reported through DoneUpdatingSettings.
    ''' </summary>
    Private Sub SaveGridWidths()
        ' The subscription to SettingsUpdated is made before any UpdateSettings call below, so it
        ' is already attached when DoneUpdatingSettings is raised. AddHandler adds one more
        ' subscription on each call to this method.
        AddHandler _XDSCallBack.DoneUpdatingSettings, AddressOf SettingsUpdated
        ' As in SetGridWidths, any key other than the six listed saves nothing and sends no
        ' update.
        Select Case _SelectedTreeNode
            Case "NodeUsers"
                With qgResults
                    ' The arguments are section, uppercased key, the width as text (a width of 85
                    ' is stored as "85"), a readable description and False. The key must stay
                    ' identical to the one in SetGridWidths, or saved widths would never be read
                    ' back.
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrU-UID").ToUpper, .Columns.Item("UserID").Width.ToString(), "ResGrid User - UserID Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrU-Nam").ToUpper, .Columns.Item("Name").Width.ToString(), "ResGrid User - Name Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrU-ADa").ToUpper, .Columns.Item("AuditDate").Width.ToString(), "ResGrid User - AuditDate Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrU-ATi").ToUpper, .Columns.Item("AuditTime").Width.ToString(), "ResGrid User - AuditTime Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrU-AID").ToUpper, .Columns.Item("AuditID").Width.ToString(), "ResGrid User - AuditID Width", False)
                    ' UpdateSettings runs only after every width for this entry has been queued,
                    ' so all the entry's columns go out in one batch.
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.UpdateSettings()
                End With

            Case "NodeQueues"
                With qgResults
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrQ-QID").ToUpper, .Columns.Item("QueueID").Width.ToString(), "ResGrid Queue - QueueID Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrQ-Nam").ToUpper, .Columns.Item("Name").Width.ToString(), "ResGrid Queue - Name Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrQ-Abb").ToUpper, .Columns.Item("Abbreviation").Width.ToString(), "ResGrid Queue - Abbr Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrQ-ADa").ToUpper, .Columns.Item("AuditDate").Width.ToString(), "ResGrid Queue - AuditDate Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrQ-ATi").ToUpper, .Columns.Item("AuditTime").Width.ToString(), "ResGrid Queue - AuditTime Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrQ-AID").ToUpper, .Columns.Item("AuditID").Width.ToString(), "ResGrid Queue - AuditID Width", False)
                    ' Six values are queued for queues: ID, Name, Abbreviation and the three audit
                    ' columns.
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.UpdateSettings()
                End With

            Case "NodeRules"
                With qgResults
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrRu-RID").ToUpper, .Columns.Item("RuleID").Width.ToString(), "ResGrid Rule - RuleID Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrRu-Nam").ToUpper, .Columns.Item("Name").Width.ToString(), "ResGrid Rule - Name Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrRu-Abb").ToUpper, .Columns.Item("Abbreviation").Width.ToString(), "ResGrid Rule - Abbr Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrRu-ADa").ToUpper, .Columns.Item("AuditDate").Width.ToString(), "ResGrid Rule - AuditDate Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrRu-ATi").ToUpper, .Columns.Item("AuditTime").Width.ToString(), "ResGrid Rule - AuditTime Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrRu-AID").ToUpper, .Columns.Item("AuditID").Width.ToString(), "ResGrid Rule - AuditID Width", False)
                    ' Six values are queued for rules, under the "Ru" prefix.
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.UpdateSettings()
                End With

            Case "NodeGroups"
                With qgResults
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrG-GID").ToUpper, .Columns.Item("GroupID").Width.ToString(), "ResGrid Group - GroupID Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrG-Nam").ToUpper, .Columns.Item("Name").Width.ToString(), "ResGrid Group - Name Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrG-Abb").ToUpper, .Columns.Item("Abbreviation").Width.ToString(), "ResGrid Group - Abbr Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrG-ADa").ToUpper, .Columns.Item("AuditDate").Width.ToString(), "ResGrid Group - AuditDate Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrG-ATi").ToUpper, .Columns.Item("AuditTime").Width.ToString(), "ResGrid Group - AuditTime Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrG-AID").ToUpper, .Columns.Item("AuditID").Width.ToString(), "ResGrid Group - AuditID Width", False)
                    ' Six values are queued for groups, under the "G" prefix.
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.UpdateSettings()
                End With

            ' These widths are queued in a different order from the one SetGridWidths reads them.
            ' That has no effect, because each value is stored under its own key.
            Case "NodeNodes"
                With qgResults
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrN-NID").ToUpper, .Columns.Item("NodeID").Width.ToString(), "ResGrid Node - NodeID Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrN-QID").ToUpper, .Columns.Item("QueueID").Width.ToString(), "ResGrid Node - QueueID Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrN-RID").ToUpper, .Columns.Item("RuleID").Width.ToString(), "ResGrid Node - RuleID Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrN-Nam").ToUpper, .Columns.Item("Name").Width.ToString(), "ResGrid Node - Name Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrN-Abb").ToUpper, .Columns.Item("Abbreviation").Width.ToString(), "ResGrid Node - Abbr Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrN-ADa").ToUpper, .Columns.Item("AuditDate").Width.ToString(), "ResGrid Node - AuditDate Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrN-ATi").ToUpper, .Columns.Item("AuditTime").Width.ToString(), "ResGrid Node - AuditTime Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrN-AID").ToUpper, .Columns.Item("AuditID").Width.ToString(), "ResGrid Node- AuditID Width", False)
                    ' Eight values are queued for nodes, matching the eight widths SetGridWidths
                    ' sets.
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.UpdateSettings()
                End With

            Case "NodeRoutes"
                With qgResults
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrRo-RID").ToUpper, .Columns.Item("RouteID").Width.ToString(), "ResGrid Route - ID Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrRo-Nam").ToUpper, .Columns.Item("Name").Width.ToString(), "ResGrid Route - Name Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrRo-Abb").ToUpper, .Columns.Item("Abbreviation").Width.ToString(), "ResGrid Route - Abbr Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrRo-ADa").ToUpper, .Columns.Item("AuditDate").Width.ToString(), "ResGrid Route - AuditDate Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrRo-ATi").ToUpper, .Columns.Item("AuditTime").Width.ToString(), "ResGrid Route - AuditTime Width", False)
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", ("qgrRo-AID").ToUpper, .Columns.Item("AuditID").Width.ToString(), "ResGrid Route - AuditID Width", False)
                    ' Six values are queued for routes, under the "Ro" prefix.
                    TELTANORSystem.TELTANORNetBase.QSSXDSProxy.UpdateSettings()
                End With
        End Select
    End Sub

#End Region

#Region " TREE "

    ''' <summary>
    ''' Runs the start-up sequence: grid and tree setup, then selection of the users entry, then
    ''' grid focus and toolbar state. Each stage is preceded by DoEvents.
    ''' </summary>
    Private Sub TreeAndGridInit()

        ' DoEvents lets pending window messages, such as painting, be handled before the setup
        ' continues.
        Application.DoEvents()
        ' Grid files go to a "\temp\" folder under the user data path from the global settings.
        qgResults.FileSaveLocation = TELTANORSystem.TELTANORNetBase.TELTANORGlobal.TELTANORPathDataQCCUser & "\temp\"
        ' The grid is made read-only; changes go through the add, change and inspect commands, not
        ' through direct cell edits.
        qgResults.Editable = False
        treeMain.ImageList = imgTree
        ' Every tree node shows the "CLOSED" image from imgTree by default and "OPEN" while
        ' selected. Both keys must exist in imgTree.
        treeMain.ImageKey = "CLOSED"
        treeMain.SelectedImageKey = "OPEN"
        ' Only the first root node is expanded, together with all its descendants. The "NodeUsers"
        ' lookup below also searches under that root.
        treeMain.Nodes(0).ExpandAll()

        Application.DoEvents()
        ' The users entry is found by its key among the first root's children. TreeNodeSelect is
        ' then called directly with the same key, so the grid is set up without relying on a
        ' selection event.
        treeMain.SelectedNode = treeMain.Nodes(0).Nodes("NodeUsers")
        TreeNodeSelect("NodeUsers")

        Application.DoEvents()
        qgResults.Select()
        ' The grid gets focus and moves to its first row before SetMode_ToolBarandStatus runs, so
        ' the toolbar and status reflect a grid that has a current row.
        qgResults.MoveToFirstRow()
        SetMode_ToolBarandStatus()
    End Sub

    ''' <summary>
    ''' Records which tree entry is current in _SelectedTreeNode, which SetGridWidths and
    ''' SaveGridWidths both read. It then starts any data load that entry needs and refreshes the
    ''' grid.
    ''' </summary>
    Private Sub TreeNodeSelect(ByVal choice As String)
        ' For the root entry, the method returns right after NoSelection, so neither the grid
        ' refresh nor the booIsRefresh handling below runs.
        If choice = "NodeRoot" Then
            _SelectedTreeNode = "NodeRoot"
            NoSelection()
            Return
        End If

        _SelectedTreeNode = choice

        ' Only "NodeNodes" starts a data request here. FormHolding(True) is called first, then
        ' _Node fills the grid through the socket proxy and reports back through
        ' NotifyGridDataDone to GridUpdateRespond. Every other key only records the choice and
        ' refreshes.
        Select Case choice
            Case "NodeNodes"
                FormHolding(True)
                ' The handler is attached on each selection of the nodes entry, just before
                ' GetGridData, so it is in place when the data arrives.
                AddHandler _Node.NotifyGridDataDone, AddressOf GridUpdateRespond
                _Node.GetGridData(_MySocketProxy)
        End Select

        qgResults.Refresh()
        ' When a refresh was requested, FormHolding(True) is called once and the flag is reset, so
        ' the next selection without a refresh does not repeat it.
        If booIsRefresh = True Then
            FormHolding(True)
            booIsRefresh = False
        End If

    End Sub

    ''' <summary>
    ''' Puts the form into its no-selection state: the grid has no data source and no rows,
    ''' _SelectionID is empty, and every command that acts on a row or on the grid contents is
    ''' disabled.
    ''' </summary>
    Private Sub NoSelection()
        'Clear Grid
        qgResults.DataSource = Nothing
        ' Any exception from ClearGrid is swallowed, so the selection ID is still cleared and the
        ' commands below are still disabled.
        Try
            qgResults.ClearGrid()
        Catch
        End Try

        ' Set form items
        _SelectionID = ""
        ' Each command is disabled in both its toolbar form (tsb) and its menu form (tsm), so
        ' neither route can act without a selection: print, refresh, output, add from, add new,
        ' inspect and change.
        tsbPrint.Enabled = False
        tsmPrint.Enabled = False
        tsbGridRefresh.Enabled = False
        tsmGridRefresh.Enabled = False
        tsbGridOutput.Enabled = False
        tsmGridOutput.Enabled = False
        tsbAddFrom.Enabled = False
        tsbAddNew.Enabled = False
        tsmAddFrom.Enabled = False
        tsmAddNew.Enabled = False
        tsbInspect.Enabled = False
        tsmInspect.Enabled = False
        tsbChange.Enabled = False
        tsmChange.Enabled = False
    End Sub

#End Region

End Class
