''' <summary>
''' Keeps report presets keyed by ID and saves them as setting strings. Each instance owns one
''' STT1XXPresets object, and SetID registers that same object in the dictionary under the given ID,
''' so every registered ID points to it. ClearAllPresets and ClearPreset reset registered entries,
''' and SavePresets hands each entry's string form to QSSXDSProxy as a GENERAL setting keyed by its
''' ID before calling UpdateSettings once. STT1XXPresets writes its fields as a fixed-width string
''' whose layout depends on its own ID and reads that layout back through Parse.
''' </summary>
Friend Class STTPresets
    ''' <summary>
    ''' Shared instance; each new STTPresets starts with an empty dictionary and its own
    ''' STT1XXPresets object.
    ''' </summary>
    Public Shared ReadOnly DefaultSTTPresets As New STTPresets


    Public Sub New()
        _presetsDictionary = New Dictionary(Of String, ISTTPreset)
        _stt1XX = New STT1XXPresets
    End Sub


    Public ReadOnly Property PresetsDictionary() As Dictionary(Of String, ISTTPreset)
        Get
            Return _presetsDictionary
        End Get
    End Property
    Private _presetsDictionary As Dictionary(Of String, ISTTPreset)
    Private Sub InitPresetsDictionary(ByVal id As String)
        ' Dictionary.Add throws ArgumentException if id is already present and
        ' ArgumentNullException if it is Nothing, so each ID can be registered once per instance.
        PresetsDictionary.Add(id, STT1XX)
    End Sub

    Public Sub ClearAllPresets()
        ' Only entries registered through SetID are reset; until SetID runs the dictionary is
        ' empty and nothing is cleared.
        For Each kvp As KeyValuePair(Of String, ISTTPreset) In PresetsDictionary
            kvp.Value.ClearPreset()
        Next
    End Sub

    Public Sub ClearPreset(ByVal ID As String)
        ' Nothing, empty or unregistered IDs are ignored without error.
        If Not String.IsNullOrEmpty(ID) AndAlso PresetsDictionary.ContainsKey(ID) Then PresetsDictionary.Item(ID).ClearPreset()
    End Sub

    Public ReadOnly Property STT1XX() As STT1XXPresets
        Get
            Return _stt1XX
        End Get
    End Property
    Private _stt1XX As STT1XXPresets

    Public Sub SavePresets()
        For Each kvp As KeyValuePair(Of String, ISTTPreset) In PresetsDictionary
            ' One setting is added per registered entry, with the preset's ID as key and its
            ' fixed-width string and description as value; UpdateSettings follows once all entries
            ' are added.
            TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate("GENERAL", kvp.Key, kvp.Value.ConvertToString(), kvp.Value.Description, False)
        Next
        TELTANORSystem.TELTANORNetBase.QSSXDSProxy.UpdateSettings()
    End Sub

    ''' <summary>
    ''' Must run before SavePresets or ClearAllPresets have anything to act on, since the dictionary
    ''' starts empty.
    ''' </summary>
    Public Sub SetID(ByVal id As String)
        InitPresetsDictionary(id)
    End Sub

    ''' <summary>
    ''' Preset values for the STT1XX screens; ID decides which fields ToString writes and Parse
    ''' reads, so it must be set first.
    ''' </summary>
    Public Class STT1XXPresets
        Implements ISTTPreset

#Region " Fields "

        ' Parent's object properties.
        Private _ID As String
        Public Property ID() As String Implements ISTTPreset.ID
            Get
                Return _ID
            End Get
            Set(Value As String)
                _ID = Value
            End Set
        End Property

        ''' <summary>
        ''' A constant 10 for every ID.
        ''' </summary>
        Private Const _SIZE As Integer = 10
        Public ReadOnly Property SIZE() As Integer Implements ISTTPreset.SIZE
            Get
                Return _SIZE
            End Get
        End Property

        Private Const _DESC As String = "STT1XX PRESETS"
        Public ReadOnly Property Description() As String Implements ISTTPreset.Description
            Get
                Return _DESC
            End Get
        End Property

        ''' <summary>
        ''' RetainPresets, OADate and WType are what ClearPreset resets; neither ToString nor Parse
        ''' touches them, so they are never saved.
        ''' </summary>
        Private _retainPresets As Boolean = True
        Public Property RetainPresets() As Boolean
            Get
                Return _retainPresets
            End Get
            Set(Value As Boolean)
                _retainPresets = Value
            End Set
        End Property

        ''' <summary>
        ''' Nothing gives the default Date value, which ClearPreset restores.
        ''' </summary>
        Private _OAODate As Date = Nothing
        Public Property OADate() As Date
            Get
                Return _OAODate
            End Get
            Set(Value As Date)
                _OAODate = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to a single space, the value ClearPreset restores.
        ''' </summary>
        Private _WType As String = Space(1)
        Public Property WType() As String
            Get
                Return _WType
            End Get
            Set(Value As String)
                _WType = Value
            End Set
        End Property

        Private _Date As String
        Public Property [Date]() As String
            Get
                Return _Date
            End Get
            Set(Value As String)
                _Date = Value
            End Set
        End Property

        Private _MonthYear As String
        Public Property MonthYear() As String
            Get
                Return _MonthYear
            End Get
            Set(Value As String)
                _MonthYear = Value
            End Set
        End Property

        ''' <summary>
        ''' Defaults to True; only STT130 writes or reads it, at position 4.
        ''' </summary>
        Private _YTD As Boolean = True
        Public Property YTD() As Boolean
            Get
                Return _YTD
            End Get
            Set(Value As Boolean)
                _YTD = Value
            End Set
        End Property

        Private _PayrollCycle As String
        Public Property PayrollCycle() As String
            Get
                Return _PayrollCycle
            End Get
            Set(Value As String)
                _PayrollCycle = Value
            End Set
        End Property

        ''' <summary>
        ''' Used only by STT160, stored at position 22 after the payroll cycle.
        ''' </summary>
        Private _Summary As Boolean
        Public Property Summary() As Boolean
            Get
                Return _Summary
            End Get
            Set(Value As Boolean)
                _Summary = Value
            End Set
        End Property

        ''' <summary>
        ''' Used only by STT180, passed through GetFormattedID on save and read back from the first
        ''' nine positions.
        ''' </summary>
        Private _SubID As String
        Public Property SubID() As String
            Get
                Return _SubID
            End Get
            Set(Value As String)
                _SubID = Value
            End Set
        End Property

        Private _SSNMask As String
        ''' <summary>
        ''' Shared by STT180 and STT170; ToString trims it to a single position.
        ''' </summary>
        Public Property SSNMask() As String
            Get
                Return _SSNMask
            End Get
            Set(Value As String)
                _SSNMask = Value
            End Set
        End Property

        Private _CreateSub As Boolean
        ''' <summary>
        ''' Used only by STT170, stored in the first position ahead of SSNMask.
        ''' </summary>
        Public Property CreateSub() As Boolean
            Get
                Return _CreateSub
            End Get
            Set(Value As Boolean)
                _CreateSub = Value
            End Set
        End Property

#End Region

        Public Overrides Function ToString() As String
            Dim ret As New Text.StringBuilder
            ' An unset or unlisted ID matches no case, so the result is an empty string; for
            ' STT130 the month-year fills positions 0 to 3 and the YTD flag follows at position 4,
            ' matching Parse's offsets.
            Select Case ID
                Case "STT110"
                    ret.Append(PaddRight([Date], 8, " "c))
                Case "STT120"
                    ret.Append(PaddRight(MonthYear, 4, " "c))
                Case "STT130"
                    ret.Append(PaddRight(MonthYear, 4, " "c))
                    ret.Append(BooleanToHPYesNo(YTD, False))
                Case "STT140"
                    ret.Append(PaddRight(PayrollCycle, 22, " "c))
                Case "STT150"
                    ret.Append(PaddRight(PayrollCycle, 22, " "c))
                Case "STT160"
                    ret.Append(PaddRight(PayrollCycle, 22, " "c))
                    ret.Append(BooleanToHPYesNo(Summary, False))
                Case "STT180"
                    ret.Append(GetFormattedID(SubID))
                    ' Parse reads SubID from positions 0 to 8 and SSNMask from position 9, so this
                    ' layout reads back correctly only when the formatted ID is nine characters
                    ' long.
                    ret.Append(PaddRight(Trim(SSNMask), 1, " "c))
                Case "STT170"
                    ret.Append(BooleanToHPYesNo(CreateSub, False))
                    ret.Append(PaddRight(Trim(SSNMask), 1, " "c))
            End Select
            Return ret.ToString
        End Function

        ''' <summary>
        ''' Sets only the fields for the current ID and returns this same instance; a Nothing or
        ''' empty string instead returns a new STT1XXPresets with default values and no ID, leaving
        ''' this one unchanged.
        ''' </summary>
        Public Function Parse(ByVal str As String) As STT1XXPresets
            If String.IsNullOrEmpty(str) Then
                Return New STT1XXPresets
            End If
            ' Offsets mirror ToString: for STT160 the payroll cycle is positions 0 to 21 and the
            ' summary flag position 22.
            Select Case ID
                Case "STT110"
                    [Date] = SubbString(str, 0, 8)
                Case "STT120"
                    MonthYear = SubbString(str, 0, 4)
                Case "STT130"
                    MonthYear = SubbString(str, 0, 4)
                    YTD = ToBoolean(SubbString(str, 4, 1))
                Case "STT140"
                    PayrollCycle = SubbString(str, 0, 22)
                Case "STT150"
                    PayrollCycle = SubbString(str, 0, 22)
                Case "STT160"
                    PayrollCycle = SubbString(str, 0, 22)
                    Summary = ToBoolean(SubbString(str, 22, 1))
                Case "STT180"
                    SubID = SubbString(str, 0, 9)
                    SSNMask = SubbString(str, 9, 1)
                Case "STT170"
                    CreateSub = ToBoolean(SubbString(str, 0, 1))
                    SSNMask = SubbString(str, 1, 1)
            End Select
            Return Me
        End Function

        ''' <summary>
        ''' Resets only the three fields that are never saved; ID and the per-screen values stay as
        ''' they were.
        ''' </summary>
        Public Sub ClearPreset() Implements ISTTPreset.ClearPreset
            RetainPresets = True
            OADate = Nothing
            WType = Space(1)
        End Sub

        ''' <summary>
        ''' ConvertToString and ParsePreset expose ToString and Parse through ISTTPreset, which is
        ''' how the parent dictionary reaches this class.
        ''' </summary>
        Public Function ConvertToString() As String Implements ISTTPreset.ConvertToString
            Return ToString()
        End Function

        Public Function ParsePreset(ByVal str As String) As ISTTPreset Implements ISTTPreset.ParsePreset
            Return Parse(str)
        End Function

    End Class
    ''' <summary>
    ''' SavePresets uses ConvertToString and Description, and the parent's clear methods use
    ''' ClearPreset.
    ''' </summary>
    Public Interface ISTTPreset

        Function ParsePreset(ByVal str As String) As ISTTPreset
        Sub ClearPreset()
        Function ConvertToString() As String
        Property [ID]() As String
        ReadOnly Property [SIZE]() As Integer
        ReadOnly Property [Description]() As String

    End Interface
End Class
