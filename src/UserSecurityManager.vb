Imports TELTANORSystem.TELTANORNetBase

''' <summary>
''' The user's USERSEC settings for this program, read as EntryPoint.GetUserSecurity reads its
''' records: TELTANORClass.ProcessRequestForUSERSEC(recordName, 1, 70), one 70-character record
''' per name, read from the server at each use. Flags are "Y"/"N" (read with HPYesNoToBoolean); a
''' missing record reads as blanks, which denies every flag.
''' </summary>
Public NotInheritable Class UserSecurityManager

    Private Const USERSEC_RECORD_LENGTH As Integer = 70

    Private Sub New()
        ' Shared members only
    End Sub

    ''' <summary>
    ''' The record of the given name, blank-filled to 70 characters; blanks when the request fails.
    ''' </summary>
    Private Shared Function GetRecord(ByVal recordName As String) As String
        Dim rec As String = Nothing
        Try
            rec = TELTANORClass.ProcessRequestForUSERSEC(recordName, 1, USERSEC_RECORD_LENGTH)
        Catch ex As Exception
            rec = Nothing
        End Try
        Return CoreRoutines.GetFixedLengthString(rec, USERSEC_RECORD_LENGTH, " "c, True)
    End Function

    Private Shared Function Field(ByVal recordName As String, ByVal start As Integer, ByVal length As Integer) As String
        Return GetRecord(recordName).Substring(start - 1, length)
    End Function

    ''' <summary>
    ''' District numbers as integers ("05" and "5" give 5); -1 when not numeric.
    ''' </summary>
    Private Shared Function DistrictNumber(ByVal dist As String) As Integer
        Dim n As Integer
        If Integer.TryParse(Trim(dist), n) Then Return n
        Return -1
    End Function

#Region "Change SSN (CHGSSN0 / CHGSSN1)"

    Private Shared _ChangeSSNDistricts() As Boolean

    ''' <summary>
    ''' Loads the districts in which the user may change an employee's SSN. Like CHGDIS, the two
    ''' records CHGSSN0 and CHGSSN1 give 50 flags each, district N at position N of the joined
    ''' 100 characters.
    ''' </summary>
    Friend Shared Sub InitializeChangeSSNDistrictsArray()
        Dim flags As String = Field("CHGSSN0", 1, 50) & Field("CHGSSN1", 1, 50)
        Dim result(flags.Length) As Boolean
        For idx As Integer = 1 To flags.Length
            result(idx) = HPYesNoToBoolean(flags.Substring(idx - 1, 1))
        Next
        _ChangeSSNDistricts = result
    End Sub

    Friend Shared Function IsSSNChangeAllowedForDistrict(ByVal dist As String) As Boolean
        If _ChangeSSNDistricts Is Nothing Then InitializeChangeSSNDistrictsArray()
        Dim n As Integer = DistrictNumber(dist)
        If n < 1 OrElse n > UBound(_ChangeSSNDistricts) Then Return False
        Return _ChangeSSNDistricts(n)
    End Function

#End Region

#Region "Employee ID types (EIDEFnn / EIDCTL)"

    ''' <summary>
    ''' What the user may do with one employee ID type. EIDCTL codes: "V" view, "A" assign,
    ''' "C" change, "B" assign and change; anything else is NoView.
    ''' </summary>
    Friend Enum EIDAccess
        NoView = 0
        ViewOnly = 1
        AssignOnly = 2
        ChangeOnly = 3
        AssignAndChange = 4
    End Enum

    ''' <summary>
    ''' One employee ID type definition, record EIDEFnn (nn = 01, 02 ...): ID 1-4, Desc 5-34,
    ''' MaxIDLen 35-36, OwningDistrict 37-38 (blank or "00" = every district), Editable 39 (Y/N).
    ''' </summary>
    Friend Class USERSEC_EIDEF_REC
        Public ID As String
        Public Desc As String
        Public MaxIDLen As Integer
        Public OwningDistrict As String
        Public Editable As Boolean

        Friend Shared Function FromString(ByVal rec As String) As USERSEC_EIDEF_REC
            Dim s As String = CoreRoutines.GetFixedLengthString(rec, USERSEC_RECORD_LENGTH, " "c, True)
            Dim result As New USERSEC_EIDEF_REC
            With result
                .ID = s.Substring(0, 4)
                .Desc = s.Substring(4, 30)
                .MaxIDLen = SafeString2Integer(Trim(s.Substring(34, 2)))
                .OwningDistrict = s.Substring(36, 2)
                .Editable = HPYesNoToBoolean(s.Substring(38, 1))
            End With
            Return result
        End Function

        ''' <summary>
        ''' A type owned by no district is valid everywhere. An owned type is valid only for its
        ''' own district, so not when no district is given.
        ''' </summary>
        Public Function IsValidForDistrict(ByVal dist As String) As Boolean
            Dim owner As Integer = DistrictNumber(OwningDistrict)
            If String.IsNullOrEmpty(Trim(OwningDistrict)) OrElse owner = 0 Then Return True
            If String.IsNullOrEmpty(Trim(dist)) Then Return False
            Return DistrictNumber(dist) = owner
        End Function
    End Class

    ''' <summary>
    ''' The user's access to one ID type, an entry of record EIDCTL.
    ''' </summary>
    Friend Class USERSEC_EIDACCESS_SPEC
        Public ID As String
        Public Access As EIDAccess

        Friend Shared Function CodeToAccess(ByVal code As String) As EIDAccess
            Select Case UCase(code)
                Case "V" : Return EIDAccess.ViewOnly
                Case "A" : Return EIDAccess.AssignOnly
                Case "C" : Return EIDAccess.ChangeOnly
                Case "B" : Return EIDAccess.AssignAndChange
                Case Else : Return EIDAccess.NoView
            End Select
        End Function
    End Class

    ''' <summary>
    ''' The ID type definitions, keyed by the untrimmed 4-character ID.
    ''' </summary>
    Friend Class USERSEC_EIDEF_TABLE
        Public ItemDic As New Dictionary(Of String, USERSEC_EIDEF_REC)

        Public ReadOnly Property Count As Integer
            Get
                Return ItemDic.Count
            End Get
        End Property

        ''' <summary>
        ''' Nothing when the table is empty.
        ''' </summary>
        Public ReadOnly Property ItemsArray As USERSEC_EIDEF_REC()
            Get
                If Count <= 0 Then Return Nothing
                Dim result(Count - 1) As USERSEC_EIDEF_REC
                ItemDic.Values.CopyTo(result, 0)
                Return result
            End Get
        End Property
    End Class

    Private Shared _EIDEFXX As USERSEC_EIDEF_TABLE
    Private Shared _EIDCTL As Dictionary(Of String, USERSEC_EIDACCESS_SPEC)

    ''' <summary>
    ''' All ID type definitions: records EIDEF01, EIDEF02 ... up to the first blank one (at most
    ''' 99).
    ''' </summary>
    Friend Shared ReadOnly Property USERSEC_EIDEFXX As USERSEC_EIDEF_TABLE
        Get
            If _EIDEFXX Is Nothing Then
                Dim table As New USERSEC_EIDEF_TABLE
                For n As Integer = 1 To 99
                    Dim rec As String = GetRecord("EIDEF" & n.ToString("00"))
                    If String.IsNullOrEmpty(Trim(rec)) Then Exit For
                    Dim def As USERSEC_EIDEF_REC = USERSEC_EIDEF_REC.FromString(rec)
                    If String.IsNullOrEmpty(Trim(def.ID)) Then Continue For
                    If Not table.ItemDic.ContainsKey(def.ID) Then table.ItemDic.Add(def.ID, def)
                Next
                _EIDEFXX = table
            End If
            Return _EIDEFXX
        End Get
    End Property

    ''' <summary>
    ''' The user's access to the ID type, from record EIDCTL: up to 14 entries of 5 characters,
    ''' ID (4) + access code (1). Nothing when the type has no entry.
    ''' </summary>
    Friend Shared ReadOnly Property USERSEC_EIDCTL(ByVal id As String) As USERSEC_EIDACCESS_SPEC
        Get
            If _EIDCTL Is Nothing Then
                Dim dic As New Dictionary(Of String, USERSEC_EIDACCESS_SPEC)
                Dim rec As String = GetRecord("EIDCTL")
                For pos As Integer = 0 To USERSEC_RECORD_LENGTH - 5 Step 5
                    Dim entryID As String = rec.Substring(pos, 4)
                    If String.IsNullOrEmpty(Trim(entryID)) Then Exit For
                    If Not dic.ContainsKey(entryID) Then
                        dic.Add(entryID, New USERSEC_EIDACCESS_SPEC With {
                                .ID = entryID,
                                .Access = USERSEC_EIDACCESS_SPEC.CodeToAccess(rec.Substring(pos + 4, 1))})
                    End If
                Next
                _EIDCTL = dic
            End If
            If id Is Nothing OrElse Not _EIDCTL.ContainsKey(id) Then Return Nothing
            Return _EIDCTL(id)
        End Get
    End Property

#End Region

#Region "Auto action log (GUIPAFdd)"

    ''' <summary>
    ''' Action-log settings of one district, record GUIPAF + district (two digits, e.g. GUIPAF05):
    ''' position 1 = automatic PAF logging (Y/N).
    ''' </summary>
    Friend Class USERSEC_GUIPAF_DI
        Public AutoPAFLoggingEnabled As Boolean

        ''' <summary>
        ''' With no district given, the user's own district (TELTANORClass.UserDiNo) is used.
        ''' </summary>
        Friend Shared Function GetForDistrict(ByVal dist As String) As USERSEC_GUIPAF_DI
            If String.IsNullOrEmpty(Trim(dist)) Then dist = TELTANORClass.UserDiNo
            Dim n As Integer = DistrictNumber(dist)
            Dim result As New USERSEC_GUIPAF_DI
            If n < 0 Then Return result
            result.AutoPAFLoggingEnabled = HPYesNoToBoolean(Field("GUIPAF" & n.ToString("00"), 1, 1))
            Return result
        End Function
    End Class

#End Region

#Region "Employee lists (GETEML)"

    ''' <summary>
    ''' Record GETEML: position 1 = new-format employee lists may be loaded (Y/N).
    ''' </summary>
    Friend NotInheritable Class USERSEC_GETEML
        Private Sub New()
        End Sub

        Friend Shared ReadOnly Property LoadNewFormatEmployeeLists As Boolean
            Get
                Return HPYesNoToBoolean(Field("GETEML", 1, 1))
            End Get
        End Property
    End Class

#End Region

#Region "Batch jobs (SCS500, SCS510, SCS310, SCS410, SCS520)"

    ''' <summary>
    ''' Record SCS500 (authorization code generation): GenerateCodeSecurity 1 ("0" task hidden,
    ''' "1" no access, "2" may not submit), AllowMaintenance 2, AllowAdditionalEntries 3,
    ''' AllowExportImmediately 4, ExportImmediatelyDefault 5, DefaultAuthCodeLength 6-7,
    ''' DefaultEndDateRule 8, DefaultExpirationDateRule 9, DefaultExpirationDateLength 10-11,
    ''' DefaultFileName 12-61.
    ''' </summary>
    Friend NotInheritable Class USERSEC_SCS500
        Private Const REC As String = "SCS500"

        Private Sub New()
        End Sub

        Friend Shared ReadOnly Property GenerateCodeSecurity As String
            Get
                Return Field(REC, 1, 1)
            End Get
        End Property

        Friend Shared ReadOnly Property AllowMaintenance As Boolean
            Get
                Return HPYesNoToBoolean(Field(REC, 2, 1))
            End Get
        End Property

        Friend Shared ReadOnly Property AllowAdditionalEntries As Boolean
            Get
                Return HPYesNoToBoolean(Field(REC, 3, 1))
            End Get
        End Property

        Friend Shared ReadOnly Property AllowExportImmediately As Boolean
            Get
                Return HPYesNoToBoolean(Field(REC, 4, 1))
            End Get
        End Property

        Friend Shared ReadOnly Property ExportImmediatelyDefault As Boolean
            Get
                Return HPYesNoToBoolean(Field(REC, 5, 1))
            End Get
        End Property

        ''' <summary>
        ''' 0 when blank, which leaves code bounds unpadded.
        ''' </summary>
        Friend Shared ReadOnly Property DefaultAuthCodeLength As Integer
            Get
                Return SafeString2Integer(Trim(Field(REC, 6, 2)))
            End Get
        End Property

        Friend Shared ReadOnly Property DefaultEndDateRule As String
            Get
                Return Field(REC, 8, 1)
            End Get
        End Property

        Friend Shared ReadOnly Property DefaultExpirationDateRule As String
            Get
                Return Field(REC, 9, 1)
            End Get
        End Property

        ''' <summary>
        ''' Days (rule 2) or day of month (rules 3, 4); 0 when the record leaves it blank.
        ''' </summary>
        Friend Shared ReadOnly Property DefaultExpirationDateLength As Integer
            Get
                Return CInt(Val(Field(REC, 10, 2)))
            End Get
        End Property

        Friend Shared ReadOnly Property DefaultFileName As String
            Get
                Return Field(REC, 12, 50)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Records SCS510, SCS310, SCS410 and SCS520: DefaultFileName 1-50.
    ''' </summary>
    Friend NotInheritable Class USERSEC_SCS510
        Private Sub New()
        End Sub

        Friend Shared ReadOnly Property DefaultFileName As String
            Get
                Return Field("SCS510", 1, 50)
            End Get
        End Property
    End Class

    Friend NotInheritable Class USERSEC_SCS310
        Private Sub New()
        End Sub

        Friend Shared ReadOnly Property DefaultFileName As String
            Get
                Return Field("SCS310", 1, 50)
            End Get
        End Property
    End Class

    Friend NotInheritable Class USERSEC_SCS410
        Private Sub New()
        End Sub

        Friend Shared ReadOnly Property DefaultFileName As String
            Get
                Return Field("SCS410", 1, 50)
            End Get
        End Property
    End Class

    Friend NotInheritable Class USERSEC_SCS520
        Private Sub New()
        End Sub

        Friend Shared ReadOnly Property DefaultFileName As String
            Get
                Return Field("SCS520", 1, 50)
            End Get
        End Property
    End Class

#End Region

End Class
