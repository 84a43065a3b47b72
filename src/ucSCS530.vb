' Collects the SCS530 report options (district, fiscal year, title, batch ID and two Y/N flags)
' and turns them into a fixed-width request message. On load, the district list is filled from the
' shared districts dictionary, and then the fields are reset to the user's defaults. Send builds a
' header from the user's settings and appends GetData from frmReport.SCS530, not from the instance
' it is called on.
Imports TELTANORSystem.GUI
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.Databases.PERPAY

Public Class ucSCS530
    ''' <summary>
    ''' Clear below removes only rows, so the column adds assume LoadDistrictDropdown runs once per
    ''' instance.
    ''' </summary>
    Dim _dtDistricts As New DataTable("Districts")

    Private Sub ucSCS530_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The list must be filled first, so ClearField can preselect the user's district in it.
        LoadDistrictDropdown()
        ClearField()
    End Sub

    Private Sub LoadDistrictDropdown()
        Dim drNewRow As DataRow
        With _dtDistricts
            .Clear()
            .Columns.Add("Key", System.Type.GetType("System.String"))
            .Columns.Add("Description", System.Type.GetType("System.String"))

            Dim objDistrict As DISTRICT
            For Each districtTemp In _DistrictsDictionary
                objDistrict = districtTemp.Value
                drNewRow = _dtDistricts.NewRow
                drNewRow("Key") = objDistrict.No
                drNewRow("Description") = objDistrict.No & " - " & objDistrict.Name
                .Rows.Add(drNewRow)
            Next
        End With


        Dim dvDistricts As DataView
        dvDistricts = New DataView(_dtDistricts)
        dvDistricts.Sort = "Key"
        ' Passing True keeps only distinct Key/Description rows, ordered by the string Key, so
        ' "10" sorts before "2".
        Dim dtDistricts As DataTable = dvDistricts.ToTable("District", True, "Key", "Description")

        With qcmbDistrict
            .Clear()
            .DataSource = dtDistricts
            .ValueMember = "Key"
            .DisplayMember = "Description"

            ' Any exception from preselecting the user's district is swallowed, leaving the list's
            ' default selection.
            Try
                .SelectedValue = TELTANORClass.UserDiNo
            Catch ex As Exception

            End Try
        End With
    End Sub

    Public Overloads Shared Sub Send(ByRef msgSend As String)

        Const strMessageIndicator As String = "00"
        Dim strDistrict As String
        Dim strYear As String
        Dim strSite As String
        Dim strReportKey As String
        Dim strFiller As String
        Dim intLoopCtr As Integer
        Dim strData As String


        ' Header is "00", 3-digit district, 4-digit year, 4-digit site, 37 spaces, then the report
        ' key and the SCS530 data; district "7" becomes "007". PadLeft never truncates, so a
        ' longer value shifts every later field.
        strDistrict = TELTANORClass.UserDiNo.PadLeft(3, "0")
        strYear = TELTANORClass.UserYear.PadLeft(4, "0")
        strSite = TELTANORClass.UserSite.PadLeft(4, "0")

        'Note: The reportkey (selreport) is tagged on the selected row of the menu. Example 'rs.!pjsch.!pact
        strReportKey = frmReport.selReport & "st.!pjsch.!pact         "
        strFiller = ""

        For intLoopCtr = 1 To 37
            strFiller = strFiller & " "
        Next

        strData = frmReport.SCS530.GetData()
        msgSend = strMessageIndicator & strDistrict & strYear & strSite & strFiller & strReportKey & strData


    End Sub

    ''' <summary>
    ''' Fields are appended in a fixed order that defines the layout: district, year, 50-character
    ''' title, batch ID and two flags. A batch ID of "42" becomes "000042", and longer IDs are not
    ''' cut.
    ''' </summary>
    Public Function GetData() As String

        Dim msgSend As New System.Text.StringBuilder(4000)

        ' 1) District

        msgSend.Append(qcmbDistrict.SelectedValue.ToString.PadLeft(3, "0"))
        ' 2) Fiscal Year

        msgSend.Append(getFullYear((qtxtYear.Text)))

        msgSend.Append(CoreRoutines.GetFixedLengthString(qtxtBxRpTitle.Text.ToString, 50, " ", True))
        ' 4) Batch ID

        msgSend.Append(qtxtBatchID.Text.PadLeft(6, "0"))
        ' 5) Print Acct Classes

        msgSend.Append(IIf(qchkPrintAcct.Checked = True, "Y", "N"))
        ' 6) Print Comments

        msgSend.Append(IIf(qchkPrintComments.Checked = True, "Y", "N"))

        Return msgSend.ToString
    End Function

    Public Sub ClearField()
        qtxtBxRpTitle.Clear()

        ' The year goes through getFullYear here, and GetData applies it again when the message is
        ' built.
        qtxtYear.Text = getFullYear(TELTANORClass.UserYear)
        qcmbDistrict.SelectedValue = TELTANORClass.UserDiNo

        qtxtBatchID.Text = ""
        qchkPrintAcct.Checked = False
        qchkPrintComments.Checked = False

    End Sub

End Class
