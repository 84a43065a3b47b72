' The control collects a district, year, report title and, for the scs410 report only, a file
' name, then turns them into one fixed-width request string. On load it stores itself in a shared
' field, fills in the year, shows or hides the file-name box by report, and binds the district
' combo from the districts dictionary. The shared Send builds a header from the user's district,
' year and site, then appends GetData from the last shown instance. So an instance must have
' loaded or become visible before Send is called.
Imports System.Text
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.GUI
Imports System.IO
Imports TELTANORSystem.TELTANORNetBase

Public Class ucSCS400

    'Used for SCS400 and SCS410
    Private _dtDistricts As New DataTable("Districts")
    'The instance of this control last shown on the report screen
    Private Shared _shown As ucSCS400

    Private Sub ucBM0210_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Send is shared and reads its data through this field, so it has to point at a live
        ' control.
        _shown = Me
        ' Set the year as current year
        qtxtYear.Text = getFullYear(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear)

        Select Case frmReport.selReport
            Case "scs410"
                If USERSEC_SCS410.DefaultFileName IsNot Nothing AndAlso USERSEC_SCS410.DefaultFileName.Trim() <> "" Then
                    qtxtFile.Text = USERSEC_SCS410.DefaultFileName.Trim()
                Else
                    qtxtFile.Text = "SCS410"
                End If
            Case Else
                qtxtFile.Visible = False
                Label1.Visible = False
        End Select

        LoadDistrictDropdown()
    End Sub

    Private Sub ucSCS400_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        ' Re-registering on becoming visible makes Send use the instance now on screen.
        If Visible Then _shown = Me
    End Sub

    Private Sub LoadDistrictDropdown()
        Dim dt As DataTable
        Dim dataRow As DataRow

        With _dtDistricts
            'First we need to fill the source datatable with all of the data in the Master File.
            .Clear()
            .Columns.Add("Key", Type.GetType("System.String"))
            .Columns.Add("Description", Type.GetType("System.String"))

            For Each kvp As KeyValuePair(Of String, TELTANORSystem.TELTANORNetBase.IMasterfileRetriever) In _DistrictsDictionary
                ' Each dictionary value must be a DISTRICT, or this cast throws.
                Dim dis = CType(kvp.Value, TELTANORSystem.Databases.PERPAY.DISTRICT)
                dataRow = _dtDistricts.NewRow()

                dataRow("Key") = dis.No
                dataRow("Description") = dis.No & " - " & dis.Name
                .Rows.Add(dataRow)
            Next
        End With

        'Now we to grab the unique codes and descriptions so we don't get duplicates.
        dt = New DataView(_dtDistricts) With {.Sort = "Key"}.ToTable("District", True, "Key", "Description")

        'Populate the combo passing in the unique list
        With qcmbDistrict
            .Clear()
            .DataSource = dt
            .ValueMember = "Key"
            .DisplayMember = "Description"

            ' If the user's district can't be selected, the exception is ignored and the combo
            ' keeps whatever selection binding gave it.
            Try
                .SelectedValue = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo
            Catch ex As Exception

            End Try

        End With
    End Sub

    Public Shared Sub Send(ByRef msgSend As String)
        'Header
        Dim msgHeader As String = "00"
        'Goes to District
        Dim msgDi As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo.PadLeft(3, "0"c)
        'Goes to Year
        Dim msgYr As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear.PadLeft(4, "0"c)
        'goes to Site
        Dim msgSite As String = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserSite.PadLeft(4, "0"c)

        ' The report name is followed by fixed text and trailing spaces.
        Dim prgmName As String = frmReport.selReport + "st.!pjsch.!pact         "
        Dim msgSpaces As String = ""

        ' This builds a 37-space filler. The header becomes 2 + 3 + 4 + 4 + 37 characters before
        ' the program name, so district "7" is sent as "007".
        For intCtr = 1 To 37
            msgSpaces = msgSpaces + " "
        Next

        Dim msgData As String = (_shown.GetData())

        msgSend = msgHeader + msgDi + msgYr + msgSite + msgSpaces + prgmName + msgData

    End Sub

    Public Function GetData() As String

        Dim sb As New StringBuilder(4000)

        ' This throws if no district is selected. A value of "12" becomes "012".
        sb.Append(qcmbDistrict.SelectedValue.ToString().PadLeft(3, "0"c))
        sb.Append(getFullYear(qtxtYear.Text))
        sb.Append(CoreRoutines.GetFixedLengthString(qtxtBxRpTitle.Text.ToString, 50, " "c, True))

        Select Case frmReport.selReport
            Case "scs410"
                ' Only scs410 appends the 40-wide file-name field, so its data is longer than
                ' other reports'.
                sb.Append(CoreRoutines.GetFixedLengthString(qtxtFile.Text.ToString, 40, " "c, True))
        End Select

        Return sb.ToString

    End Function

    Public Sub ClearField()

        qtxtBxRpTitle.Clear()
        qtxtYear.Text = getFullYear(TELTANORSystem.TELTANORNetBase.TELTANORClass.UserYear)
        ' This resets to the user's district, as the load does.
        qcmbDistrict.SelectedValue = TELTANORSystem.TELTANORNetBase.TELTANORClass.UserDiNo

    End Sub

End Class
