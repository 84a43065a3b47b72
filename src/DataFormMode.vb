''' <summary>
''' The mode a speed-link tray opens a data form in: Add for a new employee; otherwise the tray
''' keeps the number of the DATA_FORM_MODE that StringToDataFormMode gives.
''' </summary>
Public Enum DataFormMode
    Add
End Enum
