' Loads the selected employee from the results grid and shows it with the SSN or external
' reference masked according to security settings, and keeps the recently viewed employees combo
' in step. ShowSelected reads the row's Tag, sets the change-SSN menu state and calls
' DisplayEmployee. DisplayEmployee asks EnforceUserSecForDisplayPanel for the masked values and
' for the caption prefixes it stores in the labels' Tag. It then adds or selects the employee in
' the recently viewed list, with _ignoreRecentlyViewedEmployeeComboSelection set around those
' changes. LaunchDataForm puts the form on hold through FormHolding before it opens a data form.
Imports System.Text
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations


Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	Implements TELTANORSystem.TELTANORNetBase.ITerminator

	''' <summary>
	''' Puts the form on hold and subscribes SettingsUpdated before opening the form for the
	''' selected tree node. Only the failure path of the node form removes that handler here.
	''' </summary>
	Private Sub LaunchDataForm()
		FormHolding(True)
		AddHandler EntryPoint._XDSCallBack.DoneUpdatingSettings, AddressOf SettingsUpdated

		Select Case _SelectedTreeNode
			Case "NodeNodes"
				' A disposed node form is replaced, while one that is still alive is reused.
				If _NodeForm.IsDisposed Then
					_NodeForm = New frmNodeData
				End If
				Try
					_NodeForm.ShowForm(Nothing, _SelectionID)
				Catch ex As Exception
					' On failure the subscription and the hold are undone before the exception is
					' logged.
					RemoveHandler EntryPoint._XDSCallBack.DoneUpdatingSettings, AddressOf SettingsUpdated
					DataFormClosed(Nothing)
					TELTANORExceptionManager.LogException(ex, True)
				End Try
			Case "School Location Type Maintenance"
				Dim tmp As New frmLocationQDBI(Me, DATA_FORM_MODE.[ReadOnly].ToString, "")
				tmp.ShowForm(Me)
		End Select
	End Sub

	''' <summary>
	''' Toggles only those controls whose Enabled equals onhold, and swallows errors from individual
	''' controls. On release (False), every disabled control becomes enabled, including any that
	''' were disabled before the hold.
	''' </summary>
	Protected Friend Sub FormHolding(ByVal onhold As Boolean)
		For Each ctl As Control In Me.Controls
			If ctl.Enabled = onhold Then
				Try
					ctl.Enabled = Not onhold
				Catch
				End Try
			End If
		Next

		' The toolbar and status are recomputed only after release, so they override the blanket
		' re-enable above.
		If onhold = False Then
			SetMode_ToolBarandStatus()
		End If
	End Sub

	''' <summary>
	''' enableControl is never changed from False. A Nothing node disables all three buttons. Nodes
	''' whose ModuleOrTaskName contains "WARAPC" allow only grid output. Any other node disables add
	''' and delete and leaves grid output as it is.
	''' </summary>
	Private Sub EnableDisableMenuKeys(ByVal selectedNode As LinkNode)

		Dim enableControl As Boolean = False

		If selectedNode Is Nothing Then
			Me.tsbAddFrom.Enabled = enableControl
			Me.tsbDelete.Enabled = enableControl
			Me.tsbGridOutput.Enabled = enableControl
			Exit Sub
		End If

		If selectedNode.ModuleOrTaskName.Contains("WARAPC") Then
			Me.tsbAddFrom.Enabled = False
			Me.tsbDelete.Enabled = False
			Me.tsbGridOutput.Enabled = True
		Else
			Me.tsbAddFrom.Enabled = enableControl
			Me.tsbDelete.Enabled = enableControl
		End If


	End Sub

	Private Sub EnableDisableMenuKeys(enable As Boolean)
		Me.tsbAddFrom.Enabled = enable
		Me.tsbDelete.Enabled = enable
		Me.tsbGridOutput.Enabled = enable
	End Sub

	''' <summary>
	''' Runs when a grid row is chosen. It exits early when the first displayed cell is empty or
	''' cannot be read, for example when the grid has no rows.
	''' </summary>
	Private Sub ShowSelected(ByVal sender As Object, ByVal e As System.EventArgs)

			Dim ssn As String
			Try
				'this is used in case of clicking on a blank r in grid
				Dim tmp = grdResults.FirstDisplayedCell.Value
				If tmp Is Nothing Then
					Exit Sub
				End If
			Catch ex As Exception
				Exit Sub
			End Try


			ssn = Nothing

			Try
				' If the Tag cannot be cast or has no SSN, ssn stays Nothing and the selection is
				' cleared below, so no stale employee is displayed.
				_SelectedEmployee = CType(CType(grdResults.CurrentRow, DataGridViewRow).Tag, Employee.EMP_DATA)
				ssn = SelectedEmployee.SSN
			Catch ex As Exception
			End Try

			If ssn Is Nothing Then
				_SelectedEmployee = Nothing
				Exit Sub
			End If
			EnableDisableChangeEmployeeSSNMenu()
			DisplayEmployee(SelectedEmployee)
	End Sub
	''' <summary>
	''' ssncalled makes the district array initialise only once. The menu item and the toolbar
	''' button always end with the same Enabled value.
	''' </summary>
	Private Sub EnableDisableChangeEmployeeSSNMenu()
		If SelectedEmployee.SSN IsNot Nothing Then
			If Not ssncalled Then
				UserSecurityManager.InitializeChangeSSNDistrictsArray()
				ssncalled = True
			End If
			Me.tsmChange.Enabled = UserSecurityManager.IsSSNChangeAllowedForDistrict(SelectedEmployee.District)
		Else
			Me.tsmChange.Enabled = False
		End If
		Me.tsbChange.Enabled = Me.tsmChange.Enabled
	End Sub

	''' <summary>
	''' Returns two strings: index 0 for lblSSNCaption and index 1 for lblExtRefCaption, which is
	''' used only when that label is made visible. The caption prefixes are stored in each label's
	''' Tag for DisplayEmployee. A missing or non-numeric ExtRef is overwritten with "0" on e.
	''' </summary>
	Private Function EnforceUserSecForDisplayPanel(ByVal e As Employee.EMP_DATA) As String()
		Dim lstr_Result As String() = New String(1) {}
		' This is the PadLeft width for ExtRef. A digit in the 11th character of GUIEMPID
		' overrides it; for example, width 6 turns ExtRef "42" into "000042".
		Dim intf_Out As Integer = 1
		Dim lstr_UserSec As String = Nothing
		Try
			' A missing key leaves lstr_UserSec as Nothing, which sends control to the EMPMASK
			' branch.
			lstr_UserSec = EntryPoint._SecuritySettings.Item("GUIEMPID")
		Catch ex As Exception

		End Try

		Try
			If Not String.IsNullOrEmpty(Trim(lstr_UserSec)) Then

				If lstr_UserSec.Length > 10 Then
					If IsNumeric(lstr_UserSec.Substring(10, 1)) Then
						intf_Out = lstr_UserSec.Substring(10, 1)
					End If
				End If

				' Ten leading spaces mean no restriction, so the full SSN is shown. A value
				' shorter than ten characters never matches here.
				If Mid(lstr_UserSec, 1, 10) = Space(10) Then
					Me.lblExtRefCaption.Visible = False
					Me.lblSSNCaption.Text = "SSN :"
					Me.lblSSNCaption.Tag = "SSN :"
					lstr_Result(0) = FormatSSN(e.SSN)
					Return lstr_Result
				End If


				' Only the first character chooses the mode. Characters 2 to 10 act as a template
				' for the S, E, 1 and 2 modes.
				Select Case lstr_UserSec.Chars(0)
					Case "#"    'Show ExtRef or blank
						Me.lblExtRefCaption.Visible = False
						If e.ExtRef Is Nothing Then
							e.ExtRef = "0"
						ElseIf Not IsNumeric(e.ExtRef) Then
							e.ExtRef = "0"
						End If

						If CInt(e.ExtRef) <> 0 Then
							Me.lblSSNCaption.Text = "Ext Ref# :"
							Me.lblSSNCaption.Tag = "Ext Ref# :"
							lstr_Result(0) = e.ExtRef.PadLeft(intf_Out, "0"c)
						Else
							Me.lblSSNCaption.Text = "SSN :"
							Me.lblSSNCaption.Tag = "SSN :"
							lstr_Result(0) = FormatSSN(New String("*"c, 9))
						End If

					Case "*" 'Show ***-**-**** 
						Me.lblExtRefCaption.Visible = False
						Me.lblSSNCaption.Text = "SSN :"
						Me.lblSSNCaption.Tag = "SSN :"
						lstr_Result(0) = FormatSSN(New String("*"c, 9))

					Case "%" 'show ***-**-1234
						Me.lblExtRefCaption.Visible = False
						Me.lblSSNCaption.Text = "SSN :"
						Me.lblSSNCaption.Tag = "SSN :"
						lstr_Result(0) = "***-**-" & Mid(e.SSN, 6, 4)

					Case "S" 'Part of SSN specified with an @
						Me.lblExtRefCaption.Visible = False
						Me.lblSSNCaption.Text = "SSN :"
						Me.lblSSNCaption.Tag = "SSN :"
						' the format of lstr_UserSec = S@@@@@@@@@ or S@@@@@@**@
						Dim lstr_secSSN As String = Mid(lstr_UserSec, 2, 9)
						Dim sb As New StringBuilder()
						For i As Integer = 1 To lstr_secSSN.Length
							If Mid(lstr_secSSN, i, 1) = "@" Then
								sb.Append(e.SSN.Chars(i - 1))
							Else
								sb.Append(lstr_secSSN.Chars(i - 1))
							End If
						Next
						lstr_Result(0) = FormatSSN(sb.ToString())

					' Shows the padded ExtRef when it is non-zero; otherwise it falls back to the
					' SSN template.
					Case "E" 'Show ExtRef or SSN
						Me.lblExtRefCaption.Visible = False
						If e.ExtRef Is Nothing Then
							e.ExtRef = "0"
						ElseIf Not IsNumeric(e.ExtRef) Then
							e.ExtRef = "0"
						End If

						If CInt(e.ExtRef) <> 0 Then
							Me.lblSSNCaption.Text = "Ext Ref# :"
							Me.lblSSNCaption.Tag = "Ext Ref# :"
							lstr_Result(0) = e.ExtRef.PadLeft(intf_Out, "0"c)
						Else
							Me.lblSSNCaption.Text = "SSN :"
							Me.lblSSNCaption.Tag = "SSN :"
							'the format of lstr_UserSec = E@@@@@@@@@
							Dim lstr_secSSN As String = Mid(lstr_UserSec, 2, 9)
							Dim sb As New StringBuilder()
							For i As Integer = 1 To lstr_secSSN.Length
								If Mid(lstr_secSSN, i, 1) = "@" Then
									sb.Append(e.SSN.Chars(i - 1))
								Else
									sb.Append(lstr_secSSN.Chars(i - 1))
								End If
							Next
							lstr_Result(0) = FormatSSN(sb.ToString())
						End If

					' Shows both values: the templated SSN first and the ExtRef second, or "No
					' ExtRef" when it is zero. Mode "2" below swaps the two captions and values.
					Case "1" 'Part of SSN, ExtRef or Name
						Me.lblExtRefCaption.Visible = True
						Me.lblSSNCaption.Text = "SSN :"
						Me.lblSSNCaption.Tag = "SSN :"
						Me.lblExtRefCaption.Text = "Ext Ref# :"
						Me.lblExtRefCaption.Tag = "Ext Ref# :"

						Dim lstr_secSSN As String = Mid(lstr_UserSec, 2, 9)
						Dim sb As New StringBuilder()
						For i As Integer = 1 To lstr_secSSN.Length
							If Mid(lstr_secSSN, i, 1) = "@" Then
								sb.Append(e.SSN.Chars(i - 1))
							Else
								sb.Append(lstr_secSSN.Chars(i - 1))
							End If
						Next
						lstr_Result(0) = FormatSSN(sb.ToString())

						If e.ExtRef Is Nothing Then
							e.ExtRef = "0"
						ElseIf Not IsNumeric(e.ExtRef) Then
							e.ExtRef = "0"
						End If

						If CInt(e.ExtRef) <> 0 Then
							lstr_Result(1) = e.ExtRef.PadLeft(intf_Out, "0"c)
						Else
							lstr_Result(1) = "No ExtRef"
						End If

					Case "2" 'Part of ExtRef, SSN or Name
						Me.lblExtRefCaption.Visible = True
						Me.lblSSNCaption.Text = "Ext Ref# :"
						Me.lblSSNCaption.Tag = "Ext Ref# :"
						Me.lblExtRefCaption.Text = "SSN :"
						Me.lblExtRefCaption.Tag = "SSN :"

						If e.ExtRef Is Nothing Then
							e.ExtRef = "0"
						ElseIf Not IsNumeric(e.ExtRef) Then
							e.ExtRef = "0"
						End If

						If CInt(e.ExtRef) <> 0 Then
							lstr_Result(0) = e.ExtRef.PadLeft(intf_Out, "0"c)
						Else
							lstr_Result(0) = "No ExtRef"
						End If

						Dim lstr_secSSN As String = Mid(lstr_UserSec, 2, 9)
						Dim sb As New StringBuilder()
						For i As Integer = 1 To lstr_secSSN.Length
							If Mid(lstr_secSSN, i, 1) = "@" Then
								sb.Append(e.SSN.Chars(i - 1))
							Else
								sb.Append(lstr_secSSN.Chars(i - 1))
							End If
						Next
						lstr_Result(1) = FormatSSN(sb.ToString())

					Case Else
						Me.lblExtRefCaption.Visible = False
						Me.lblSSNCaption.Text = "SSN :"
						Me.lblSSNCaption.Tag = "SSN :"
						lstr_Result(0) = FormatSSN(New String("*"c, 9))
				End Select

			Else

				' Reached only when GUIEMPID is blank. Here the whole EMPMASK value is compared
				' rather than its first character, and "#" shows ExtRef without padding. An error
				' reading the key falls into the masked catch path.
				lstr_UserSec = EntryPoint._SecuritySettings.Item("EMPMASK")

				If Not String.IsNullOrEmpty(Trim(lstr_UserSec)) Then
					Select Case lstr_UserSec
						Case "#"    'Show ExtRef or blank
							Me.lblExtRefCaption.Visible = False
							If e.ExtRef Is Nothing Then
								e.ExtRef = "0"
							ElseIf Not IsNumeric(e.ExtRef) Then
								e.ExtRef = "0"
							End If

							If CInt(e.ExtRef) <> 0 Then
								Me.lblSSNCaption.Text = "Ext Ref# :"
								Me.lblSSNCaption.Tag = "Ext Ref# :"
								lstr_Result(0) = e.ExtRef
							Else
								Me.lblSSNCaption.Text = "SSN :"
								Me.lblSSNCaption.Tag = "SSN :"
								lstr_Result(0) = FormatSSN(New String("*"c, 9))
							End If

						Case "*" 'Show ***-**-**** 
							Me.lblExtRefCaption.Visible = False
							Me.lblSSNCaption.Text = "SSN :"
							Me.lblSSNCaption.Tag = "SSN :"
							lstr_Result(0) = FormatSSN(New String("*"c, 9))

						Case "%" 'show ***-**-1234
							Me.lblExtRefCaption.Visible = False
							Me.lblSSNCaption.Text = "SSN :"
							Me.lblSSNCaption.Tag = "SSN :"
							lstr_Result(0) = "***-**-" & Mid(e.SSN, 6, 4)

						Case Else
							Me.lblExtRefCaption.Visible = False
							Me.lblSSNCaption.Text = "SSN :"
							Me.lblSSNCaption.Tag = "SSN :"
							lstr_Result(0) = FormatSSN(New String("*"c, 9))
					End Select

				Else
					' With both settings blank the full formatted SSN is shown.
					Me.lblExtRefCaption.Visible = False
					Me.lblSSNCaption.Text = "SSN :"
					Me.lblSSNCaption.Tag = "SSN :"
					lstr_Result(0) = FormatSSN(e.SSN)
				End If
			End If
		Catch ex As Exception
			' On any failure the caller gets a fully masked SSN.
			Me.lblExtRefCaption.Visible = False
			Me.lblSSNCaption.Text = "SSN :"
			Me.lblSSNCaption.Tag = "SSN :"
			lstr_Result = New String(1) {FormatSSN(New String("*"c, 9)), Nothing}
		End Try
		Return lstr_Result

	End Function

	''' <summary>
	''' Sets the captions to each label's Tag prefix plus the value returned by
	''' EnforceUserSecForDisplayPanel, so the masking call must come before the captions are
	''' written. It then updates the recently viewed list; errors in that part are swallowed so the
	''' display still stands.
	''' </summary>
	Friend Sub DisplayEmployee(ByVal E As Employee.EMP_DATA)

		Dim sb As New StringBuilder()

		Try
			sb.Append(Trim(E.LName))
			sb.Append(",")
			sb.Append(Space(1))
			sb.Append(Trim(E.FName))
			If Trim(E.MName) IsNot Nothing Then
				sb.Append(Space(1))
				sb.Append(Trim(E.MName))
			End If

			Dim dpyVal() As String = EnforceUserSecForDisplayPanel(E)
			Me.lblSSNCaption.Text = CStr(Me.lblSSNCaption.Tag) & Space(1) & dpyVal(0)
			If Me.lblExtRefCaption.Visible Then
				Me.lblExtRefCaption.Text = CStr(Me.lblExtRefCaption.Tag) & Space(1) & dpyVal(1)
			End If

			Try
				' A display triggered by picking combo item 1 or higher only resets the flag,
				' leaving the combo untouched. Any other display adds the employee to the list or
				' selects it there.
				If Not _invokedByDropdownSelection Or Me.cmbRecentlyViewed1.SelectedIndex <= 0 Then
					Dim emp As Employee = Employee.FromStructure(E)
					If RecentlyViewedEmployeesListMgr Is Nothing Then
						' Without a list manager there is no list to update.
					ElseIf Not RecentlyViewedEmployeesListMgr.RecentlyViewedEmployees.Contains(emp) Then
						AddInRecentlyViewedCombo(emp)
					Else
						SelectInRecentlyViewedCombo(emp)
					End If
				Else
					_invokedByDropdownSelection = False
				End If
			Catch ex As Exception
			End Try

		Catch ex As Exception
			TELTANORExceptionManager.LogException(ex, True)
		End Try

	End Sub

	''' <summary>
	''' The ignore flag brackets the enqueue so that combo selection changes raised meanwhile can be
	''' told apart from user picks.
	''' </summary>
	Private Sub AddInRecentlyViewedCombo(ByVal theEmployee As Employee)

		_ignoreRecentlyViewedEmployeeComboSelection = True
		RecentlyViewedEmployeesListMgr.EnqueueEmployee(theEmployee)
		_ignoreRecentlyViewedEmployeeComboSelection = False
	End Sub

	''' <summary>
	''' Scans items in order and stops at the first whose tag is not exactly an Employee. On a match
	''' it refreshes the item text. If the displayed name has changed, it also copies the names into
	''' the stored object and calls ChangeEmployeeName before selecting the item. Each exit path
	''' resets the ignore flag.
	''' </summary>
	Friend Sub SelectInRecentlyViewedCombo(ByVal theEmployee As Employee)

		If theEmployee Is Nothing Then
			Exit Sub
		End If

		_ignoreRecentlyViewedEmployeeComboSelection = True

		If cmbRecentlyViewed1.ListCount <= 0 Then
			_ignoreRecentlyViewedEmployeeComboSelection = False
			Exit Sub
		End If
		Dim listCombotag As Object = Nothing
		For i As Integer = 0 To cmbRecentlyViewed1.ListCount - 1
			listCombotag = cmbRecentlyViewed1.ListItemTag(i)
			' GetType IsNot GetType(Employee) is an exact type check, so a tag of a derived type
			' also ends the scan.
			If listCombotag Is Nothing OrElse listCombotag.GetType IsNot GetType(Employee) _
					Then Exit For

			Dim combotagEmp As Employee = listCombotag
			If combotagEmp = theEmployee Then
				If Employee.getDisplayedName(theEmployee) = Employee.getDisplayedName(combotagEmp) Then
					Me.cmbRecentlyViewed1.Items(i) = getListName(theEmployee)
					Me.Refresh()
					Me.cmbRecentlyViewed1.SelectedIndex = i
				Else     'change name in combo and database
					combotagEmp.FirstName = theEmployee.FirstName
					combotagEmp.MiddleName = theEmployee.MiddleName
					combotagEmp.LastName = theEmployee.LastName
					Me.cmbRecentlyViewed1.Items(i) = getListName(theEmployee)
					Me.Refresh()
					RecentlyViewedEmployeesListMgr.ChangeEmployeeName(theEmployee)
					Me.cmbRecentlyViewed1.SelectedIndex = i
				End If
				Exit For
			End If
		Next
		_ignoreRecentlyViewedEmployeeComboSelection = False

	End Sub
	''' <summary>
	''' Adds the district in parentheses only for employees outside the user's own district, giving
	''' "name (district)".
	''' </summary>
	Private Function getListName(ByVal emp As Employee) As String
		Dim sb As New StringBuilder()
		sb.Append(Employee.getDisplayedName(emp))
		If emp.District <> TELTANORClass.UserDiNo Then
			sb.Append(Space(1))
			sb.Append("(")
			sb.Append(emp.District)
			sb.Append(")")
		End If
		Return sb.ToString()
	End Function

	''' <summary>
	''' Turns every non-digit into "?" and pads to nine characters with "?". For example, "12-34"
	''' becomes "12?34????". Longer input is not shortened.
	''' </summary>
	Private Function PadSSN(ByVal ssn As String) As String
		Dim strBuf As New StringBuilder()
		For i As Integer = 0 To ssn.Length - 1
			If IsNumeric(ssn.Chars(i).ToString) Then
				strBuf.Append(ssn.Chars(i), 1)
			Else
				strBuf.Append(Space(1))
			End If
		Next
		strBuf.Replace(CChar(Space(1)), "?"c)
		If strBuf.Length < 9 Then
			strBuf.Append("?"c, 9 - strBuf.Length)
		End If
		Return strBuf.ToString()
	End Function

	''' <summary>
	''' Blank or Nothing input is returned unchanged. Other input is trimmed and passed to
	''' GetFixedLengthString with length 6 and fill "0".
	''' </summary>
	Public Function padExtRef(ByVal extRef As String) As String
		If Not String.IsNullOrEmpty(Trim(extRef)) Then
			extRef = CoreRoutines.GetFixedLengthString(Trim(extRef), 6, "0"c, False)
		End If
		Return extRef
	End Function

	''' <summary>
	''' Builds a fresh dictionary keyed by SSN, where the first employee with a given SSN wins and
	''' later duplicates are dropped. The old pool is cleared before the reference is swapped, so
	''' anything still holding it sees an empty pool.
	''' </summary>
	Private Sub UpdateEmployeePool(ByVal empArray() As Employee.EMP_DATA)
		EmployeeLoader.EmployeePool.Clear()
		Dim empPool = New Dictionary(Of String, Employee)
		For Each emp As Employee.EMP_DATA In empArray
			Dim tmp As Employee = Employee.FromStructure(emp)
			If Not empPool.ContainsKey(tmp.SSN) Then
				empPool.Add(tmp.SSN, tmp)
			End If
		Next
		EmployeeLoader.EmployeePool = empPool

	End Sub

	''' <summary>
	''' When an HLName exists, that name comes first and the regular name follows on a new line in
	''' brackets. PName goes on its own line in parentheses, and the district is appended only when
	''' it differs from the user's.
	''' </summary>
	Friend Function getDisplayNameForGrid(ByVal theEmpData As Employee.EMP_DATA) As String

		Dim returnVal As String = Nothing
		If String.IsNullOrEmpty(Trim(theEmpData.HLName)) Then
			returnVal = Trim(theEmpData.LName) _
			 & ", " & Trim(theEmpData.FName) & Space(1) & Trim(theEmpData.MName)
		Else
			returnVal = Trim(theEmpData.HLName) & ", " & Trim(theEmpData.HFName) _
			 & Space(1) & Trim(theEmpData.HMName)
			returnVal = returnVal & vbCrLf & " [" _
			 & Trim(theEmpData.LName) & ", " & Trim(theEmpData.FName) _
			 & Space(1) & Trim(theEmpData.MName) & "]"
		End If
		If Not String.IsNullOrEmpty(Trim(theEmpData.PName)) Then
			returnVal = returnVal & vbCrLf & " (" & Trim(theEmpData.PName) & ")"
		End If
		If theEmpData.District <> TELTANORClass.UserDiNo Then
			returnVal = returnVal & " (" & theEmpData.District & ")"
		End If
		Return returnVal
	End Function
	''' <summary>
	''' pUserSec applies to the user's own district and pUserSec2 to any other district. A digit n
	''' zeroes the first n SSN characters; for example, n=5 with "123456789" gives "000006789"
	''' before formatting.
	''' </summary>
	Private Function EnforceUserSecForGrid(ByVal E As Employee.EMP_DATA, ByVal pUserSec As String, ByVal pUserSec2 As String) As String
		Dim lstr_Result As String
		Dim lstr_UserSec As String

		lstr_UserSec = pUserSec
		If E.District <> TELTANORClass.UserDiNo Then
			lstr_UserSec = pUserSec2
		End If

		Select Case lstr_UserSec

			Case "L", "R"
				lstr_Result = E.ExtRef
			Case "B"
				lstr_Result = Space(11)
			Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
				lstr_Result = E.SSN
				Dim n As Integer = CInt(lstr_UserSec)
				Mid(lstr_Result, 1, n) = New String("0"c, n)
				lstr_Result = FormatSSN(lstr_Result)
			Case Else
				lstr_Result = FormatSSN(E.SSN)
		End Select
		Return lstr_Result
	End Function
	''' <summary>
	''' Blank input returns Nothing. Only spaces are removed, and then one space is inserted before
	''' the first lowercase "x": "555 123 4567 x12" becomes "5551234567 x12".
	''' </summary>
	Private Function GetTrimmedPhoneNumber(ByVal thePhoneNumber As String) As String

		If String.IsNullOrEmpty(Trim(thePhoneNumber)) Then
			Return Nothing
		End If

		Dim trimmedPhoneNumber As New StringBuilder()
		For Each aChar As Char In thePhoneNumber.ToCharArray
			If aChar <> CChar(Space(1)) Then
				trimmedPhoneNumber.Append(aChar, 1)
			End If
		Next

		If trimmedPhoneNumber.ToString.Contains("x") Then
			Dim idx As Integer = trimmedPhoneNumber.ToString.IndexOf("x")
			Try
				trimmedPhoneNumber.Insert(idx, Space(1), 1)
			Catch ex As Exception
			End Try
		End If

		Return trimmedPhoneNumber.ToString()

	End Function

End Class
