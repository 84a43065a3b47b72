' Collects a district, year, report title, batch ID and output file name, packs them into one
' fixed-width parameter string and submits it as a job through the shared socket proxy. Submit
' registers ProcessReport and HandleTimeout as callbacks and then spins the message loop until one
' of them clears the shared busy flags. Window position and size are restored from settings on
' load and written back on close. The field values can also be saved and reloaded as a preset
' under fixed keys.
Imports BRIVOZA.modGlobal
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Databases.PERPAY


Public Class frmSCS510
    ''' <summary>
    ''' Geometry is held as strings because settings return text; the values are converted and
    ''' validated in Load, and being Shared they are common to every instance of the form.
    ''' </summary>
    Private Shared FormLocationX As String
    Private Shared FormLocationY As String
    Private Shared FormWidth As String = "906"
    Private Shared FormHeight As String = "788"
    ''' <summary>
    ''' Submit waits while either flag is True; only ProcessReport (status 03 or 04) and
    ''' HandleTimeout set them back to False. As Shared fields, they are common to every open
    ''' instance.
    ''' </summary>
    Private Shared _IsSearching As Boolean = False
    Private Shared _IsProcessing As Boolean = False
    ''' <summary>
    ''' Created in the constructor, so it exists before Load or any key press reaches DisplayMsg.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager
    Friend errorMsg As String
    Private intJobScriptEntries As Integer
    ''' <summary>
    ''' Working table that receives every district before it is sorted and de-duplicated into the
    ''' combo box source.
    ''' </summary>
    Private _dtDistricts As DataTable = New DataTable("Districts")
    Public Shared holdJobScript(1) As String

    ''' <summary>
    ''' Applies the default file name, toolbar icons, saved geometry, the user's year and the
    ''' district list, falling back to fixed defaults wherever a stored value is missing or invalid.
    ''' </summary>
    Private Sub frmSCS510_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Preset.DI = TELTANORClass.UserDiNo
        If UserSecurityManager.USERSEC_SCS510.DefaultFileName IsNot Nothing AndAlso UserSecurityManager.USERSEC_SCS510.DefaultFileName.Trim <> "" Then
            qtxtFile.Text = UserSecurityManager.USERSEC_SCS510.DefaultFileName.Trim()
        Else
            qtxtFile.Text = "SCS510"
        End If
        tlStrpBttnSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tlStrpBttnSave.ToolTipText = "Save Preset" + " " + "[Ctrl+A]"
        tlStrpBttnRetrieve.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        tlStrpBttnRetrieve.ToolTipText = "Retrieve Preset" + " " + "[Ctrl+T]"
        tlStrpBttnClear.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
        tlStrpBttnClear.ToolTipText = "Clear Screen" + " " + "[Shift+F1]"
        tlStrpBttnSubmit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
        tlStrpBttnSubmit.ToolTipText = "Submit" + " " + "[Ctrl+S]"
        tlStrpBttnPrtScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tlStrpBttnPrtScreen.ToolTipText = "Print Screen" + " " + "[F11]"
        tlStrpBttnClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tlStrpBttnClose.ToolTipText = "Close Form" + " " + "[F12]"

        ' Each lookup supplies its own default, so a first run with no stored settings opens at
        ' 0,0 with a size of 906 by 788.
        FormLocationX = QSSXDSProxy.SettingValue("GENERAL", "SCS510LocX", "0")
        FormLocationY = QSSXDSProxy.SettingValue("GENERAL", "SCS510LocY", "0")
        FormWidth = QSSXDSProxy.SettingValue("GENERAL", "SCS510Width", "906")
        FormHeight = QSSXDSProxy.SettingValue("GENERAL", "SCS510Height", "788")

        ' CInt throws on non-numeric text, so a stored value such as "abc" sends the form to the
        ' origin rather than aborting Load.
        Try
            Dim X As Integer = CInt(FormLocationX)
            Dim Y As Integer = CInt(FormLocationY)
            Dim NewLoc As Point = New Point(X, Y)
            Me.Location = NewLoc
        Catch ex As Exception
            Me.Location = New Point(0, 0)
        End Try

        ' The same fallback applies to size: an unreadable width or height resets both to 906 by
        ' 788.
        Try
            Dim W As Integer = CInt(FormWidth)
            Dim H As Integer = CInt(FormHeight)
            Me.Width = W
            Me.Height = H
        Catch ex As Exception
            Me.Width = 906
            Me.Height = 788
        End Try
        CoreRoutines.ValidateFormSizing(Me, 906, 788, Nothing, Nothing)

        qtxtYear.Text = modGlobal.getFullYear(TELTANORClass.UserYear)

        LoadDistrictDropdown()
    End Sub

    ''' <summary>
    ''' Builds the district list from the global dictionary. Every value must be a DISTRICT, because
    ''' DirectCast throws on any other type.
    ''' </summary>
    Private Sub LoadDistrictDropdown()
        With _dtDistricts
            .Clear()
            .Columns.Add("Key", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))

            ' load district from global list
            For Each item2 As KeyValuePair(Of String, IMasterfileRetriever) In _DistrictsDictionary

                Dim District = DirectCast(item2.Value, DISTRICT)
                Dim dRow As DataRow = _dtDistricts.NewRow()

                dRow.Item("Key") = District.No
                ' The display text joins number and name, so number "012" with name "North" shows
                ' as "012 - North" while "012" stays the value.
                dRow.Item("Description") = District.No + " - " + District.Name

                .Rows.Add(dRow)
            Next
        End With

        ' Sorting is by string, so unpadded keys order as "10" before "9". ToTable with distinct
        ' True then drops rows whose Key and Description both repeat.
        Dim dv As DataView = New DataView(_dtDistricts)
        dv.Sort = "Key"

        Dim dtDistr = dv.ToTable("District", True, "Key", "Description")

        With qcmbDistrict
            .Clear()
            .DataSource = dtDistr
            .ValueMember = "Key"
            .DisplayMember = "Description"
            ' If the user's district cannot be selected, the error is ignored and the list stays
            ' without that preselection.
            Try
                .SelectedValue = TELTANORClass.UserDiNo
            Catch ex As Exception

            End Try
        End With
    End Sub

    ''' <summary>
    ''' An empty string clears the status strip message.
    ''' </summary>
    Friend Sub DisplayMsg(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    Private Sub tlStrpBttnSubmit_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnSubmit.Click
        ' submit clicked
        Submit()
    End Sub

#Region "check for entries if the file already exists"
    ''' <summary>
    ''' Only on a QDBI server, looks for the output file under the name as typed and again in upper
    ''' case. If either exists and the user declines to overwrite, it returns False, which stops
    ''' Submit. Every other server type always returns True.
    ''' </summary>
    Private Function CheckEntries() As Boolean
        If (EntryPoint._MySocketProxy.ServerDataType = "QDBI") Then
            Dim _Destination2(5) As String
            Dim _Destination3(5) As String
            _Destination2(0) = "xfr"
            _Destination3(0) = "03"
            _Destination2(1) = "SCSDATA"
            _Destination3(1) = "07"
            For i As Integer = 2 To 4
                _Destination2(i) = ""
                _Destination3(i) = ""
            Next
            If GlobalServerCalls.CheckFileQDBI(EntryPoint._MySocketProxy, qtxtFile.Text, _Destination2, _Destination3) OrElse GlobalServerCalls.CheckFileQDBI(EntryPoint._MySocketProxy, qtxtFile.Text.ToUpper, _Destination2, _Destination3) Then
                If MsgBox("WARNING: This file already exists." + vbNewLine + vbNewLine + "Do you wish to overwrite this file?", MsgBoxStyle.YesNo, "PPACA Analysis Report ( ACA100 )") = MsgBoxResult.No Then
                    qtxtFile.Focus()
                    Return False
                End If
            End If
        End If
        Return True
    End Function
#End Region

    ''' <summary>
    ''' Order matters: validation, then the overwrite check, then the parameter build, task setup,
    ''' handler registration and send, then the wait. Submit does not return until a reply or a
    ''' timeout clears the flags.
    ''' </summary>
    Private Sub Submit()
        ' submit
        Dim s_parameter As String = ""

        Dim oSection As New System.Text.StringBuilder

        If Not ValidateChildren() Then Exit Sub
        If Not CheckEntries() Then Exit Sub
        ' The header is PR(2) + district(3) + year(4) + site(4) + 37 spaces, 50 characters before
        ' the program string. For example, district "7" becomes "007" and site "12" becomes
        ' "0012". PadLeft never truncates, so a longer value shifts every later field.
        Dim PR As String = "00"
        Dim RG As String = TELTANORClass.UserDiNo.PadLeft(3, "0"c)
        Dim YR As String = TELTANORClass.UserYear.PadLeft(4, "0"c)
        Dim ST As String = TELTANORClass.UserSite.PadLeft(4, "0"c)
        Dim PG As String = "scs510st.!pjsch.!pact         "

        Dim XX As String = ""
        For iX As Integer = 1 To 37 Step 1
            XX = XX + " "
        Next

        oSection.Append(PR + RG + YR + ST + XX + PG)
        ' The job fields follow in order: district (zero-padded to 3), year, title, batch and
        ' file. Fixed widths keep each field at a constant offset regardless of what was typed.
        oSection.Append(Me.qcmbDistrict.SelectedValue.ToString.PadLeft(3, "0"c))
        oSection.Append(getFullYear(qtxtYear.Text))
        oSection.Append(CoreRoutines.GetFixedLengthString(qtxtBxRpTitle.Text, 50, " "c, True))

        ' An empty batch ID becomes six spaces rather than zeros. Otherwise "42" becomes "000042".
        If qtxtBatchID.Text.Length = 0 Then
            oSection.Append(Space(6))
        Else
            oSection.Append(qtxtBatchID.Text.PadLeft(6, "0"c))
        End If

        oSection.Append(CoreRoutines.GetFixedLengthString(qtxtFile.Text.ToString, 40, " "c, True))
        s_parameter = oSection.ToString

        ' Clears any "Last Job" message left from an earlier submission.
        DisplayMsg("") ' clean message

        Dim sType As String = "04"
        Dim sStatus As String = "01"

        ' adjust task name
        With EntryPoint._TaskInformation
            ' The task fields are set on the shared task information and then copied to the proxy,
            ' so the command is sent under HRE/HRXSUB/GENERAL.
            .Task_App = "HRE"
            .Task_Module = "HRXSUB"
            .Task_Task = "GENERAL"
        End With
        ' update the task information to the proxy object
        EntryPoint._MySocketProxy.TaskInfo = EntryPoint._TaskInformation

        EntryPoint._SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        EntryPoint._SocketCallBack.ResetRecords()

        ' The flag is raised before the handlers are attached and the command is sent. A reply
        ' that arrived first would otherwise clear it, and this line would then set it again,
        ' leaving the wait loop running forever.
        _IsSearching = True

        ' The handlers are attached for each submission and detached by ProcessReport or
        ' HandleTimeout. Without the detach, a second submit would handle every reply twice.
        AddHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessReport
        AddHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        EntryPoint._MySocketProxy.SendCommand(New ServerCommandInfo(EntryPoint._MySocketProxy.TaskInfo, sType, sStatus, "00", "Y", s_parameter))

        ' DoEvents keeps the form painting and lets the socket callbacks run while this method
        ' blocks.
        While _IsSearching
            System.Windows.Forms.Application.DoEvents()
        End While

        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

    End Sub

#Region "handles the time out of server command"
    ''' <summary>
    ''' Detaches both callbacks, ignoring any error, and clears both flags so the wait loop in
    ''' Submit ends.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessReport
        Catch ex As Exception
            ' do nothing here
        End Try
        Try
            RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
            ' do nothing here
        End Try
        _IsSearching = False
        _IsProcessing = False
    End Sub
#End Region

    '***************************************************************
    '* Method: Process Report
    '***************************************************************
    '* Description: take report from the main socket and update form
    '* Parameters:
    '* Returns: N/A
    '***************************************************************

    Protected Friend Sub ProcessReport(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ' handle communication with server while report is running
        Select Case MH.strStatus

            ' Status "03" is success. A QDBI server's info is shown whole, while any other
            ' server's is cut to its first 8 characters; for example, "12345678 queued" shows as
            ' "Last Job 12345678".
            Case "03"
                ' stop report
                RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessReport
                RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
                Dim sMessage = ""
                MessageBox.Show("Job Submission Successful " + strInfo, "HRSTT")

                If EntryPoint._MySocketProxy.ServerDataType = "QDBI" Then
                    sMessage = "Last Job " & strInfo
                Else
                    sMessage = "Last Job " & strInfo.Substring(0, 8)
                End If

                DisplayMsg(sMessage)

                _IsProcessing = False
                _IsSearching = False
                Return 'Exit Sub

            ' Status "04" shows the server text as the failure message. It ends the wait the same
            ' way success does.
            Case "04"
                ' stop report with an error message
                RemoveHandler EntryPoint._SocketCallBack.NotifyProcessCommand, AddressOf ProcessReport
                RemoveHandler EntryPoint._SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
                MessageBox.Show(strInfo, "HRSTT")
                _IsProcessing = False
                _IsSearching = False
                Return 'Exit Sub

            ' Statuses "01" and "02" are ignored without detaching, so Submit keeps waiting for a
            ' final "03" or "04" or a timeout.
            Case "01"
                ' this is the first block of data received
                ' handle information here
                Return 'Exit Sub

            Case "02"
                ' continuation block of data - receiving more data

                Return 'Exit Sub

        End Select
    End Sub


    Private Sub tlStrpBttnClear_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnClear.Click
        ' clear clicked
        ClearField()
    End Sub

    Private Sub tlStrpBttnPrtScreen_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnPrtScreen.Click
        ' print screen clicked
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tlStrpBttnSave_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnSave.Click, SavePresetsToolStripMenuItem.Click
        ' save is clicked
        SaveData()
    End Sub

    ''' <summary>
    ''' Stores the five fields as bulk tags under the SCS510 / "00" / "0001" preset. RetrieveData
    ''' reads the same tag names, so both lists must change together.
    ''' </summary>
    Private Sub SaveData()
        Preset.AddBulkTagValue("District", qcmbDistrict.SelectedValue.ToString, False)
        Preset.AddBulkTagValue("Title", qtxtBxRpTitle.Text, False)
        Preset.AddBulkTagValue("Year", qtxtYear.Text, False)
        Preset.AddBulkTagValue("Batch", qtxtBatchID.Text, False)
        Preset.AddBulkTagValue("File", qtxtFile.Text, False)

        Preset.SaveBulkTags(PresetSystem, "SCS510", "00", "0001")
    End Sub

    ''' <summary>
    ''' Errors while loading a preset are swallowed, leaving the fields in whatever state they
    ''' reached.
    ''' </summary>
    Private Sub tlStrpBttnRetrieve_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnRetrieve.Click, RetrievePresetsToolStripMenuItem.Click
        Try
            ' retrieve is clicked
            RetrieveData()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub RetrieveData()
        ' Fields are overwritten only when the preset is found; otherwise the screen is left
        ' unchanged.
        If Preset.GetBulkTags(PresetSystem, "SCS510", "00", "0001") Then
            qcmbDistrict.SelectedValue = Preset.BulkTagsValue("District")
            qtxtBxRpTitle.Text = Preset.BulkTagsValue("Title")
            qtxtYear.Text = Preset.BulkTagsValue("Year")
            qtxtBatchID.Text = Preset.BulkTagsValue("Batch")
            qtxtFile.Text = Preset.BulkTagsValue("File")
        End If
    End Sub

    Private Sub CancelCloseF12ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CancelCloseF12ToolStripMenuItem.Click
        ' close clicked
        Me.Close()

    End Sub

    Private Sub ClearScreenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ClearScreenToolStripMenuItem.Click
        ' clear clicked
        ClearField()
    End Sub

    Private Sub SubmitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SubmitToolStripMenuItem.Click
        ' submit clicked
        Submit()
    End Sub

    Private Sub PrintScreenToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PrintScreenToolStripMenuItem.Click
        ' print screen clicked
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tlStrpBttnClose_Click(sender As System.Object, e As System.EventArgs) Handles tlStrpBttnClose.Click
        ' close clicked
        Me.Close()

    End Sub

    ''' <summary>
    ''' The status strips are built right after InitializeComponent, so DisplayMsg is usable from
    ''' Load onward.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        SetUpStatusStrips()
    End Sub
    Private Sub SetUpStatusStrips()
        Me._SSManager = New TELTANORStatusStripManager(Me)
        Me._SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True, TELTANORStatusStripMode.StandardMode, DATA_FORM_MODE.UPDATE_MODE)
    End Sub

    ''' <summary>
    ''' Any key press clears the status message.
    ''' </summary>
    Private Sub Form_Keypreview(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        DisplayMsg("")
    End Sub

    Private Sub frmCSI_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' save settings
        SaveSettings()
    End Sub

    ''' <summary>
    ''' The four updates are queued first and then committed together by UpdateSettings. The keys
    ''' match those read in Load.
    ''' </summary>
    Private Sub SaveSettings()
        ' update XDS program_won setting with new location
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "SCS510LocX", Me.Location.X.ToString, "SCS510LocX", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "SCS510LocY", Me.Location.Y.ToString, "SCS510LocY", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "SCS510Width", Me.Width.ToString, "SCS510Width", False)
        QSSXDSProxy.AddSettingsUpdate("GENERAL", "SCS510Height", Me.Height.ToString, "SCS510Height", False)
        QSSXDSProxy.UpdateSettings()
    End Sub

    ''' <summary>
    ''' The file name is emptied rather than restored to the default chosen in Load. The district
    ''' selection is left unchanged, and the year returns to the user's year.
    ''' </summary>
    Private Sub ClearField()
        qtxtBxRpTitle.Text = ""
        qtxtYear.Text = getFullYear(TELTANORClass.UserYear)
        qtxtBatchID.Text = ""
        qtxtFile.Text = ""

    End Sub
End Class
