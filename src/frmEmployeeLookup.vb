' Designer-side half of the employee lookup form: it releases the designer's component container
' when the form is disposed, and declares the toolbar buttons, tab constants and fields that hold
' lookup and selection state.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEmployeeLookup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone, and components stays Nothing if the designer never created it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these toolbar items' events.
    ''' </summary>
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tlStrpBttnReturn As ToolStripButton
    Friend WithEvents tsbSearch As ToolStripButton
    Friend WithEvents tlStrpBttnCancel As ToolStripButton

    '/
    '/ Enums and Constants
    '/
    Const TAB_SSN As Integer = 0
    Const TAB_EXTREF As Integer = 1
    Const TAB_NAME As Integer = 2

    '/
    '/ Member Variables 
    '/
    Dim _FocusOnTxtName As Boolean

    Dim _EmployeeIcon As Image
    Dim _EmployeeList() As Employee.EMPLOYEE_LIST

    Dim _invokedByGridDoubleClick As Boolean
    Dim _DisplayedEmployees As Dictionary(Of String, Employee)

    Dim _GETEMXByte11 As String
    Dim _GETEMXByte12 As String

    Dim _SelectedEmployee As Employee.EMP_DATA

    Dim _SelectedEmp As Employee

    Dim _Employees() As Employee.EMP_DATA

    Dim _IsForcedTermination As Boolean

    Dim _SelectionID As String
    Dim _NoSelMFPerms As Boolean
    Dim _dsub As D_SUBSTITUTE

    Dim _messageque As String
    Dim _reademployeebyname As TELTANORSystem.Databases.PERPAY.STT_D_ASSIGNMENT

End Class
