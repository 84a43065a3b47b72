Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' Builds and shows the maintenance screens. Every LaunchMaint returns the form it opened,
''' or Nothing when no screen opens (the caller then shows its own message).
''' </summary>
Public Class MaintLauncher

    ''' <summary>
    ''' Tree-node launch (STT010, STT011, STT012, STT020), chosen by MReq.MaintName.
    ''' </summary>
    Public Shared Function LaunchMaint(sender As Object, refNode As LinkNode, MReq As MaintRequest, emp As Employee.EMP_DATA) As Form
        If MReq Is Nothing OrElse MReq.MaintName Is Nothing Then Return Nothing
        Dim mainForm As frmMain = TryCast(sender, frmMain)
        Dim dsub As D_SUBSTITUTE = Nothing
        Dim dt As DataTable = Nothing

        Select Case MReq.MaintName.ToUpper
            Case "STT010"
                If mainForm Is Nothing Then Return Nothing
                mainForm.GetSubstitute(dsub)
                If dsub Is Nothing Then
                    mainForm.NotSubMessage()
                    Return Nothing
                End If
                ' The form's school list and its save checks read dtSchool, which only the
                ' locations list fills otherwise.
                mainForm.GetSchools()
                TableBuild(dt, "WK")
                Dim frm As New frmSTT010(sender, refNode, MReq, frmSTT010.ReportTitleOption.SUB_TEACH_ASSN_UPDATE, dt, dsub, emp)
                frm.EMPMASK = GetEMPMASK()
                Return ShowMaintForm(sender, MReq, frm)

            Case "STT011"
                If mainForm Is Nothing Then Return Nothing
                mainForm.GetSubstitute(dsub)
                If dsub Is Nothing Then
                    mainForm.NotSubMessage()
                    Return Nothing
                End If
                TableBuild(dt, "HT")
                mainForm.GetAssnHistory(dt)
                If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                    ' Sets frmMain.Messageque, which the caller shows when Nothing comes back.
                    mainForm.NotAssnMessage()
                    Return Nothing
                End If
                Dim frm As New frmSTT011(sender, refNode, MReq, frmSTT011.ReportTitleOption.SUB_TEACH_ASSN_HIST, dt, dsub)
                frm.CurrEmployee = emp
                frm.EMPMASK = GetEMPMASK()
                Return ShowMaintForm(sender, MReq, frm)

            Case "STT012"
                TableBuild(dt, "AT")
                frmMain.GetTeacherAbsenceTypes(dt)
                Dim frm As New frmSTT012(sender, refNode, MReq, frmSTT012.ReportTitleOption.TEACHER_ABSENCE_TYPE_MAINTENANCE, dt)
                Return ShowMaintForm(sender, MReq, frm)

            Case "STT020"
                Dim frm As New frmSTT020(sender, refNode, MReq)
                frm.EMPMASK = GetEMPMASK()
                Return ShowMaintForm(sender, MReq, frm)

            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Grid launch with one key: ST14 cross reference (key = record type), ST13 location (key = the
    ''' location record).
    ''' </summary>
    Public Shared Function LaunchMaint(sender As Object, nodeID As String, MReq As MaintRequest, mode As String, key As String) As Form
        If MReq Is Nothing OrElse MReq.ModID Is Nothing Then Return Nothing
        Select Case Trim(MReq.ModID).ToUpper
            Case "ST14"
                ' frmCrossReference lists the district's job codes (_JobCodes) and locations (dtLocationsSelect) as it is built.
                Dim mainForm As frmMain = TryCast(MReq.Caller, frmMain)
                If mainForm IsNot Nothing Then mainForm.GetJobCodeRecords(_MySocketProxy, TELTANORClass.UserDiNo)
                If mainForm IsNot Nothing Then mainForm.GetSchools(TELTANORClass.UserDiNo)
                Dim frm As New frmCrossReference(sender, MReq, mode, key)
                frm.EMPMASK = GetEMPMASK()
                Return ShowMaintForm(sender, MReq, frm)

            Case "ST13"
                ' frmLocation names its modes CHANGE_MODE / ADD_MODE.
                Dim locMode As String = mode
                If mode = DATA_FORM_MODE.CHANGE.ToString Then
                    locMode = DATA_FORM_MODE.CHANGE_MODE.ToString
                ElseIf mode = DATA_FORM_MODE.ADD_NO_PRELOAD.ToString Then
                    locMode = DATA_FORM_MODE.ADD_MODE.ToString
                End If
                Dim frm As New frmLocation(sender, MReq, locMode, key)
                frm.ShowForm(sender)
                Return frm

            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' SC16 authorization codes list for a year and district; the key is not used by the list.
    ''' </summary>
    Public Shared Function LaunchMaint(sender As Object, nodeID As String, MReq As MaintRequest, mode As String, key As String, year As String, dist As String) As Form
        If MReq Is Nothing OrElse MReq.ModID Is Nothing Then Return Nothing
        Select Case Trim(MReq.ModID).ToUpper
            Case "SC16"
                ' frmAuthMaint opens read-only only for "InspectMode".
                Dim authMode As String = mode
                If mode = DATA_FORM_MODE.INSPECT.ToString Then authMode = "InspectMode"
                Dim frm As New frmAuthMaint(sender, MReq, authMode, year, dist)
                frm.EMPMASK = GetEMPMASK()
                Return ShowMaintForm(sender, MReq, frm)

            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' SC16 single authorization code (detail) from a row of the main form's list.
    ''' </summary>
    Public Shared Function LaunchMaint(sender As Object, nodeID As String, MReq As MaintRequest, mode As String, row As DataRowView, year As String, dist As String) As Form
        If MReq Is Nothing OrElse MReq.ModID Is Nothing Then Return Nothing
        Select Case Trim(MReq.ModID).ToUpper
            Case "SC16"
                ' frmAuthMaintDetail: "0" view only, "2" change, anything else add.
                Dim detailMode As String = mode
                If mode = DATA_FORM_MODE.INSPECT.ToString Then
                    detailMode = "0"
                ElseIf mode = DATA_FORM_MODE.CHANGE.ToString Then
                    detailMode = "2"
                End If
                Dim frm As New frmAuthMaintDetail(sender, MReq, detailMode, year, dist, row)
                frm.EMPMASK = GetEMPMASK()
                Return ShowMaintForm(sender, MReq, frm)

            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Shows the form through ShowForm (modal when the sender is a Form), keeping the mode its
    ''' constructor set.
    ''' </summary>
    Private Shared Function ShowMaintForm(sender As Object, MReq As MaintRequest, frm As VirtualMaintForm) As Form
        frm.ShowForm(sender, frm.Mode)
        Return frm
    End Function

    Private Shared Function GetEMPMASK() As String
        If _SecuritySettings.ContainsKey(EntryPoint.EMPMASK) Then Return _SecuritySettings(EntryPoint.EMPMASK)
        Return Nothing
    End Function

End Class
