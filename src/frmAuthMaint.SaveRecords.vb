' Sends the table's changed authorization rows to the server and waits for its verdict.
' SaveRecords sends three commands under command 08, option 03. Suboption 01 carries the total row
' count. One suboption 02 goes out for each batch of fixed-width records. Suboption 03 goes out
' with an empty body, and only then is the socket callback set to cache replies and route them to
' ProcessSaveRecords. SaveRecords then spins until ProcessSaveRecords clears _IsProcessing, and
' reads _UpdateFailed to decide its result and whether the rows are flagged as changed again.
Imports BRIVOZA.modGlobal
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANORDataStructures

Partial Public Class frmAuthMaint
    Inherits VirtualMaintForm



	''' <summary>
	''' Returns True at once when no row has RecordChanged = 'Yes', False when validation fails or
	''' the server reports a failure, and True otherwise. The table is passed ByRef but only its
	''' rows are edited.
	''' </summary>
	Public Function SaveRecords(ByRef dtPassedTable As DataTable) As Boolean
        Dim strRecordToSend As String = ""
        Dim dtRows() As DataRow
        Dim strSearch As String = "RecordChanged = 'Yes'"
        Dim lngActRecs As Integer
        Dim strTemp As String

        Dim i As Integer

        ' Select filters on the string column, so only rows holding exactly "Yes" are sent; the
        ' array keeps those row references for the batching and for the failure rollback.
        dtRows = dtPassedTable.Select(strSearch)

        If dtRows Is Nothing OrElse dtRows.Length = 0 Then
            Return True
        End If


        ' Validation runs before anything reaches the server, so a rejected set leaves both the
        ' server and the RecordChanged flags untouched.
        If Not ValidateRows(dtRows) Then
            Return False
        End If

        ' Each send turns caching off and resets the callback's records, so replies to the opening
        ' and batch commands are not collected; only the final command's reply is cached for
        ' ProcessSaveRecords.
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
        _SocketCallBack.ResetRecords()
        _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        ' The opening command has an empty body because strRecordToSend is still "" here; it
        ' carries only the total count and the record size.
        Dim smiDelCode = New ServerCommandInfo(_MySocketProxy.TaskInfo, "08", "03", "01", "N", strRecordToSend)
        smiDelCode.NumberOfRecords = dtRows.Length.ToString()
        smiDelCode.RecordSize = RecordSize.ToString()
        _IsProcessing = True
        With _MySocketProxy
            .CommandInfo = smiDelCode
            .SendCommand(.TaskInfo, .CommandInfo)
        End With

        ' Batch count is the ceiling of rows / RecordsPassed. With 25 rows and RecordsPassed = 10,
        ' Floor(2.5) = 2 and 25 Mod 10 = 5, so this gives 3 batches.
        lngActRecs = CType(Math.Floor(dtRows.Length / RecordsPassed), Integer)

        If dtRows.Length Mod RecordsPassed > 0 Then
            lngActRecs += 1
        End If
        ' strRecordToSend is reset per batch, so each suboption 02 command carries only that
        ' batch's records, joined end to end with no separator.
        For i = 1 To lngActRecs
            strRecordToSend = ""
            ' Every batch but the last is full, so it takes exactly RecordsPassed rows, starting
            ' at index (i - 1) * RecordsPassed.
            If i < lngActRecs Then
                'do this full time
                For lngRow As Integer = 0 To RecordsPassed - 1


                    ' Each field is padded to a fixed width. PadLeft and PadRight only add
                    ' characters, so a value already longer than its width widens the record and
                    ' shifts every later field.
                    strRecordToSend &= _strDist.PadLeft(3, "0"c)
                    strRecordToSend &= getFullYear(_strYear)
                    ' BatchID is zero-filled on the left, so 42 becomes "00000042", while EmpID
                    ' and SSN below are zero-filled on the right.
                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("BatchID").ToString().PadLeft(8, "0"c)

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("AuthCode").ToString().PadRight(20, " "c)

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("EmpID").ToString().PadRight(9, "0"c)
                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("SSN").ToString().PadRight(9, "0"c)
                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("EmpName").ToString().PadRight(64, " "c)

                    ' AndAlso keeps an empty value from reaching the Date conversion. A non-empty
                    ' string that cannot be read as a date makes CType throw, and that aborts the
                    ' save part way through the batches.
                    If dtRows(lngRow + ((i - 1) * RecordsPassed))("StartDate").ToString() <> "" AndAlso
                            Not isZeroDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("StartDate").ToString(), Date)) Then
                        strRecordToSend &= getCCYYMMDDStringFromDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("StartDate").ToString(), Date))
                    Else
                        ' An empty or zero date is sent as eight zeros, keeping the same width as
                        ' a CCYYMMDD date.
                        strRecordToSend &= "00000000"
                    End If

                    ' Times lose their colons, then their dots, and are right-filled with zeros to
                    ' eight characters. "9:05" becomes "905" and then "90500000", and
                    ' "12:30:45.12" becomes "12304512".
                    strTemp = dtRows(lngRow + ((i - 1) * RecordsPassed))("StartTime").ToString().Replace(":", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(".", "").PadRight(8, "0"c)
                    strRecordToSend &= strTemp

                    If dtRows(lngRow + ((i - 1) * RecordsPassed))("EndDate").ToString() <> "" AndAlso
                            Not isZeroDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("EndDate").ToString(), Date)) Then
                        strRecordToSend &= getCCYYMMDDStringFromDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("EndDate").ToString(), Date))
                    Else
                        strRecordToSend &= "00000000"
                    End If

                    strTemp = dtRows(lngRow + ((i - 1) * RecordsPassed))("EndTime").ToString().Replace(":", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(".", "").PadRight(8, "0"c)
                    strRecordToSend &= strTemp

                    If dtRows(lngRow + ((i - 1) * RecordsPassed))("ExpDate").ToString() <> "" AndAlso
                            Not isZeroDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("ExpDate").ToString(), Date)) Then
                        strRecordToSend &= getCCYYMMDDStringFromDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("ExpDate").ToString(), Date))
                    Else
                        strRecordToSend &= "00000000"
                    End If

                    strTemp = dtRows(lngRow + ((i - 1) * RecordsPassed))("ExpTime").ToString().Replace(":", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(".", "").PadRight(8, "0"c)
                    strRecordToSend &= strTemp

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("Requestor").ToString().PadRight(64, " "c)
                    ' Location and ReasonCode are trimmed before padding, unlike Requestor and
                    ' Description, so their stored leading spaces are not sent.
                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("Location").ToString().Trim().PadRight(16, " "c)

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("ReasonCode").ToString().Trim().PadRight(16, " "c)

                    ' Status is appended unpadded, so its width is whatever the column holds and
                    ' every later offset depends on it.
                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("Status").ToString()
                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("Description").ToString().PadRight(200, " "c)

                    If dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditAddDate").ToString() <> "" AndAlso
                            Not isZeroDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditAddDate").ToString(), Date)) Then
                        strRecordToSend &= getCCYYMMDDStringFromDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditAddDate").ToString(), Date))
                    Else
                        strRecordToSend &= "00000000"
                    End If

                    strTemp = dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditAddTime").ToString().Replace(":", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(".", "").PadRight(8, "0"c)
                    strRecordToSend &= strTemp

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditAddID").ToString().PadRight(8, " "c)

                    If dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditChangeDate").ToString() <> "" AndAlso
                            Not isZeroDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditChangeDate").ToString(), Date)) Then
                        strRecordToSend &= getCCYYMMDDStringFromDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditChangeDate").ToString(), Date))
                    Else
                        strRecordToSend &= "00000000"
                    End If

                    strTemp = dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditChangeTime").ToString().Replace(":", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(".", "").PadRight(8, "0"c)
                    strRecordToSend &= strTemp

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditChangeID").ToString().PadRight(8, " "c)

                    If dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditDelDate").ToString() <> "" AndAlso
                            Not isZeroDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditDelDate").ToString(), Date)) Then
                        strRecordToSend &= getCCYYMMDDStringFromDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditDelDate").ToString(), Date))
                    Else
                        strRecordToSend &= "00000000"
                    End If


                    ' AuditDelTime alone also has its spaces stripped, so "1015 30" becomes
                    ' "101530" and then "10153000".
                    strTemp = dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditDelTime").ToString().Replace(":", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(".", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(" ", "").PadRight(8, "0"c)
                    strRecordToSend &= strTemp

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditDelID").ToString().PadRight(8, " "c)

                    ' The flag is cleared as each row is packed, so a failure later in the method
                    ' has to set it back to "Yes" for every selected row.
                    dtRows(lngRow + ((i - 1) * RecordsPassed))("RecordChanged") = ""
                Next
            Else
                ' The last batch takes the remainder. With 25 rows and RecordsPassed = 10, i = 3
                ' runs lngRow from 0 to 24 - 20 = 4, covering indices 20 through 24.
                For lngRow As Integer = 0 To dtRows.Length - 1 - ((i - 1) * RecordsPassed)

                    strRecordToSend &= _strDist.PadLeft(3, "0"c)
                    strRecordToSend &= getFullYear(_strYear)
                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("BatchID").ToString().PadLeft(8, "0"c)

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("AuthCode").ToString().PadRight(20, " "c)

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("EmpID").ToString().PadRight(9, "0"c)
                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("SSN").ToString().PadRight(9, "0"c)
                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("EmpName").ToString().PadRight(64, " "c)

                    If dtRows(lngRow + ((i - 1) * RecordsPassed))("StartDate").ToString() <> "" AndAlso
                            Not isZeroDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("StartDate").ToString(), Date)) Then
                        strRecordToSend &= getCCYYMMDDStringFromDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("StartDate").ToString(), Date))
                    Else
                        strRecordToSend &= "00000000"
                    End If

                    strTemp = dtRows(lngRow + ((i - 1) * RecordsPassed))("StartTime").ToString().Replace(":", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(".", "").PadRight(8, "0"c)
                    strRecordToSend &= strTemp

                    If dtRows(lngRow + ((i - 1) * RecordsPassed))("EndDate").ToString() <> "" AndAlso
                            Not isZeroDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("EndDate").ToString(), Date)) Then
                        strRecordToSend &= getCCYYMMDDStringFromDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("EndDate").ToString(), Date))
                    Else
                        strRecordToSend &= "00000000"
                    End If

                    strTemp = dtRows(lngRow + ((i - 1) * RecordsPassed))("EndTime").ToString().Replace(":", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(".", "").PadRight(8, "0"c)
                    strRecordToSend &= strTemp

                    If dtRows(lngRow + ((i - 1) * RecordsPassed))("ExpDate").ToString() <> "" AndAlso
                            Not isZeroDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("ExpDate").ToString(), Date)) Then
                        strRecordToSend &= getCCYYMMDDStringFromDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("ExpDate").ToString(), Date))
                    Else
                        strRecordToSend &= "00000000"
                    End If

                    strTemp = dtRows(lngRow + ((i - 1) * RecordsPassed))("ExpTime").ToString().Replace(":", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(".", "").PadRight(8, "0"c)
                    strRecordToSend &= strTemp

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("Requestor").ToString().PadRight(64, " "c)
                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("Location").ToString().Trim().PadRight(16, " "c)

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("ReasonCode").ToString().Trim().PadRight(16, " "c)

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("Status").ToString()
                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("Description").ToString().PadRight(200, " "c)

                    If dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditAddDate").ToString() <> "" AndAlso
                            Not isZeroDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditAddDate").ToString(), Date)) Then
                        strRecordToSend &= getCCYYMMDDStringFromDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditAddDate").ToString(), Date))
                    Else
                        strRecordToSend &= "00000000"
                    End If

                    strTemp = dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditAddTime").ToString().Replace(":", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(".", "").PadRight(8, "0"c)
                    strRecordToSend &= strTemp

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditAddID").ToString().PadRight(8, " "c)

                    If dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditChangeDate").ToString() <> "" AndAlso
                            Not isZeroDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditChangeDate").ToString(), Date)) Then
                        strRecordToSend &= getCCYYMMDDStringFromDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditChangeDate").ToString(), Date))
                    Else
                        strRecordToSend &= "00000000"
                    End If

                    strTemp = dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditChangeTime").ToString().Replace(":", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(".", "").PadRight(8, "0"c)
                    strRecordToSend &= strTemp

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditChangeID").ToString().PadRight(8, " "c)

                    If dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditDelDate").ToString() <> "" AndAlso
                            Not isZeroDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditDelDate").ToString(), Date)) Then
                        strRecordToSend &= getCCYYMMDDStringFromDate(CType(dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditDelDate").ToString(), Date))
                    Else
                        strRecordToSend &= "00000000"
                    End If


                    strTemp = dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditDelTime").ToString().Replace(":", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(".", "").PadRight(8, "0"c)
                    strTemp = strTemp.Replace(" ", "").PadRight(8, "0"c)
                    strRecordToSend &= strTemp

                    strRecordToSend &= dtRows(lngRow + ((i - 1) * RecordsPassed))("AuditDelID").ToString().PadRight(8, " "c)

                    dtRows(lngRow + ((i - 1) * RecordsPassed))("RecordChanged") = ""
                Next

            End If
            _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.NO_CACHING
            _SocketCallBack.ResetRecords()
            _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
            ' Suboption 02 carries the packed batch. Its NumberOfRecords below is the total
            ' changed-row count, not the size of this batch.
            smiDelCode = New ServerCommandInfo(_MySocketProxy.TaskInfo, "08", "03", "02", "N", strRecordToSend)
            smiDelCode.NumberOfRecords = dtRows.Length.ToString()
            smiDelCode.RecordSize = RecordSize.ToString()
            _IsProcessing = True
            With _MySocketProxy
                .CommandInfo = smiDelCode
                .SendCommand(.TaskInfo, .CommandInfo)
            End With
        Next
        ' AcceptChanges commits the cleared flags and every other pending edit in the whole table,
        ' not only in the rows that were sent.
        dtPassedTable.AcceptChanges()


        strRecordToSend = ""


        ' Caching is switched on before the final send so that the server's per-record replies
        ' build up in _SocketCallBack.Records, where ProcessSaveRecords reads them.
        _SocketCallBack.Caching = MySocketCallBack.CACHING_MODE.CACHE_RECORDS

        _SocketCallBack.ResetRecords()
        _IsProcessing = True
        ' The handlers are attached only now, so the replies to the opening and batch commands
        ' never reach ProcessSaveRecords. Both the process and receive-complete events go to the
        ' same routine.
        AddHandler _SocketCallBack.NotifyProcessCommand, New MySocketCallBack.NotifyProcessCommandEventHandler(AddressOf ProcessSaveRecords)
        AddHandler _SocketCallBack.NotifyReceiveComplete, New MySocketCallBack.NotifyReceiveCompleteEventHandler(AddressOf ProcessSaveRecords)
        AddHandler _SocketCallBack.NotifyServerTimeout, New MySocketCallBack.NotifyServerTimeoutEventHandler(AddressOf HandleTimeout)
        _MySocketProxy.TaskInfo = New ServerTaskInfo("HRE", "HRSTT", "GENERAL")
        ' strRecordToSend was emptied just above, so suboption 03 goes out with an empty body.
        smiDelCode = New ServerCommandInfo(_MySocketProxy.TaskInfo, "08", "03", "03", "N", strRecordToSend)
        _IsProcessing = True
        With _MySocketProxy
            .CommandInfo = smiDelCode
            .SendCommand(.TaskInfo, .CommandInfo)

            ' DoEvents keeps the message loop running so the callback events can fire. The loop
            ' ends only when something clears _IsProcessing, which ProcessSaveRecords does on
            ' status 3 or 4.
            While _IsProcessing
                Application.DoEvents()
            End While

            ' Returns False when the reply reports a failure, and marks the rows as changed again.
            If _UpdateFailed Then
                ' Because AcceptChanges already ran, setting "Yes" here marks these rows as
                ' modified again, so the next SaveRecords selects and resends all of them.
                For Each drRow As DataRow In dtRows
                    drRow("RecordChanged") = "Yes"
                Next
            End If
            Return Not _UpdateFailed
        End With
    End Function

	''' <summary>
	''' Handles the reply to the final save command: it keeps waiting on statuses 1 and 2, checks
	''' each returned record on status 3, and records a failure on status 4. In each of the last two
	''' cases it calls remDatabaseEventHandles and clears _IsProcessing to release the wait in
	''' SaveRecords.
	''' </summary>
	Private Sub ProcessSaveRecords(ByVal sender As Object, ByRef MH As TELTANORSocketProxy.MessageHeaderNET, ByVal strInfo As String, ByVal ServerReqStatus As TELTANORSocketProxy.ServerRequestStatus)


		Dim strRecordFromServer() As String
		' Messages for any other command or option are ignored, and the wait continues.
		If MH.strCmd = "08" AndAlso MH.strOption = "03" Then
			Dim lngRecSize As Integer = CType(MH.strRec_Size, Integer)
			Dim lngActRecs As Integer = CType(MH.strNum_Recs, Integer)


            ' These are the records cached since the last ResetRecords, which are the replies to
            ' suboption 03.
            strRecordFromServer = _SocketCallBack.Records

			' The status string is converted to Integer, so a non-numeric status throws inside the
			' callback. Values other than 1 to 4 change nothing and leave the wait running.
			Select Case CType(MH.strStatus, Integer)
				Case 1

					_IsProcessing = True

				Case 2

					_IsProcessing = True

                Case 3
                    ' RecordSize + 2 is passed as the piece length, so each returned record
                    ' carries two more characters than the size sent with the request.
                    Dim strParts() As String = SplitRecords(strRecordFromServer, RecordSize + 2)


                    Dim i As Integer
                    For i = 0 To strParts.Length - 1
                        Dim strRecord As String = strParts(i)

                        ' Mid is 1-based. With a four-character year and a one-character Status,
                        ' the sent layout is 534 characters, so position 535 is the first of the
                        ' two extra characters, and any value other than "03" counts as a failure.
                        If Mid(strRecord, 535, 2) <> "03" Then
                            _UpdateFailed = True
                            ' Characters 16 to 35 are where AuthCode sits in the sent layout when
                            ' the year is four characters. Exit For means only the first failing
                            ' code is shown.
                            DisplayStatus("Update failed for Code " & Mid(strRecord, 16, 20))
                            Exit For
                        End If
                    Next

                    remDatabaseEventHandles()
					' _isSaved is set even when a record failed, so SaveRecords uses
					' _UpdateFailed, not this flag, to decide its result.
					_isSaved = True
					_IsProcessing = False

				' Ends the wait without checking records. _isSaved keeps its earlier value and
				' _UpdateFailed is set.
				Case 4

					_UpdateFailed = True
					remDatabaseEventHandles()
					_IsProcessing = False
                    DisplayStatus("Error updating records")


			End Select
		End If

	End Sub

End Class
