Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.TELTANORNetBase
''' <summary>
''' Under binary serialization only the first, middle and last names and _SSN are written, because
''' every other field is NonSerialized. After a restore, title, gender, both addresses, both phones
''' and DOB hold their type defaults, and the middle initial is empty until the MiddleInitial getter
''' rebuilds it from the saved middle name.
''' </summary>
<Serializable()> Public Class Person

    '***************************************************************************

#Region "Private Members"

    <NonSerialized()> Private _title As String
    Private _firstName As String
    Private _middleName As String
    ''' <summary>
    ''' Derived from _middleName by both the MiddleName setter and the MiddleInitial getter, so it
    ''' is not saved and is rebuilt on demand after a restore.
    ''' </summary>
    <NonSerialized()> Private _middleInitial As String
    Private _lastName As String
    <NonSerialized()> Private _gender As TELTANOREnumerations.GENDERINFO
    <NonSerialized()> Private _mailAddress As TELTANORDataStructures.CONTACTINFO
    <NonSerialized()> Private _residentialAddress As TELTANORDataStructures.CONTACTINFO
    <NonSerialized()> Private _homePhone As TELTANORDataStructures.PHONEINFO
    <NonSerialized()> Private _workPhone As TELTANORDataStructures.PHONEINFO
    ''' <summary>
    ''' One of the four fields that survive serialization; it is kept as given, with no trimming or
    ''' format check.
    ''' </summary>
    Private _SSN As String
    ''' <summary>
    ''' Not saved, so a restored Person reports the default Date here.
    ''' </summary>
    <NonSerialized()> Private _DOB As Date

#End Region

    '***************************************************************************

#Region "Public Interface"

    Protected Friend Property Title() As String
        Get
            Return _title
        End Get
        Set(Value As String)
            _title = Value
        End Set
    End Property

    Public Property HomePhone() As TELTANORDataStructures.PHONEINFO
        Get
            Return _homePhone
        End Get
        Set(Value As TELTANORDataStructures.PHONEINFO)
            _homePhone = Value
        End Set
    End Property

    Protected Friend Property ResidentialAddress() As TELTANORDataStructures.CONTACTINFO
        Get
            Return _residentialAddress
        End Get
        Set(Value As TELTANORDataStructures.CONTACTINFO)
            _residentialAddress = Value
        End Set
    End Property

    Protected Friend Property MailAddress() As TELTANORDataStructures.CONTACTINFO
        Get
            Return _mailAddress
        End Get
        Set(Value As TELTANORDataStructures.CONTACTINFO)
            _mailAddress = Value
        End Set
    End Property


    Protected Friend Property FirstName() As String
        Get
            Return _firstName
        End Get
        Set(Value As String)
            _firstName = Value
        End Set
    End Property

    Protected Friend Property MiddleName() As String
        Get
            Return _middleName
        End Get
        Set(Value As String)
            ' VB Trim turns Nothing into an empty string, so _middleName is never Nothing after a
            ' set. For example, "  Ann " is stored as "Ann" with initial "A", and "   " is stored
            ' as "" with an empty initial.
            _middleName = Trim(Value)
            If Not String.IsNullOrEmpty(_middleName) Then
                ' Reads back through the getter, which returns the value just trimmed, so the
                ' initial is always the first non-blank character.
                _middleInitial = MiddleName.Substring(0, 1)
            Else
                _middleInitial = ""
            End If
        End Set
    End Property

    Protected Friend Property LastName() As String
        Get
            Return _lastName
        End Get
        Set(Value As String)
            _lastName = Value
        End Set
    End Property

    Protected Friend Property Gender() As TELTANOREnumerations.GENDERINFO
        Get
            Return _gender
        End Get
        Set(Value As TELTANOREnumerations.GENDERINFO)
            _gender = Value
        End Set
    End Property

    Protected Friend Property SSN() As String ' For all employees via Tax ID in Database
        Get
            Return _SSN
        End Get
        Set(Value As String)
            _SSN = Value
        End Set
    End Property

    ''' <summary>
    ''' Not serialized, unlike the names and SSN, so it must be set again after a restore.
    ''' </summary>
    Protected Friend Property DOB() As Date ' For retirees only
        Get
            Return _DOB
        End Get
        Set(Value As Date)
            _DOB = Value
        End Set
    End Property

    Protected Friend Property MiddleInitial() As String
        Get
            ' Recomputed on every read while a middle name exists, so a value given to the setter
            ' only survives when the middle name is empty. For example, with MiddleName "Ann",
            ' setting "X" still reads back "A". This is also what restores the initial after
            ' deserialization.
            If Not String.IsNullOrEmpty(_middleName) Then
                _middleInitial = Trim(MiddleName).Substring(0, 1)
            End If
            Return _middleInitial
        End Get
        Set(Value As String)
            ' Stored as given, with no trimming or length check.
            _middleInitial = Value
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Only _SubQueue is saved. The stack and the size are NonSerialized, and BinaryFormatter runs no
''' field initializers, so a deserialized manager starts with a Nothing stack and a size of 0. After
''' Deserialize, set SubQueueSize before calling EnqueueEmployee or ClearEmployee. That setter runs
''' UpdateSubQueue, which rebuilds the stack from the saved queue; until then, Push and Clear throw
''' and both methods return False.
''' </summary>
<Serializable()> Public Class RecentlyViewedEmployeesManager
    ' Full QUEUE is in internal stack.

    Private Shared _BFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter With {.Binder = New SavedEmployeesBinder}
    ''' <summary>
    ''' Computed once when the type loads, then recomputed by Serialize and Deserialize, so a
    ''' changed user data path is picked up at save and load time.
    ''' </summary>
    Private Shared _SerializationFolder As String = TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\"
    Private Shared ReadOnly _SaveName As String = "RecentlyViewedEmployeesManager"

    ''' <summary>
    ''' The newest employee is on top; UpdateSubQueue trims this stack to the same de-duplicated,
    ''' capped set it puts in the queue.
    ''' </summary>
    <NonSerialized()> Private _RecentlyViewedEmployees As New Stack(Of Employee)
    ''' <summary>
    ''' The cap on how many distinct SSNs are kept. The limit is checked after each add, so 0 and 1
    ''' both keep one employee.
    ''' </summary>
    <NonSerialized()> Private _SubQueueSize As Integer
    Private _SubQueue As New Queue(Of Employee)

    ''' <summary>
    ''' Raised only by EnqueueEmployee, after the stack and queue are rebuilt; clearing, popping,
    ''' renaming and changing the size do not raise it.
    ''' </summary>
    Public Event StackUpdated(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Returns False if either Clear throws; the queue is cleared only after the stack clear has
    ''' succeeded.
    ''' </summary>
    Public Function ClearEmployee() As Boolean
        Try
            _RecentlyViewedEmployees.Clear()
            _SubQueue.Clear()
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function EnqueueEmployee(ByVal theEmployee As Employee) As Boolean
        If (theEmployee Is Nothing) Then
            Return False
        End If
        Try
            _RecentlyViewedEmployees.Push(theEmployee)
            ' A push is followed by a full rebuild, so a re-viewed employee moves to the top and
            ' its older entry is dropped. For example, with a size of 5, stack B,A plus push A
            ' gives A,B,A, which is rebuilt as A,B in both the stack and the queue.
            UpdateSubQueue()
            RaiseEvent StackUpdated(Me, New EventArgs)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Pops the most recent employee from the stack only; the queue is left as it was and no event
    ''' is raised. Returns Nothing when the stack is empty or Nothing.
    ''' </summary>
    Public Function DequeueEmployee() As Employee
        Try
            Return _RecentlyViewedEmployees.Pop
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Keys the result by SSN in queue order, newest first; UpdateSubQueue already removed
    ''' duplicate SSNs, so the adds do not collide for queues it built.
    ''' </summary>
    Public Function GetSubQueueAsDictionary() As Dictionary(Of String, Employee)
        Dim EEArray As Queue(Of Employee).Enumerator = _SubQueue.GetEnumerator
        Dim Ees As New Dictionary(Of String, Employee)
        Do Until EEArray.MoveNext = False
            Ees.Add(EEArray.Current.SSN, EEArray.Current)
        Loop
        Return Ees
    End Function

    ''' <summary>
    ''' Stack.ToArray lists the newest first, so only the most recent entry with a matching SSN is
    ''' renamed. The queue holds the same objects, so it sees the new name too.
    ''' </summary>
    Public Sub ChangeEmployeeName(ByVal theEmp As Employee)
        If _RecentlyViewedEmployees Is Nothing Then
            Exit Sub
        End If
        For Each theEE As Employee In _RecentlyViewedEmployees.ToArray
            If theEE.SSN = theEmp.SSN Then
                theEE.FirstName = theEmp.FirstName
                theEE.MiddleName = theEmp.MiddleName
                theEE.LastName = theEmp.LastName
                Exit Sub
            End If
        Next
    End Sub

    Public Sub ChangeEmployeeSSN(oldSSN As String, newSSN As String)
        If _RecentlyViewedEmployees Is Nothing Then
            Exit Sub
        End If
        ' Only the newest matching entry gets the new SSN, and later rebuilds de-duplicate on that
        ' new value.
        For Each theEE As Employee In _RecentlyViewedEmployees.ToArray
            If theEE.SSN = oldSSN Then
                theEE.SSN = newSSN
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works in two modes. If the stack is Nothing, as after Deserialize, the queue is copied into
    ''' a new stack in reverse, so the head of the queue ends on top; for example, queue C,B,A
    ''' becomes a stack with C on top, and the queue is left unchanged. Otherwise, the queue and the
    ''' stack are both rebuilt from the stack's newest distinct SSNs.
    ''' </summary>
    Private Sub UpdateSubQueue()
        If _RecentlyViewedEmployees Is Nothing Then
            _RecentlyViewedEmployees = New Stack(Of Employee)
            If _SubQueue.Count <= 0 Then
                Exit Sub
            End If
            Dim EArr(_SubQueue.Count - 1) As Employee
            _SubQueue.CopyTo(EArr, 0)
            For i As Integer = EArr.Length - 1 To 0 Step -1
                _RecentlyViewedEmployees.Push(EArr(i))
            Next
            Exit Sub
        End If
        _SubQueue = New Queue(Of Employee)
        If _RecentlyViewedEmployees.Count < 0 Then
            Exit Sub
        End If
        ' Walks from top to bottom, keeping the first occurrence of each SSN until the cap is
        ' reached. For example, with a size of 2 and stack A,B,A,C, it keeps A and B, and C is
        ' dropped.
        Dim EEArray As Stack(Of Employee).Enumerator = _RecentlyViewedEmployees.GetEnumerator
        Dim Ees As New Dictionary(Of String, Employee)
        Do Until EEArray.MoveNext = False
            If Not (Ees.ContainsKey(EEArray.Current.SSN)) Then
                Ees.Add(EEArray.Current.SSN, EEArray.Current)
                If Ees.Count >= _SubQueueSize Then
                    Exit Do
                End If
            End If
        Loop
        ' When the stack is empty, Ees.Count - 1 is -1, so the array is empty and both loops below
        ' do nothing.
        Dim EEAr(Ees.Count - 1) As Employee
        Dim i2 As Integer = 0
        For Each KVP As KeyValuePair(Of String, Employee) In Ees
            _SubQueue.Enqueue(KVP.Value)
            EEAr(i2) = KVP.Value
            i2 += 1
        Next
        ' Clears through the property, which returns the same stack object, so callers holding
        ' RecentlyViewedEmployees see the trimmed contents.
        RecentlyViewedEmployees.Clear()
        Try
            ' Pushes in reverse so the first employee kept, the most recent, ends on top and the
            ' stack order matches the queue.
            For i2 = Ees.Count - 1 To 0 Step -1
                RecentlyViewedEmployees.Push(EEAr(i2))
            Next
        Catch ex As Exception

        End Try
    End Sub

    Public Shared ReadOnly Property SerializationFolder() As String
        Get
            Return _SerializationFolder
        End Get
    End Property

    Public ReadOnly Property RecentlyViewedEmployees() As Stack(Of Employee)
        Get
            Return _RecentlyViewedEmployees
        End Get
    End Property

    ''' <summary>
    ''' Overwrites the .rve file in the data folder and returns False if the folder is missing, the
    ''' write fails or encryption fails. A False result can therefore mean the file was written but
    ''' File.Encrypt, which relies on Windows file encryption, could not be applied.
    ''' </summary>
    Public Shared Function Serialize(theRVEM As RecentlyViewedEmployeesManager) As Boolean
        Dim tFileStream As System.IO.FileStream = Nothing
        Dim filePath As String = Nothing
        Try
            _SerializationFolder = TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\"
            filePath = _SerializationFolder & _SaveName & ".rve"
            tFileStream = System.IO.File.Create(filePath)
        Catch ex As Exception
            Return False
        End Try
        Try
            _BFormatter.Serialize(tFileStream, theRVEM)
        Catch ex As Exception
            Return False
        Finally
            ' Runs even when serialization fails, so the stream is always released before
            ' encryption is tried.
            tFileStream.Close()
        End Try
        Try
            System.IO.File.Encrypt(filePath)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public ReadOnly Property SubQueue() As Queue(Of Employee)
        Get
            Return _SubQueue
        End Get
    End Property

    ''' <summary>
    ''' Setting this is the step that rebuilds a deserialized manager's stack, and on a live manager
    ''' it trims both lists to the new cap at once.
    ''' </summary>
    Public Property SubQueueSize() As Integer
        Get
            Return _SubQueueSize
        End Get
        Set(value As Integer)
            _SubQueueSize = value
            UpdateSubQueue()
        End Set
    End Property

    ''' <summary>
    ''' Returns Nothing when the file is missing, or when its contents cannot be read back as a
    ''' manager, which includes a type the binder refuses. Returns a new, empty manager when the
    ''' file exists but cannot be opened. A restored manager still needs SubQueueSize set before its
    ''' stack exists.
    ''' </summary>
    Public Shared Function Deserialize() As RecentlyViewedEmployeesManager
        _SerializationFolder = TELTANORGlobal.TELTANORPathDataQCCUser & "\Data\"
        Dim filePath As String = _SerializationFolder & _SaveName & ".rve"
        Dim s As System.IO.FileStream = Nothing
        Dim retRVEM As RecentlyViewedEmployeesManager = Nothing
        If System.IO.File.Exists(filePath) Then
            Try
                s = New System.IO.FileStream(filePath, IO.FileMode.Open)
            Catch ex As Exception
                Return New RecentlyViewedEmployeesManager
            End Try
            Try
                retRVEM = DirectCast(_BFormatter.Deserialize(s), RecentlyViewedEmployeesManager)
            Catch ex As Exception
                retRVEM = Nothing
            Finally
                s.Close()
            End Try
        Else
            retRVEM = Nothing
        End If
        Return retRVEM
    End Function

End Class

''' <summary>
''' Lets the saved employee files (.rve and .emp in the user's data folder) bring back only the
''' types they are written with; any other type in the file stops the read.
''' </summary>
Friend Class SavedEmployeesBinder
    Inherits System.Runtime.Serialization.SerializationBinder

    Private Shared ReadOnly _SavedTypes() As Type = {GetType(RecentlyViewedEmployeesManager), GetType(Person), GetType(Employee), GetType(Queue(Of Employee))}

    Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
        For Each savedType As Type In _SavedTypes
            ' Matches on the full type name only; assemblyName is not consulted. Any other type
            ' throws, which Deserialize turns into a Nothing result.
            If savedType.FullName = typeName Then Return savedType
        Next
        Throw New System.Runtime.Serialization.SerializationException("Type not allowed in a saved employee file: " & typeName)
    End Function
End Class
