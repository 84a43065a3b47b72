Imports System.Text
Imports TELTANORSystem
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetDatabases

Partial Public Class frmEmployeeLookup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets up the icons
    ''' </summary>
    Private Sub SetupIcons()
        mnuExit.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap
        tsmGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

        tsbSearch.ToolTipText = "Search [F3]"
        tsbSearch.Image = TELTANORGlobal.GetTELTANORIcon("icoBINOCULR24").ToBitmap

        tsbGridOutput.Image = TELTANORGlobal.GetTELTANORIcon("icoTABLE24").ToBitmap

        tsbPrint.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap

        tsbFirst.ToolTipText = "First employee"
        tsbFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap

        tsbNext.ToolTipText = "Next employee"
        tsbNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap

        tsbPrevious.ToolTipText = "Previous employee"
        tsbPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap

        tsbLast.ToolTipText = "Last employee"
        tsbLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap

        tlStrpBttnReturn.Image = TELTANORGlobal.GetTELTANORIcon("icoGO2LEFTRETURN_24").ToBitmap
        tlStrpBttnReturn.ToolTipText = "Return [Ctrl+R]"

        tsbSelect.ToolTipText = "Select Highlighted - F4"
        tsbSelect.Image = TELTANORGlobal.GetTELTANORIcon("icoQSSPERRPTSELECTOR24").ToBitmap


        tsbGridRefresh.Image = TELTANORGlobal.GetTELTANORIcon("icoREFRESH24").ToBitmap

        tsbGridRefresh.Enabled = True

        ToolStripSeparator3.Visible = True
        tsbGridOutput.Visible = True

        tsbPrint.Visible = True
        tsbPrint.Enabled = True


    End Sub

    Private Sub tsbSelect_Click(sender As Object, e As EventArgs)
        'Call form to handle selection just like a double click on the grid row
        HandleGridRowDoubleClick(sender, e)
    End Sub


    ''' <summary>
    ''' Handles menu events
    ''' </summary>
    Private Sub HandleMenu(sender As Object, e As EventArgs, Tag As String)


    End Sub


    ''' <summary>
    ''' Formats the field value
    ''' </summary>
    Private Function FormatFieldValue(val As String, len As Integer, asValue As Boolean) As String
        ' With asValue False the result is a single space whatever len is.
        If asValue = True Then
            Return Microsoft.VisualBasic.Right("00000000" & String.Format("{0:F0}", CDbl(val)), len)
        Else
            Return Microsoft.VisualBasic.Space(1)
        End If
    End Function

    ''' <summary>
    ''' Checks the selection
    ''' </summary>
    Private Sub CheckSelection()
        ' Lets pending window messages run and repaints the grid, so CurrentRow reflects the
        ' latest click before it is read.
        Application.DoEvents()
        qgResults.Refresh()


        Try
            ' The selection ID comes from the second column. If reading it fails, the previous
            ' _SelectionID is kept.
            If Not qgResults.CurrentRow Is Nothing Then _SelectionID = qgResults.CurrentRow.Cells.Item(1).Value.ToString
        Catch ex As Exception

        End Try

        ' A Nothing ID counts as empty in a VB string comparison, so it never makes a valid
        ' selection. Lacking permission blocks the selection even when the ID is set.
        If _SelectionID <> "" And Not _NoSelMFPerms Then
            _ValidSelection = True
        Else
            _ValidSelection = False
        End If
    End Sub


    ''' <summary>
    ''' Sets the mode, toolbar and status bar
    ''' </summary>
    Private Sub SetMode_ToolBarandStatus()


        ' Everything but navigation is disabled first. Print, refresh and grid output are then
        ' re-enabled in both the toolbar and the menu, so this order has to be kept. Select and
        ' Return stay disabled here.
        For I = 0 To tsMain.Items.Count - 1
            Select Case tsMain.Items(I).Name
                Case Is = "tsbNext", "tsbPrevious", "tsbLast", "tsbFirst"
                    tsMain.Items(I).Enabled = True
                Case Else
                    tsMain.Items(I).Enabled = False
            End Select
        Next

        For I = 0 To mnuOptions.DropDownItems.Count - 1
            mnuOptions.DropDownItems(I).Enabled = False
        Next

        tsbPrint.Enabled = True
        tsmPrint.Enabled = True

        tsbGridRefresh.Enabled = True
        tsmGridRefresh.Enabled = True

        tsbGridOutput.Enabled = True
        tsmGridOutput.Enabled = True

        ' Recomputes _ValidSelection after the toolbar reset.
        CheckSelection()

    End Sub


    ''' <summary>
    ''' Shows the selected records is row is selected in grid
    ''' </summary>
    Private Sub ShowSelected(sender As Object, e As EventArgs)
        Try
            'Leave if there are no rows in the grid
            If grdResults.FirstDisplayedCell.Value Is Nothing Then
                Exit Sub
            End If
        Catch ex As Exception
            Exit Sub
        End Try

        Dim thisCellValue As String = Nothing

        Try

            ' Each grid row carries its employee record in Tag.
            _SelectedEmployee = grdResults.CurrentRow.Tag

            thisCellValue = SelectedEmployee.SSN

        Catch ex As Exception
            'Do nothing
        End Try

        If thisCellValue Is Nothing Then
            'If we get here then we have a messed up grid cell.  This row should not be able to be selected.
            _SelectedEmployee = Nothing
            Exit Sub
        Else
            DisplayEmployee(SelectedEmployee)
        End If
        tlStrpBttnReturn.Enabled = True
    End Sub

    ''' <summary>
    ''' Enforce user security for this panel
    ''' </summary>
    Private Function EnforceUserSecForDisplayPanel(e As Employee.EMP_DATA) As String()
        Dim sReturnStrings(1) As String
        Dim extRefLen As Integer = 1
        Dim mySecStr As String = Nothing

        Try
            mySecStr = EntryPoint._SecuritySettings("GUIEMPID")
        Catch ex As Exception

        End Try

        Try
            If Not String.IsNullOrEmpty(Trim(mySecStr)) Then
                ' Substring is zero-based, so index 10 is character 11. Only a single digit 0 to 9
                ' is read, and with no digit extRefLen stays 1, so PadLeft adds nothing. For
                ' example, Ext Ref "42" with a 6 there gives "000042".
                If mySecStr.Length > 10 Then
                    If IsNumeric(mySecStr.Substring(10, 1)) Then
                        extRefLen = CInt(mySecStr.Substring(10, 1))
                    End If
                End If

                'the SSN/ExtRef field is in position 1 going fwd for 10
                If Mid(mySecStr, 1, 10) = Strings.Space(10) Then 'whatever is stored here should be shown
                    lblExtRefCaption.Visible = False
                    lblSSNCaption.Text = "SSN :"
                    lblSSNCaption.Tag = "SSN :"
                    sReturnStrings(0) = modGlobal.FormatSSN(e.SSN)
                    Return sReturnStrings
                End If

                ' In every branch the label Tag must be set along with Text, because
                ' DisplayEmployee rebuilds the label text from the Tag.
                Select Case CStr(mySecStr(0))
                    Case "#"
                        'Always show Ext Ref, if exists, padded to the left with Zeros....if not mask at ***-**-****
                        lblExtRefCaption.Visible = False 'hide ExtRef Caption
                        If e.ExtRef Is Nothing Then
                            e.ExtRef = "0"
                        ElseIf Not IsNumeric(e.ExtRef) Then
                            e.ExtRef = "0"
                        End If

                        ' A Nothing or non-numeric Ext Ref was turned into "0" above, so it counts
                        ' as missing here, and so does "000".
                        If CInt(e.ExtRef) = 0 Then
                            lblSSNCaption.Text = "SSN :"
                            lblSSNCaption.Tag = "SSN :"
                            sReturnStrings(0) = modGlobal.FormatSSN(New String("*", 9))
                        Else
                            lblSSNCaption.Text = "Ext Ref# :"
                            lblSSNCaption.Tag = "Ext Ref# :"
                            sReturnStrings(0) = e.ExtRef.PadLeft(extRefLen, "0")
                        End If

                    Case "*"
                        'Always mask SSN (***-**-****)
                        lblExtRefCaption.Visible = False 'hide ExtRef Caption, too!
                        lblSSNCaption.Text = "SSN :"
                        lblSSNCaption.Tag = "SSN :"
                        sReturnStrings(0) = modGlobal.FormatSSN(New String("*", 9))
                    Case "%"
                        'Always show Last four digits of SSN (***-**-last4)
                        lblExtRefCaption.Visible = False 'hide ExtRef Caption, too!
                        lblSSNCaption.Text = "SSN :"
                        lblSSNCaption.Tag = "SSN :"
                        ' This assumes an unformatted 9-character SSN, so characters 6 to 9 are
                        ' the last four: "123456789" gives "***-**-6789".
                        sReturnStrings(0) = "***-**-" & Mid(e.SSN, 6, 4)
                    Case "S"
                        'Show SSN with the mask from positions 2 to 10 of GUIEMPID applied
                        lblExtRefCaption.Visible = False 'hide ExtRef Caption, 
                        lblSSNCaption.Text = "SSN :"
                        lblSSNCaption.Tag = "SSN :"

                        'Apply EmpMask on Ext Ref
                        Dim extRef As String = Mid(mySecStr, 2, 9)
                        Dim sb As New StringBuilder

                        For i = 1 To extRef.Length
                            If Mid(extRef, i, 1) = "@" Then
                                sb.Append(e.SSN(i - 1)) 'append whatever existing value there is, if any
                            Else
                                sb.Append(extRef(i - 1))
                            End If
                        Next
                        sReturnStrings(0) = modGlobal.FormatSSN(sb.ToString)

                    Case "E"
                        'Show Ext Ref if it exists, otherwise show SSN with the mask from positions 2 to 10 of GUIEMPID applied
                        lblExtRefCaption.Visible = False 'hide ExtRef Caption, 
                        If e.ExtRef Is Nothing Then
                            e.ExtRef = "0"
                        ElseIf Not IsNumeric(e.ExtRef) Then
                            e.ExtRef = "0"
                        End If

                        If CInt(e.ExtRef) = 0 Then
                            lblSSNCaption.Text = "SSN :"
                            lblSSNCaption.Tag = "SSN :"
                            'meaning ExtRef is unavailable, thus output the masked SSN
                            'Apply EmpMask on Ext Ref
                            Dim extRef2 As String = Mid(mySecStr, 2, 9)
                            Dim sb As New StringBuilder

                            For i = 1 To extRef2.Length
                                If Mid(extRef2, i, 1) = "@" Then
                                    sb.Append(e.SSN(i - 1)) 'append whatever existing value there is, if any
                                Else
                                    sb.Append(extRef2(i - 1))
                                End If
                            Next
                            sReturnStrings(0) = modGlobal.FormatSSN(sb.ToString)
                        Else
                            lblSSNCaption.Text = "Ext Ref# :"
                            lblSSNCaption.Tag = "Ext Ref# :"
                            'meaning ExtRef has a value and we should display
                            sReturnStrings(0) = e.ExtRef.PadLeft(extRefLen, "0")
                        End If
                    Case "1"
                        '1 field populated with Ext Ref, where Ext Ref is padded to the length in position 11 of GUIEMPID
                        lblExtRefCaption.Visible = True 'show ExtRef Caption
                        lblSSNCaption.Text = "SSN :"
                        lblSSNCaption.Tag = "SSN :"
                        lblExtRefCaption.Text = "Ext Ref# :"
                        lblExtRefCaption.Tag = "Ext Ref# :"
                        '1 field populated with Masked SSN, where SSN is masked by position 2 - 10 in GUIEMPID
                        Dim extRef As String = Mid(mySecStr, 2, 9)
                        Dim sb As New StringBuilder

                        For i = 1 To extRef.Length
                            If Mid(extRef, i, 1) = "@" Then
                                sb.Append(e.SSN(i - 1)) 'append whatever existing value there is, if any
                            Else
                                sb.Append(extRef(i - 1))
                            End If
                        Next
                        sReturnStrings(0) = modGlobal.FormatSSN(sb.ToString)
                        If e.ExtRef Is Nothing Then
                            e.ExtRef = "0"
                        ElseIf Not IsNumeric(e.ExtRef) Then
                            e.ExtRef = "0"
                        End If

                        If CInt(e.ExtRef) = 0 Then
                            sReturnStrings(1) = "No ExtRef"
                        Else
                            sReturnStrings(1) = e.ExtRef.PadLeft(extRefLen, "0")
                        End If
                    Case "2"
                        '1 field populated with SSN, where SSN is masked by position 2 to 10 in GUIEMPID
                        lblExtRefCaption.Visible = True 'show ExtRef Caption
                        lblSSNCaption.Text = "Ext Ref# :"
                        lblSSNCaption.Tag = "Ext Ref# :"
                        lblExtRefCaption.Text = "SSN :"
                        lblExtRefCaption.Tag = "SSN :"

                        'grab the first value in ref to the extRef Masked by Security
                        If e.ExtRef Is Nothing Then
                            e.ExtRef = "0"
                        ElseIf Not IsNumeric(e.ExtRef) Then
                            e.ExtRef = "0"
                        End If

                        If CInt(e.ExtRef) = 0 Then
                            sReturnStrings(0) = "No ExtRef"
                        Else
                            sReturnStrings(0) = e.ExtRef.PadLeft(extRefLen, "0")
                        End If
                        'Second, return the Masked SSN 
                        Dim extRef As String = Mid(mySecStr, 2, 9)
                        Dim sb As New StringBuilder

                        For i = 1 To extRef.Length
                            If Mid(extRef, i, 1) = "@" Then
                                sb.Append(e.SSN(i - 1)) 'append whatever existing value there is, if any
                            Else
                                sb.Append(extRef(i - 1))
                            End If
                        Next
                        sReturnStrings(1) = modGlobal.FormatSSN(sb.ToString)
                    Case Else
                        'Program Error if we ever get here!
                        lblExtRefCaption.Visible = False 'hide ExtRef Caption, 
                        lblSSNCaption.Text = "SSN :"
                        lblSSNCaption.Tag = "SSN :"
                        sReturnStrings(0) = modGlobal.FormatSSN(New String("*", 9))
                End Select
            Else 'check for EmpSec
                ' EMPMASK is read only when GUIEMPID is blank, and it is matched as a whole
                ' string, so only an exact "#", "*" or "%" picks a mode. Unlike the GUIEMPID "#"
                ' mode, its Ext Ref is shown without padding.
                mySecStr = EntryPoint._SecuritySettings("EMPMASK")
                If Not String.IsNullOrEmpty(Trim(mySecStr)) Then
                    Select Case mySecStr
                        Case "#"
                            'Always show Ext Ref, if exists....if not mask at ***-**-****
                            lblExtRefCaption.Visible = False 'hide ExtRef Caption, 
                            If e.ExtRef Is Nothing Then
                                e.ExtRef = "0"
                            ElseIf Not IsNumeric(e.ExtRef) Then
                                e.ExtRef = "0"
                            End If

                            If CInt(e.ExtRef) = 0 Then
                                lblSSNCaption.Text = "SSN :"
                                lblSSNCaption.Tag = "SSN :"
                                sReturnStrings(0) = modGlobal.FormatSSN(New String("*", 9))
                            Else
                                lblSSNCaption.Text = "Ext Ref# :"
                                lblSSNCaption.Tag = "Ext Ref# :"
                                sReturnStrings(0) = e.ExtRef
                            End If
                        Case "*"
                            'Always mask SSN (***-**-****)
                            lblExtRefCaption.Visible = False 'hide ExtRef Caption, too!
                            lblSSNCaption.Text = "SSN :"
                            lblSSNCaption.Tag = "SSN :"
                            sReturnStrings(0) = modGlobal.FormatSSN(New String("*", 9))
                        Case "%"
                            'Always show Last four digits of SSN (***-**-last4)
                            lblExtRefCaption.Visible = False 'hide ExtRef Caption, too!
                            lblSSNCaption.Text = "SSN :"
                            lblSSNCaption.Tag = "SSN :"
                            sReturnStrings(0) = "***-**-" & Mid(e.SSN, 6, 4)
                        Case Else 'don't display Ext Ref at all and make the whole SSN masked
                            lblExtRefCaption.Visible = False
                            lblSSNCaption.Text = "SSN :"
                            lblSSNCaption.Tag = "SSN :"
                            sReturnStrings(0) = modGlobal.FormatSSN(New String("*", 9))
                    End Select

                Else
                    ' When neither setting has a value, the full SSN is shown.
                    lblExtRefCaption.Visible = False 'hide ExtRef Caption, too!
                    lblSSNCaption.Text = "SSN :"
                    lblSSNCaption.Tag = "SSN :"
                    sReturnStrings(0) = modGlobal.FormatSSN(e.SSN)
                End If
            End If
        Catch ex As Exception
            lblExtRefCaption.Visible = False
            lblSSNCaption.Text = "SSN :"
            lblSSNCaption.Tag = "SSN :"
            sReturnStrings = New String(1) {modGlobal.FormatSSN(New String("*", 9)), Nothing}
        End Try

        Return sReturnStrings


    End Function

    ''' <summary>
    ''' Displays the selected record in the employee panel
    ''' </summary>
    Friend Sub DisplayEmployee(E As Employee.EMP_DATA)
        Dim SB As New System.Text.StringBuilder

        Try
            SB.Append(Trim(E.LName))
            SB.Append(",")
            SB.Append(Space(1))
            SB.Append(Trim(E.FName))
            If Trim(E.MName) IsNot Nothing Then
                SB.Append(Space(1))
                SB.Append(Trim(E.MName))
            End If
            'grab the security strings
            Dim results() As String = EnforceUserSecForDisplayPanel(E)

            ' This must run after EnforceUserSecForDisplayPanel, which sets each label's Tag and
            ' Visible flag. On a failure that call returns a fully masked SSN.
            lblSSNCaption.Text = lblSSNCaption.Tag & Space(1) & results(0)
            ' results(1) is only filled when the Ext Ref label is visible, so it is read only
            ' then.
            If lblExtRefCaption.Visible Then
                lblExtRefCaption.Text = lblExtRefCaption.Tag & Space(1) & results(1)
            End If
        Catch ex As Exception
            TELTANORExceptionManager.LogException(ex, True)
        End Try


    End Sub

    ''' <summary>
    ''' Gets the Employee name to be displayed in a list
    ''' </summary>
    Private Function getListName(emp As Employee) As String
        Dim sb As New StringBuilder
        sb.Append(Employee.getDisplayedName(emp))
        ' The district is shown only for employees outside the user's own district.
        If emp.District <> TELTANORClass.UserDiNo Then
            'also append the DI#
            sb.Append(Space(1))
            sb.Append("(")
            sb.Append(emp.District)
            sb.Append(")")
        End If
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Pads an SSN for display
    ''' </summary>
    Private Function PadSSN(ssn As String) As String
        Dim sb As New Text.StringBuilder

        ' Every non-digit ends up as "?" and short input is padded with "?" to 9 characters:
        ' "12-34" gives "12?34????". Longer input is not cut.
        For i = 0 To ssn.Length - 1
            If IsNumeric(ssn(i).ToString) Then
                sb.Append(ssn(i), 1)
            Else
                sb.Append(Space(1))
            End If
        Next

        'place question marks in place of spaces
        sb.Replace(Space(1), "?")

        'append more question marks to fill out the SSN
        If sb.Length < 9 Then sb.Append("?"c, 9 - sb.Length)

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Pads an Ext Ref for display
    ''' </summary>
    Private Function padExtRef(extRef As String) As String
        ' Blank or Nothing input is returned as it is, without padding.
        If Not String.IsNullOrEmpty(Trim(extRef)) Then
            extRef = CoreRoutines.GetFixedLengthString(Trim(extRef), 6, "0"c, False)
        End If
        Return extRef
    End Function

    ''' <summary>
    ''' Updates the Employee Pool
    ''' </summary>
    Private Sub UpdateEmployeePool(empArray As Employee.EMP_DATA())
        ' Clears the current pool and then replaces it with a new dictionary keyed by SSN. For
        ' duplicate SSNs the first record wins, and a Nothing SSN throws on Add.
        EmployeeLoader.EmployeePool.Clear()
        Dim dict As New Dictionary(Of String, Employee)
        For Each row As Employee.EMP_DATA In empArray
            Dim emp = Employee.FromStructure(row)
            If Not dict.ContainsKey(emp.SSN) Then
                dict.Add(emp.SSN, emp)
            End If
        Next
        EmployeeLoader.EmployeePool = dict
    End Sub


    ''' <summary>
    ''' Gets the name of the employee to be displayed in the grid
    ''' </summary>
    Private Function getDisplayNameForGrid(theEmpData As Employee.EMP_DATA) As String
        Dim theName As String = Nothing
        ' When an HLName is present, the H names come first and the LName/FName/MName name follows
        ' on its own line in brackets. PName, if any, is added on another line. The district is
        ' appended whenever it differs from the user's district.
        If String.IsNullOrEmpty(Trim(theEmpData.HLName)) Then
            theName = Trim(theEmpData.LName) & ", " & Trim(theEmpData.FName) & Space(1) & Trim(theEmpData.MName)
        Else
            theName = Trim(theEmpData.HLName) & ", " & Trim(theEmpData.HFName) & Space(1) & Trim(theEmpData.HMName)
            theName &= ControlChars.CrLf & " [" & Trim(theEmpData.LName) & ", " & Trim(theEmpData.FName) & Space(1) & Trim(theEmpData.MName) & "]"
        End If
        If Not String.IsNullOrEmpty(Trim(theEmpData.PName)) Then theName &= ControlChars.CrLf & " (" & Trim(theEmpData.PName) & ")"
        If theEmpData.District <> TELTANORClass.UserDiNo Then 'we show the dist. #, too!
            theName &= " (" & theEmpData.District & ")"
        End If
        Return theName

    End Function


    ''' <summary>
    ''' Enforce user security for this panel
    ''' </summary>
    Private Function EnforceUserSecForGrid(E As Employee.EMP_DATA, pUserSec As String, pUserSec2 As String) As String
        ' Picks the in-district setting for the user's own district and the second setting
        ' otherwise. "L" and "R" both return the raw Ext Ref. A digit N replaces the first N SSN
        ' characters with zeros before formatting: "5" on "123456789" gives "000006789".
        Dim sRetVal As String


        'determine whether to use In or Out District SecurityPos
        Dim theSecStr As String = pUserSec
        If E.District <> TELTANORClass.UserDiNo Then
            'out of district, so use the second security setting
            theSecStr = pUserSec2
        End If

        Select Case theSecStr
            Case Is = "L"
                sRetVal = E.ExtRef
            Case Is = "R"
                sRetVal = E.ExtRef
            Case Is = "B"
                sRetVal = Space(11)
            Case "1", "2", "3", "4", "5", "6", "7", "8", "9"
                'let's convert to int and let's be extra sure that the positional param makes sense!
                sRetVal = E.SSN
                Dim intPos As Integer = CInt(theSecStr)
                Mid(sRetVal, 1, intPos) = New String("0"c, intPos)
                sRetVal = modGlobal.FormatSSN(sRetVal)

            Case Else
                sRetVal = modGlobal.FormatSSN(E.SSN)
        End Select

        Return sRetVal
    End Function

    ''' <summary>
    ''' Gets the phone number trimmed
    ''' </summary>
    Private Function GetTrimmedPhoneNumber(thePhoneNumber As String) As String
        ' Blank input gives Nothing rather than an empty string.
        If String.IsNullOrEmpty(Trim(thePhoneNumber)) Then
            Return Nothing
        End If

        Dim sb As New StringBuilder
        For Each ch As Char In thePhoneNumber.ToCharArray
            If ch <> Space(1) Then
                sb.Append(ch, 1)
            End If
        Next
        'handle the extension
        If sb.ToString.Contains("x") Then
            Dim pos As Integer = sb.ToString.IndexOf("x")
            Try
                sb.Insert(pos, Space(1), 1)
            Catch ex As Exception
                'do nothing
            End Try
        End If
        Return sb.ToString
    End Function

End Class
