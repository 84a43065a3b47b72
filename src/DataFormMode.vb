''' <summary>
''' The mode a speed-link tray opens a data form in. The values match those of
''' TELTANOREnumerations.DATA_FORM_MODE, so a mode from StringToDataFormMode converts directly.
''' </summary>
Public Enum DataFormMode
    None = 0
    Add = 1
    Change = 2
    Inspect = 3
End Enum
