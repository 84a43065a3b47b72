' Builds a report-request panel where the user picks a district, year, title and five Y/N options,
' and turns those choices into one fixed-position message string. On load it fills the year, the
' default output file name and the district list. The shared Send method writes a fixed header and
' then appends the GetData string of the form instance held as frmReport.SCS310. Both GetData and
' Load branch on frmReport.selReport.
Imports System.Text

Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases.PERPAY

Public Class ucSCS310
    Dim _dtDistricts As New DataTable("Districts")
    Private Sub ucBM0210_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        qtxtYear.Text = getFullYear(TELTANORClass.UserYear)
        Select Case frmReport.selReport
            Case "scs310"
                ' Uses the trimmed saved file name if one exists, otherwise "SCS310".
                If UserSecurityManager.USERSEC_SCS310.DefaultFileName IsNot Nothing AndAlso UserSecurityManager.USERSEC_SCS310.DefaultFileName.Trim <> "" Then
                    qtxtFile.Text = UserSecurityManager.USERSEC_SCS310.DefaultFileName.Trim
                Else
                    qtxtFile.Text = "SCS310"
                End If
            Case Else
                ' For other reports the file name is not sent, so its box and label are hidden.
                qtxtFile.Visible = False
                Label1.Visible = False
        End Select
        LoadDistrictDropdown()
    End Sub

    Private Sub LoadDistrictDropdown()
        Dim nRow As DataRow
        With _dtDistricts
            .Clear()
            .Columns.Add("Key", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))
            Dim district As DISTRICT
            ' Each dictionary entry is cast to DISTRICT, so every value must be a DISTRICT.
            For Each kvp As KeyValuePair(Of String, IMasterfileRetriever) In _DistrictsDictionary
                district = CType(kvp.Value, DISTRICT)
                nRow = _dtDistricts.NewRow()
                nRow("Key") = district.No
                nRow("Description") = district.No & " - " & district.Name
                .Rows.Add(nRow)
            Next
        End With
        ' Sorts rows by district number; the True argument keeps only distinct Key/Description
        ' pairs.
        Dim dtDistSorted As DataTable = New DataView(_dtDistricts) With {.Sort = "Key"}.ToTable("District", True, New String() {"Key", "Description"})

        With qcmbDistrict
            .Clear()
            .DataSource = dtDistSorted
            .ValueMember = "Key"
            .DisplayMember = "Description"
            ' If the user's district is not in the list, the error is ignored and the default
            ' selection stays.
            Try
                .SelectedValue = TELTANORClass.UserDiNo
            Catch ex As Exception
            End Try
        End With
    End Sub

    Public Shared Sub Send(ByRef msgSend As String)
        Dim fileCode As String = "00"
        ' PadLeft only widens, so district "5" becomes "005", but a longer value is not cut.
        Dim diCode As String = TELTANORClass.UserDiNo.PadLeft(3, "0"c)
        Dim fiscalyear As String = TELTANORClass.UserYear.PadLeft(4, "0"c)
        Dim site As String = TELTANORClass.UserSite.PadLeft(4, "0"c)
        Dim tranCode As String = frmReport.selReport + "st.!pjsch.!pact         "
        Dim filler As String = ""
        Dim i As Integer
        ' Builds 37 spaces between the site and the transaction code.
        For i = 1 To 37
            filler = filler & " "
        Next
        Dim dataToSend As String = frmReport.SCS310.GetData()
        msgSend = fileCode & diCode & fiscalyear & site & filler & tranCode & dataToSend
    End Sub
    Public Function GetData() As String
        Dim stData As New StringBuilder(4000)
        ' Field order is district (3), year, title (50), five Y/N flags, then for scs310 the file
        ' name (40).
        stData.Append(qcmbDistrict.SelectedValue.ToString.PadLeft(3, "0"c))
        stData.Append(getFullYear(qtxtYear.Text))
        stData.Append(GetFixedLengthString(qtxtBxRpTitle.Text.ToString(), 50, " "c, True))
        stData.Append(IIf(qchkAbsenceReason.Checked, "Y", "N"))
        stData.Append(IIf(qchkEthnic.Checked, "Y", "N"))
        stData.Append(IIf(qchkLanguage.Checked, "Y", "N"))
        stData.Append(IIf(qchkJobClass.Checked, "Y", "N"))
        stData.Append(IIf(qchkLocation.Checked, "Y", "N"))
        Select Case frmReport.selReport
            Case "scs310"
                stData.Append(GetFixedLengthString(qtxtFile.Text.ToString(), 40, " "c, True))
        End Select
        Return stData.ToString
    End Function

    ''' <summary>
    ''' Leaves the file name box unchanged.
    ''' </summary>
    Public Sub ClearField()
        qtxtBxRpTitle.Clear()
        qtxtYear.Text = getFullYear(TELTANORClass.UserYear)
        qcmbDistrict.SelectedValue = TELTANORClass.UserDiNo
        qchkAbsenceReason.Checked = False
        qchkEthnic.Checked = False
        qchkJobClass.Checked = False
        qchkLanguage.Checked = False
        qchkLocation.Checked = False
    End Sub

End Class
