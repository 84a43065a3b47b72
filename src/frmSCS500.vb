' Collects a job request (district, year, report title, several text fields, three dates and ten
' account/percent/description rows), checks it, packs it into one fixed-width script string and
' sends it to the server as a job. Load applies the USERSEC_SCS500 permissions, builds the grid
' and fills the district combo, and choosing a district or editing the year rebuilds
' CurrentDistRecord, the account mask and the ten blank rows. Submit runs ValidateChildren and
' CheckEntries, fetches a batch number through GetNextOdometer, appends it to the script and sends
' the job. Both server calls spin on Application.DoEvents until ProcessReport, ProcessOdometer or
' HandleTimeout clears the shared _IsSearching and _IsProcessing flags. dblPercentRemaining is
' shared by the grid events and the account lookup so that a new account row can be prefilled with
' whatever share of 100 is left.
Option Explicit On
Option Strict On
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.Databases
Imports TELTANORSystem
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Public Class frmSCS500
    Inherits System.Windows.Forms.Form

    Private Shared FormWidth As String = "906"
    Private Shared FormHeight As String = "788"
    Private Shared FormLocationX As String
    Private Shared FormLocationY As String
    ''' <summary>
    ''' Busy flags polled by the DoEvents loops in Submit and GetNextOdometer. They are set before a
    ''' command is sent and cleared only by the reply handlers or HandleTimeout. Because they are
    ''' Shared, every open instance of this form sees the same values.
    ''' </summary>
    Private Shared _IsSearching As Boolean = False
    Private Shared _IsProcessing As Boolean = False
    ''' <summary>
    ''' Created in the constructor by SetUpStatusStrips, so DisplayMsg can be used from Load onward.
    ''' </summary>
    Private _SSManager As TELTANORStatusStripManager

    Public Shared holdJobScript(1) As String    'Contains strings representing each part of the current Job Script
    ' element 0 = script body, element 1 = script parameters
    Friend errorMsg As String
    Private intJobScriptEntries As Integer


    ''' <summary>
    ''' Only Alt combinations are handled, and e.Handled is never set. Letters without a Case do
    ''' nothing here, and the key still reaches the focused control.
    ''' </summary>
    Private Sub frmSCS500_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Allows user to hit key sequence on keyboard then takes them to requested Field/or Button
        If e.Alt Then
            Select Case e.KeyCode
                Case Keys.C
                    txtComments.Focus()
                Case Keys.E
                    qdtpEndDate.Focus()
                Case Keys.T
                    qtxtBxRpTitle.Focus()
                Case Keys.S
                    qdtpStartDate.Focus()
                Case Keys.X
                    qdtpExpirationDate.Focus()
                Case Keys.L
                    qtxtLocation.Focus()
                Case Keys.R
                    qtxtRequestor.Focus()
            End Select
        End If
    End Sub

    Private Sub frmSCS500_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Check the form element of the security system prior to taking any action in turning off or on or doing anything with the form
        If Not USERSEC_SCS500.AllowAdditionalEntries Then qtbCntrlPaySub1.TabPages(1).Enabled = False
        ' The permission check runs before the default is applied. A user who is not allowed to
        ' change the export box can therefore still get it checked by default, but cannot uncheck
        ' it.
        If Not USERSEC_SCS500.AllowExportImmediately Then qchkExportImmediately.Enabled = False
        If USERSEC_SCS500.ExportImmediatelyDefault Then qchkExportImmediately.Checked = True
        ' A blank or whitespace-only default file name falls back to "SCS500". Any other default
        ' is trimmed before it is shown.
        If Trim(USERSEC_SCS500.DefaultFileName) <> "" Then
            qtxtFile.Text = USERSEC_SCS500.DefaultFileName.Trim
        Else
            qtxtFile.Text = "SCS500"
        End If

        ' ---------==== Setup toolbar and menu button images ===---------------
        Preset.DI = TELTANORClass.UserDiNo
        ' Each toolbar button gets a 24-pixel icon from the shared icon set and a tooltip naming
        ' its shortcut key.
        tlStrpBttnSave.Image = TELTANORGlobal.GetTELTANORIcon("icoDISJ24").ToBitmap
        tlStrpBttnSave.ToolTipText = "Save Preset [Ctrl+A]"
        tlStrpBttnRetrieve.Image = TELTANORGlobal.GetTELTANORIcon("icoOPEN24").ToBitmap
        tlStrpBttnRetrieve.ToolTipText = "Retrieve Preset [Ctrl+T]"
        tlStrpBttnClear.Image = TELTANORGlobal.GetTELTANORIcon("icoERASE24").ToBitmap
        tlStrpBttnClear.ToolTipText = "Clear Screen [Shift+F1]"
        tlStrpBttnSubmit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXECUTE24").ToBitmap
        tlStrpBttnSubmit.ToolTipText = "Submit [Ctrl+S]"
        tlStrpBttnPrtScreen.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tlStrpBttnPrtScreen.ToolTipText = "Print Screen [F11]"
        tlStrpBttnClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tlStrpBttnClose.ToolTipText = "Close Form [F12]"
        ' --------==========================================------------

        'Check the security settings for the Maintenance options and turn these off if the user doesn't have access
        If Not USERSEC_SCS500.AllowMaintenance Then
            ' Both the toolbar button and the menu item are disabled, so neither route can reach
            ' Submit.
            Me.tlStrpBttnSubmit.Enabled = False
            Me.SubmitToolStripMenuItem.Enabled = False
        End If

        ' Saved form settings are applied before the sizing check, and both calls receive the same
        ' 1020 by 700 figures.
        TELTANORNetBase.SaveCustomSettings.LoadFormSettings(Me, "frmSCS500", 1020, 700)
        TELTANORNetBase.CoreRoutines.ValidateFormSizing(Me, 1020, 700, 0, 0, -1, -1, -1, -1)

        ' The four columns have to exist before LoadGridSettings runs, so that the saved column
        ' settings have columns to apply to.
        FormatMainGrid()
        TELTANORNetBase.SaveCustomSettings.LoadGridSettings(Me.grdMain, True, True, True, "frmSCS500")

        ' Writing the year raises qtxtYear_TextChanged and sets booYearChanged. Load resets that
        ' flag at its end, so the first time the year box loses focus the grid is not rebuilt.
        qtxtYear.Text = getFullYear(TELTANORClass.UserYear)
        ' Selecting the user's district inside LoadDistrictDropdown can raise
        ' qcmbDistrict_SelectedValueChanged, which builds CurrentDistRecord, the account mask and
        ' the ten default rows.
        LoadDistrictDropdown()
        ' The three dates start cleared, so the Validated handlers treat them as zero dates and
        ' can later fill the end and expiration dates by rule.
        Me.qdtpExpirationDate.ClearDate()
        Me.qdtpStartDate.ClearDate()
        Me.qdtpEndDate.ClearDate()
        'setup toggle for filename typebox
        If qchkExportImmediately.Checked = True Then
            qtxtFile.Enabled = True
        Else
            qtxtFile.Enabled = False
        End If

        ' Show comes first because Focus has no effect on a control that is not yet visible.
        Me.Show()
        Me.qtxtBxRpTitle.Focus()

        booYearChanged = False
    End Sub

    ''' <summary>
    ''' Holds one row per district before sorting. The combo is bound to the sorted copy made from
    ''' it, not to this table.
    ''' </summary>
    Private _dtDistricts As New DataTable("Districts")

    Private Sub LoadDistrictDropdown()
        ' Every dictionary value is cast to PERPAY.DISTRICT, so an entry of any other type makes
        ' CType throw.
        With _dtDistricts
            'dict entry: key is district no, value is district obj
            .Clear()
            .Columns.Add("Key", System.Type.GetType("System.String"))
            .Columns.Add("Description", System.Type.GetType("System.String"))
            For Each kvp As KeyValuePair(Of String, TELTANORNetBase.IMasterfileRetriever) In _DistrictsDictionary
                Dim d As TELTANORNetBase.IMasterfileRetriever = kvp.Value
                Dim Dist As PERPAY.DISTRICT = CType(d, PERPAY.DISTRICT)
                Dim dRow As DataRow = _dtDistricts.NewRow
                dRow("Key") = Dist.No
                ' The display text is the number, a spaced dash, then the name, so district "5"
                ' named "North" shows as "5 - North".
                dRow("Description") = Dist.No & " - " & Dist.Name
                .Rows.Add(dRow)
            Next
        End With

        ' Key is a string column, so the sort is textual: "10" sorts before "9". ToTable with
        ' distinct set to True drops rows whose Key and Description are both duplicated.
        Dim dvView As DataView = New DataView(_dtDistricts)
        dvView.Sort = "Key"
        Dim dtSorted As DataTable = dvView.ToTable("District", True, New String() {"Key", "Description"})

        With qcmbDistrict
            .Clear()
            .DataSource = dtSorted
            .ValueMember = "Key"
            .DisplayMember = "Description"

            ' If the user's district cannot be selected, the exception is swallowed and the combo
            ' keeps whatever selection it already had.
            Try
                .SelectedValue = TELTANORClass.UserDiNo
            Catch ex As Exception

            End Try


        End With

    End Sub

    ''' <summary>
    ''' Passing "" clears the status line. Submit and the form's KeyPress handler use it that way.
    ''' </summary>
    Friend Sub DisplayMsg(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    Private Sub tlStrpBttnSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnSubmit.Click
        Submit()

    End Sub

    ''' <summary>
    ''' Holds one space for each character of every account field, as built by SetupGridAcct. For
    ''' field lengths 4, 3 and 2 it is 9 spaces. A row whose ClipText equals this value counts as
    ''' having no account.
    ''' </summary>
    Private _strDefaultAcct As String

#Region "Acct Grid routines"
    ''' <summary>
    ''' A non-visual account control used to convert between masked and unmasked forms: setting Text
    ''' and reading ClipText gives the unmasked account, and FormatAcct turns it back into masked
    ''' text.
    ''' </summary>
    Private internalAcctControl As New TELTANORAccountClass
    ''' <summary>
    ''' These indexes must match the order in which FormatMainGrid adds the columns.
    ''' </summary>
    Private Const CAccountLookup As Integer = 0
    Private Const CAccount As Integer = 1
    Private Const CPct As Integer = 2
    Private Const CAccountDesc As Integer = 3
    Private _LookupCol As New DataGridViewButtonColumn()
    Private _AcctCol As New TELTANORAccountClassColumn()
    Private _PctCol As New TELTANORMoneyTextBoxColumn
    Private _AcctDescCol As New DataGridViewTextBoxColumn()
    ''' <summary>
    ''' Running remainder of 100 percent. CellEnter adds back the value of the percent cell being
    ''' entered, CellValidating subtracts the value it leaves with, and the prefill hands out
    ''' whatever is left. For example, entering 60 in row 0 leaves 40, so a new account in row 1 is
    ''' prefilled with 40.000 and the remainder drops to 0.
    ''' </summary>
    Private dblPercentRemaining As Double = 100.0
    ''' <summary>
    ''' Adding the cell's old value back on entry keeps the remainder from being reduced twice. With
    ''' 40 remaining, entering a cell holding 60 raises it to 100, and leaving that cell with 70
    ''' drops it to 30.
    ''' </summary>
    Private Sub grdMain_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdMain.CellEnter
        Try

            'add the value of <cell> to dblPercentRemaining 

            If e.ColumnIndex = CPct Then
                If grdMain(e.ColumnIndex, e.RowIndex).Value IsNot Nothing Then
                    If grdMain(e.ColumnIndex, e.RowIndex).Value.ToString.Trim <> "" Then
                        ' A non-numeric value makes CDbl throw. The Catch swallows it and the
                        ' remainder is left unchanged.
                        dblPercentRemaining += CDbl(grdMain(e.ColumnIndex, e.RowIndex).Value.ToString)
                    End If
                End If
            End If
        Catch ex As Exception
            ' the user clicked on a cell that didn't containt an account. There's no need to catch the exception
        End Try
    End Sub
    ''' <summary>
    ''' The grid raises this event whenever a cell is left, even when nothing was edited. That is
    ''' why leaving a percent cell always subtracts its value, which balances the add in CellEnter.
    ''' </summary>
    Private Sub grdMain_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles grdMain.CellValidating
        grdMain.EndEdit()
        Select Case e.ColumnIndex
            Case CAccount
                ' The text being typed (FormattedValue) is loaded into the parser control. A blank
                ' account skips validation entirely.
                internalAcctControl.Text = e.FormattedValue.ToString
                If internalAcctControl.ClipText Is Nothing OrElse internalAcctControl.ClipText = "" Then Exit Sub
                ' Validation is a server round trip through ValidateAccountNumbers. When it fails,
                ' e.Cancel keeps focus in the cell.
                If Not ValidateAccountNumbers(internalAcctControl.ClipText) Then
                    DisplayMsg("Invalid account class")
                    e.Cancel = True
                Else
                    AddAccountToGridAccountList(internalAcctControl.Text, CurrentDistRecord)
                    ' The prefill happens only when the row's percent cell is empty, so a percent
                    ' the user already typed is never overwritten.
                    If grdMain(CPct, e.RowIndex).Value Is Nothing OrElse grdMain(CPct, e.RowIndex).Value.ToString.Trim = "" Then                     'update percent remaining variable and prefill cell if appropriate 

                        If dblPercentRemaining > 0.0 Then
                            grdMain(CPct, e.RowIndex).Value = FormatNumericString(dblPercentRemaining, "##0.000")
                            ' The whole remainder goes to this row, so the remainder becomes zero.
                            dblPercentRemaining -= dblPercentRemaining
                        Else
                            MsgBox("The total of the percents entered already equals or exceeds 100%")
                        End If
                    End If
                End If
            Case CPct

                ' Non-numeric text makes CDbl throw. The Catch swallows it, so the cell is
                ' accepted and the remainder is not changed.
                Try
                    ' Values from 0 to 100 are rejected here. The grid's money box settings, a
                    ' maximum of 100 and no negatives, limit entry as well.
                    If Not e.FormattedValue Is Nothing AndAlso e.FormattedValue.ToString.Trim <> "" Then
                        If CDbl(e.FormattedValue) <= 0.0 Then
                            DisplayMsg("Percent must be greater than zero")
                            e.Cancel = True
                        ElseIf CDbl(e.FormattedValue) > 100.0 Then
                            DisplayMsg("Percent may not be greater than 100")
                            e.Cancel = True
                        Else
                            ' Only an accepted value is subtracted, matching the amount CellEnter
                            ' adds back the next time this cell is entered.
                            dblPercentRemaining -= CDbl(e.FormattedValue)
                        End If
                    Else

                        ' The cell was cleared: its old value already went back into the remainder
                        ' when the cell was entered.
                    End If
                Catch ex As Exception

                End Try
            Case Else
        End Select
    End Sub

    Private Sub grdMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdMain.KeyDown
        ' KeyValue 13 is the Enter key. It opens the lookup only while the current column is the
        ' lookup button column.
        If e.KeyValue = 13 Then ' Enter key
            If grdMain.ColIndex = grdMain.Columns(CAccountLookup).Index Then
                Try
                    LaunchAccountLookup()
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
    Private Sub grdMain_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdMain.MouseClick
        Try
            ' The test uses the grid's current column (ColIndex), not the position of the click. A
            ' click anywhere on the grid opens the lookup while the lookup column is current.
            If grdMain.ColIndex = grdMain.Columns(CAccountLookup).Index Then LaunchAccountLookup()
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "Database Routines"
    ''' <summary>
    ''' Checks every row, the percent total and, on a QDBI server, whether the output file already
    ''' exists. The function returns True unless a check fails. Each failure shows a message, moves
    ''' to the failing cell and returns False.
    ''' </summary>
    Private Function CheckEntries() As Boolean
        Dim i As Integer
        Dim sumPercent As Double = 0
        Const CItemTot As Double = 100
        Dim tmpint As Integer
        CheckEntries = True


        ' A GenerateCodeSecurity value of "2" blocks the job before any row is checked.
        If USERSEC_SCS500.GenerateCodeSecurity = "2" Then
            DisplayMsg("You do not have access to launch this job.")
            Return False
        End If

        ' Exactly ten rows are checked, matching the count LoadGrid creates.
        For i = 0 To 9
            'Setup the account for validation
            internalAcctControl.Text = Me.grdMain(CAccount, i).Value.ToString


            ' If a row has a percent, it must be above 0 and no more than 100. If it has no
            ' percent, its account must be the blank default.
            If grdMain(CPct, i).Value IsNot Nothing AndAlso grdMain(CPct, i).Value.ToString <> "" Then ' check if the percent column is filled out
                sumPercent += CDbl(grdMain(CPct, i).Value)
                If CDbl(grdMain(CPct, i).Value) > 100.0 Then
                    DisplayMsg("Percent may not be greater than 100.000")
                    grdMain.GotoCell(i, CPct, True)
                    Return False
                ElseIf CDbl(grdMain(CPct, i).Value) = 0.0 Then
                    DisplayMsg("Percent must be greater than zero")
                    grdMain.GotoCell(i, CPct, True)
                    Return False
                End If
            Else ' if the percent column is not filled out then check if the account column is
                If Trim(internalAcctControl.ClipText) <> Trim(_strDefaultAcct) Then
                    DisplayMsg("Percent is required when Account is entered")
                    grdMain.GotoCell(i, CPct, True)
                    Return False
                End If
            End If
            ' Each row with a non-default account costs one ValidateAccountNumbers server call.
            If Not Trim(internalAcctControl.ClipText) = Trim(_strDefaultAcct) Then
                If Not ValidateAccountNumbers(internalAcctControl.ClipText) Then
                    DisplayMsg("Invalid account class")
                    grdMain.GotoCell(i, CAccount, True)
                    Return False
                End If

            Else ' account is the default acct
                ' A blank account with a percent fails here. Together with the check above, a row
                ' needs both an account and a percent, or neither.
                If grdMain(CPct, i).Value IsNot Nothing AndAlso grdMain(CPct, i).Value.ToString <> "" Then
                    DisplayMsg("Account is required when Percent is entered")
                    grdMain.GotoCell(i, CAccount, True)
                    Return False
                End If
            End If
        Next
        ' The Double total is rounded to three decimals before comparing. 60 + 40 passes, but
        ' 60 + 39.999 does not.
        If Math.Round(sumPercent, 3) <> CItemTot Then
            DisplayMsg("Percent must add up to 100")
            Return False
        End If
        ' Only on a QDBI server is the output file name looked up. It is tried as typed and then,
        ' because of OrElse, in upper case only if the first lookup finds nothing.
        If _MySocketProxy.ServerDataType = "QDBI" Then
            ' Entries 0 and 1 pair a file name with a code, entries 2 to 4 are set blank, and
            ' entry 5 is left unset.
            Dim FileName(5) As String, FileChar(5) As String
            FileName(0) = "xfr" : FileChar(0) = "03"
            FileName(1) = "SCSDATA" : FileChar(1) = "07"
            For tmpint = 2 To 4
                FileName(tmpint) = "" : FileChar(tmpint) = ""
            Next
            If GlobalServerCalls.CheckFileQDBI(_MySocketProxy, qtxtFile.Text, FileName, FileChar) = True _
            OrElse GlobalServerCalls.CheckFileQDBI(_MySocketProxy, qtxtFile.Text.ToUpper, FileName, FileChar) Then
                ' Answering No returns focus to the file box and stops the submit. Answering Yes
                ' lets the job go ahead and overwrite the file.
                If MsgBox("WARNING: This file already exists." & vbCrLf & vbCrLf & _
                    "Do you wish to overwrite this file?", MsgBoxStyle.YesNo, "PPACA Analysis Report ( ACA100 )") _
                    = MsgBoxResult.No Then

                    qtxtFile.Focus()
                    Return False
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Builds and sends the job script. The order is validation, the entry checks, the odometer
    ''' request, building the script, and then sending and waiting for the reply.
    ''' </summary>
    Private Sub Submit()
        Dim strScript As String = ""
        Dim sb As New System.Text.StringBuilder()
        ' ValidateChildren also raises the date controls' Validated handlers. An empty end or
        ' expiration date can therefore be filled by rule before it is written into the script.
        If ValidateChildren() Then ' if validation succeeds then carry on
            If CheckEntries() = True Then
                ' verified that the main screen fields contain information for processing
                Dim strHeader As String = "00" 'Start with Job header value which is 00. 
                ' PadLeft only widens a value and never cuts it short. A longer value would shift
                ' every field after it in the fixed-width script.
                Dim strDINumber As String = TELTANORClass.UserDiNo.PadLeft(3, "0"c)
                Dim strFiscalYear As String = TELTANORClass.UserYear.PadLeft(4, "0"c)
                Dim straSite As String = TELTANORClass.UserSite.PadLeft(4, "0"c)
                Dim strJobName As String = "scs500st.!pjsch.!pact         "
                ' Despite its name, this ends up holding 37 spaces. Together with "00", the
                ' 3-digit DI number, the 4-digit year and the 4-digit site, the header is 50
                ' characters before the job name.
                Dim strBlanks16 As String = ""
                Dim tmpint As Integer
                For tmpint = 1 To 37
                    strBlanks16 += " "
                Next
                'Put the strings back together for saving in variable
                sb.Append(strHeader & strDINumber & strFiscalYear & straSite & strBlanks16 & strJobName)
                ' The receiver reads fields by position, and the trailing comments give each
                ' field's end offset. Changing any width or the order of these appends moves every
                ' later field.
                sb.Append(qcmbDistrict.SelectedValue.ToString.PadLeft(3, "0"c))                             ' DistNo numeric 3              016 
                sb.Append(getFullYear(qtxtYear.Text))                                                       ' Year      numeric 4                  019 
                sb.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(qtxtBxRpTitle.Text, 50, " "c, True)) ' Report title char 50                  069 
                ' A blank requested code is sent as "0001". Otherwise the text is fitted to 4
                ' characters with "0" fill.
                If qtxtAuthCodeRequested.Text.Trim = "" Then
                    sb.Append("0001") 'no number specified then default to 1
                Else
                    sb.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(qtxtAuthCodeRequested.Text, 4, "0"c, False)) ' AuthCodeReq numeric 4            073 
                End If
                ' Dashes are removed before the value is fitted to 9 characters.
                sb.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(qtxtSSN.Text.Replace("-", ""), 9, " "c, True))        ' employee num numeric 9       082 
                sb.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(qtxtLocation.Text, 16, " "c, True))  ' loc char 16                  098 
                sb.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(qtxtReasonCode.Text, 16, " "c, True)) ' resn cd char 16                114
                sb.Append(getCCYYMMDDStringFromDate(qdtpStartDate.DateOnScreen)) '                      GorY        numeric 8           122
                sb.Append(getCCYYMMDDStringFromDate(qdtpExpirationDate.DateOnScreen)) '                 GorY        numeric 8           130
                sb.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(qtxtAuthorizationCode.Text, 20, " "c, True)) '   AUthorization code char 20  150
                ' Ten 64-character account slots are appended. An empty cell or the blank default
                ' account becomes 64 spaces; any other account is sent as its unmasked ClipText.
                For tmpint = 0 To 9
                    If Not grdMain(CAccount, tmpint).Value Is Nothing Then
                        internalAcctControl.Text = Me.grdMain(CAccount, tmpint).Value.ToString
                        If internalAcctControl.ClipText = _strDefaultAcct Then
                            sb.Append(Space(64))   '                                       SI(x)       char 64             214, 278, 342, ...
                        Else
                            sb.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(internalAcctControl.ClipText, 64, " "c, True)) ' SI(x)       char 64         214, 278, 342, ...
                        End If
                    Else
                        sb.Append(Space(64)) '                                      SI(x)       char 64             214, 278, 342, ...
                    End If
                Next
                'appent the new pct columns
                For tmpint = 0 To 9
                    ' Percents are sent as whole thousandths. 33.3336 becomes Floor(33333.6) =
                    ' 33333, and 100 becomes 100000. Floor leaves a whole number, so the text is
                    ' digits only, fitted to 6 characters with "0" fill. An empty cell becomes 6
                    ' spaces.
                    If grdMain(CPct, tmpint).Value IsNot Nothing AndAlso grdMain(CPct, tmpint).Value.ToString.Trim <> "" Then
                        Dim dblPctToUse As Double
                        dblPctToUse = Math.Floor(CDbl(grdMain(CPct, tmpint).Value) * 1000)
                        Dim tmpStr As String = dblPctToUse.ToString
                        sb.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(tmpStr.Replace(".", ""), 6, "0"c, False)) '     Pct(x)      numeric 6(3)   
                    Else
                        sb.Append(Space(6)) '     Pct(x)      numeric 6(3)   
                    End If
                Next

                'grd save 3 text for account description
                For tmpint = 0 To 9
                    ' Each description takes 40 characters, the same as the description column's
                    ' MaxInputLength.
                    If Not grdMain(CAccountDesc, tmpint).Value Is Nothing Then
                        sb.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(grdMain(CAccountDesc, tmpint).Value.ToString, 40, " "c, True))
                    Else
                        sb.Append(Space(40)) '     Act txt3    char 40           
                    End If
                Next

                '                                              ExportImmediate			char 1          YorN	1		
                sb.Append(IIf(qchkExportImmediately.Checked, "Y", "N"))

                ' The end date comes after the export flag in the record, not with the other two
                ' dates.
                sb.Append(getCCYYMMDDStringFromDate(qdtpEndDate.DateOnScreen))    '                        GorY        numeric 8           254
                sb.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(qtxtRequestor.Text, 64, " "c, True)) ' Requestor   char 64            318
                sb.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(txtComments.Text, 200, " "c, True))  ' Comment     char 200           518
                'grab the Odometer and append the odometer as the batch id.
                GetNextOdometer()
                ' The value is empty after an error reply ("04") or if no reply carried it. The
                ' job is then not sent.
                If strHoldOdometer = "" Then
                    DisplayMsg("The odometer is not setup.")
                    Exit Sub
                End If
                ' The batch id goes into the script and the batch box, right-aligned in 6
                ' characters.
                sb.Append(strHoldOdometer.PadLeft(6, " "c))           '                                        char 6              524
                qtxtBatchID.Text = strHoldOdometer.PadLeft(6, " "c)
                '                                              String Name             Char 40                                        564
                sb.Append(TELTANORNetBase.CoreRoutines.GetFixedLengthString(qtxtFile.Text.ToString, 40, " "c, True))

                strScript = sb.ToString()

                DisplayMsg("")


                Dim strCode As String
                Dim strSubCode As String

                strCode = "04"
                strSubCode = "01"


                ' GetNextOdometer replaced _MySocketProxy.TaskInfo with its own task, so the job
                ' task must be set again before SendCommand.
                With _TaskInformation
                    .Task_App = "HRE"
                    .Task_Module = "HRXSUB"
                    .Task_Task = "GENERAL"
                End With
                _MySocketProxy.TaskInfo = _TaskInformation

                _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
                _SocketCallBack.ResetRecords()
                ' The handlers are attached before SendCommand so that an early reply is not
                ' missed. They are removed by ProcessReport on "03" or "04", or by HandleTimeout.
                _IsSearching = True
                AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessReport
                AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
                _MySocketProxy.SendCommand(New TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures.ServerCommandInfo(_MySocketProxy.TaskInfo, strCode, strSubCode, "00", "Y", strScript))

                ' The wait has no time limit of its own. It ends only when a reply handler or
                ' HandleTimeout clears the flags, and DoEvents keeps the form responsive
                ' meanwhile.
                While _IsSearching = True
                    Application.DoEvents()
                End While

                While _IsProcessing = True
                    Application.DoEvents()
                End While
            End If


        End If
    End Sub
    ''' <summary>
    ''' Detaches every handler that either the odometer request or the job request may have
    ''' attached, and then clears both flags so that whichever wait loop is running can return.
    ''' RemoveHandler on a handler that is not attached has no effect.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        Try
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessReport
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessOdometer
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessOdometer

        Catch ex As Exception

        End Try
        Try
            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try

        _IsSearching = False
        _IsProcessing = False
    End Sub
    ''' <summary>
    ''' Replies "01" and "02" change nothing, so the Submit wait goes on. Only "03" (success) and
    ''' "04" (error text in strInfo) detach the handlers and release the wait.
    ''' </summary>
    Protected Friend Sub ProcessReport(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        Select Case MH.strStatus
            Case "03" '--REPORT IS DONE 
                RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessReport
                RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

                Dim Msg As String = ""

                MessageBox.Show("Job Submission Successful " & strInfo, "HRSTT")
                If _MySocketProxy.ServerDataType = "QDBI" Then
                    Msg = "Last Job " & Trim(strInfo) & " Batch ID " & _
                        strHoldOdometer.PadLeft(6, " "c)
                Else
                    ' On other servers, the first 8 characters of strInfo are shown as the job. A
                    ' reply shorter than that makes Substring throw.
                    Msg = "Last Job " & strInfo.Substring(0, 8) & " Batch ID " & _
                        strHoldOdometer.PadLeft(6, " "c)
                End If
                DisplayMsg(Msg)
                _IsProcessing = False
                _IsSearching = False

            Case "04"
                RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessReport
                RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
                MessageBox.Show(strInfo, "HRSTT")
                _IsProcessing = False
                _IsSearching = False
            Case "01"  'CONFIRMS JOB SEND
            Case "02"  'Returns Progress
        End Select
    End Sub
#End Region
    Private Sub tlStrpBttnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnClear.Click
        ClearField()
    End Sub

    Private Sub tlStrpBttnPrtScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnPrtScreen.Click
        TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    ''' <summary>
    ''' Handles both the toolbar button and the menu item.
    ''' </summary>
    Private Sub tlStrpBttnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnSave.Click, SavePresetsToolStripMenuItem.Click
        SaveData()

    End Sub

    ''' <summary>
    ''' Saves every field under a tag name in the SCS500 preset. RetrieveData reads the same tag
    ''' names and category, script and job values, so any rename must be made in both.
    ''' </summary>
    Private Sub SaveData()
        Const cCat As String = "SCS500"
        Const cScript As String = "00"
        Const cJob As String = "0001"

        Dim tmpint As Integer

        ' The result of ValidateChildren is ignored, so values that failed validation are saved
        ' too.
        Me.ValidateChildren()

        Preset.AddBulkTagValue("District", qcmbDistrict.SelectedValue.ToString, False)
        Preset.AddBulkTagValue("Title", qtxtBxRpTitle.Text, False)
        Preset.AddBulkTagValue("Year", qtxtYear.Text, False)
        Preset.AddBulkTagValue("CodeReq", qtxtAuthCodeRequested.Text, False)
        Preset.AddBulkTagValue("SSN", qtxtSSN.Text, False)
        Preset.AddBulkTagValue("Loc", qtxtLocation.Text, False)
        Preset.AddBulkTagValue("RC", qtxtReasonCode.Text, False)
        ' Dates are stored as DateTime text in the current culture, and RetrieveData reads them
        ' back with CDate in the same culture.
        Preset.AddBulkTagValue("DateStrt", Me.qdtpStartDate.DateOnScreen.ToString, False)
        Preset.AddBulkTagValue("DateExp", Me.qdtpExpirationDate.DateOnScreen.ToString, False)
        Preset.AddBulkTagValue("AC", qtxtAuthorizationCode.Text, False)

        'ARRAYS
        'ACCOUNT'S
        For tmpint = 0 To 9
            ' A row whose cell Value is Nothing throws on ToString and is skipped, so no tag is
            ' written for that index.
            Try
                internalAcctControl.Text = Me.grdMain(CAccount, tmpint).Value.ToString
                Preset.AddBulkTagValue("Acct" & tmpint.ToString, internalAcctControl.ClipText, False)
            Catch ex As Exception
            End Try
        Next


        'PCT
        For tmpint = 0 To 9
            Try
                Preset.AddBulkTagValue("PCT" & tmpint.ToString, grdMain(CPct, tmpint).Value.ToString, False)

            Catch ex As Exception
            End Try
        Next
        'Description 
        For tmpint = 0 To 9
            Try
                Preset.AddBulkTagValue("ActDe" & tmpint.ToString, grdMain(CAccountDesc, tmpint).Value.ToString, False)

            Catch ex As Exception
            End Try
        Next

        ' Checked.ToString gives "True" or "False", which RetrieveData converts back with CType to
        ' Boolean.
        Preset.AddBulkTagValue("Export", Me.qchkExportImmediately.Checked.ToString, False)
        Preset.AddBulkTagValue("Request", Me.qtxtRequestor.Text, False)
        Preset.AddBulkTagValue("Comment", Me.txtComments.Text, False)
        Preset.AddBulkTagValue("DateEnd", Me.qdtpEndDate.DateOnScreen.ToString, False)
        Preset.AddBulkTagValue("File", qtxtFile.Text, False)

        Preset.SaveBulkTags(PresetSystem, cCat, cScript, cJob)
    End Sub

    ''' <summary>
    ''' Any exception from RetrieveData is swallowed. For example, a date tag that CDate cannot read
    ''' stops the restore partway, with the earlier fields already filled.
    ''' </summary>
    Private Sub tlStrpBttnRetrieve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnRetrieve.Click, RetrievePresetsToolStripMenuItem.Click
        Try

            RetrieveData()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only acts when GetBulkTags finds the preset. Fields are restored in the order below.
    ''' </summary>
    Private Sub RetrieveData()
        Const cCat As String = "SCS500"
        Const cScript As String = "00"
        Const cJob As String = "0001"
        Dim tmpint As Integer

        If Preset.GetBulkTags(PresetSystem, cCat, cScript, cJob) = True Then
            ' Selecting the district can raise the district change handler, which rebuilds the ten
            ' grid rows through LoadGrid. That is why the rows are filled only after this line.
            qcmbDistrict.SelectedValue = Preset.BulkTagsValue("District")
            qtxtBxRpTitle.Text = Preset.BulkTagsValue("Title")
            ' Setting the year text marks booYearChanged. The next time the year box loses focus,
            ' the grid is rebuilt with blank rows.
            qtxtYear.Text = Preset.BulkTagsValue("Year")
            qtxtAuthCodeRequested.Text = Preset.BulkTagsValue("CodeReq")
            qtxtSSN.Text = Preset.BulkTagsValue("SSN")
            qtxtLocation.Text = Preset.BulkTagsValue("Loc")
            qtxtReasonCode.Text = Preset.BulkTagsValue("RC")
            Me.qdtpStartDate.Value = CDate(Preset.BulkTagsValue("DateStrt"))
            Me.qdtpExpirationDate.Value = CDate(Preset.BulkTagsValue("DateExp"))
            qtxtAuthorizationCode.Text = Preset.BulkTagsValue("AC")

            'account's, percents and descriptions
            For tmpint = 0 To 9
                ' FormatAcct turns the saved unmasked account back into masked text. This line is
                ' outside a Try, so it throws if the row is missing.
                Me.grdMain(CAccount, tmpint).Value = Me.internalAcctControl.FormatAcct(Preset.BulkTagsValue("Acct" & CStr(tmpint)))
                Try
                    grdMain(CPct, tmpint).Value = Preset.BulkTagsValue("PCT" & CStr(tmpint))
                Catch ex As Exception
                End Try
                Try
                    grdMain(CAccountDesc, tmpint).Value = Preset.BulkTagsValue("ActDe" & CStr(tmpint))
                Catch ex As Exception
                End Try
            Next

            Me.qchkExportImmediately.Checked = CType(Preset.BulkTagsValue("Export"), Boolean)
            qtxtRequestor.Text = Preset.BulkTagsValue("Request")
            txtComments.Text = Preset.BulkTagsValue("Comment")
            Me.qdtpEndDate.Value = CDate(Preset.BulkTagsValue("DateEnd"))

            qtxtFile.Text = Preset.BulkTagsValue("File")

        End If
    End Sub

    Private Sub CancelCloseF12ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelCloseF12ToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ClearScreenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearScreenToolStripMenuItem.Click
        ClearField()
    End Sub

    Private Sub SubmitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubmitToolStripMenuItem.Click
        Submit()

    End Sub

    Private Sub PrintScreenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintScreenToolStripMenuItem.Click
        TELTANORNetBase.TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tlStrpBttnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlStrpBttnClose.Click
        Me.Close()
    End Sub

#Region "Form Utilities"
    ''' <summary>
    ''' SetUpStatusStrips runs after InitializeComponent, so the status strip manager exists before
    ''' Load calls DisplayMsg.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        SetUpStatusStrips()
    End Sub

    Private Sub SetUpStatusStrips()

        'store a reference to the TELTANORStatusStripManager component that takes care of displaying everything in the status strip
        _SSManager = New TELTANORStatusStripManager(Me)
        _SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True, TELTANORStatusStripMode.Normal, DATA_FORM_MODE.None)
    End Sub
    ''' <summary>
    ''' Handles the form's KeyPress so that typing clears the status message.
    ''' </summary>
    Private Sub Form_Keypreview(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        DisplayMsg("")
    End Sub

#End Region
    ''' <summary>
    ''' Layout and grid settings are saved on every close, whatever the reason for closing.
    ''' </summary>
    Private Sub frmCSI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveSettings()
    End Sub

    Private Sub SaveSettings()
        SaveCustomSettings.SaveFormSettings(Me, "frmSCS500")
        SaveCustomSettings.SaveGridSettings(Me.grdMain, True, True, True, "frmSCS500")
        QSSXDSProxy.UpdateSettings()
    End Sub

    ''' <summary>
    ''' District, year, file name and batch id are left as they are. LoadGrid refills the ten rows
    ''' with the blank default account.
    ''' </summary>
    Private Sub ClearField()
        Me.qtxtBxRpTitle.Text = ""
        Me.qtxtAuthCodeRequested.Text = ""
        Me.qtxtAuthorizationCode.Text = ""
        Me.qtxtLocation.Text = ""
        Me.qtxtReasonCode.Text = ""
        Me.qdtpExpirationDate.ClearDate()
        Me.qdtpStartDate.ClearDate()
        ' If the box was checked, unchecking it raises CheckedChanged, which empties qtxtFile.
        ' Re-checking it below enables the box again, but the file name stays empty.
        Me.qchkExportImmediately.Checked = False
        Me.qtxtRequestor.Text = ""
        Me.txtComments.Text = ""
        Me.qdtpEndDate.ClearDate()
        Me.qtxtSSN.Text = ""
        If USERSEC_SCS500.ExportImmediatelyDefault Then Me.qchkExportImmediately.Checked = True
        LoadGrid()
    End Sub

    ''' <summary>
    ''' Looks up the district setup under the combo value followed by getTwoDigitYear of the year
    ''' text. If the key is missing, CurrentDistRecord stays a new blank record and SetupGridAcct
    ''' leaves the previous account setup in place.
    ''' </summary>
    Private Sub qcmbDistrict_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qcmbDistrict.SelectedValueChanged

        'the Year variable will be used in creating filters

        CurrentDistRecord = New GLDSYS.DISTRICT

        ' An empty dictionary skips the lookup, so the header text is left as it was.
        If _GLDSYSDistrictsDictionary.Count > 0 Then
            Dim FilterCriteria As String
            FilterCriteria = qcmbDistrict.SelectedValue.ToString & getTwoDigitYear(qtxtYear.Text)

            If _GLDSYSDistrictsDictionary.ContainsKey(FilterCriteria) Then
                CurrentDistRecord = CType(_GLDSYSDistrictsDictionary(FilterCriteria), GLDSYS.DISTRICT)

                If CurrentDistRecord.No IsNot Nothing Then
                    grdMain.Columns(CAccount).HeaderText = CurrentDistRecord.AcctTitle
                Else
                    grdMain.Columns(CAccount).HeaderText = "Account"
                End If
            End If

        End If
        ' The mask has to be set up before LoadGrid, which formats the blank default account with
        ' it.
        SetupGridAcct()
        LoadGrid()
    End Sub
    Private Delegate Sub UpdateAcctClassClipText(ByVal clipText As String)
    ''' <summary>
    ''' The caller is BackgroundWorker2's DoWork thread. BeginInvoke queues UpdateClipText to run on
    ''' the form's UI thread, where the grid may be changed.
    ''' </summary>
    Private Sub UpdateAccountClass(ByVal clipText As String)
        Me.BeginInvoke(New UpdateAcctClassClipText(AddressOf UpdateClipText), clipText)
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Puts the account chosen in the lookup into the current row and applies the same percent
    ''' prefill as CellValidating. This path does not call ValidateAccountNumbers; the account is
    ''' checked in CheckEntries at submit.
    ''' </summary>
    Private Sub UpdateClipText(ByVal clipText As String)
        SetUpAccountDataEntry(internalAcctControl, CurrentDistRecord)
        ' The value is read from GLLookupWrapper again here, not from the clipText argument.
        internalAcctControl.ClipText = GLLookupWrapper.AccountReturned
        grdMain.SetCellValue(CAccount, grdMain.GetCurrentRow, internalAcctControl.FormattedText)
        AddAccountToAccountClassCombo(grdMain, internalAcctControl.Text, CurrentDistRecord)

        If internalAcctControl.ClipText IsNot Nothing AndAlso internalAcctControl.ClipText <> "" Then
            If grdMain(CPct, grdMain.GetCurrentRow).Value Is Nothing OrElse grdMain(CPct, grdMain.GetCurrentRow).Value.ToString.Trim = "" Then                     'update percent remaining variable and prefill cell if appropriate 

                If dblPercentRemaining > 0.0 Then
                    grdMain(CPct, grdMain.GetCurrentRow).Value = FormatNumericString(dblPercentRemaining, "##0.000")
                    dblPercentRemaining -= dblPercentRemaining
                Else
                    MsgBox("The total of the percents entered already equals or exceeds 100%")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, any failing step is skipped and the rest still runs, for example
    ''' when Districtin is a blank record.
    ''' </summary>
    Friend Sub SetUpAccountDataEntry(ByRef actin As TELTANORAccountClass, ByVal Districtin As GLDSYS.DISTRICT)
        On Error Resume Next
        actin.FldCount = Districtin.AcNoFields
        For intfields As Integer = 0 To Districtin.AcNoFields - 1
            actin.FldLen(intfields) = Districtin.AcFieldLen(intfields)
            actin.FldDelimiter(intfields) = CChar(Districtin.AcFieldDelim(intfields))
            ' A field counts as numeric only when its type is exactly "N". SetupGridAcct treats
            ' every type except "A" (in any case) as numeric.
            actin.FldNumeric(intfields) = CBool(IIf(Districtin.AcFieldType(intfields) = "N", True, False))
        Next
        actin.AcctTitle = Districtin.AcctTitle
        actin.AllowLookUp = False
        ' The district number and year are formatted with at least two digits each, so district
        ' "5" contributes "05". LaunchAccountLookup builds its DATAName from the raw UserDiNo and
        ' UserYear without that formatting.
        actin.DataName = "AccountEntryList" & String.Format("{0:00}", CInt(Districtin.No)) & String.Format("{0:00}", CInt(TELTANORClass.UserYear))

        actin.Setup()

    End Sub
    ''' <summary>
    ''' Opens the account lookup and starts BackgroundWorker2 to wait for the account picked there.
    ''' </summary>
    Private Sub LaunchAccountLookup()
        Cursor.Current = Cursors.WaitCursor

        My.Forms.frmMain.DisplayStatus("Loading account lookup")
        Application.DoEvents()
        GLLookupWrapper.DontReturnAcct = False
        GLLookupWrapper.SessionID = TELTANORClass.SessionID
        GLLookupWrapper.UserDI = TELTANORClass.UserDiNo
        GLLookupWrapper.UserYR = TELTANORClass.UserYear
        GLLookupWrapper.UserSite = TELTANORClass.UserSite
        GLLookupWrapper.DATAName = "AccountEntryList" & TELTANORClass.UserDiNo & TELTANORClass.UserYear
        ' A nonzero InitLookup result means another lookup screen is open. No worker is started in
        ' that case.
        If GLLookupWrapper.InitLookup <> 0 Then
            MsgBox("QSSGLAccountLookup is currently in use - Please close current QSSGLAccountLookup screen")
        Else
            Try
                My.Forms.frmMain.DisplayStatus("")
                GLLookupWrapper.ShowLookUp(Nothing)
                ' The IsBusy check prevents a second worker from starting while one is still
                ' polling.
                If BackgroundWorker2.IsBusy <> True Then
                    ' Start the asynchronous operation.
                    BackgroundWorker2.RunWorkerAsync()
                End If
            Catch ex As Exception

            End Try
        End If
        My.Forms.frmMain.DisplayStatus("")
        Cursor.Current = Cursors.Default
    End Sub
    ''' <summary>
    ''' Checks AccountReturned every 100 ms until it is not blank, with no time limit. It then
    ''' passes the value to the UI thread through UpdateAccountClass. Exceptions end the worker
    ''' silently.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Try

            Dim clipText As String = ""
            While clipText.Trim.Length <= 0
                clipText = GLLookupWrapper.AccountReturned
                System.Threading.Thread.Sleep(100)
            End While
            UpdateAccountClass(clipText)
        Catch ex As Exception

        End Try

    End Sub

#Region "Grid column formatting"

    ''' <summary>
    ''' Adds the four columns in the order the CAccountLookup to CAccountDesc constants expect.
    ''' After that, each column is addressed by the name given here.
    ''' </summary>
    Private Sub FormatMainGrid()

        With Me.grdMain
            .GridFont = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            .HeaderFont = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            .Editable = True
            .ReadOnly = False 'Docs say should = Editable but doesn't work 
            .RowHeadersWidth = 25
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            .Columns.Add(_LookupCol)
            .Columns(0).Name = "AcctLookup"
            .Columns(0).HeaderText = ""
            .Columns("AcctLookup").Width = 20
            .Columns("AcctLookup").ReadOnly = False
            .Columns("AcctLookup").Visible = True
            .Columns("AcctLookup").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' The grid's account class is configured before the account column is added. At Load
            ' the district may still be blank, in which case this does nothing and the header
            ' stays "Account".
            SetupGridAcct()

            .Columns.Add(_AcctCol)
            .Columns(1).Name = "Account"
            If CurrentDistRecord.No Is Nothing Then
                .Columns(1).HeaderText = "Account"
            Else
                .Columns(1).HeaderText = CurrentDistRecord.AcctTitle
            End If
            .Columns("Account").Width = 300
            .Columns("Account").Visible = True
            .Columns("Account").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns("Account").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns.Add(_PctCol)
            .Columns(2).Name = "AcctPct"
            .Columns(2).HeaderText = "Acct Pct"
            .Columns("AcctPct").Width = 100
            .Columns("AcctPct").ReadOnly = False
            .Columns("AcctPct").Visible = True
            .Columns("AcctPct").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

            ' The percent editor allows three decimals, a maximum of 100 and no negatives,
            ' matching CheckEntries and the "##0.000" prefill format.
            .GlobalMoneyTextBox.DisplayZeroWhenEmpty = False
            .GlobalMoneyTextBox.DisplayDollarSign = False
            .GlobalMoneyTextBox.DisplayCommas = False
            .GlobalMoneyTextBox.MoneyPrecision = 3
            .GlobalMoneyTextBox.MaxAmount = 100.0
            .GlobalMoneyTextBox.AllowNegativeNumbers = False

            _AcctDescCol.MaxInputLength = 40
            .Columns.Add(_AcctDescCol)
            .Columns(3).Name = "AcctDesc"
            .Columns(3).HeaderText = "Account Description"
            .Columns("AcctDesc").Width = 300
            .Columns("AcctDesc").ReadOnly = False
            .Columns("AcctDesc").Visible = True
            .Columns("AcctDesc").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft


        End With
    End Sub

    ''' <summary>
    ''' Runs only for a district with a number. It configures both the grid's account editor and
    ''' internalAcctControl with the same field layout, so typed text and parsed text agree.
    ''' </summary>
    Private Sub SetupGridAcct()

        If CurrentDistRecord.No IsNot Nothing AndAlso CurrentDistRecord.No <> "" Then
            Me.grdMain.GlobalAccountClass.ClearAcctInfo()
            Me.grdMain.GlobalAccountClass.AllowQuestionMark = True
            Me.grdMain.GlobalAccountClass.AllowLookUp = False
            grdMain.GlobalAccountClass.AllowDropList = False

            grdMain.GlobalAccountClass.FldCount = CurrentDistRecord.AcNoFields
            Dim tmpStr2 As String
            _strDefaultAcct = ""
            With CurrentDistRecord
                For tmpint As Integer = 0 To .AcNoFields - 1
                    grdMain.GlobalAccountClass.FldLen(tmpint) = .AcFieldLen(tmpint)
                    ' One space is added for each character of each field, and delimiters are not
                    ' counted. This gives the blank value that rows are compared against.
                    For tmpint2 As Integer = 1 To .AcFieldLen(tmpint)
                        _strDefaultAcct += " "
                    Next
                    grdMain.GlobalAccountClass.FldDelimiter(tmpint) = CChar(.AcFieldDelim(tmpint))
                    grdMain.GlobalAccountClass.FldDefaultFillChar(tmpint) = " "c
                    If UCase(.AcFieldType(tmpint)) = "A" Then
                        grdMain.GlobalAccountClass.FldNumeric(tmpint) = False
                    Else
                        grdMain.GlobalAccountClass.FldNumeric(tmpint) = True
                    End If
                Next
            End With
            tmpStr2 = ""
            ' Every field starts preset to spaces, AcctclassLen characters in all.
            tmpStr2 = tmpStr2.PadRight(CurrentDistRecord.AcctclassLen, " "c)
            grdMain.GlobalAccountClass.FldPresetAllFields = tmpStr2
            grdMain.GlobalAccountClass.Setup()
            grdMain.GlobalGLDSYSDistrict = CurrentDistRecord
            SetUpAccountDataEntry(internalAcctControl, CurrentDistRecord)
        End If
    End Sub

    ''' <summary>
    ''' CheckEntries, Submit, SaveData and RetrieveData all index rows 0 to 9, so they depend on the
    ''' exact count of rows made here.
    ''' </summary>
    Private Sub LoadGrid()
        Dim intX As Integer
        grdMain.ClearGrid()

        For intX = 0 To 9
            grdMain.AddRow()
            grdMain.SetCellValue(CAccount, intX, internalAcctControl.FormatAcct(_strDefaultAcct))
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Asks the server to validate the account. Both entries of the request buffer hold the same
    ''' account, padded to 46 characters.
    ''' </summary>
    Private Function ValidateAccountNumbers(ByVal theAccount As String) As Boolean

        Dim acctBuffer(1) As String
        Dim i As Integer = 0
        For i = 0 To 1
            acctBuffer(i) = TELTANORNetBase.CoreRoutines.GetFixedLengthString(theAccount, 46, " "c, True)
        Next

        Dim accountInfo As New AcctManager.AccountClassValidationInfoRequestBuffer(TELTANORClass.UserDiNo, TELTANORClass.UserYear, acctBuffer, " ")
        Dim msg As String = Nothing
        Dim ActInfo() As AcctManager.AccountClassValidationInfo = AcctManager.GetAccountClassValidationInfo(_MySocketProxy, accountInfo, msg)
        ' A message from the server is shown on the status line and counts as a failure.
        If Not String.IsNullOrEmpty(msg) Then
            DisplayMsg(msg.Trim)
            Return False
        End If

        ' Error handling starts here ...
        Dim sb As New System.Text.StringBuilder
        Dim boolError As Boolean = False
        sb.AppendLine("The Account failed validation.")
        sb.AppendLine()

        If Not ActInfo Is Nothing Then
            For Each account As AcctManager.AccountClassValidationInfo In ActInfo
                Dim errorCode As Integer = 0
                ' An ErrCode that is blank or not an integer leaves errorCode at 0 and counts as
                ' passing. A missing result array (ActInfo is Nothing) also passes.
                Integer.TryParse(account.ErrCode, errorCode)
                If errorCode <> 0 Then
                    boolError = True
                    sb.AppendLine(account.ToString)
                End If
            Next
        End If

        If boolError Then
            Return False
        End If

        Return True

    End Function

    Private booYearChanged As Boolean ' District Change check variable

    ''' <summary>
    ''' Rebuilds the district record and the grid once the year has been edited. The flag is
    ''' cleared here, so a later focus loss without a new edit leaves the grid as it is.
    ''' </summary>
    Private Sub qtxtYear_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtxtYear.LostFocus

        'the Year variable will be used in creating filters

        If booYearChanged Then
            booYearChanged = False
            CurrentDistRecord = New GLDSYS.DISTRICT

            If _GLDSYSDistrictsDictionary.Count > 0 Then
                Dim FilterCriteria As String
                FilterCriteria = qcmbDistrict.SelectedValue.ToString & getTwoDigitYear(qtxtYear.Text)

                If _GLDSYSDistrictsDictionary.ContainsKey(FilterCriteria) Then
                    CurrentDistRecord = CType(_GLDSYSDistrictsDictionary(FilterCriteria), GLDSYS.DISTRICT)

                    If CurrentDistRecord.No IsNot Nothing Then
                        grdMain.Columns(CAccount).HeaderText = CurrentDistRecord.AcctTitle
                    Else
                        grdMain.Columns(CAccount).HeaderText = "Account"
                    End If
                End If

            End If
            SetupGridAcct()
            LoadGrid()
        End If
    End Sub

    ''' <summary>
    ''' The flag is set by any change to the text, including the ones made by Load and RetrieveData.
    ''' </summary>
    Private Sub qtxtYear_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles qtxtYear.TextChanged
        booYearChanged = True
    End Sub

#Region "Odometer"
    ''' <summary>
    ''' Requests the next batch number and blocks until ProcessOdometer or HandleTimeout clears
    ''' _IsSearching. The request is the DI number padded to 3 digits, then the user year, "GE", 12
    ''' spaces and "AB".
    ''' </summary>
    Private Function GetNextOdometer() As String
        Dim strOdom As String = ""
        Dim strOdomRequest As String = ""
        Dim strCode As String = ""
        Dim strSubCode As String = ""

        strCode = "12"
        strSubCode = "18"

        strOdomRequest = TELTANORClass.UserDiNo.PadLeft(3, "0"c)
        strOdomRequest &= TELTANORClass.UserYear
        strOdomRequest &= "GE"
        strOdomRequest &= Space(12)
        strOdomRequest &= "AB"

        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SocketCallBack.ResetRecords()
        _IsSearching = True
        ' ProcessOdometer is attached to both the command event and the receive-complete event, so
        ' a reply reaches it through either one.
        AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessOdometer
        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessOdometer
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        With _MySocketProxy
            .TaskInfo = New TELTANORDataStructures.ServerTaskInfo("HRE", "HRMFMN2", "GENERAL")

            .SendCommand(New TELTANORDataStructures.ServerCommandInfo(.TaskInfo, strCode, strSubCode, "00", "Y", strOdomRequest))
        End With
        While _IsSearching = True
            Application.DoEvents()
        End While

        Return strOdom
    End Function
    ''' <summary>
    ''' Set by ProcessOdometer on a "02" reply, as the trimmed text, and emptied only on a "04"
    ''' reply. Submit and ProcessReport both read it.
    ''' </summary>
    Dim strHoldOdometer As String = ""
    ''' <summary>
    ''' "02" stores the batch number, "03" ends the wait, and "04" empties the number and ends the
    ''' wait. In each ending case the handlers are detached first.
    ''' </summary>
    Public Sub ProcessOdometer(ByVal sender As Object, ByRef MH As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSystem.TELTANORNetBase.TELTANORSocketProxy.ServerRequestStatus)
        Select Case MH.strStatus
            Case "01"  'CONFIRMS JOB SEND

            Case "02"  'Returns Section INdex files

                ' The value is trimmed here. Submit and ProcessReport pad it back to 6 characters.
                strHoldOdometer = Trim(strInfo)


            Case "03"  'Returns Job Files - Treat as Final Response
                RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessOdometer
                RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessOdometer
                RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

                _IsSearching = False

            Case "04"
                strHoldOdometer = ""

                RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessOdometer
                RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessOdometer
                RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

                _IsSearching = False
        End Select
    End Sub
#End Region

#Region "datepicker validation"
    'This sets the default end
    Private Sub qdtpStartDate_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles qdtpStartDate.Validated
        ' Applies only when the end date is empty and a start date is set. Rule "2" copies the
        ' start date and rule "3" adds one day, so a start of 10 March gives an end of 11 March.
        ' Any other rule value leaves the end date empty.
        Dim dateRule As String

        If qdtpEndDate.IsZeroDate = True Then
            If qdtpStartDate.IsZeroDate = False Then
                dateRule = USERSEC_SCS500.DefaultEndDateRule
                Select Case dateRule
                    Case "1"

                    'do nothing to Case 1 - no default
                    Case "2"
                        ' Default to Start date
                        qdtpEndDate.Value = qdtpStartDate.DateOnScreen
                    Case "3"
                        ' Default to Start date Plus 1 day
                        qdtpEndDate.Value = qdtpStartDate.DateOnScreen.AddDays(1)
                End Select
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies only when the expiration date is empty and an end date is set. The rule comes from
    ''' USERSEC_SCS500.DefaultExpirationDateRule, and DefaultExpirationDateLength supplies the day
    ''' count or day of month.
    ''' </summary>
    Private Sub qdtpEndDate_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles qdtpEndDate.Validated
        Dim dateRule As String
        If qdtpExpirationDate.IsZeroDate = True Then
            If qdtpEndDate.IsZeroDate() = False Then
                dateRule = USERSEC_SCS500.DefaultExpirationDateRule
                Select Case dateRule
                    Case "1"
                        ' Default to End date
                        qdtpExpirationDate.Value = qdtpEndDate.DateOnScreen
                    Case "2"
                        'Defaults the Exp date to the End date + the value set in the SyS500
                        If IsNumeric(USERSEC_SCS500.DefaultExpirationDateLength) Then
                            ' Rule "2" adds that many days, so an end of 20 March with a length of
                            ' 10 gives 30 March.
                            qdtpExpirationDate.Value = qdtpEndDate.DateOnScreen.AddDays(USERSEC_SCS500.DefaultExpirationDateLength)
                        End If
                    Case "3"
                        If IsNumeric(USERSEC_SCS500.DefaultExpirationDateLength) Then
                            Try
                                ' Rule "3" always uses the next month: an end of 20 March with 15
                                ' gives 15 April. The date is built as month/day/year text and
                                ' parsed by CDate in the current culture. An impossible day, such
                                ' as 31 in a 30-day month, throws inside the Try and leaves the
                                ' expiration date empty.
                                qdtpExpirationDate.Value = CDate(CStr(qdtpEndDate.DateOnScreen.Month) + "/" + _
                                    CStr(USERSEC_SCS500.DefaultExpirationDateLength) + "/" + _
                                    CStr(qdtpEndDate.DateOnScreen.Year)).AddMonths(1)
                            Catch ex As Exception

                            End Try
                        End If
                    Case "4"

                        ' Rule "4" stays in the end date's month unless the day has already
                        ' passed. With an end of 20 March, 15 gives 15 April and 25 gives 25
                        ' March. This branch is outside a Try.
                        If IsNumeric(USERSEC_SCS500.DefaultExpirationDateLength) Then
                            'test if the day of End date < SCS500 value
                            If USERSEC_SCS500.DefaultExpirationDateLength < qdtpEndDate.DateOnScreen.Day Then
                                qdtpExpirationDate.Value = CDate(CStr(qdtpEndDate.DateOnScreen.Month) + "/" + _
                                    CStr(USERSEC_SCS500.DefaultExpirationDateLength) + "/" + _
                                    CStr(qdtpEndDate.DateOnScreen.Year)).AddMonths(1)
                            Else
                                qdtpExpirationDate.Value = CDate(CStr(qdtpEndDate.DateOnScreen.Month) + "/" + _
                                        CStr(USERSEC_SCS500.DefaultExpirationDateLength) + "/" + _
                                        CStr(qdtpEndDate.DateOnScreen.Year))
                            End If
                        End If
                End Select
            End If
        End If

    End Sub
#End Region

    Private Sub txtComments_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtComments.KeyPress
        ' Turns Enter into a null character so that no line break is typed into the comment, which
        ' is sent as one fixed 200-character field.
        If e.KeyChar = ControlChars.Cr OrElse e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then e.KeyChar = ControlChars.NullChar
    End Sub

    ''' <summary>
    ''' The exact-type check means only TELTANORAccountClassEditingControl itself is passed on, not
    ''' a subclass. If the TryCast gives Nothing, InitialLoadOfAccountClass is skipped. Any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub grdMain_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles grdMain.EditingControlShowing
        ' We simply feed the various account properties into the control that was placed in the grid.
        Dim ctlCell As DataGridViewCell
        Dim intCol As Integer

        Try
            ctlCell = grdMain.CurrentCell 'CurrentCell Returns the active cell in the DataGridView
            intCol = ctlCell.ColumnIndex
            If intCol = CAccount Then
                Dim x As Control = e.Control
                If x.GetType Is GetType(TELTANORAccountClassEditingControl) Then
                    Dim actCtl As TELTANORAccountClass = TryCast(x, TELTANORAccountClass)
                    If actCtl Is Nothing Then Exit Sub
                    InitialLoadOfAccountClass(actCtl)
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

#Region "Export setting action"
    ''' <summary>
    ''' Unchecking empties the file name, so the default set in Load is lost. Checking the box again
    ''' does not restore the default, and Submit then sends a blank 40-character file name.
    ''' </summary>
    Private Sub qchkExportImmediately_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles qchkExportImmediately.CheckedChanged
        If qchkExportImmediately.Checked Then
            qtxtFile.Enabled = True
        Else
            qtxtFile.Enabled = False
            qtxtFile.Text = ""
        End If
    End Sub
#End Region


End Class
