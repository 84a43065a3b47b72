''' <summary>
''' Builds a maintenance request from command-line style arguments. Parse walks each argument, has
''' SplitKeyValueParts cut it into a key and a value, and stores recognized keys in properties. An
''' argument without "=" becomes the maintenance name. Each constructor call bumps a shared instance
''' counter. Equality, including the = and &lt;&gt; operators, compares only MaintName, so requests
''' that differ in any other field still compare equal.
''' </summary>
Public Class MaintRequest
    Implements IEquatable(Of MaintRequest)
#Region "Private Shared Members"
    ''' <summary>
    ''' Shared by all instances; the constructor only ever adds one to it, and nothing shown lowers
    ''' it.
    ''' </summary>
    Private Shared _instanceCount As Integer
#End Region
#Region "Private Instance Members"
    Private _caller As Object
    Private _isExternal As Boolean
    Private _rawCommandLine() As String = Nothing
    Private _inputFile As String = Nothing
    Private _source As String = Nothing
    ''' <summary>
    ''' Defaults for group and module stay in place when Parse finds no "group" or "modid" argument.
    ''' </summary>
    Private _group As String = "jobwar"
    Private _modID As String = "QFINANCE"
    Private _maintName As String = Nothing
#End Region
#Region "Public Shared Methods"
    ''' <summary>
    ''' Returns Nothing for a null or empty array. Keys must match exactly, case included. Unknown
    ''' keys are dropped, and a repeated key keeps its last value. Example: {"nightly", "group=ops"}
    ''' gives MaintName "nightly" and Group "ops", and ModID keeps its default.
    ''' </summary>
    Public Shared Function Parse(ByVal parms() As String) As MaintRequest
        Dim result As MaintRequest = Nothing

        If parms Is Nothing Then
            Return Nothing
        End If

        If parms.Length <= 0 Then
            Return Nothing
        End If

        result = New MaintRequest
        result.IsExternal = True
        result.RawCommandLine = parms

        For Each p As String In parms
            If (p IsNot Nothing) Then
                Dim x() As String = SplitKeyValueParts(p)
                If (x IsNot Nothing) Then
                    If (x(0) = "input-file") Then
                        result.InputFile = x(1)
                    ElseIf (x(0) = "source") Then
                        result.Source = x(1)
                    ElseIf (x(0) = "group") Then
                        result.Group = x(1)
                    ElseIf (x(0) = "modid") Then
                        result.ModID = x(1)
                    ElseIf (String.IsNullOrEmpty(x(0))) Then
                        If Not String.IsNullOrEmpty(x(1)) Then
                            result.MaintName = x(1)
                        End If
                    End If
                End If
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Returns a two-element {key, value} array, or Nothing for a null or blank string. Only the
    ''' first two pieces of the "=" split are used, so "a=b=c" yields value "b". Commas become
    ''' spaces before trimming, so "x=a,b," yields "a b".
    ''' </summary>
    Private Shared Function SplitKeyValueParts(str As String) As String()
        Dim key As String = Nothing
        Dim value As String = Nothing

        ' VB Trim turns Nothing into an empty string, so a null argument is caught here too.
        If String.IsNullOrEmpty(Trim(str)) = True Then
            Return Nothing
        End If

        If (str.Contains("=")) Then
            Dim x() As String = Split(str, "=")
            key = Trim(x(0))
            value = x(1)
            Try
                value = value.Replace(",", Space(1))
            Catch ex As Exception

            End Try
            value = Trim(value)
        Else
            ' A Nothing key is how Parse tells a bare maintenance name from a key/value pair.
            key = Nothing
            value = Trim(str)
            Try
                value = value.Replace(",", Space(1))
            Catch ex As Exception

            End Try
            value = Trim(value)
        End If

        Return {key, value}
    End Function
#End Region
#Region "Properties"
    Public Shared Property InstanceCount() As Integer
        Get
            Return _instanceCount
        End Get
        Private Set(value As Integer)
            _instanceCount = value
        End Set
    End Property

    Public Property Caller As Object
        Get
            Return _caller
        End Get
        Set(value As Object)
            _caller = value
        End Set
    End Property

    Public Property Group As String
        Get
            Return _group
        End Get
        Set(value As String)
            _group = value
        End Set
    End Property

    Public Property InputFile As String
        Get
            Return _inputFile
        End Get
        Set(value As String)
            _inputFile = value
        End Set
    End Property

    Public Property IsExternal As Boolean
        Get
            Return _isExternal
        End Get
        Set(value As Boolean)
            _isExternal = value
        End Set
    End Property

    Public Property ModID As String
        Get
            Return _modID
        End Get
        Set(value As String)
            _modID = value
        End Set
    End Property

    Public Property RawCommandLine As String()
        Get
            Return _rawCommandLine
        End Get
        Set(value As String())
            _rawCommandLine = value
        End Set
    End Property

    Public Property MaintName As String
        Get
            Return _maintName
        End Get
        Set(value As String)
            _maintName = value
        End Set
    End Property

    Public Property Source As String
        Get
            Return _source
        End Get
        Set(value As String)
            _source = value
        End Set
    End Property
#End Region
#Region "Constructors"
    Public Sub New()
        ' Counts every instance, including the one Parse creates for each successful call.
        InstanceCount = InstanceCount + 1
    End Sub
#End Region
#Region "Methods"
    Public Overloads Function Equals(other As MaintRequest) As Boolean Implements IEquatable(Of MaintRequest).Equals
        If other Is Nothing Then Return False
        ' VB string = treats Nothing and "" as equal, so two requests without a name are equal.
        If Me.MaintName = other.MaintName Then Return True
        Return False
    End Function

    Public Shared Operator =(a As MaintRequest, b As MaintRequest) As Boolean
        ' Two Nothing operands are equal. A Nothing right operand with a non-Nothing left one
        ' gives False through Equals.
        If a Is Nothing Then Return b Is Nothing
        Return a.Equals(b)
    End Operator

    Public Shared Operator <>(a As MaintRequest, b As MaintRequest) As Boolean
        ' Defined through = so both operators always agree.
        Return Not a = b
    End Operator
#End Region
End Class
