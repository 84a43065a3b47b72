' Looks up district records held in two DataTables whose DataObject column carries the district
' objects. The getters hand out copies, so callers' edits do not reach the stored tables, while
' the setters keep the table passed in. The indexer and GLDSYSDistrict read the stored tables
' through filtered DataViews.
Imports TELTANORSystem.Databases

Public Class DistrictRecords
    Private _DistrictsDataSet As New DataTable("DistrictsDataSet")
    Private _GLDSYSDistrictsDataSet As New DataTable("DistrictsDataSet")

    Public Property DistrictDataSet() As DataTable
        Get
            Return _DistrictsDataSet.Copy
        End Get
        Set(ByVal Value As DataTable)
            _DistrictsDataSet = Value
        End Set
    End Property

    Public Property GLDSYSDistrictDataSet() As DataTable
        Get
            Return _GLDSYSDistrictsDataSet.Copy
        End Get
        Set(ByVal Value As DataTable)
            _GLDSYSDistrictsDataSet = Value
        End Set
    End Property
    Default Public ReadOnly Property DisplayDistrict(ByVal District As String) As String
        Get
            Return DistrictDisplayName(District)
        End Get
    End Property

    Public ReadOnly Property GLDSYSDistrict(ByVal District As String, ByVal Year As String) As GLDSYS.DISTRICT
        Get
            Return GLDDistrictRecord(District, Year)
        End Get
    End Property


    ''' <summary>
    ''' Filters on the No column, with single quotes doubled for the RowFilter, so a'b becomes
    ''' 'a''b'. The first row whose DataObject is a non-Nothing PERPAY.DISTRICT yields "No - Name".
    ''' Rows that fail the cast are skipped, and with no match the input is returned unchanged.
    ''' </summary>
    Private Function DistrictDisplayName(ByVal District As String) As String
        Dim returnvar As String = District
        Dim findstr As String = "No= '" & Replace(District, "'", "''") & "'"
        Dim dv As New DataView(_DistrictsDataSet, findstr, "No", DataViewRowState.CurrentRows)
        For Each dr As DataRowView In dv
            Dim c As PERPAY.DISTRICT
            c = Nothing
            Try
                c = dr("DataObject")
            Catch ex As System.Exception
                Continue For
            End Try
            If Not IsNothing(c) Then
                returnvar = c.No & " - " & c.Name
                Exit For
            End If
        Next
        Return returnvar
    End Function
    ''' <summary>
    ''' Filters on both No and YrNo. Every matching row is assigned in turn, so the last one whose
    ''' DataObject converts wins. With no match, the freshly created GLDSYS.DISTRICT is returned.
    ''' </summary>
    Private Function GLDDistrictRecord(ByVal District As String, ByVal Year As String) As GLDSYS.DISTRICT
        Dim returnvar As New GLDSYS.DISTRICT
        Dim findstr As String = "No = '" & Replace(District, "'", "''") & "' AND YrNo = '" & Replace(Year, "'", "''") & "'"
        Dim dv As New DataView(_GLDSYSDistrictsDataSet, findstr, "No", DataViewRowState.CurrentRows)
        For Each dr As DataRowView In dv
            Try
                returnvar = dr("DataObject")
            Catch ex As System.Exception
            End Try
        Next
        Return returnvar
    End Function

End Class
