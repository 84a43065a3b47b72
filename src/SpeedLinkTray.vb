' Hosts one employee's walk through an ordered list of linked data forms, taken from the Links of
' a MacroNode, showing one form at a time and swapping it as the user moves to the first,
' previous, next or last link. Shared dictionaries track every registered tray keyed by employee
' and tray, the employees currently shown keyed by SSN, and one hatch color per SSN so that all
' trays for the same employee share a color. LoadSpeedLink is the entry point: it refuses a launch
' that clashes with separately open data forms, overlaps an open tray or exceeds the employee
' limit, reuses an existing tray for the same employee and macro, and otherwise registers a new
' tray and launches its first form. FormClosing undoes that registration and FormClosed refreshes
' the remaining trays. Add-employee trays skip registration, counting and the color table, and
' have navigation switched off.
Imports System.Text
Imports TELTANORSystem.TELTANORNetBase

Public Class SpeedLinkTray

    ''' <summary>
    ''' The flag is inverted: passing True disables every navigation menu item and button, including
    ''' the window menu. It is driven from the IsAddEmployeeMode setter, so add-employee trays
    ''' cannot step between forms.
    ''' </summary>
    Private Sub EnableDisableNavigation(disable As Boolean)
        tsmWindow.Enabled = Not disable
        tsmFirst.Enabled = Not disable
        tsmNext.Enabled = Not disable
        tsmPrevious.Enabled = Not disable
        tsmLast.Enabled = Not disable
        tsbFirst.Enabled = Not disable
        tsbNext.Enabled = Not disable
        tsbPrevious.Enabled = Not disable
        tsbLast.Enabled = Not disable
    End Sub

    Public Event SpeedLinkLoaded(sender As Object, e As EventArgs)
    Public Event SpeedLinkClosed(sender As Object, e As EventArgs)
    Private Shared _EmployeePool As New Dictionary(Of String, Employee)
    'This dictionary represents all the employees being displayed currently
    'KEY = SSN
    'VALUE = Employee
    Private Shared _DisplayedEmployees As New Dictionary(Of String, Employee)

    'This dictionary represents the List of SpeedLinks loaded
    'KEY = SpeedLinksDictionaryKey (being an inner class)
    'VALUE = SpeedLinkTray
    Private Shared _SpeedLinksDictionary As New Dictionary(Of SpeedLinksDictionaryKey, SpeedLinkTray)

    Private Shared _EmployeePoolArray As Employee()

    ''' <summary>
    ''' Maps SSN to the hatch color given to that employee's trays. GetUniqueHatchColor scans its
    ''' values so that two displayed employees get different colors while free colors remain.
    ''' Entries are added in LoadSpeedLink and removed in UpdateDictionaries once no other open tray
    ''' shows that employee.
    ''' </summary>
    Private Shared _HatchColorDictionary As New Dictionary(Of String, Color)

    ''' <summary>
    ''' Counts regular trays that have loaded and not yet closed. Load increments it and FormClosed
    ''' decrements it, and both skip add-employee trays so the two steps stay balanced.
    ''' </summary>
    Private Shared _InstanceCount As Integer = 0

    ''' <summary>
    ''' Selects the list GetUniqueHatchColor draws from: ThemeColors uses _HatchColors, and every
    ''' other mode, including this default, uses _Hatch16Colors.
    ''' </summary>
    Private Shared _EmpColorMode As ColorMode = ColorMode.WindowsColors
    Friend Shared Property EmpColorMode As ColorMode
        Set(value As ColorMode)
            _EmpColorMode = value
        End Set
        Get
            Return _EmpColorMode
        End Get
    End Property
    ''' <summary>
    ''' Position in MacroNode.Links of the form currently shown. The value -1 means nothing has been
    ''' launched yet, which lets the "already at index 0" guard in LaunchFirstForm pass on the very
    ''' first call.
    ''' </summary>
    Private _CurrIndex As Integer = -1
    Private _CurrHatchColor As New Color
    ''' <summary>
    ''' Set just before the tray itself closes the current form, during navigation or while the tray
    ''' is closing, so that DataFormClosedHandler does not treat that close as the user finishing
    ''' the form and advance to the next link. DataFormClosedHandler and each navigation click
    ''' handler clear it again.
    ''' </summary>
    Private _DontLaunchAutomatically As Boolean
    Private _IsAddEmployeeMode As Boolean

    ''' <summary>
    ''' Shown by LoadSpeedLink when the displayed-employee limit is reached and the request is for
    ''' an employee not yet displayed.
    ''' </summary>
    Const STR_ReachedMaxEmployees As String = "You have reached the maximum number of employees that can be simultaneously worked on. Please close one or more employee screen(s) to work on another employee."
    ''' <summary>
    ''' Key of _SpeedLinksDictionary, pairing an employee with a tray. It overloads = and &lt;&gt;
    ''' but not Equals or GetHashCode, so the Dictionary itself compares keys by object identity.
    ''' Code that must find a key by content, as ActivateSpeedLinkTray and UpdateDictionaries do,
    ''' therefore loops over the entries and compares them with =.
    ''' </summary>
    Private Class SpeedLinksDictionaryKey
        Private _employee As Employee
        Private _speedlink As SpeedLinkTray
        Public Sub New(emp As Employee, slt As SpeedLinkTray)
            Me.Employee = emp
            Me.Speedlink = slt
        End Sub
        Public Property Speedlink As SpeedLinkTray
            Get
                Return _speedlink
            End Get
            Set(value As SpeedLinkTray)
                _speedlink = value
            End Set
        End Property
        Public Property Employee As Employee
            Get
                Return _employee
            End Get
            Set(value As Employee)
                _employee = value
            End Set
        End Property
        ''' <summary>
        ''' Compares this SpeedLinksDictionaryKey instance against the other object
        ''' </summary>
        ''' <param name="other">The other SpeedLinksDictionaryKey instance to which compare to</param>
        ''' <returns>True if both SpeedLinksDictionaryKeys match; False, otherwise.</returns>
        ''' <remarks></remarks>
        Public Shared Operator =(ByVal one As SpeedLinksDictionaryKey, ByVal other As SpeedLinksDictionaryKey) As Boolean
            ' Employee is matched by object reference, not by SSN, so two Employee objects for the
            ' same person count as different. The tray is matched by object reference as well.
            If one.Employee Is other.Employee AndAlso one.Speedlink Is other.Speedlink Then
                Return True
            Else
                Return False
            End If
        End Operator
        ''' <summary>
        ''' Compares this SpeedLinksDictionaryKey instance against the other object
        ''' </summary>
        ''' <param name="other">The other SpeedLinksDictionaryKey instance to which compare to</param>
        ''' <returns>True if both SpeedLinksDictionaryKeys don't match; False, otherwise.</returns>
        ''' <remarks></remarks>
        Public Shared Operator <>(ByVal one As SpeedLinksDictionaryKey, ByVal other As SpeedLinksDictionaryKey) As Boolean
            ' Defined as the negation of =, so the two operators always agree.
            Return Not (one = other)
        End Operator
    End Class

    ''' <summary>
    ''' The data form the tray currently hosts, or Nothing before the first launch. The navigation
    ''' methods read it to decide whether an outgoing form must be closed and replaced in place.
    ''' </summary>
    Public ReadOnly Property CurrDataForm() As TELTANORSystem.TELTANORNetBase.IDataForm
        Get
            Return Me._CurrDataForm
        End Get
    End Property
    Private _CurrDataForm As TELTANORSystem.TELTANORNetBase.IDataForm

    ''' <summary>
    ''' Color given to every data form this tray launches. LoadSpeedLink or LoadAddEmployeeSpeedLink
    ''' sets it once, before the first form is launched.
    ''' </summary>
    Public Property CurrHatchColor() As Color
        Get
            Return _CurrHatchColor
        End Get
        Set(value As Color)
            _CurrHatchColor = value
        End Set
    End Property
#Region "Constructors"

    ''' <summary>
    ''' Private, so other code obtains trays only through LoadSpeedLink, LoadAddEmployeeSpeedLink or
    ''' GetNewSpeedLink. Only LoadSpeedLink registers the new tray in the shared dictionaries.
    ''' </summary>
    Private Sub New(pMacroNode As MacroNode, pEmployee As Employee)
        InitializeComponent()
        MacroNode = pMacroNode
        Employee = pEmployee
    End Sub
#End Region

#Region "Methods"
#Region "Form Event Handlers"

    Private Sub SpeedLinkTray_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Raised first so that a data form closing while the tray shuts down does not make
        ' DataFormClosedHandler launch the next link.
        _DontLaunchAutomatically = True
        ' Add-employee trays were never registered, so only regular trays remove their dictionary
        ' entries.
        If IsAddEmployeeMode = False Then
            UpdateDictionaries()
        End If
    End Sub

    Private Sub SpeedLinkTray_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        SetupMenuIcons()
        SetupToolbar()
        If IsAddEmployeeMode = False Then
            ' Only regular trays are counted, matching the decrement in FormClosed.
            _InstanceCount += 1
        End If
    End Sub
    Private Sub SpeedLinkTray_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Raised on Shown rather than Load, so listeners receive a tray that is already visible.
        RaiseEvent SpeedLinkLoaded(Me, e)

        If IsAddEmployeeMode = False Then
            ' Rebuilds the other-employees drop-down on every registered tray, because this tray's
            ' employee is now one more choice for trays on the same macro.
            UpdateDataformToolbarCombo()
        End If
        Activate()
    End Sub

#End Region

    ''' <summary>
    ''' Two trays overlap only when they show the same Employee object and share at least one link
    ''' with the same TreeNode Name; trays for different employees never overlap. Example: one
    ''' employee's trays with links named A,B and B,C overlap on B. Links that are Nothing on the
    ''' first tray are skipped. When no name matches, the function ends without Return and yields
    ''' False.
    ''' </summary>
    Friend Shared Function IsOverlapped(SLT1 As SpeedLinkTray, SLT2 As SpeedLinkTray) As Boolean
        If SLT1.Employee IsNot SLT2.Employee Then
            Return False
        Else
            For Each t1 As TreeNode In SLT1.MacroNode.Links
                If t1 IsNot Nothing Then
                    For Each t2 As TreeNode In SLT2.MacroNode.Links
                        If t1 IsNot Nothing AndAlso t1.Name = t2.Name Then
                            Return True
                        End If
                    Next
                End If
            Next
        End If
    End Function

    'This loads a new speedlink tray based on the parameters passed.
    'Also updates the dictionaries of displayed employees and speedlinks respectively 
    Friend Shared Sub LoadSpeedLink(sender As Object, pMacroNode As MacroNode, pEmployee As Employee)
        ' A throwaway tray is built only so its MacroNode links can be read; it is neither shown
        ' nor registered. If any link's text equals the Header of a data form that is already
        ' open, the launch stops with a warning.
        If AreIndividualDataformsOpen(New SpeedLinkTray(pMacroNode, pEmployee)) Then
            IssueWarning()
            Exit Sub
        End If
        ' When a tray with the same Employee object and the same macro name is already open, that
        ' tray is brought forward instead. This runs before the overlap check, which would
        ' otherwise reject the request as overlapping that tray.
        Dim slt As SpeedLinkTray = GetSpeedLinkForEmployee(pMacroNode, pEmployee)
        If slt IsNot Nothing Then
            slt.Activate()
            Exit Sub
        End If

        If CheckOverlaps(pMacroNode, pEmployee) = True Then
            MsgBox("The SpeedLink you requested could not be launched because it contains overlapping information with one or more open SpeedLinks.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly,
                   "Overlapping SpeedLinks Warning")
            Exit Sub
        End If
        'No new employee once the limit of displayed employees is reached
        If _DisplayedEmployees.Count = CInt(SettingsMaxEmployees) AndAlso _DisplayedEmployees.ContainsKey(pEmployee.SSN) = False Then
            MsgBox(STR_ReachedMaxEmployees, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim sl As New SpeedLinkTray(pMacroNode, pEmployee)

        ' An employee who already has an open tray reuses that tray's color, looked up by SSN, so
        ' all of their trays match. IsEmployeeDisplayed tests open trays by object identity, while
        ' the color table is keyed by SSN.
        If IsEmployeeDisplayed(pEmployee) Then
            sl.CurrHatchColor = getColorCodeForemployee(pEmployee)
        Else
            sl.CurrHatchColor = GetUniqueHatchColor()
        End If

        'add the current employee to the displayed list
        If _DisplayedEmployees.ContainsKey(pEmployee.SSN) = False Then
            _DisplayedEmployees.Add(pEmployee.SSN, pEmployee)
        End If

        If _HatchColorDictionary.ContainsKey(pEmployee.SSN) = False Then
            _HatchColorDictionary.Add(pEmployee.SSN, sl.CurrHatchColor)
        End If

        ' Every key is a new object and the Dictionary compares keys by reference, so this Add
        ' never meets an equal existing key.
        Dim sltKey As New SpeedLinksDictionaryKey(pEmployee, sl)
        _SpeedLinksDictionary.Add(sltKey, sl)

        ' The first form is launched before Show, so the tray appears with CurrDataForm, its
        ' caption and its tooltips already set.
        sl.LaunchFirstForm()
        sl.Show()
    End Sub
    ''' <summary>
    ''' Allows only one add-employee tray at a time, found by scanning open forms. It skips the
    ''' data-form, overlap and employee-limit checks as well as registration, uses a white hatch
    ''' color, and the IsAddEmployeeMode setter disables navigation. GetDataForm then forces Add
    ''' mode for each link.
    ''' </summary>
    Friend Shared Sub LoadAddEmployeeSpeedLink(sender As Object, pMacroNode As MacroNode, pEmployee As Employee)
        If IsAddEmployeeSpeedLinkOpen() = True Then
            MsgBox("You already have an 'Add Employee' form open", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Add Employee Form Open")
            Exit Sub
        End If
        Dim sl As New SpeedLinkTray(pMacroNode, pEmployee) With {
            ._Employee = pEmployee,
            .IsAddEmployeeMode = True,
           .CurrHatchColor = Color.White
        }
        sl.LaunchFirstForm()
        sl.Show()
    End Sub
    ''' <summary>
    ''' Looks the color up by the employee's SSN and returns an empty Color when the SSN is not in
    ''' the table.
    ''' </summary>
    Friend Shared Function getColorCodeForemployee(emp As Employee) As Color
        Try
            Dim SSN As String = emp.SSN
            Return If(_HatchColorDictionary.ContainsKey(SSN), _HatchColorDictionary(SSN), Nothing)
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' For each registered tray, refills tsddOtherEmps with the other employees whose trays run a
    ''' macro of the same name. Each item's Tag holds the Employee, so GotoToolStripDropDownHandler
    ''' can find the tray to switch to.
    ''' </summary>
    Friend Shared Sub UpdateDataformToolbarCombo()
        Dim slts() As SpeedLinkTray = GetAllOpenSpeedLinkTrays()
        If slts Is Nothing OrElse slts.Length = 0 Then Exit Sub

        For Each s As SpeedLinkTray In slts
            ' The tray s comes from the dictionary, so its own entry always matches and the array
            ' is never Nothing here.
            Dim Employees As Employee() = GetAllEmployeesForMacroNode(s.MacroNode.Name)
            With s
                .tsddOtherEmps.DropDownItems.Clear()
                For Each e As Employee In Employees
                    ' The tray's own employee is left out, compared by reference.
                    If .Employee IsNot e Then
                        .tsddOtherEmps.DropDownItems.Add(getDisplayedName(e), Nothing, AddressOf GotoToolStripDropDownHandler).Tag = e
                    End If
                Next
            End With
        Next
    End Sub
    ''' <summary>
    ''' Climbs from the clicked item to its owner drop-down, then to the tool strip and then to its
    ''' container control to reach the tray that was clicked. It then finds the chosen employee's
    ''' tray on the same macro, swaps the two window positions so that tray appears where the user
    ''' was working, and activates it.
    ''' </summary>
    Private Shared Sub GotoToolStripDropDownHandler(sender As Object, e As EventArgs)
        Dim ddItem As ToolStripItem = CType(sender, ToolStripItem)
        Dim parentSpeedLinkTray As SpeedLinkTray = DirectCast(ddItem.OwnerItem.GetCurrentParent.GetContainerControl, SpeedLinkTray)
        Dim nextEmp As Employee = CType(ddItem.Tag, Employee)
        Dim nextSpeedLink As SpeedLinkTray = GetSpeedLinkForEmployee(parentSpeedLinkTray.MacroNode, nextEmp)

        SwapFormPos(parentSpeedLinkTray, nextSpeedLink)
        ActivateSpeedLinkTray(nextEmp, nextSpeedLink)
    End Sub
    ''' <summary>
    ''' Builds a probe key and scans the dictionary with =, because a direct dictionary lookup would
    ''' compare by reference and never match a newly made key. The last matching entry is activated;
    ''' when nothing matches, nothing happens.
    ''' </summary>
    Friend Shared Sub ActivateSpeedLinkTray(emp As Employee, slink As SpeedLinkTray)
        If _SpeedLinksDictionary Is Nothing Then Exit Sub

        Dim keySpeedLink As New SpeedLinksDictionaryKey(emp, slink)

        Dim sltfound As SpeedLinkTray = Nothing
        For Each k As KeyValuePair(Of SpeedLinksDictionaryKey, SpeedLinkTray) In _SpeedLinksDictionary
            If k.Key = keySpeedLink Then
                sltfound = k.Value
            End If
        Next
        If sltfound IsNot Nothing Then
            sltfound.Activate()
        End If
    End Sub
    ''' <summary>
    ''' Exchanges the two Locations through a temporary Point. If either form is Nothing, the
    ''' exception is caught before either Location is assigned, so both positions stay as they were.
    ''' </summary>
    Private Shared Sub SwapFormPos(ByRef form1 As SpeedLinkTray, ByRef form2 As SpeedLinkTray)
        Dim p As Point
        Try
            p = form1.Location
            form1.Location = form2.Location
            form2.Location = p
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Builds "Last, First M" from trimmed parts. Example: LastName "A ", FirstName "B" and
    ''' MiddleInitial "C" give "A, B C". A blank initial gives "A, B" with no trailing space.
    ''' </summary>
    Private Shared Function getDisplayedName(emp As Employee) As String
        Dim s As New StringBuilder
        s.Append(Trim(emp.LastName))
        s.Append(",")
        s.Append(Space(1))
        s.Append(Trim(emp.FirstName))
        If Trim(emp.MiddleInitial) <> "" Then
            s.Append(Space(1))
            s.Append(Trim(emp.MiddleInitial))
        End If
        Return s.ToString
    End Function
    ''' <summary>
    ''' Grows the array by one slot for each registered tray whose macro Name matches and returns
    ''' the trays' employees in dictionary order. It returns Nothing, not an empty array, when no
    ''' tray matches.
    ''' </summary>
    Friend Shared Function GetAllEmployeesForMacroNode(macroname As String) As Employee()
        Dim Emps() As Employee = Nothing
        Dim Idx As Integer = 0
        For Each k As KeyValuePair(Of SpeedLinksDictionaryKey, SpeedLinkTray) In _SpeedLinksDictionary
            If k.Key.Speedlink.MacroNode.Name = macroname Then
                ReDim Preserve Emps(Idx)

                Emps(Idx) = k.Value.Employee
                Idx = Idx + 1
            End If
        Next

        Return Emps
    End Function
    ''' <summary>
    ''' Returns Nothing, not an empty array, when no tray is registered, so callers must check for
    ''' both. Add-employee trays are never registered and so never appear here.
    ''' </summary>
    Friend Shared Function GetAllOpenSpeedLinkTrays() As SpeedLinkTray()
        Dim slts() As SpeedLinkTray = Nothing
        Dim Idx As Integer = 0

        If _SpeedLinksDictionary Is Nothing Then Return Nothing
        If _SpeedLinksDictionary.Count = 0 Then Return Nothing
        For Each k As KeyValuePair(Of SpeedLinksDictionaryKey, SpeedLinkTray) In _SpeedLinksDictionary
            ReDim Preserve slts(Idx)
            slts(Idx) = k.Value
            Idx = Idx + 1
        Next

        Return slts
    End Function
    ''' <summary>
    ''' Returns the first color, in list order, that no displayed employee already uses. When every
    ''' color is taken, the function ends without Return and yields the default Color.
    ''' </summary>
    Private Shared Function GetUniqueHatchColor() As Color
        If _EmpColorMode = ColorMode.ThemeColors Then
            For Each c As Color In _HatchColors
                If Not _HatchColorDictionary.ContainsValue(c) Then
                    Return c
                End If
            Next
        Else
            For Each c As Color In _Hatch16Colors
                If Not _HatchColorDictionary.ContainsValue(c) Then
                    Return c
                End If
            Next
        End If
    End Function
    ''' <summary>
    ''' Wraps the request in a temporary unregistered tray so IsOverlapped can compare it with each
    ''' registered tray. It returns True on the first overlap found and False otherwise.
    ''' </summary>
    Friend Shared Function CheckOverlaps(pMacroNode As MacroNode, pEmployee As Employee) As Boolean
        Dim slt As New SpeedLinkTray(pMacroNode, pEmployee)
        For Each k As KeyValuePair(Of SpeedLinksDictionaryKey, SpeedLinkTray) In _SpeedLinksDictionary
            'Check overlapping for each key (selectively)
            If SpeedLinkTray.IsOverlapped(k.Value, slt) = True Then
                Return True
            End If
        Next
    End Function
    ''' <summary>
    ''' Matches the employee by reference and the macro by Name, and returns the first matching tray
    ''' or Nothing.
    ''' </summary>
    Friend Shared Function GetSpeedLinkForEmployee(pMacroNode As MacroNode, pEmployee As Employee) As SpeedLinkTray
        Dim slts As SpeedLinkTray = Nothing
        For Each k As KeyValuePair(Of SpeedLinksDictionaryKey, SpeedLinkTray) In _SpeedLinksDictionary
            If k.Key.Employee Is pEmployee AndAlso k.Key.Speedlink.MacroNode.Name = pMacroNode.Name Then
                slts = k.Value
                Exit For
            End If
        Next
        Return slts
    End Function
    ''' <summary>
    ''' Collects every registered tray for this Employee object, matched by reference, and returns
    ''' Nothing when there are none.
    ''' </summary>
    Friend Shared Function GetAllSpeedLinksForEmployee(pEmployee As Employee) As SpeedLinkTray()
        Dim slts() As SpeedLinkTray = Nothing
        Dim Idx As Integer = 0
        If _SpeedLinksDictionary Is Nothing Then
            Return Nothing
        End If
        For Each k As KeyValuePair(Of SpeedLinksDictionaryKey, SpeedLinkTray) In _SpeedLinksDictionary
            If k.Key.Employee Is pEmployee Then
                ReDim Preserve slts(Idx)
                slts(Idx) = k.Value
                Idx = Idx + 1
            End If
        Next
        Return slts
    End Function
    ''' <summary>
    ''' Uses the same test as GetSpeedLinkForEmployee, but reads the macro from the stored tray, and
    ''' returns False when nothing matches.
    ''' </summary>
    Friend Shared Function IsSpeedLinkLoaded(pMacroNode As MacroNode, pEmployee As Employee) As Boolean
        For Each k As KeyValuePair(Of SpeedLinksDictionaryKey, SpeedLinkTray) In _SpeedLinksDictionary
            If k.Key.Employee Is pEmployee AndAlso k.Value.MacroNode.Name = pMacroNode.Name Then
                Return True
            End If
        Next
    End Function
    Private Shared Sub IssueWarning()
        MessageBox.Show("Conflicting Dataform(s) detected. Please close any individual open dataform(s) to launch the speedlink", "Open Dataforms detected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub
    Friend Shared Function GetNewSpeedLink(pMacroNode As MacroNode, pEmployee As Employee) As SpeedLinkTray
        Return New SpeedLinkTray(pMacroNode, pEmployee)
    End Function

    ''' <summary>
    ''' Detaches itself first, so one form never triggers it twice. It acts only when the form was
    ''' not closed by the tray itself: closing the last link's form closes the whole tray, and
    ''' closing any other form launches the next link unless the tray started that close. The flag
    ''' is cleared on both paths, so the next close made by the user advances again.
    ''' </summary>
    Private Sub DataFormClosedHandler(sender As TELTANORSystem.TELTANORNetBase.IDataForm, emp As Object, header As String)
        RemoveHandler sender.DataFormClosed, AddressOf DataFormClosedHandler
        If sender IsNot Nothing AndAlso sender.ClosedBySpeedLinkTray = False Then
            If _CurrIndex = Me.MacroNode.Links.Count - 1 Then
                Me.Close()
            Else
                If _DontLaunchAutomatically = False Then
                    Me.LaunchNextForm()
                    _DontLaunchAutomatically = False
                Else
                    _DontLaunchAutomatically = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves one link forward. It advances the index, then asks GetDataForm for that link's form.
    ''' If a form is already shown, the new form takes the old one's bounds once the old one has
    ''' closed; otherwise the new form keeps its own position. It then wires the form to the tray
    ''' and shows the employee's data. It does nothing when already on the last link.
    ''' </summary>
    Friend Sub LaunchNextForm()

        If _CurrIndex = Me.MacroNode.Links.Count - 1 Then Exit Sub
        ' Kept so that a cancelled close can restore the index.
        Dim BefCI As Integer = _CurrIndex
        _CurrIndex += 1
        Dim d As TELTANORSystem.TELTANORNetBase.IDataForm = Me.GetDataForm(_CurrIndex)
        Dim curr As TELTANORSystem.TELTANORNetBase.IDataForm = Me.CurrDataForm
        If CurrDataForm IsNot Nothing Then
            ' Adjacent links can resolve to a form with the same Header; in that case the current
            ' form is left open and no new form is wired.
            If d.Header = curr.Header Then
                d = Nothing
                Exit Sub
            End If
            ' The outgoing form's position and size are captured before it closes, so the incoming
            ' form can take exactly its place.
            Dim F As Form = CType(curr, Form)
            Dim P As Point = F.Location
            Dim R As Rectangle = F.Bounds
            ' Set before CloseForm so the DataFormClosedHandler run caused by this close does not
            ' launch yet another form.
            _DontLaunchAutomatically = True
            curr.CloseForm(Me)
            ' The outgoing form may refuse to close. In that case the index and flag are restored
            ' and the old form stays current.
            If curr IsNot Nothing AndAlso curr.CloseCancelled = True Then
                _CurrIndex = BefCI
                d = Nothing
                _DontLaunchAutomatically = False
                Exit Sub
            End If
            Dim F1 As Form = CType(d, Form)
            F1.Location = P
            ' Bounds carries both position and size, so it also sets what the Location assignment
            ' above it set.
            F1.Bounds = R
            ' From here the incoming form is current; the steps below mark it linked, give it the
            ' tray's color and hide its maximize, minimize and taskbar presence.
            _CurrDataForm = d
            d.IsLinked = True
            d.HatchColor = Me.CurrHatchColor
            F1.MaximizeBox = False
            F1.MinimizeBox = False
            F1.ShowInTaskbar = False
            ' The form's moves and completed resizes are routed back to this tray, which forwards
            ' them to SpeedLinkTraySyncer.
            AddHandler F1.ResizeEnd, AddressOf HandleChildFormResizeEnd
            AddHandler F1.LocationChanged, AddressOf HandleChildFormLocationChanged
            ' Subscribed once per launched form; DataFormClosedHandler removes the subscription
            ' when that form closes.
            AddHandler d.DataFormClosed, AddressOf DataFormClosedHandler
            d.DisplayData(Me.Employee)
            SpeedLinkTraySyncer.LoadChildForm(Me, d)
        Else
            Dim f As Form = CType(d, Form)
            _CurrDataForm = d
            d.IsLinked = True
            d.HatchColor = Me.CurrHatchColor
            f.MaximizeBox = False
            f.MinimizeBox = False
            f.ShowInTaskbar = False
            AddHandler f.ResizeEnd, AddressOf HandleChildFormResizeEnd
            AddHandler f.LocationChanged, AddressOf HandleChildFormLocationChanged
            AddHandler d.DataFormClosed, AddressOf DataFormClosedHandler
            d.DisplayData(Me.Employee)
            SpeedLinkTraySyncer.LoadChildForm(Me, d)
        End If
        ResizeParent(d)
        ' Caption and tooltips are refreshed only after the index has settled on the new link.
        UpdateCaption()
        UpdateNavigationTooltips()
    End Sub
    ''' <summary>
    ''' Mirror of LaunchNextForm that steps back one link, with the same replace-in-place and
    ''' cancel-rollback steps. Example: on index 2 of links A,B,C it shows B at index 1, and if C
    ''' refuses to close, the index returns to 2. It does nothing on index 0.
    ''' </summary>
    Friend Sub LaunchPreviousForm()
        If _CurrIndex = 0 Then Exit Sub
        Dim BefCI As Integer = _CurrIndex
        _CurrIndex -= 1
        Dim d As TELTANORSystem.TELTANORNetBase.IDataForm = Me.GetDataForm(_CurrIndex)
        Dim curr As TELTANORSystem.TELTANORNetBase.IDataForm = Me.CurrDataForm
        If CurrDataForm IsNot Nothing Then
            If d.Header = curr.Header Then
                d = Nothing
                Exit Sub
            End If
            Dim F As Form = CType(curr, Form)
            Dim P As Point = F.Location
            Dim R As Rectangle = F.Bounds
            _DontLaunchAutomatically = True
            curr.CloseForm(Me)
            If curr IsNot Nothing AndAlso curr.CloseCancelled = True Then
                _CurrIndex = BefCI
                d = Nothing
                _DontLaunchAutomatically = False
                Exit Sub
            End If
            Dim F1 As Form = CType(d, Form)
            F1.Location = P
            F1.Bounds = R
            _CurrDataForm = d
            d.IsLinked = True
            d.HatchColor = Me.CurrHatchColor
            F1.MaximizeBox = False
            F1.MinimizeBox = False
            F1.ShowInTaskbar = False
            AddHandler F1.ResizeEnd, AddressOf HandleChildFormResizeEnd
            AddHandler F1.LocationChanged, AddressOf HandleChildFormLocationChanged
            AddHandler d.DataFormClosed, AddressOf DataFormClosedHandler
            d.DisplayData(Me.Employee)
            SpeedLinkTraySyncer.LoadChildForm(Me, d)
        Else
            Dim f As Form = CType(d, Form)
            _CurrDataForm = d
            d.IsLinked = True
            d.HatchColor = Me.CurrHatchColor
            f.MaximizeBox = False
            f.MinimizeBox = False
            f.ShowInTaskbar = False
            AddHandler f.ResizeEnd, AddressOf HandleChildFormResizeEnd
            AddHandler f.LocationChanged, AddressOf HandleChildFormLocationChanged
            AddHandler d.DataFormClosed, AddressOf DataFormClosedHandler
            d.DisplayData(Me.Employee)
            SpeedLinkTraySyncer.LoadChildForm(Me, d)
        End If
        ResizeParent(d)
        UpdateCaption()
        UpdateNavigationTooltips()
    End Sub
    ''' <summary>
    ''' Jumps straight to link 0 with the same steps as LaunchNextForm. On the first call the index
    ''' is -1 and no form is shown, so the Else branch opens the first form at its own position.
    ''' Example: from index 3, a refused close restores the index to 3.
    ''' </summary>
    Friend Sub LaunchFirstForm()

        If _CurrIndex = 0 Then Exit Sub
        Dim BefCI As Integer = _CurrIndex
        _CurrIndex = 0
        Dim d As TELTANORSystem.TELTANORNetBase.IDataForm = Me.GetDataForm(_CurrIndex)
        Dim curr As TELTANORSystem.TELTANORNetBase.IDataForm = Me.CurrDataForm
        If CurrDataForm IsNot Nothing Then
            If d.Header = curr.Header Then
                d = Nothing
                Exit Sub
            End If
            Dim F As Form = CType(curr, Form)
            Dim P As Point = F.Location
            Dim R As Rectangle = F.Bounds
            _DontLaunchAutomatically = True
            curr.CloseForm(Me)
            If curr IsNot Nothing AndAlso curr.CloseCancelled = True Then
                _CurrIndex = BefCI
                d = Nothing
                _DontLaunchAutomatically = False
                Exit Sub
            End If
            Dim F1 As Form = CType(d, Form)
            F1.Location = P
            F1.Bounds = R
            _CurrDataForm = d
            d.IsLinked = True
            d.HatchColor = Me.CurrHatchColor
            F1.MaximizeBox = False
            F1.MinimizeBox = False
            F1.ShowInTaskbar = False
            AddHandler F1.ResizeEnd, AddressOf HandleChildFormResizeEnd
            AddHandler F1.LocationChanged, AddressOf HandleChildFormLocationChanged
            AddHandler d.DataFormClosed, AddressOf DataFormClosedHandler
            d.DisplayData(Me.Employee)
            SpeedLinkTraySyncer.LoadChildForm(Me, d)
        Else
            Dim f As Form = CType(d, Form)
            _CurrDataForm = d
            d.IsLinked = True
            d.HatchColor = Me.CurrHatchColor
            f.MaximizeBox = False
            f.MinimizeBox = False
            f.ShowInTaskbar = False
            AddHandler f.ResizeEnd, AddressOf HandleChildFormResizeEnd
            AddHandler f.LocationChanged, AddressOf HandleChildFormLocationChanged
            AddHandler d.DataFormClosed, AddressOf DataFormClosedHandler
            d.DisplayData(Me.Employee)
            SpeedLinkTraySyncer.LoadChildForm(Me, d)
        End If
        ResizeParent(d)
        UpdateCaption()
        UpdateNavigationTooltips()
    End Sub
    ''' <summary>
    ''' Jumps to the last link, Count - 1, with the same steps as LaunchNextForm. Example: with five
    ''' links and the index on 1, it moves to 4, or back to 1 if the current form refuses to close.
    ''' It does nothing when already on the last link.
    ''' </summary>
    Friend Sub LaunchLastForm()
        If _CurrIndex = Me.MacroNode.Links.Count - 1 Then Exit Sub

        Dim BefCI As Integer = _CurrIndex
        _CurrIndex = Me.MacroNode.Links.Count - 1
        Dim d As TELTANORSystem.TELTANORNetBase.IDataForm = Me.GetDataForm(_CurrIndex)
        Dim curr As TELTANORSystem.TELTANORNetBase.IDataForm = Me.CurrDataForm
        If CurrDataForm IsNot Nothing Then
            If d.Header = curr.Header Then
                d = Nothing
                Exit Sub
            End If
            Dim F As Form = CType(curr, Form)
            Dim P As Point = F.Location
            Dim R As Rectangle = F.Bounds
            _DontLaunchAutomatically = True
            curr.CloseForm(Me)
            If curr IsNot Nothing AndAlso curr.CloseCancelled = True Then
                _CurrIndex = BefCI
                d = Nothing
                _DontLaunchAutomatically = False
                Exit Sub
            End If
            Dim F1 As Form = CType(d, Form)
            F1.Location = P
            F1.Bounds = R
            _CurrDataForm = d
            d.IsLinked = True
            d.HatchColor = Me.CurrHatchColor
            F1.MaximizeBox = False
            F1.MinimizeBox = False
            F1.ShowInTaskbar = False
            AddHandler F1.ResizeEnd, AddressOf HandleChildFormResizeEnd
            AddHandler F1.LocationChanged, AddressOf HandleChildFormLocationChanged
            AddHandler d.DataFormClosed, AddressOf DataFormClosedHandler
            d.DisplayData(Me.Employee)
            SpeedLinkTraySyncer.LoadChildForm(Me, d)
        Else
            Dim f As Form = CType(d, Form)
            _CurrDataForm = d
            d.IsLinked = True
            d.HatchColor = Me.CurrHatchColor
            f.MaximizeBox = False
            f.MinimizeBox = False
            f.ShowInTaskbar = False
            AddHandler f.ResizeEnd, AddressOf HandleChildFormResizeEnd
            AddHandler f.LocationChanged, AddressOf HandleChildFormLocationChanged
            AddHandler d.DataFormClosed, AddressOf DataFormClosedHandler
            d.DisplayData(Me.Employee)
            SpeedLinkTraySyncer.LoadChildForm(Me, d)
        End If
        ResizeParent(d)
        UpdateCaption()
        UpdateNavigationTooltips()

    End Sub

    Private Sub ResizeParent(dForm As Form)
    End Sub
    ''' <summary>
    ''' The title is the macro name, so it does not change as the tray moves between forms.
    ''' </summary>
    Private Sub UpdateCaption()
        Me.Text = Me.MacroNode.Name
    End Sub
    Private _MacroNode As MacroNode
    Private _Employee As Employee
    ''' <summary>
    ''' Labels the four navigation controls with the names of the links they lead to. At the ends,
    ''' Next and Previous name the current link itself. Example: with links A,B,C on index 0, First
    ''' and Previous show A, Next shows B and Last shows C. Button tooltips also carry the F5/F6 key
    ''' hints.
    ''' </summary>
    Private Sub UpdateNavigationTooltips()
        Dim fnm As String = CType(_MacroNode.Links.Item(0), LinkNode).Name
        Dim lnm As String = CType(_MacroNode.Links.Item(Me.MacroNode.Links.Count - 1), LinkNode).Name
        Dim NextForm As String = Nothing
        Dim PrevForm As String = Nothing
        If _CurrIndex = Me.MacroNode.Links.Count - 1 Then
            NextForm = lnm
        Else
            NextForm = CType(_MacroNode.Links.Item(_CurrIndex + 1), LinkNode).Name
        End If
        If _CurrIndex = 0 Then
            PrevForm = fnm
        Else
            PrevForm = CType(_MacroNode.Links.Item(_CurrIndex - 1), LinkNode).Name
        End If
        Me.tsmFirst.Text = fnm
        Me.tsbFirst.ToolTipText = fnm & " [Shift + F5]"
        Me.tsmNext.Text = NextForm
        Me.tsbNext.ToolTipText = NextForm & " [F6]"
        Me.tsmPrevious.Text = PrevForm
        Me.tsbPrevious.ToolTipText = PrevForm & " [F5]"
        Me.tsmLast.Text = lnm
        Me.tsbLast.ToolTipText = lnm & " [Shift + F6]"
        Me.Refresh()
    End Sub
    Private Function GetDataForm(ByVal Idx As Integer) As TELTANORSystem.TELTANORNetBase.IDataForm
        GetDataForm = Nothing


        ' Add-employee trays always open forms in Add mode; other trays convert the link's
        ' SecurityFlag text with StringToDataFormMode.
        Dim mode As DataFormMode
        If Me.IsAddEmployeeMode = True Then
            mode = DataFormMode.Add
        Else
            mode = StringToDataFormMode(CType(Me.MacroNode.Links.Item(Idx), LinkNode).SecurityFlag)
        End If

        If Idx >= 0 AndAlso Idx <= Me.MacroNode.Links.Count - 1 Then
            Dim nm As String = CType(Me.MacroNode.Links.Item(Idx), TreeNode).Text
        Else
            GetDataForm = Nothing
        End If


    End Function

    ''' <summary>
    ''' By this point FormClosing has already removed a regular tray from the dictionary, so
    ''' refreshing the drop-downs drops this employee from the remaining trays before the count is
    ''' decreased.
    ''' </summary>
    Private Sub SpeedLinkTray_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        RaiseEvent SpeedLinkClosed(Me, e)

        If IsAddEmployeeMode = False Then
            UpdateDataformToolbarCombo()

            _InstanceCount -= 1
        End If
    End Sub
    ''' <summary>
    ''' Removes the employee's SSN entries only when no other open tray shows the same Employee
    ''' object, so shared colors survive until the employee's last tray closes. The tray's own key
    ''' is then removed from _SpeedLinksDictionary.
    ''' </summary>
    Private Sub UpdateDictionaries()
        Dim empSSN As String
        If IsEmployeeDisplayed(Me.Employee, Me) = False Then
            'IsEmployeeDisplayed is called with the current parameters and if it returns False,
            'implies that this is the only tray launched for this employee. Thus can be removed from the dictionaries
            empSSN = Me.Employee.SSN
            _DisplayedEmployees.Remove(empSSN)
            _HatchColorDictionary.Remove(empSSN)
        End If

        If _SpeedLinksDictionary IsNot Nothing Then
            ' A probe key cannot remove anything directly, because removal compares keys by
            ' reference; the loop below swaps it for the stored key that equals it by =.
            Dim sltKey As New SpeedLinksDictionaryKey(Me.Employee, Me)

            For Each k As KeyValuePair(Of SpeedLinksDictionaryKey, SpeedLinkTray) In _SpeedLinksDictionary
                If k.Key = sltKey Then
                    sltKey = k.Key
                End If
            Next
            If _SpeedLinksDictionary.ContainsKey(sltKey) Then
                _SpeedLinksDictionary.Remove(sltKey)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Scans Application.OpenForms rather than the dictionary, because add-employee trays are never
    ''' registered. Trays are recognised by the form Name "SpeedLinkTray". It returns False when
    ''' none is open.
    ''' </summary>
    Friend Shared Function IsAddEmployeeSpeedLinkOpen() As Boolean
        For Each f As Form In Application.OpenForms
            If f.Name = "SpeedLinkTray" Then
                Dim slt As SpeedLinkTray = DirectCast(f, SpeedLinkTray)
                If slt.IsAddEmployeeMode = True Then
                    Return True
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Checks open tray forms for one showing this Employee object, matched by reference, and
    ''' returns False when there is none.
    ''' </summary>
    Friend Shared Function IsEmployeeDisplayed(emp As Employee) As Boolean
        For Each f As Form In Application.OpenForms
            If f.Name = "SpeedLinkTray" Then

                Dim slt As SpeedLinkTray = DirectCast(f, SpeedLinkTray)

                If slt.Employee Is emp Then
                    Return True
                End If
            End If
        Next
    End Function

    ''' <summary>
    ''' Same test, but the given tray is excluded, so a closing tray can ask whether any other tray
    ''' still shows its employee. The tray argument is passed ByRef but is never assigned.
    ''' </summary>
    Friend Shared Function IsEmployeeDisplayed(emp As Employee, ByRef SLT As SpeedLinkTray) As Boolean
        For Each f As Form In Application.OpenForms
            If f.Name = "SpeedLinkTray" Then
                Dim tray As SpeedLinkTray = DirectCast(f, SpeedLinkTray)
                If tray IsNot SLT Then
                    If tray.Employee Is emp Then
                        Return True
                    End If
                End If
            End If
        Next
    End Function
#End Region

#Region "Properties"

    ''' <summary>
    ''' Number of regular trays currently loaded, maintained by Load and FormClosed.
    ''' </summary>
    Public Shared ReadOnly Property InstanceCount() As Integer
        Get
            Return _InstanceCount
        End Get
    End Property

    ''' <summary>
    ''' Setting this also switches the navigation controls on or off through
    ''' EnableDisableNavigation.
    ''' </summary>
    Public Property IsAddEmployeeMode() As Boolean
        Get
            Return _IsAddEmployeeMode
        End Get
        Set(value As Boolean)
            _IsAddEmployeeMode = value
            EnableDisableNavigation(value)
        End Set
    End Property
    Public Property MacroNode() As MacroNode
        Get
            Return _MacroNode
        End Get
        Set(value As MacroNode)
            _MacroNode = value
        End Set
    End Property
    Public Property Employee() As Employee
        Get
            Return _Employee
        End Get
        Set(value As Employee)
            _Employee = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Loads menu icons by key from the shared icon lookup; called from Load, before the tray is
    ''' shown.
    ''' </summary>
    Private Sub SetupMenuIcons()
        tsmPrint.ToolTipText = "Print this Form"
        tsmPrint.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()

        tsmClose.ToolTipText = "Close this Form"
        tsmClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()

        tsmFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap()
        tsmNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap()
        tsmPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap()
        tsmLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap()
    End Sub
    ''' <summary>
    ''' Toolbar counterpart of SetupMenuIcons; the close tooltip carries its F12 key hint.
    ''' </summary>
    Private Sub SetupToolbar()
        tsbClose.ToolTipText = "Close [F12]"
        tsbClose.Image = TELTANORGlobal.GetTELTANORIcon("icoEXITS24").ToBitmap()
        tsbPrintForm.Image = TELTANORGlobal.GetTELTANORIcon("icoPRINTSCREEN24").ToBitmap()
        tsbFirst.Image = TELTANORGlobal.GetTELTANORIcon("icoSTART24").ToBitmap
        tsbNext.Image = TELTANORGlobal.GetTELTANORIcon("icoNEXT24").ToBitmap
        tsbPrevious.Image = TELTANORGlobal.GetTELTANORIcon("icoPREVIOUS24").ToBitmap
        tsbLast.Image = TELTANORGlobal.GetTELTANORIcon("icoLAST24").ToBitmap
        tsddOtherEmps.Image = TELTANORGlobal.GetTELTANORIcon("icoQSSSSS24").ToBitmap
    End Sub

#Region "Toolstrip menus"
    Private Sub tsmClose_Click(sender As Object, e As EventArgs) Handles tsmClose.Click
        Me.Close()
    End Sub
    Private Sub PrintForm()
        TELTANORFormPrinter.PrintForm(Me, True, True)

    End Sub

    ''' <summary>
    ''' Compares the text of each of the requested tray's links with the Header of every data form
    ''' that EmployeeLoader.GetAllOpenDataForms reports, and returns True on the first match. A
    ''' Nothing list means no forms are open.
    ''' </summary>
    Private Shared Function AreIndividualDataformsOpen(theRequestedSpeedLinkTray As SpeedLinkTray) As Boolean
        Dim dfs() As TELTANORSystem.TELTANORNetBase.IDataForm = EmployeeLoader.GetAllOpenDataForms

        If dfs Is Nothing Then Return False
        For Idx As Integer = 0 To theRequestedSpeedLinkTray.MacroNode.Links.Count - 1
            Dim s As String = CType(theRequestedSpeedLinkTray.MacroNode.Links.Item(Idx), TreeNode).Text
            If s IsNot Nothing Then
                For Each df As TELTANORSystem.TELTANORNetBase.IDataForm In dfs
                    If df.Header = s Then Return True
                Next
            End If
        Next
        Return False
    End Function

    Private Sub tsmPrint_Click(sender As Object, e As System.EventArgs) Handles tsmPrint.Click
        PrintForm()
    End Sub

    ''' <summary>
    ''' Each navigation click clears the flag after navigating, so a later close of the new form
    ''' made by the user advances automatically.
    ''' </summary>
    Private Sub tsmFirst_Click(sender As Object, e As EventArgs) Handles tsmFirst.Click
        Me.LaunchFirstForm()
        _DontLaunchAutomatically = False
    End Sub
    Private Sub tsmPrevious_Click(sender As Object, e As EventArgs) Handles tsmPrevious.Click
        Me.LaunchPreviousForm()
        _DontLaunchAutomatically = False
    End Sub
    Private Sub tsmNext_Click(sender As Object, e As EventArgs) Handles tsmNext.Click
        Me.LaunchNextForm()
        _DontLaunchAutomatically = False
    End Sub
    Private Sub tsmLast_Click(sender As Object, e As EventArgs) Handles tsmLast.Click
        Me.LaunchLastForm()
        _DontLaunchAutomatically = False
    End Sub


#End Region

#Region "Toolstrip buttons"

    Private Sub tsbPrintForm_Click(sender As System.Object, e As System.EventArgs)
        PrintForm()
    End Sub

    Private Sub tsbFirst_Click(sender As System.Object, e As System.EventArgs) Handles tsbFirst.Click
        Me.LaunchFirstForm()
        _DontLaunchAutomatically = False
    End Sub
    Private Sub tsbPrevious_Click(sender As System.Object, e As System.EventArgs) Handles tsbPrevious.Click
        Me.LaunchPreviousForm()
        _DontLaunchAutomatically = False
    End Sub
    Private Sub tsbNext_Click(sender As System.Object, e As System.EventArgs) Handles tsbNext.Click
        Me.LaunchNextForm()
        _DontLaunchAutomatically = False
    End Sub
    Private Sub tsbLast_Click(sender As System.Object, e As System.EventArgs) Handles tsbLast.Click
        Me.LaunchLastForm()
        _DontLaunchAutomatically = False
    End Sub
    Private Sub tsbClose_Click(sender As System.Object, e As System.EventArgs) Handles tsbClose.Click
        Me.Close()
    End Sub
#End Region

#Region "Events"


    ''' <summary>
    ''' Toolbar print button; it prints the whole tray through PrintForm.
    ''' </summary>
    Private Sub tsbPrintForm_Click_1(sender As System.Object, e As System.EventArgs) Handles tsbPrintForm.Click
        PrintForm()
    End Sub

    ''' <summary>
    ''' A move of the tray is passed to the syncer together with the currently hosted form.
    ''' </summary>
    Private Sub SpeedLinkTray_LocationChanged(sender As Object, e As EventArgs) Handles MyBase.LocationChanged
        SpeedLinkTraySyncer.EnforceLocationSync(Me, _CurrDataForm, Me)
    End Sub

    ''' <summary>
    ''' A move of the hosted form is passed to the syncer, with the moved form given as both the
    ''' child and the source.
    ''' </summary>
    Private Sub HandleChildFormLocationChanged(sender As Object, e As EventArgs)
        Dim f As Form = TryCast(sender, Form)
        SpeedLinkTraySyncer.EnforceLocationSync(Me, f, f)
    End Sub

    ''' <summary>
    ''' When a resize of the hosted form finishes, the tray and that form are handed to
    ''' SpeedLinkTraySyncer.SyncParentWidth.
    ''' </summary>
    Private Sub HandleChildFormResizeEnd(sender As Object, e As EventArgs)
        Dim f As Form = TryCast(sender, Form)
        SpeedLinkTraySyncer.SyncParentWidth(Me, f)
    End Sub
#End Region
End Class
