' Collects district, year, report title and file name for a report request and packs them into a
' fixed-width message. On load it picks a default file name, fills the district combo from the
' global districts dictionary, then resets the fields to the logged-in user's district and year.
' Send builds a header from the user's district, year and site, then appends the GetData body of
' the SCS520 control on frmReport, so that control must already be filled in.
Imports TELTANORSystem
Imports TELTANORSystem.TELTANORNetBase

Public Class ucSCS520
    Dim _dtDistricts As New DataTable("Districts")
    Private Sub ucSCS530_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Only a non-blank default name from the user's security settings is used; otherwise the
        ' name falls back to "SCS520".
        If UserSecurityManager.USERSEC_SCS520.DefaultFileName IsNot Nothing AndAlso UserSecurityManager.USERSEC_SCS520.DefaultFileName.Trim <> "" Then
            qtxtFile.Text = UserSecurityManager.USERSEC_SCS520.DefaultFileName.Trim()
        Else
            qtxtFile.Text = "SCS520"
        End If

        LoadDistrictDropdown()
        ClearField()
    End Sub

    Private Sub LoadDistrictDropdown()
        With _dtDistricts
            .Clear()
            .Columns.Add("Key", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))
            Dim dr As DataRow
            For Each kvp As KeyValuePair(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever) In modGlobal._DistrictsDictionary
                ' Each dictionary value is used as a DISTRICT; its number becomes the key and the
                ' label reads as number, " - ", then name.
                Dim dist As TELTANORSystem.Databases.PERPAY.DISTRICT = kvp.Value
                dr = _dtDistricts.NewRow()
                dr("Key") = dist.No : dr("Description") = dist.No + " - " + dist.Name
                .Rows.Add(dr)
            Next

        End With
        Dim _dvDistricts As New DataView(_dtDistricts)
        _dvDistricts.Sort = "Key"
        ' The distinct ToTable drops repeated Key/Description pairs and keeps the Key sort.
        Dim dtTemp As DataTable = _dvDistricts.ToTable("District", True, "Key", "Description")

        With qcmbDistrict
            .Clear()
            .DataSource = dtTemp
            .ValueMember = "Key"
            .DisplayMember = "Description"
            Try
                .SelectedValue = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
            Catch ex As Exception
                'Just ignore. Usually this type of error happens when user
                'login w/c doesn't exists in district.
            End Try
        End With
    End Sub

    Public Shared Sub Send(ByRef msgSend As String)
        Dim to_client As String = "00"
        Dim user_di_no As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo.PadLeft(3, "0")
        Dim user_year As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear.PadLeft(4, "0")
        Dim siteno As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserSite.PadLeft(4, "0")
        Dim report_type As String = frmReport.selReport + "st.!pjsch.!pact         "
        Dim call_program As String = ""
        ' The call_program field is always 37 blanks.
        For i As Integer = 1 To 37
            call_program += " "
        Next
        Dim strData As String = My.Forms.frmReport.SCS520.GetData()

        ' Order: 2-char client, 3-digit district, 4-digit year, 4-digit site, 37 blanks, report
        ' type, then the body.
        msgSend = to_client + user_di_no + user_year + siteno + call_program + report_type + strData
    End Sub

    Public Function GetData() As String
        Dim sbMsg As New Text.StringBuilder(4000)
        ' District number is zero-padded to 3, so "5" becomes "005"; the title is fixed at 50
        ' characters and the file name at 40.
        sbMsg.Append(qcmbDistrict.SelectedValue.ToString().PadLeft(3, "0"))
        sbMsg.Append(modGlobal.getFullYear(qtxtYear.Text))
        sbMsg.Append(CoreRoutines.GetFixedLengthString(qtxtBxRpTitle.Text.ToString(), 50, " "C, True))
        sbMsg.Append(CoreRoutines.GetFixedLengthString(qtxtFile.Text.ToString(), 40, " "C, True))
        Return sbMsg.ToString
    End Function

    Public Sub ClearField()
        qtxtBxRpTitle.Clear()
        qtxtYear.Text = modGlobal.getFullYear(TELTANORNetBase.TELTANORClass.UserYear)
        qcmbDistrict.SelectedValue = TELTANORNetBase.TELTANORClass.UserDiNo
    End Sub
End Class
