' Hosts one of six report-submission screens, chosen by the shared selReport code that is set
' before the form loads. Load creates or fetches the matching user-control frame and sizes the
' form around it. Submit validates the frame through the matching Check function, builds one
' fixed-layout command string from the user's district, year and site plus the frame's data, and
' sends it through the socket proxy. It then pumps the message loop until ProcessReport or
' HandleTimeout clears _IsSearching. ProcessReport also appends each reply's text to the shared
' job-script buffer that the View Job Script menu replays, while Save and Retrieve store the
' frame's fields as preset tags keyed by report code.
#Region "Option Statements"
Option Strict Off
Option Explicit On
#End Region

#Region "Imports Statements"
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
#End Region

Public Class frmReport
#Region "Class Level Fields"
    Private usersecPRD010 As String
    Private Shared FormLocationX As String
    Private Shared FormLocationY As String

#End Region

#Region "Frames"
    'Here we need to add frames for the different SQL reports
    Friend SCS310 As ucSCS310
    ''' <summary>
    ''' Load creates only the frame matching selReport. SCS310 therefore stays Nothing unless the
    ''' report is scs310 or scs300, and SCS400 stays Nothing unless it is scs400 or scs410. The
    ''' routines below switch on selReport first, so each one touches only the frame that was
    ''' created.
    ''' </summary>
    Friend SCS400 As ucSCS400
#End Region

#Region "Frame Variables"
    'This is a variable represents the name of the report that we will be printing out.  We
    'set this information while doing the form load procedures.
    Public Shared selReport As String
    'Various control variables that will be needed by certain frames
    Dim c As Integer
#End Region

#Region "Variables"
    Private _SSManager As TELTANORStatusStripManager
    Friend errorMsg As String
    ''' <summary>
    ''' Shared wait flag: Submit sets it True and spins on it, and ProcessReport (status 03 or 04)
    ''' and HandleTimeout clear it.
    ''' </summary>
    Private Shared _IsSearching As Boolean = False
    ''' <summary>
    ''' Submit's second wait loop spins on this flag, but this form only ever sets it False, so that
    ''' loop waits only if something else sets it True.
    ''' </summary>
    Private Shared _IsProcessing As Boolean = False
    Private Shared FormWidth As String = "906"
    Private Shared FormHeight As String = "788"
#End Region

#Region "frmJobScript Variables"
    'Variables for the frmJobScript
    Public Shared holdJobScript(1) As String
    ''' <summary>
    ''' Number of job-script lines held in holdJobScript since the last Submit. ProcessReport uses
    ''' it as the offset where the next reply's lines are written.
    ''' </summary>
    Dim intJobScriptEntries As Integer
#End Region

#Region "Form Sub"
    ''' <summary>
    ''' Runs after a constructor or LoadSelection has set selReport. An unknown code adds no frame,
    ''' but form settings are still loaded and validated under that code.
    ''' </summary>
    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Preset.DI = UserDiNo
        'Set Toolstrip button properties
        tlStrpBttnSave.Image = GetTELTANORIcon("icoDISJ24").ToBitmap
        tlStrpBttnSave.ToolTipText = "Save Preset [Ctrl+A]"
        tlStrpBttnRetrieve.Image = GetTELTANORIcon("icoOPEN24").ToBitmap
        tlStrpBttnRetrieve.ToolTipText = "Retrieve Preset [Ctrl+T]"
        tlStrpBttnClear.Image = GetTELTANORIcon("icoERASE24").ToBitmap
        tlStrpBttnClear.ToolTipText = "Clear Screen [Shift+F1]"
        tlStrpBttnSubmit.Image = GetTELTANORIcon("icoEXECUTE24").ToBitmap
        tlStrpBttnSubmit.ToolTipText = "Submit [Ctrl+S]"
        tlStrpBttnPrtScreen.Image = GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap
        tlStrpBttnPrtScreen.ToolTipText = "Print Screen [F11]"
        tlStrpBttnClose.Image = GetTELTANORIcon("icoEXITS24").ToBitmap
        tlStrpBttnClose.ToolTipText = "Close Form [F12]"

        ' Each case places its frame at (40, 80) and turns on auto-scroll. Paired codes share one
        ' frame type and differ only in title, minimum size and whether the output file box is
        ' shown.
        Select Case selReport
            Case "scs310"
                Me.SCS310 = New ucSCS310()
                With SCS310
                    .Left = 40
                    .Top = 80
                End With

                Me.Controls.Add(Me.SCS310)
                SCS310.AutoScroll = True
                SCS310.AutoScrollMargin = New Size(0, 0)
                Me.MinimumSize = New Size(780, 400)
                Me.Text = "Cross Reference Export ( SCS310 )"

            ' scs300 reuses the scs310 frame with its output file box hidden and disabled. As a
            ' result, CheckSCS310 does no file-existence check for it and SaveSCS300 stores no
            ' File tag.
            Case "scs300"
                Me.SCS310 = New ucSCS310()

                With SCS310
                    .Left = 40
                    .Top = 80
                End With

                Me.Controls.Add(Me.SCS310)
                SCS310.AutoScroll = True
                SCS310.AutoScrollMargin = New Size(0, 0)
                Me.MinimumSize = New Size(780, 400)
                SCS310.qtxtFile.Visible = False
                SCS310.qtxtFile.Enabled = False
                Me.Text = "Cross Reference Extract ( SCS300 )"

            ' scs400 hides the file box while scs410 keeps it, which matches CheckSCS400 checking
            ' for an existing file only for scs410.
            Case "scs400"
                Me.SCS400 = New ucSCS400()

                With SCS400
                    .Left = 40
                    .Top = 80
                End With
                Me.MinimumSize = New Size(718, 280)
                Me.Controls.Add(Me.SCS400)
                SCS400.AutoScroll = True
                SCS400.AutoScrollMargin = New Size(0, 0)
                SCS400.qtxtFile.Visible = False
                SCS400.qtxtFile.Enabled = False
                Me.Text = "Employee Extract ( SCS400 )"

            Case "scs410"
                Me.SCS400 = New ucSCS400()

                With SCS400
                    .Left = 40
                    .Top = 80
                End With
                Me.Controls.Add(Me.SCS400)
                SCS400.AutoScroll = True
                SCS400.AutoScrollMargin = New Size(0, 0)
                Me.MinimumSize = New Size(718, 280)
                Me.Text = "Employee Export ( SCS410 )"

            ' SCS520 and SCS530 are properties that create their frame on first read, so no New is
            ' needed here, unlike the two frames above.
            Case "scs520"
                With SCS520
                    .Left = 40
                    .Top = 80
                End With
                Me.Controls.Add(Me.SCS520)
                SCS520.AutoScroll = True
                SCS520.AutoScrollMargin = New Size(0, 0)
                Me.MinimumSize = New Size(718, 280)
                ' The form is sized to the frame plus a 150-pixel margin, e.g. a 600 x 400 frame
                ' gives a 750 x 550 form, before LoadFormSettings runs below.
                Me.Width = Me.SCS520.Width + 150
                Me.Height = Me.SCS520.Height + 150
                Me.Text = "Expired Authorization Code Deletion ( SCS520 )"

            Case "scs530"
                With SCS530
                    .Left = 40
                    .Top = 80
                End With
                Me.Controls.Add(Me.SCS530)
                SCS530.AutoScroll = True
                SCS530.AutoScrollMargin = New Size(0, 0)
                Me.MinimumSize = New Size(718, 350)
                Me.Width = Me.SCS530.Width + 150
                Me.Height = Me.SCS530.Height + 150
                Me.Text = "Authorization Code Batch Reprint ( SCS530 )"
        End Select
        ' Called after the frame is added and sized, with 906 x 788 as the defaults, the same
        ' numbers held in FormWidth and FormHeight.
        LoadFormSettings(Me, selReport, 906, 788)
        ValidateFormSizing(Me, 906, 788, 0, 0, -1, -1, -1, -1)
    End Sub

    ''' <summary>
    ''' Sets the shared report code for the parameterless-constructor path. It must be called before
    ''' the form loads, because Load picks the frame from this value.
    ''' </summary>
    Shared Sub LoadSelection(ByVal report As String)
        selReport = report
    End Sub
    ''' <summary>
    ''' Routes text to the status strip, where an empty string clears it. Submit clears it after
    ''' each passed check, and the KeyPress handler clears it on every key.
    ''' </summary>
    Friend Sub DisplayMsg(ByVal msg As String)
        _SSManager.setStatusMessage(msg)
    End Sub

    Private Sub tlStrpBttnSubmit_Click(sender As Object, e As EventArgs) Handles tlStrpBttnSubmit.Click
        Submit()
    End Sub
    ''' <summary>
    ''' Builds the command and then blocks in a DoEvents loop until the server answers or times out.
    ''' The form keeps processing events while this method has not returned.
    ''' </summary>
    Private Sub Submit()
        Dim holdCommand As String = ""
        ' Starts a fresh job-script capture. ProcessReport appends to this text box and writes
        ' holdJobScript from index intJobScriptEntries, so both are reset before the send.
        intJobScriptEntries = 0
        frmJobScript.RichTextBox1.Clear()

        Dim y As Integer
        Dim type As String = "00"
        ' Fixed-width header fields: district padded to 3 digits, year and site to 4, so district
        ' "7" becomes "007". PadLeft never shortens, so a longer value pushes every later field to
        ' the right.
        Dim specDI As String = UserDiNo.PadLeft(3, "0")
        Dim year As String = UserYear.PadLeft(4, "0")
        Dim site As String = UserSite.PadLeft(4, "0")
        ' The task name is the report code followed by a fixed suffix and trailing spaces, e.g.
        ' "scs410st.!pjsch.!pact" plus the padding.
        Dim task As String = selReport & "st.!pjsch.!pact         "
        Dim holdTask As String = ""
        ' Builds the run of 37 spaces that sits between the site and the task name in the command.
        For y = 1 To 37
            holdTask = holdTask & " "

        Next

        Dim holdData As String = ""
        ' Each Check function returns True to mean stop. On False the status is cleared and the
        ' frame's data string becomes the tail of the command. An unmatched code leaves holdData
        ' empty, and the command is still sent.
        If selReport = "scs310" Then
            If CheckSCS310() = True Then Exit Sub
            DisplayMsg("")
            holdData = SCS310.getData
        ElseIf selReport = "scs300" Then
            If CheckSCS310() = True Then Exit Sub
            DisplayMsg("")
            holdData = SCS310.getData
        ElseIf selReport = "scs400" Then
            If CheckSCS400() = True Then Exit Sub
            DisplayMsg("")
            holdData = SCS400.getData
        ElseIf selReport = "scs410" Then
            If CheckSCS400() = True Then Exit Sub
            DisplayMsg("")
            holdData = SCS400.getData
        ElseIf selReport = "scs520" Then
            If CheckSCS520() = True Then Exit Sub
            DisplayMsg("")
            holdData = SCS520.GetData
        ElseIf selReport = "scs530" Then
            If CheckSCS530() = True Then Exit Sub
            DisplayMsg("")
            holdData = SCS530.getData
        End If


        ' Layout is type(2) + district(3) + year(4) + site(4) + 37 spaces + task + frame data. For
        ' example, district 7 and site 12 give "00" + "007" + year + "0012" + spaces + task +
        ' data.
        holdCommand = type & specDI & year & site & holdTask & task & holdData

        Dim ssType As String = "04"
        Dim ssSubType As String = "01"

        ' The task info is rewritten on every submit and then assigned to the proxy, so each send
        ' carries HRE / HRXSUB / GENERAL.
        With _TaskInformation
            .Task_App = "HRE"
            .Task_Module = "HRXSUB"
            .Task_Task = "GENERAL"
        End With
        _MySocketProxy.TaskInfo = _TaskInformation
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SocketCallBack.ResetRecords()
        _IsSearching = True

        ' Both handlers are attached on each submit. ProcessReport detaches both, on status
        ' 03 or 04. HandleTimeout detaches both.
        AddHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessReport
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout

        ' Sends message type 04, subtype 01, with the built command as payload. Replies arrive
        ' through the callback events attached just above.
        _MySocketProxy.SendCommand(New TELTANORDataStructures.ServerCommandInfo _
            (_MySocketProxy.TaskInfo, ssType, ssSubType, "00", "Y", holdCommand))

        ' Pumps the message queue until ProcessReport (status 03 or 04) or HandleTimeout sets
        ' _IsSearching to False. Status 01 and 02 replies keep this loop waiting.
        While _IsSearching
            Application.DoEvents()
        End While

        While _IsProcessing
            Application.DoEvents()
        End While

    End Sub

    ''' <summary>
    ''' Returns True when submission must stop. That happens on a missing district, an empty year, a
    ''' year whose getFullYear result is not four characters long, or, for scs310 on a QDBI server,
    ''' an existing output file the user chose not to overwrite. Each failure shows a status message
    ''' and focuses the control at fault.
    ''' </summary>
    Private Function CheckSCS310() As Boolean
        'Personnel >> Reports
        With SCS310
            If IsNothing(.qcmbDistrict.SelectedValue) OrElse Trim(.qcmbDistrict.SelectedValue.ToString) = "" Then
                DisplayMsg("District is required")
                .qcmbDistrict.Focus()
                Return True
            ElseIf IsNothing(.qtxtYear.Text) OrElse Trim(.qtxtYear.Text) = "" Then
                DisplayMsg("Year is required")
                .qtxtYear.Focus()
                Return True
            ElseIf getFullYear(.qtxtYear.Text).Length <> 4 Then
                DisplayMsg("Invalid Year")
                .qtxtYear.Focus()
                Return True
            End If

            ' Only scs310 gets the existing-file check; scs300 shares this function, but its file
            ' box is hidden.
            Select Case selReport
                Case "scs310"
                    'If TEXTFILE is selected then show messagebox if the text file already exists in the district folder
                    If _MySocketProxy.ServerDataType = "QDBI" Then
                        ' Label and type pairs passed to CheckFileQDBI: the first two are filled
                        ' and slots 2 to 4 are set empty.
                        Dim szLabels(5) As String
                        Dim szTypes(5) As String
                        szLabels(0) = "xfr"
                        szTypes(0) = "03"

                        szLabels(1) = "SCSDATA"
                        szTypes(1) = "07"
                        For ii As Integer = 2 To 4
                            szLabels(ii) = ""
                            szTypes(ii) = ""
                        Next

                        ' The file is looked up twice, once trimmed as typed and once in upper
                        ' case, each with the 3-digit district as its extension. For example,
                        ' "xref" in district 7 is checked as "xref.007" and "XREF.007", and a hit
                        ' on either one prompts the user.
                        If GlobalServerCalls.CheckFileQDBI(_MySocketProxy, .qtxtFile.Text.Trim & "." & UserDiNo.PadLeft(3, "0"), szLabels, szTypes) = True OrElse
                           GlobalServerCalls.CheckFileQDBI(_MySocketProxy, .qtxtFile.Text.ToUpper & "." & UserDiNo.PadLeft(3, "0"), szLabels, szTypes) = True Then
                            ' Answering No stops the submit and returns focus to the file box. Yes
                            ' falls through to return False, and the submit goes ahead.
                            If MsgBox("WARNING: This file already exists for district " & UserDiNo & "." & vbCrLf & vbCrLf & "Do you wish to overwrite this file?",
                                      MsgBoxStyle.YesNo, "PPACA Analysis Report ( ACA100 )") = MsgBoxResult.No Then
                                .qtxtFile.Focus()
                                Return True
                            End If
                        End If
                    End If
            End Select

            Return False

        End With
    End Function

    ''' <summary>
    ''' Applies the same required-field rules as CheckSCS310 to the SCS400 frame. The existing-file
    ''' check runs only for scs410 on a QDBI server.
    ''' </summary>
    Private Function CheckSCS400() As Boolean
        'Personnel >> Reports
        With SCS400
            If IsNothing(.qcmbDistrict.SelectedValue) OrElse Trim(.qcmbDistrict.SelectedValue.ToString) = "" Then
                DisplayMsg("District is required")
                .qcmbDistrict.Focus()
                Return True
            ElseIf IsNothing(.qtxtYear.Text) OrElse Trim(.qtxtYear.Text) = "" Then
                DisplayMsg("Year is required")
                .qtxtYear.Focus()
                Return True
            ElseIf getFullYear(.qtxtYear.Text).Length <> 4 Then
                DisplayMsg("Invalid Year")
                .qtxtYear.Focus()
                Return True
            End If

            Select Case selReport
                Case "scs410"
                    'If TEXTFILE is selected then show messagebox if the text file already exists in the district folder
                    If _MySocketProxy.ServerDataType = "QDBI" Then
                        Dim szLabels(5) As String
                        Dim szTypes(5) As String
                        szLabels(0) = "xfr"
                        szTypes(0) = "03"

                        szLabels(1) = "SCSDATA"
                        szTypes(1) = "07"
                        For ii As Integer = 2 To 4
                            szLabels(ii) = ""
                            szTypes(ii) = ""
                        Next

                        If GlobalServerCalls.CheckFileQDBI(_MySocketProxy, .qtxtFile.Text.Trim & "." & UserDiNo.PadLeft(3, "0"), szLabels, szTypes) = True OrElse
                            GlobalServerCalls.CheckFileQDBI(_MySocketProxy, .qtxtFile.Text.ToUpper.Trim & "." & UserDiNo.PadLeft(3, "0"), szLabels, szTypes) = True Then
                            If MsgBox("WARNING: This file already exists " & UserDiNo & "." & vbCrLf & vbCrLf & "Do you wish to overwrite this file?",
                                      MsgBoxStyle.YesNo, "PPACA Analysis Report ( ACA100 )") = MsgBoxResult.No Then
                                .qtxtFile.Focus()
                                Return True
                            End If
                        End If
                    End If

            End Select

            Return False

        End With
    End Function

    ''' <summary>
    ''' Applies the same checks to the SCS520 frame. Here the existing-file prompt runs whenever the
    ''' server is QDBI, with no report-code switch, since scs520 is this frame's only code.
    ''' </summary>
    Private Function CheckSCS520() As Boolean
        'Personnel >> Reports
        With SCS520
            If IsNothing(.qcmbDistrict.SelectedValue) OrElse Trim(.qcmbDistrict.SelectedValue.ToString) = "" Then
                DisplayMsg("District is required")
                .qcmbDistrict.Focus()
                Return True
            ElseIf IsNothing(.qtxtYear.Text) OrElse Trim(.qtxtYear.Text) = "" Then
                DisplayMsg("Year is required")
                .qtxtYear.Focus()
                Return True
            ElseIf getFullYear(.qtxtYear.Text).Length <> 4 Then
                DisplayMsg("Invalid Year")
                .qtxtYear.Focus()
                Return True
            End If

            If _MySocketProxy.ServerDataType = "QDBI" Then
                Dim szLabels(5) As String
                Dim szTypes(5) As String
                szLabels(0) = "xfr"
                szTypes(0) = "03"

                szLabels(1) = "SCSDATA"
                szTypes(1) = "07"
                For ii As Integer = 2 To 4
                    szLabels(ii) = ""
                    szTypes(ii) = ""
                Next

                If GlobalServerCalls.CheckFileQDBI(_MySocketProxy, .qtxtFile.Text.Trim & "." & UserDiNo.PadLeft(3, "0"), szLabels, szTypes) = True OrElse
                   GlobalServerCalls.CheckFileQDBI(_MySocketProxy, .qtxtFile.Text.ToUpper.Trim & "." & UserDiNo.PadLeft(3, "0"), szLabels, szTypes) = True Then
                    If MsgBox("WARNING: This file already exists " & UserDiNo & "." & vbCrLf & vbCrLf & "Do you wish to overwrite this file?",
                              MsgBoxStyle.YesNo, "PPACA Analysis Report ( ACA100 )") = MsgBoxResult.No Then
                        .qtxtFile.Focus()
                        Return True
                    End If
                End If
            End If

            Return False

        End With
    End Function
    ''' <summary>
    ''' Adds a required batch ID to the common district and year checks, and does no file lookup.
    ''' </summary>
    Private Function CheckSCS530() As Boolean
        'Personnel >> Reports
        With SCS530
            If IsNothing(.qcmbDistrict.SelectedValue) OrElse Trim(.qcmbDistrict.SelectedValue.ToString) = "" Then
                DisplayMsg("District is required")
                .qcmbDistrict.Focus()
                Return True
            ElseIf IsNothing(.qtxtYear.Text) OrElse Trim(.qtxtYear.Text) = "" Then
                DisplayMsg("Year is required")
                .qtxtYear.Focus()
                Return True
            ElseIf getFullYear(.qtxtYear.Text).Length <> 4 Then
                DisplayMsg("Invalid Year")
                .qtxtYear.Focus()
                Return True
            ElseIf IsNothing(.qtxtBatchID.Text) OrElse Trim(.qtxtBatchID.Text) = "" Then
                DisplayMsg("Batch ID is required")
                .qtxtBatchID.Focus()
                Return True
            End If
            Return False
        End With
    End Function

    ''' <summary>
    ''' Runs on the callback's timeout event. It detaches both handlers and clears both flags so
    ''' that Submit's wait loops end; no message is shown to the user.
    ''' </summary>
    Private Sub HandleTimeout(ByVal sender As Object)
        ' Each removal has its own Try, so a failure detaching one handler still lets the other be
        ' removed and the flags be cleared.
        Try
            RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessReport
        Catch ex As Exception

        End Try
        Try
            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception

        End Try
        _IsSearching = False
        _IsProcessing = False
    End Sub

    Protected Friend Sub ProcessReport(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        ' Status 03 and 04 are final: both detach the handlers and end Submit's wait. Status 01
        ' and 02 leave everything attached, so further replies still reach this method.
        Select Case MH.strStatus
            'Submit Report
            Case "03"
                'Report successfully sent to print spooler server
                RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessReport
                RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
                Dim s1 As String = ""
                MessageBox.Show("Job Submission Successful " & strInfo, "BRIVOZA")
                If _MySocketProxy.ServerDataType = "QDBI" Then
                    s1 = "Last Job " & strInfo
                Else
                    ' Non-QDBI servers show only the first 8 characters of the reply, so strInfo
                    ' must be at least 8 characters long or Substring throws.
                    s1 = "Last Job " & strInfo.Substring(0, 8)
                End If
                DisplayMsg(s1)
                _IsProcessing = False
                _IsSearching = False

            Case "04"
                'Show job script
                RemoveHandler _SocketCallBack.NotifyProcessCommand, AddressOf ProcessReport
                RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
                MessageBox.Show(strInfo, "BRIVOZA")
                _IsProcessing = False
                _IsSearching = False

            Case "01", "02"
                'Do nothing

        End Select
        ' Runs for every status, including 01 and 02. Each reply's text is cut into fixed-width
        ' lines and appended to both the job-script box and holdJobScript. The sender must be a
        ' TELTANORSocketProxy for the cast to succeed.
        If CType(sender, TELTANORSocketProxy).ServerDataType = "MPE" Then


            ' MPE replies use 72-character lines, so a 144-character reply gives 2 lines, read
            ' from positions 1 and 73 of strInfo.
            Dim numLines1 As Double = strInfo.Length / 72

            ' Grows the buffer to one slot past the new total while keeping earlier lines. For
            ' example, 3 held lines plus 2 new gives an upper bound of 5, with the new lines
            ' written to indexes 3 and 4.
            ReDim Preserve holdJobScript(CInt(numLines1) + intJobScriptEntries)
            Dim jobScriptText As String
            For i As Double = 1 To numLines1
                jobScriptText = getJobScriptLine(Mid(strInfo, 1 + ((i - 1) * 72), 72))
                frmJobScript.RichTextBox1.Text += jobScriptText
                holdJobScript(i - 1 + intJobScriptEntries) = jobScriptText
            Next
            intJobScriptEntries = intJobScriptEntries + CInt(numLines1)
        Else

            ' Other servers use 128-character lines and count a partial last line. For example,
            ' 300 characters gives 2.34375 plus 1, CInt makes that 3, and the loop reads positions
            ' 1-128, 129-256 and 257-300.
            Dim numLines2 As Double = strInfo.Length / 128
            If strInfo.Length Mod 128 <> 0 Then numLines2 += 1
            ReDim Preserve holdJobScript(CInt(numLines2) + intJobScriptEntries)
            Dim jobScriptText As String
            For i As Double = 1 To numLines2
                jobScriptText = getJobScriptLine(Mid(strInfo, 1 + ((i - 1) * 128), 128))
                frmJobScript.RichTextBox1.Text += jobScriptText
                holdJobScript(i - 1 + intJobScriptEntries) = jobScriptText
            Next
            intJobScriptEntries = intJobScriptEntries + CInt(numLines2)
        End If
    End Sub

    ''' <summary>
    ''' Returns the segment trimmed, prefixed by one space and ended with a newline, so "  RUN JOB
    ''' " becomes " RUN JOB" plus a line break.
    ''' </summary>
    Private Function getJobScriptLine(ByVal s1 As String) As String
        Dim holdStr As String = ""
        holdStr = holdStr & " " & s1.Trim & Environment.NewLine
        Return holdStr
    End Function

    ''' <summary>
    ''' Clears whichever frame matches selReport; the scs300/scs310 and scs400/scs410 pairs share a
    ''' frame. The Clear Screen menu item repeats this same switch.
    ''' </summary>
    Private Sub tlStrpBttnClear_Click(sender As Object, e As EventArgs) Handles tlStrpBttnClear.Click
        Select Case selReport
            Case "scs310", "scs300"
                SCS310.ClearField()
            Case "scs400", "scs410"
                SCS400.ClearField()
            Case "scs520"
                SCS520.ClearField()
            Case "scs530"
                SCS530.ClearField()
        End Select
    End Sub
    Private Sub tlStrpBttnPrtScreen_Click(sender As Object, e As EventArgs) Handles tlStrpBttnPrtScreen.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    ''' <summary>
    ''' Shared by the toolbar button and the menu item. Each Save routine fills bulk tags and writes
    ''' them under a preset key.
    ''' </summary>
    Private Sub tlStrpBttnSave_Click(sender As Object, e As EventArgs) Handles tlStrpBttnSave.Click, SavePresetsToolStripMenuItem.Click
        Select Case selReport
            Case "scs310"
                SaveSCS310()
            Case "scs300"
                SaveSCS300()
            Case "scs400", "scs410"
                SaveSCS400()
            Case "scs520"
                SaveSCS520()
            Case "scs530"
                SaveSCS530()
        End Select
    End Sub

    ''' <summary>
    ''' Stores every SCS310 field as a tag and saves under the fixed key SCS310. A district must be
    ''' selected, because SelectedValue.ToString is called on it.
    ''' </summary>
    Private Sub SaveSCS310()
        'Personnel
        With SCS310
            Preset.AddBulkTagValue("Title", .qtxtBxRpTitle.Text, False)
            Preset.AddBulkTagValue("Year", .qtxtYear.Text, False)
            Preset.AddBulkTagValue("District", .qcmbDistrict.SelectedValue.ToString, False)

            ' Check states are stored as their ToString text, which RetrieveSCS310 assigns back to
            ' Checked.
            Preset.AddBulkTagValue("AbsReas", .qchkAbsenceReason.Checked.ToString, False)
            Preset.AddBulkTagValue("Ethnic", .qchkEthnic.Checked.ToString, False)
            Preset.AddBulkTagValue("JobClass", .qchkJobClass.Checked.ToString, False)
            Preset.AddBulkTagValue("Lang", .qchkLanguage.Checked.ToString, False)
            Preset.AddBulkTagValue("Loc", .qchkLocation.Checked.ToString, False)

            Preset.AddBulkTagValue("File", .qtxtFile.Text, False)
        End With

        'No Output file
        Preset.SaveBulkTags(PresetSystem, "SCS310", "00", "0001")

    End Sub
    ''' <summary>
    ''' Uses the same SCS310 frame but saves under key SCS300 and omits the File tag, since that box
    ''' is hidden for scs300.
    ''' </summary>
    Private Sub SaveSCS300()
        'Personnel
        With SCS310
            Preset.AddBulkTagValue("Title", .qtxtBxRpTitle.Text, False)
            Preset.AddBulkTagValue("Year", .qtxtYear.Text, False)
            Preset.AddBulkTagValue("District", .qcmbDistrict.SelectedValue.ToString, False)

            Preset.AddBulkTagValue("AbsReas", .qchkAbsenceReason.Checked.ToString, False)
            Preset.AddBulkTagValue("Ethnic", .qchkEthnic.Checked.ToString, False)
            Preset.AddBulkTagValue("JobClass", .qchkJobClass.Checked.ToString, False)
            Preset.AddBulkTagValue("Lang", .qchkLanguage.Checked.ToString, False)
            Preset.AddBulkTagValue("Loc", .qchkLocation.Checked.ToString, False)
        End With

        'No Output file
        Preset.SaveBulkTags(PresetSystem, "SCS300", "00", "0001")

    End Sub
    ''' <summary>
    ''' The key comes from selReport, so scs400 and scs410 keep separate presets even though they
    ''' share this frame and tag set.
    ''' </summary>
    Private Sub SaveSCS400()
        'Personnel
        With SCS400
            Preset.AddBulkTagValue("Title", .qtxtBxRpTitle.Text, False)
            Preset.AddBulkTagValue("Year", .qtxtYear.Text, False)
            Preset.AddBulkTagValue("District", .qcmbDistrict.SelectedValue.ToString, False)
            Preset.AddBulkTagValue("File", .qtxtFile.Text, False)
        End With

        'No Output file
        Preset.SaveBulkTags(PresetSystem, selReport.ToUpper, "00", "0001")

    End Sub

    Private Sub SaveSCS520()
        'Personnel
        With SCS520
            Preset.AddBulkTagValue("Title", .qtxtBxRpTitle.Text, False)
            Preset.AddBulkTagValue("Year", .qtxtYear.Text, False)
            Preset.AddBulkTagValue("District", .qcmbDistrict.SelectedValue.ToString, False)
            Preset.AddBulkTagValue("File", .qtxtFile.Text, False)
        End With

        'No Output file
        Preset.SaveBulkTags(PresetSystem, selReport.ToUpper, "00", "0001")

    End Sub
    ''' <summary>
    ''' Saves the batch ID and both print checkboxes in place of a file name.
    ''' </summary>
    Private Sub SaveSCS530()
        'Personnel
        With SCS530
            Preset.AddBulkTagValue("Title", .qtxtBxRpTitle.Text, False)
            Preset.AddBulkTagValue("Year", .qtxtYear.Text, False)
            Preset.AddBulkTagValue("District", .qcmbDistrict.SelectedValue.ToString, False)
            Preset.AddBulkTagValue("Batch", .qtxtBatchID.Text, False)
            Preset.AddBulkTagValue("PrtAcct", .qchkPrintAcct.Checked.ToString, False)
            Preset.AddBulkTagValue("PrtCmt", .qchkPrintComments.Checked.ToString, False)
        End With

        'No Output file
        Preset.SaveBulkTags(PresetSystem, selReport.ToUpper, "00", "0001")

    End Sub


    ''' <summary>
    ''' Any exception in a Retrieve routine is swallowed here. A failed retrieve therefore leaves
    ''' the fields it had not yet reached unchanged and shows no message.
    ''' </summary>
    Private Sub tlStrpBttnRetrieve_Click(sender As Object, e As EventArgs) Handles tlStrpBttnRetrieve.Click, RetrievePresetsToolStripMenuItem.Click
        Try
            Select Case selReport
                Case "scs310"
                    RetrieveSCS310()
                Case "scs300"
                    RetrieveSCS300()
                Case "scs400", "scs410"
                    RetrieveSCS400()
                Case "scs520"
                    RetrieveSCS520()
                Case "scs530"
                    RetrieveSCS530()
            End Select
        Catch ex As Exception

        End Try
    End Sub


    Private Sub RetrieveSCS310()
        ' Fields are filled only when a preset exists under the same key that SaveSCS310 used.
        If Preset.GetBulkTags(PresetSystem, "SCS310", "00", "0001") Then

            'Personnel
            With SCS310

                .qtxtBxRpTitle.Text = Preset.BulkTagsValue("Title", "")
                .qtxtYear.Text = Preset.BulkTagsValue("Year", "")
                .qcmbDistrict.SelectedValue = Preset.BulkTagsValue("District", "")

                ' With Option Strict Off, the stored text is converted to Boolean on assignment.
                ' The "True" or "False" text saved by SaveSCS310 converts back, but an empty
                ' default cannot be converted and throws, which ends the retrieve.
                .qchkAbsenceReason.Checked = Preset.BulkTagsValue("AbsReas", "")
                .qchkEthnic.Checked = Preset.BulkTagsValue("Ethnic", "")
                .qchkJobClass.Checked = Preset.BulkTagsValue("JobClass", "")
                .qchkLanguage.Checked = Preset.BulkTagsValue("Lang", "")
                .qchkLocation.Checked = Preset.BulkTagsValue("Loc", "")

                .qtxtFile.Text = Preset.BulkTagsValue("File", "")

            End With
        End If
    End Sub
    ''' <summary>
    ''' Reads key SCS300 into the shared SCS310 frame and leaves the hidden file box untouched.
    ''' </summary>
    Private Sub RetrieveSCS300()
        If Preset.GetBulkTags(PresetSystem, "SCS300", "00", "0001") Then

            'Personnel
            With SCS310

                .qtxtBxRpTitle.Text = Preset.BulkTagsValue("Title", "")
                .qtxtYear.Text = Preset.BulkTagsValue("Year", "")
                .qcmbDistrict.SelectedValue = Preset.BulkTagsValue("District", "")

                .qchkAbsenceReason.Checked = Preset.BulkTagsValue("AbsReas", "")
                .qchkEthnic.Checked = Preset.BulkTagsValue("Ethnic", "")
                .qchkJobClass.Checked = Preset.BulkTagsValue("JobClass", "")
                .qchkLanguage.Checked = Preset.BulkTagsValue("Lang", "")
                .qchkLocation.Checked = Preset.BulkTagsValue("Loc", "")

            End With
        End If
    End Sub
    ''' <summary>
    ''' Reads the preset under the current code, matching SaveSCS400, so scs400 and scs410 each
    ''' restore their own values.
    ''' </summary>
    Private Sub RetrieveSCS400()
        If Preset.GetBulkTags(PresetSystem, selReport.ToUpper, "00", "0001") Then

            'Personnel
            With SCS400


                .qtxtBxRpTitle.Text = Preset.BulkTagsValue("Title", "")
                .qtxtYear.Text = Preset.BulkTagsValue("Year", "")
                .qcmbDistrict.SelectedValue = Preset.BulkTagsValue("District", "")
                .qtxtFile.Text = Preset.BulkTagsValue("File", "")

            End With
        End If
    End Sub
    Private Sub RetrieveSCS520()
        If Preset.GetBulkTags(PresetSystem, selReport.ToUpper, "00", "0001") Then

            'Personnel
            With SCS520


                .qtxtBxRpTitle.Text = Preset.BulkTagsValue("Title", "")
                .qtxtYear.Text = Preset.BulkTagsValue("Year", "")
                .qcmbDistrict.SelectedValue = Preset.BulkTagsValue("District", "")
                .qtxtFile.Text = Preset.BulkTagsValue("File", "")

            End With
        End If
    End Sub
    Private Sub RetrieveSCS530()
        If Preset.GetBulkTags(PresetSystem, selReport.ToUpper, "00", "0001") Then

            'Personnel
            With SCS530


                .qtxtBxRpTitle.Text = Preset.BulkTagsValue("Title", "")
                .qtxtYear.Text = Preset.BulkTagsValue("Year", "")
                .qcmbDistrict.SelectedValue = Preset.BulkTagsValue("District", "")
                .qtxtBatchID.Text = Preset.BulkTagsValue("Batch", "")
                .qchkPrintAcct.Checked = Preset.BulkTagsValue("PrtAcct", "")
                .qchkPrintComments.Checked = Preset.BulkTagsValue("PrtCmt", "")

            End With
        End If
    End Sub
    Private Sub CancelCloseF12ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancelCloseF12ToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ClearScreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClearScreenToolStripMenuItem.Click
        Select Case selReport
            Case "scs310", "scs300"
                SCS310.ClearField()
            Case "scs400", "scs410"
                SCS400.ClearField()
            Case "scs520"
                SCS520.ClearField()
            Case "scs530"
                SCS530.ClearField()
        End Select
    End Sub

    Private Sub SubmitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SubmitToolStripMenuItem.Click
        Submit()
    End Sub

    Private Sub PrintScreenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintScreenToolStripMenuItem.Click
        TELTANORFormPrinter.PrintForm(Me, True, True)
    End Sub

    Private Sub tlStrpBttnClose_Click(sender As Object, e As EventArgs) Handles tlStrpBttnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds the job-script window from holdJobScript rather than from the live box, so it shows
    ''' what ProcessReport stored there.
    ''' </summary>
    Private Sub ViewJobScriptToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewJobScriptToolStripMenuItem.Click
        'Show frmJobScript and pass holdJobScript into it
        Dim ii As Integer
        frmJobScript.RichTextBox1.Clear()
        For ii = 1 To UBound(holdJobScript)
            frmJobScript.RichTextBox1.Text += holdJobScript(ii - 1)
        Next

        frmJobScript.Show()
    End Sub

    ''' <summary>
    ''' Created on first read, so Load and the Check, Save, Retrieve and Clear routines can all use
    ''' SCS520 without a separate New.
    ''' </summary>
    Private _SCS520 As ucSCS520
    Friend ReadOnly Property SCS520() As ucSCS520
        Get
            If _SCS520 Is Nothing Then
                _SCS520 = New ucSCS520
            End If
            Return _SCS520
        End Get
    End Property
    Private _SCS530 As ucSCS530
    Friend ReadOnly Property SCS530() As ucSCS530
        Get
            If _SCS530 Is Nothing Then
                _SCS530 = New ucSCS530
            End If
            Return _SCS530
        End Get
    End Property

    ''' <summary>
    ''' Parameterless path: selReport keeps whatever value LoadSelection last set.
    ''' </summary>
    Public Sub New()

        'Call the default sbuprocedure for initializing the component in the form
        InitializeComponent()
        SetUpStatusStrips()

    End Sub
    ''' <summary>
    ''' Sets the shared report code before Load runs. Because the field is Shared, this also changes
    ''' the code seen by any other open frmReport.
    ''' </summary>
    Public Sub New(ByVal Report As String)

        'Call the default sbuprocedure for initializing the component in the form
        InitializeComponent()
        selReport = Report
        SetUpStatusStrips()

    End Sub

    ''' <summary>
    ''' Sets up the left and right status strips for the client
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetUpStatusStrips()

        ' Must run before DisplayMsg is used, because it creates the manager that DisplayMsg
        ' writes to.
        _SSManager = New TELTANORStatusStripManager(Me)

        _SSManager.SetUpStatusStrips(True, True, True, False, False, True, True, True, True, TELTANOREnumerations.TELTANORStatusStripMode.ShowLeftStatusStrip, TELTANOREnumerations.DATA_FORM_MODE.BrowseMode)

    End Sub
    ''' <summary>
    ''' Any key press on the form clears the status message, so a validation message disappears once
    ''' the user types.
    ''' </summary>
    Private Sub Form_Keypreview(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        DisplayMsg("")
    End Sub

    Private Sub frmReport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        SaveSettings()
    End Sub

    ''' <summary>
    ''' Saves the form's settings under the current report code, the same key LoadFormSettings used
    ''' at load, and then calls QSSXDSProxy.UpdateSettings.
    ''' </summary>
    Private Sub SaveSettings()
        SaveFormSettings(Me, selReport)
        QSSXDSProxy.UpdateSettings()
    End Sub

#End Region


End Class
