' Holds only field and constant declarations for one part of a partial Windows Forms class that
' inherits Form and implements ITerminator. These are the designer-built menus, toolbar buttons,
' status strips, grids with their typed columns, a tree view, a timer and image lists, plus plain
' state fields and a few Shared ones. The controls are WithEvents fields, so any handler in the
' class declared with Handles attaches to them. Every state field starts at its default value
' (False, 0 or Nothing) until other members of the class assign it.
Imports TELTANORSystem.Appframe.QSSNET.Security.AppSecurity
Imports TELTANORSystem.Appframe.QSSNET.Appframe.TELTANORApp
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations
Imports TELTANORSystem.Databases.ACCTG
Imports TELTANORSystem.Databases.ACCTG.Auth
Imports TELTANORSystem.Databases.ACCTG.Fund
Imports TELTANORSystem.Databases.ACCTG.FXDeptBidDetail
Imports TELTANORSystem.Databases.ACCTG.JL
Imports TELTANORSystem.Databases.ACCTG.JLD
Imports TELTANORSystem.Databases.ACCTG.JLWA
Imports TELTANORSystem.Databases.ACCTG.Location
Imports TELTANORSystem.Databases.ACCTG.Probation
Imports TELTANORSystem.DB.QSSNETDatabaseBase
Imports TELTANORSystem.GUI
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORSystemObjects
Imports TELTANORSystem.QSSNETError
Imports TELTANORSystem.Logging
Imports TELTANORSystem.Modules
Imports TELTANORSystem.ConstantsAndStructures
Imports TELTANORSystem.Databases
Imports TELTANORSystem.DB
Imports TELTANORSystem.DB.DB
Imports Colors = System.Drawing.Color
Imports TELTANORSystem.Databases.ACCTG.Address

''' <summary>
''' Visual Interface that will be used to create, view, and modify data on a particular employee
''' </summary>
''' <remarks></remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ITerminator

    ''' <summary>
    ''' Follows the usual designer pattern. Non-visual components added to this container are
    ''' disposed together with the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, assigning a new instance to one detaches Handles-bound
    ''' handlers from the old control and attaches them to the new one. Replacing a control at run
    ''' time therefore keeps its event wiring.
    ''' </summary>
    Friend WithEvents mnuMain As MenuStrip
    Friend WithEvents mnuFile As ToolStripMenuItem
    Friend WithEvents mnuShowStatus As ToolStripMenuItem
    Friend WithEvents mnuClearSettings As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
    Friend WithEvents mnuExit As ToolStripMenuItem
    Friend WithEvents mnuHelp As ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents tsMain As ToolStrip
    Friend WithEvents tsbChange As ToolStripButton
    Friend WithEvents tsbInspect As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsbDelete As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents tsbGridOutput As ToolStripButton
    Friend WithEvents tsbPrint As ToolStripButton
    Friend WithEvents tsStatus As StatusStrip
    Friend WithEvents tslStatus As ToolStripStatusLabel
    Friend WithEvents tspStatus As ToolStripProgressBar
    Friend WithEvents tspOption As ToolStripStatusLabel
    Friend WithEvents stStatus As StatusStrip
    Friend WithEvents tslUserSec As ToolStripStatusLabel
    Friend WithEvents tslInfo As ToolStripStatusLabel
    Friend WithEvents tslTime As ToolStripStatusLabel
    Friend WithEvents tslDate As ToolStripStatusLabel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents GroupBox3 As GroupBox
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread. Its handlers can therefore update the
    ''' status labels directly, without marshalling.
    ''' </summary>
    Friend WithEvents tmrStatus As System.Windows.Forms.Timer
    Friend WithEvents imgOther As ImageList
    Friend WithEvents imgToolbar As ImageList
    Friend WithEvents imgTree As ImageList
    Friend WithEvents ToolTip1 As ToolTip
    ''' <summary>
    ''' A BindingSource sits between a grid and its data. Position changes and list changes made
    ''' through it reach every control bound to it.
    ''' </summary>
    Friend WithEvents _GridBindingSource As BindingSource
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsbGridRefresh As ToolStripButton
    Friend WithEvents qgResults As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents tsbAddFrom As ToolStripButton
    Friend WithEvents _DataSetBogus As DataSet
    Friend WithEvents DataTable1 As DataTable
    Friend WithEvents tsbAddNew As ToolStripButton
    Friend WithEvents mnuOptions As ToolStripMenuItem
    Friend WithEvents tsmAddFrom As ToolStripMenuItem
    Friend WithEvents tsmAddNew As ToolStripMenuItem
    Friend WithEvents tsmChange As ToolStripMenuItem
    Friend WithEvents tsmInspect As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents tsmDelete As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents tsmGridRefresh As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents tsmClear As ToolStripMenuItem
    Friend WithEvents tsmImport As ToolStripMenuItem
    Friend WithEvents tsmGridOutput As ToolStripMenuItem
    Friend WithEvents tsmPrint As ToolStripMenuItem
    Friend WithEvents treeMain As System.Windows.Forms.TreeView
    Friend WithEvents colCrossRefSCSCode As DataGridViewTextBoxColumn
    Friend WithEvents colCrossRefStatus As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Uses the custom date-picker column type instead of a plain text column. Any code that reads
    ''' cells from this column must expect that column type's cell values.
    ''' </summary>
    Friend WithEvents colCrossRefExportDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents colCrossRefExportTime As DataGridViewTextBoxColumn
    Friend WithEvents colCrossRefAuditDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents colCrossRefAuditTime As DataGridViewTextBoxColumn
    Friend WithEvents colCrossRefAuditID As DataGridViewTextBoxColumn
    Friend WithEvents colCrossRefRec As DataGridViewTextBoxColumn
    Friend WithEvents colCrossRefDesc As DataGridViewTextBoxColumn
    Friend WithEvents grdAuthorizationCodes As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents colACCode As DataGridViewTextBoxColumn
    Friend WithEvents colACEmpID As DataGridViewTextBoxColumn
    Friend WithEvents colACLocation As DataGridViewTextBoxColumn
    Friend WithEvents colACReasonCode As DataGridViewTextBoxColumn
    Friend WithEvents colACStartDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents colACExpDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents colACStatus As DataGridViewTextBoxColumn
    Friend WithEvents grdEmpMaint As TELTANORSystem.GUI.Controls.TELTANORGridNET
    Friend WithEvents grdEmpMaintSSN As DataGridViewTextBoxColumn
    Friend WithEvents grdEmpMaintName As DataGridViewTextBoxColumn
    Friend WithEvents grdEmpMaintStatus As DataGridViewTextBoxColumn
    Friend WithEvents grdEmpMaintAccessID As DataGridViewTextBoxColumn

#Region " DESIGNER VARIABLES and CONSTANTS"
    ''' <summary>
    ''' Shared, so a single value is seen by every instance of the form. Friend, so any code in the
    ''' assembly can read or change it.
    ''' </summary>
    Friend Shared _selectNode As String
    ''' <summary>
    ''' These three constants hold the distinct, consecutive values 0, 1 and 2. Each index therefore
    ''' maps to exactly one position.
    ''' </summary>
    Private Const TAB_SSN As Integer = 0
    Private Const TAB_EXTREF As Integer = 1
    Private Const TAB_NAME As Integer = 2
    ''' <summary>
    ''' Public Const values are copied into the code of any assembly that uses them at compile time.
    ''' Changing this text only takes effect in other assemblies once they are rebuilt.
    ''' </summary>
    Public Const STR_DISTNOACCESS As String = "Your security settings do not allow you to work with this employee's data"

#End Region

#Region " CLASS VARIABLES (misc)"


    Private _FocusOnTxtName As Boolean 'Used to indicate which tab should have focus when we land here

    Private _CurrNodeText As String
    Private _EmployeeIcon As Image

    ''' <summary>
    ''' Starts as False, like every Boolean field in this class, until some member sets it.
    ''' </summary>
    Private _ignoreRecentlyViewedEmployeeComboSelection As Boolean

    Private _mySLO As SerializedObjectSaver  'used to save and load objects from the disk
#End Region

#Region " CLASS VARIABLES (used to perform searches, work with search results)"

    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until assigned. Code must assign it before
    ''' reading its Length or elements.
    ''' </summary>
    Private _SaveBytes() As Byte

    ' needs to be an array of CD0101.EMPLOYEE_LIST in order to use (e.g. to get empid, which is a char(9)  !)
    Private _EmployeeList() As Employee.EMPLOYEE_LIST
    'represents the list of employees that was returned by the last search
    Private _invokedByGridDoubleClick As Boolean
    ''' <summary>
    ''' Starts as False, like the other Boolean flags in this class.
    ''' </summary>
    Private _donotProcessLoadOfMultipleDataforms As Boolean
    'THe collection contains top level DD-0101 and DD-0151
    Private _DisplayedEmployees As Dictionary(Of String, Employee)
#End Region

    ''' <summary>
    ''' Both strings start as Nothing rather than an empty string. Comparisons and string calls on
    ''' them must allow for Nothing.
    ''' </summary>
    Private _GETEMXByte11 As String
    Private _GETEMXByte12 As String

    ''' <summary>
    ''' Starts as False.
    ''' </summary>
    Private _invokedByDropdownSelection As Boolean

    ''' <summary>
    ''' Starts as Nothing if EMP_DATA is a class, or as a default-filled value if it is a structure.
    ''' </summary>
    Private _SelectedEmployee As Employee.EMP_DATA
    ''' <summary>
    ''' Starts as Nothing until a grid row is chosen and stored here.
    ''' </summary>
    Private _SelectedEmpMaint As DataRow
    ''' <summary>
    ''' Starts as Nothing until an Employee is assigned.
    ''' </summary>
    Private _SelectedEmp As Employee

    ''' <summary>
    ''' Declared without bounds, so the array stays Nothing until it is assigned.
    ''' </summary>
    Private _Employees() As Employee.EMP_DATA

    ''' <summary>
    ''' Starts as False.
    ''' </summary>
    Private _IsForcedTermination As Boolean

    Private _SelectedTreeNode As String 'The Employee TreeNode

    Private _SelectionID As String 'account selection
    Private _NoSelMFPerms As Boolean   'No Selection Maint Frame Permissions.

    'This keeps track of which Node is currently being set to the Selection Jumpsite.
    Private _RemoteNav As Boolean

    'Used to track if a user deleted a speedlink from the Settings Screen
    Private _HeldDelRow As Integer
    ''' <summary>
    ''' Integer fields start at 0.
    ''' </summary>
    Private _HeldRefreshRow As Integer

    ''' <summary>
    ''' Starts as False.
    ''' </summary>
    Private _GotSettings As Boolean
    Private _IsProgWidthChange As Boolean

    ''' <summary>
    ''' Starts as Nothing until a LinkNode is assigned.
    ''' </summary>
    Private _selectedNode As LinkNode

    '==============================
    Private _dsub As D_SUBSTITUTE                 'Class variable to store the Substitute Data.
    ''' <summary>
    ''' Shared, so every open instance of the form reads and replaces the same table.
    ''' </summary>
    Private Shared _tatTable As DataTable         'Class variable to store the Unemployment Insurance Master data.
    ' Audit
    Private Shared _bSaved As Boolean
    ''' <summary>
    ''' Shared like _bSaved, so one instance setting it is visible to all the others.
    ''' </summary>
    Private Shared _bProcessed As Boolean
    '=======================================================
    Private _messageque As String                 'Class variable to track the status of the message box.
    'Pulled from text until I remove all references.
    Private _ClickDisabled As Boolean
    ''' <summary>
    ''' Starts as False.
    ''' </summary>
    Private booCheckMF As Boolean

#Region " Custom Construction "

    ''' <summary>
    ''' Starts as Nothing until a DataTable is assigned.
    ''' </summary>
    Private holdTable As DataTable

#End Region
End Class
