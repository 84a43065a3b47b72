' Fetches one employee's demographic record from the HR server and copies it onto an Employee
' object. GetEmployee resets the shared socket callback, registers handlers, creates a blank
' _GetEmployeeResult, and sends command 04/01 with the key. It then pumps Windows messages until
' the shared flags _WaitingForPerPay, _WaitingForPPEX, _WaitingForPEmerData,
' _WaitingForHasNameHistory and _IsProcessing have each become False. ProcessGetEmpDemographic
' handles a 04/01 reply by parsing the cached record into the shared _PerPay and copying its
' fields onto _GetEmployeeResult. Clearing _IsProcessing at its end releases GetEmployee's last
' wait loop.
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures
Imports TELTANORSystem.Databases
Imports TELTANORSystem.ConstantsAndStructures

Partial Public Class Employee
    Inherits Person

    ''' <summary>
    ''' Handles a server reply described by MH. For command 04, option 01, status 03 means records
    ''' were cached on _SocketCallBack and status 04 means none exist. On the no-records path the
    ''' method only clears _IsProcessing, so the caller returns the blank Employee it created.
    ''' </summary>
    Private Shared Sub ProcessGetEmpDemographic(ByVal sender As Object,
                                                ByRef MH As TELTANORSocketProxy.MessageHeaderNET,
                                                ByVal strInfo As String,
                                                ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)
        Dim vntRecords() As String = Nothing
        Dim blnHasNameHistory As Boolean
        Dim blnNoRecords As Boolean

        With MH
            Select Case .strCmd
                Case "04" ' Human Resources
                    Select Case .strOption
                        Case "01" ' Employee screen
                            Select Case .strStatus
                                Case "03"
                                    vntRecords = _SocketCallBack.Records
                                    ' LBound of a .NET array is 0, so this tests the same element
                                    ' that is parsed below; an empty first slot is treated like
                                    ' status 04.
                                    If vntRecords(LBound(vntRecords)) Is Nothing Then
                                        _MainForm.DisplayStatus("No perpay records found")
                                        blnNoRecords = True
                                        ' Exit Select leaves only the status Select, so
                                        ' blnNoRecords is still honoured after the With block.
                                        If SuppressProgressForEmpData Then Exit Select
                                        ShowProgress(ApplicationFriendlyName, "No perpay records found", 15, True, False, 0)
                                        Exit Select
                                    End If

                                    _MainForm.DisplayStatus("Perpay records received")
                                    If Not SuppressProgressForEmpData Then ShowProgress(ApplicationFriendlyName, "Perpay records received", 15, True, False, 0)

                                    ' Only the first record is used; it is decoded according to
                                    ' the proxy's ServerDataType and stored in the shared _PerPay.
                                    _PerPay = _PerPay.FromString(vntRecords(0), _MySocketProxy.ServerDataType)
                                    Exit Select

                                Case "04"
                                    _MainForm.DisplayStatus("No perpay records found")
                                    blnNoRecords = True
                                    If Not SuppressProgressForEmpData Then ShowProgress(ApplicationFriendlyName, "No perpay records found", 15, True, False, 0)
                                    Exit Select
                            End Select
                    End Select
            End Select
        End With

        ' Lets queued UI messages, such as the status text and progress just set, be processed
        ' before the mapping work.
        System.Windows.Forms.Application.DoEvents()

        If blnNoRecords Then
            ' Clearing this flag ends the final wait loop in GetEmployee.
            _IsProcessing = False
            Exit Sub
        End If

        Dim ObjEmp As Employee

        _MainForm.DisplayStatus("Records received. Starting processing..")
        If Not SuppressProgressForEmpData Then ShowProgress(ApplicationFriendlyName, "Records received. Processing records..", 90, True, False, 0)
        ' ObjEmp is the same object GetEmployee returns, so every assignment below is visible to
        ' its caller.
        ObjEmp = _GetEmployeeResult
        ObjEmp.District = _PerPay.DiSsn
        ObjEmp.ExternalRefNumber = _PerPay.EmpNo
        ' The SSN is forced to 9 characters with '0' as the fill, so a numeric SSN that lost
        ' leading zeros regains them.
        ObjEmp.SSN = GetFixedLengthString(_PerPay.Ssn.ToString, 9, "0"c, False)
        ObjEmp.Title = _PerPay.Appel
        ObjEmp.LastName = _PerPay.LastName
        ObjEmp.FirstName = _PerPay.FirstName
        ObjEmp.MiddleName = _PerPay.MidInit
        ObjEmp.MiddleInitial = _PerPay.MidInit
        ObjEmp.PreferredName = _PerPay.PrefName

        ObjEmp.MailAddress = New CONTACTINFO With {
            .ADDRESS = New ADDRESSINFO With {
                .Line1 = _PerPay.Street,
                .City = _PerPay.City,
                .State = _PerPay.State,
                .ZIP = _PerPay.ZipCode
            }
        }

        ' UCase makes "y" count as well; any other value, including empty, gives False.
        ObjEmp.RestrictAddress = IIf(UCase(_PerPay.RestrictAddr) = "Y", True, False)

        Dim ObjPhone As New PHONEINFO
        ObjPhone.Number = New PHONENUMBER With {
            .AreaCode = IIf(_PerPay.AreaCode = 0, "", GetFixedLengthString(_PerPay.AreaCode, 3, "0"c, True)),
            .Number = IIf(_PerPay.PhoneNo = 0, "", GetFixedLengthString(_PerPay.PhoneNo, 7, "0"c, True))
        }
        ' A blank or all-space phone type is stored as Nothing instead of padding.
        If String.IsNullOrEmpty(Trim(_PerPay.PhoneType)) Then
            ObjPhone.PhoneType = Nothing
        Else
            ObjPhone.PhoneType = _PerPay.PhoneType
        End If
        ObjEmp.HomePhone = ObjPhone
        ObjEmp.RestrictPhone = IIf(UCase(_PerPay.RestrictPhone) = "Y", True, False)

        ' The work phone uses the same zero-to-empty rule as the home phone, but its PhoneType is
        ' copied as-is without the blank-to-Nothing step.
        ObjEmp.WorkPhone = New PHONEINFO With {
            .Number = New PHONENUMBER With {
                .AreaCode = IIf(_PerPay.WorkAreaCode = 0, "",
                                GetFixedLengthString(_PerPay.WorkAreaCode, 3, "0"c, True)),
                .Number = IIf(_PerPay.WorkPhoneNo = 0, "",
                              GetFixedLengthString(_PerPay.WorkPhoneNo, 7, "0"c, True)),
                .Extension = _PerPay.WorkPhoneExt
            },
            .PhoneType = _PerPay.WorkPhoneType
        }
        ObjEmp.StateMail = _PerPay.State

        ObjEmp.HireDate = _PerPay.HireDate
        ObjEmp.RehireDate = _PerPay.RehireDate
        ObjEmp.OrigDate = _PerPay.OrigHireDate
        ObjEmp.DOB = _PerPay.BirthDate
        ObjEmp.LongBaseDate = _PerPay.LongBaseDate
        ObjEmp.AnnBaseDate = _PerPay.AnnBaseDate
        ObjEmp.TerminationReason = _PerPay.TrNo
        ObjEmp.TerminationDate = _PerPay.TermDate

        ObjEmp.SEID = _PerPay.Seid
        ObjEmp.SEIDFlag = _PerPay.SeidFlag
        ObjEmp.OKtoPay = _PerPay.OkToPay
        ObjEmp.ElligibleForRehire = _PerPay.EligibleForRehire

        ObjEmp.EVDueDate = _PerPay.EvalDueDate
        ObjEmp.FingerPrintDate = _PerPay.FingerprintDate
        ObjEmp.FingerPrintFlag = _PerPay.FingerprintFlag
        ObjEmp.SeniorityDate = _PerPay.SenDate
        ObjEmp.PSeniorityDate = _PerPay.PrevSenDate
        ObjEmp.MiscDate = _PerPay.MiscDate
        ObjEmp.EmployeeType = _PerPay.EmpType
        ObjEmp.Group = _PerPay.Group
        ' Sex and the Y/N style fields go through HP conversion helpers, so the Employee receives
        ' GenderInfo and Boolean values rather than raw codes.
        ObjEmp.Gender = HPSexToGenderInfo(_PerPay.Sex)
        ObjEmp.I9_1 = _PerPay.I9BStat
        ObjEmp.I9_2 = _PerPay.I9CStat
        ObjEmp.BargainingUnit = _PerPay.BuNo
        ObjEmp.Ethnicity = _PerPay.Ethnic
        ObjEmp.RaceEthnic = _PerPay.RaceEthnic
        ObjEmp.Race = _PerPay.Race
        ObjEmp.ReportCode = _PerPay.RcNo
        ObjEmp.HispanicLatino = HPYesNoToBoolean(_PerPay.HispanicLatino)
        ObjEmp.Disabled = HPYesNoToBoolean(_PerPay.Handicapped)
        ObjEmp.Fringe = HPYesNoToBoolean(_PerPay.Fringe)
        ObjEmp.Veteran = HPYesNoToBoolean(_PerPay.Veteran)
        ' The dependants count arrives as a string and is converted here rather than assigned
        ' directly.
        ObjEmp.NoOfDependants = SafeString2Integer(_PerPay.NoDependents)
        ObjEmp.Loyalty = HPYesNoToBoolean(_PerPay.LoyaltyOath)

        ObjEmp.HasNameHistory = blnHasNameHistory
        ' The whole parsed record is kept on the Employee so fields not mapped above stay
        ' available.
        ObjEmp.PPPerpayData = _PerPay
        _MainForm.DisplayStatus("Completed processing. Returning to caller")
        If Not SuppressProgressForEmpData Then _
            ShowProgress(ApplicationFriendlyName, "Processing complete. Returning to caller..", 95, True, False, 0)

        ' Signals GetEmployee that mapping is finished; it must come after every assignment above.
        _IsProcessing = False
    End Sub

    ''' <summary>
    ''' Sends a lookup for Key over SearchSocket and blocks, while still pumping UI messages, until
    ''' the reply chain has finished. It then returns the shared result object.
    ''' </summary>
    Protected Friend Shared Function GetEmployee(ByRef SearchSocket As TELTANORSocketProxy,
                                                 ByVal Key As String) As Employee
        Dim CmdInfo As ServerCommandInfo
        Dim TmpKey As String

        TmpKey = Key

        With _SocketCallBack
            'Clear the cache to make sure we don't get any remnants of the previous call
            .Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS
            .ResetRecords()
            .SuppressStatus = False
        End With
        _MainForm.DisplayStatus("Registering Callback Delegate..")
        If Not SuppressProgressForEmpData Then _
            ShowProgress(ApplicationFriendlyName, "Registering Callback Delegate", 36, True, False, 0)
        AddHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployee
        AddHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        ' The Try begins after both handlers are added, so the Finally can always remove them,
        ' even if sending throws.
        Try
        _WaitingForPerPay = True

        _MainForm.DisplayStatus("Sending query to server..")
        If Not SuppressProgressForEmpData Then _
            ShowProgress(ApplicationFriendlyName, "Sending Query to server", 46, True, False, 0)

        ' A fresh Employee per call keeps an earlier lookup's fields out of this result.
        _GetEmployeeResult = New Employee(Nothing, Nothing)
        _SearchSocket = SearchSocket
        _SearchSocket.TaskInfo = New ServerTaskInfo("HRE", "HRPPMN", "GENERAL")
        CmdInfo = New ServerCommandInfo(_SearchSocket.TaskInfo, "04", "01", "00", "N", TmpKey)
        ' Set before SendCommand so it is already True when a reply handler runs and clears it.
        _IsProcessing = True
        With _SearchSocket
            .CommandInfo = CmdInfo
            .SendCommand(.TaskInfo, .CommandInfo)
        End With
        If Not SuppressProgressForEmpData Then _
            ShowProgress(ApplicationFriendlyName, "Query sent to server. Waiting for reply..", 49, True, False, 0)
        _MainForm.DisplayStatus("Query sent to server. Waiting for reply..")
        ' Each loop spins until some handler, running during DoEvents, clears its flag; there is
        ' no timeout inside this method.
        While _WaitingForPerPay
            System.Windows.Forms.Application.DoEvents()
        End While

        While _WaitingForPPEX
            System.Windows.Forms.Application.DoEvents()
        End While

        While _WaitingForPEmerData
            System.Windows.Forms.Application.DoEvents()
        End While

        While _WaitingForHasNameHistory
            System.Windows.Forms.Application.DoEvents()
        End While

        While _IsProcessing
            System.Windows.Forms.Application.DoEvents()
        End While

        Finally
        ' Each RemoveHandler has its own Try, so a failure removing the first handler still lets
        ' the second be removed.
        Try
            RemoveHandler _SocketCallBack.NotifyReceiveComplete, AddressOf ProcessGetEmployee
        Catch ex As Exception
        End Try

        Try
            RemoveHandler _SocketCallBack.NotifyServerTimeout, AddressOf HandleTimeout
        Catch ex As Exception
        End Try
        End Try
        ' These lines sit after the Finally, so they run only when no exception escaped the waits
        ' or the send.
        If Not SuppressProgressForEmpData Then CloseProgress()
        _MainForm.DisplayStatus(Nothing)
        Return _GetEmployeeResult
    End Function

End Class
