' Checks a substitute ID against the server in two chained requests and keeps the personnel record
' it finds. ValidateSubID sends a lookup keyed on district and ID, and insertPerPay receives the
' reply. Only if that lookup succeeds does it send a second request keyed on the returned SSN and
' year, which insertSubRec answers. The callbacks report back through the bValid, bDoneChecking
' and _message fields, which ResetLocalVars clears before each request. Message and Perpay_record
' expose the outcome after the call returns.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases
Imports TELTANORSystem

Public Class DataExtractor

    Private Const SUB_NOT_FOUND As String = "Substitute ID not found in PER-PAY"
    Private Const STT_NOT_FOUND As String = "No STT records found for this Sub ID"
    ''' <summary>
    ''' Reused across calls. GetData clears its command key and insert delegate after each request,
    ''' so both are set again before every GetData.
    ''' </summary>
    Private dpx As DataprocessorX
    Private bValid As Boolean
    Private _message As String
    ''' <summary>
    ''' Set by either callback when the server replied. It stays False after a timeout or an
    ''' unrecognised status, and ValidateSubID treats that as failure.
    ''' </summary>
    Private bDoneChecking As Boolean
#Region "Create Perpay Record From Search NCA Robot"


    Private _perpay_record As Databases.PERPAY.PER_PAY

    ReadOnly Property Perpay_record() As Databases.PERPAY.PER_PAY
        Get
            Return _perpay_record
        End Get
    End Property

    ReadOnly Property Message() As String
        Get
            Return _message
        End Get
    End Property


    ''' <summary>
    ''' Returns True only when both the PER-PAY lookup and the STT lookup returned at least one
    ''' record. Otherwise Message holds SUB_NOT_FOUND or STT_NOT_FOUND, or is empty when no callback
    ''' ran. Key example: dist "5" becomes "005", followed by GetFormattedID(id).
    ''' </summary>
    Public Function ValidateSubID(ByVal dist As String, ByVal id As String, ByVal CCYY As String) As Boolean
        ResetLocalVars()

        Dim ck As New CommandKey
        Dim sb As New System.Text.StringBuilder
        sb.Append(dist.PadLeft(3, "0"c))
        sb.Append(GetFormattedID(id))
        ck.CK_TaskApp = "HRE"
        ck.CK_TaskModule = "HRSTT"
        ck.CK_TaskTask = "GENERAL"
        ck.CK_Command = "10"
        ck.CK_Option = "02" 'Option 2, sub name, call option 1 of command 4
        ck.CK_ipStatus = "00"
        ck.CK_ipEncrypt = "N"
        ck.CK_Key = sb.ToString
        ck.CK_StatusMessageFail = ""
        ck.CK_StatusMessageSuccess = ""

        If dpx Is Nothing Then
            dpx = New DataprocessorX(ck, Nothing, _MySocketProxy)
        Else
            dpx.CommandKey = ck
        End If
        dpx.SetDatAction(DataprocessorX.DataActions.RetrieveData)
        dpx.UseDynamicBuffer = False
        dpx.InsertRecordDelegate = AddressOf insertPerPay
        dpx.GetData()
        Application.DoEvents()

        ' No messages are pumped here. GetData has already returned, so an answer exists only if an
        ' insert callback set bDoneChecking during that call.
        If Not bDoneChecking Then    'DPX gave no Answer
            Return False
        End If

        If Not bValid Then
            Return bValid
        Else
            ' Clears the first answer so the second request's flags are judged on their own.
            ' Perpay_record is kept because its Ssn builds the next key.
            ResetLocalVars()

            sb = New System.Text.StringBuilder
            sb.Append(dist.PadLeft(3, "0"c))
            sb.Append(Perpay_record.Ssn)
            ' A two-digit year goes through GetCCYYfromYYString; any other length is appended as
            ' given.
            If CCYY.Length = 2 Then
                sb.Append(GetCCYYfromYYString(CCYY))
            Else
                sb.Append(CCYY)
            End If

            ck.CK_Command = "04"
            ck.CK_Option = "01"
            ck.CK_ipStatus = "00"
            ck.CK_ipEncrypt = "N"
            ck.CK_Key = sb.ToString
            ck.CK_StatusMessageFail = ""
            ck.CK_StatusMessageSuccess = ""

            If dpx Is Nothing Then
                dpx = New DataprocessorX(ck, Nothing, _MySocketProxy)
            Else
                dpx.CommandKey = ck
            End If
            dpx.SetDatAction(DataprocessorX.DataActions.RetrieveData)
            dpx.UseDynamicBuffer = False
            dpx.InsertRecordDelegate = AddressOf insertSubRec
            dpx.GetData()
            Application.DoEvents()

            If Not bDoneChecking Then    'DPX gave no Answer for STT
                Return False
            End If

            If Not bValid Then
                Return bValid
            Else
                Return True
            End If

        End If

    End Function

    Private Sub ResetLocalVars()
        bValid = False
        _message = ""
        bDoneChecking = False
    End Sub

    ''' <summary>
    ''' Receives the first request's reply. A missing or empty array marks not found whatever bFound
    ''' says, because the error, empty and failure paths all pass Nothing. Each string is parsed
    ''' with the server's data type, but only the first parsed record is kept in Perpay_record.
    ''' </summary>
    Private Sub insertPerPay(ByVal records() As String, ByVal bFound As Boolean)
        Dim iMyRecordLength As Integer
        bDoneChecking = True
        If records Is Nothing OrElse records.Length = 0 Then
            bValid = False
            _message = SUB_NOT_FOUND
        Else
            Dim myPerPayRecs() As PER_PAY_REC
            bValid = True
            iMyRecordLength = records.Length
            ReDim myPerPayRecs(CInt(UBound(records)))
            myPerPayRecs(LBound(records)) = New PER_PAY_REC("dummy")
            For i As Integer = 0 To (records.Length - 1)
                myPerPayRecs(i).PERPAYRec = myPerPayRecs(i).PERPAYRec.FromString(records(i), _MySocketProxy.ServerDataType)
            Next
            _perpay_record = myPerPayRecs(0).PERPAYRec
        End If

    End Sub
    ''' <summary>
    ''' Only checks that the second request returned something; the records themselves are not kept.
    ''' </summary>
    Private Sub insertSubRec(ByVal records() As String, ByVal bFound As Boolean)
        bDoneChecking = True
        If records Is Nothing OrElse records.Length = 0 Then
            bValid = False
            _message = STT_NOT_FOUND
        Else
            bValid = True
        End If

    End Sub
#End Region
End Class

''' <summary>
''' The dummy parameter exists because a VB structure cannot declare a parameterless constructor;
''' calling it builds the inner PER_PAY.
''' </summary>
Public Structure PER_PAY_REC
    Public PERPAYRec As Databases.PERPAY.PER_PAY
    Public Sub New(ByVal dummy As String)
        PERPAYRec = New Databases.PERPAY.PER_PAY("New")
    End Sub

End Structure
