''' <summary>
''' Turns a command-line style array of strings into a report request and compares requests by
''' report name. Parse walks each element and lets SplitKeyValueParts reduce it to a trimmed key and
''' value, with commas turned into spaces. It copies the values of the four known keys onto a new
''' instance, and a bare value with no key becomes the report name. A shared counter tracks how many
''' instances the constructor has made.
''' </summary>
Public Class ReportRequest
    Implements IEquatable(Of ReportRequest)

    ''' <summary>
    ''' Shared by every instance and raised by each constructor call, including the one inside
    ''' Parse; nothing here lowers it.
    ''' </summary>
    Private Shared _instanceCount As Integer

    ''' <summary>
    ''' Returns Nothing for a null or empty array. Otherwise it returns an instance marked
    ''' IsExternal even when no element matched, and a repeated key keeps its last value, so
    ''' {"group=a", "group=b"} leaves Group "b".
    ''' </summary>
    Public Shared Function Parse(ByVal parms() As String) As ReportRequest
        If parms Is Nothing Then Return Nothing
        If parms.Length <= 0 Then Return Nothing
        Dim result As New ReportRequest
        result.IsExternal = True
        result.RawCommandLine = parms
        For Each str As String In parms
            If str Is Nothing Then Continue For
            Dim theParts() As String = SplitKeyValueParts(str)
            If theParts Is Nothing Then Continue For
            If theParts(0) = "input-file" Then
                result.InputFile = theParts(1)
            ElseIf theParts(0) = "source" Then
                result.Source = theParts(1)
            ElseIf theParts(0) = "group" Then
                result.Group = theParts(1)
            ElseIf theParts(0) = "modid" Then
                result.ModID = theParts(1)
            Else
                'Handle the case where the parm is just a report name
                If String.IsNullOrEmpty(theParts(0)) AndAlso Not String.IsNullOrEmpty(theParts(1)) Then
                    result.RepName = theParts(1)
                End If
            End If
        Next
        Return result
    End Function

    Private Shared Function SplitKeyValueParts(ByVal str As String) As String()
        If String.IsNullOrEmpty(Trim(str)) Then Return Nothing
        Dim theKey As String = Nothing
        Dim theValue As String = Nothing
        If str.Contains("=") Then
            ' Only the first two pieces are used, so "source=a=b" yields the value "a".
            Dim parts() As String = Split(str, "=")
            theKey = Trim(parts(0))
            theValue = parts(1)
            Try
                ' Commas become spaces before the trim, so "A,B," ends as "A B".
                theValue = theValue.Replace(",", Space(1))
            Catch ex As Exception
            End Try
            theValue = Trim(theValue)
        Else
            theKey = Nothing
            theValue = Trim(str)
            Try
                theValue = theValue.Replace(",", Space(1))
            Catch ex As Exception
            End Try
            theValue = Trim(theValue)
        End If
        Return New String() {theKey, theValue}
    End Function

    Public Shared Property InstanceCount() As Integer
        Get
            Return _instanceCount
        End Get
        Private Set(ByVal Value As Integer)
            _instanceCount = Value
        End Set
    End Property


    Public Property Caller As Object
    ''' <summary>
    ''' These defaults stay unless Parse finds a "group" or "modid" element.
    ''' </summary>
    Public Property Group As String = "jobwar"
    Public Property InputFile As String = Nothing
    Public Property IsExternal As Boolean
    Public Property ModID As String = "QFINANCE"
    Public Property RawCommandLine As String() = Nothing
    Public Property RepName As String = Nothing
    Public Property Source As String = Nothing

    Public Sub New()
        InstanceCount += 1
    End Sub
    Public Overloads Function Equals(other As ReportRequest) As Boolean Implements IEquatable(Of ReportRequest).Equals
        If other Is Nothing Then Return False
        Return Me.RepName = other.RepName
    End Function
    ''' <summary>
    ''' Two Nothing operands are equal, and Nothing never equals an instance; otherwise only RepName
    ''' is compared.
    ''' </summary>
    Public Shared Operator =(ByVal a As ReportRequest, ByVal b As ReportRequest) As Boolean
        If a Is Nothing Then Return b Is Nothing
        Return a.Equals(b)
    End Operator
    Public Shared Operator <>(ByVal a As ReportRequest, ByVal b As ReportRequest) As Boolean
        Return Not (a = b)
    End Operator
End Class
