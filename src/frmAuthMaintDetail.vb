' Declares the designer-side state of a maintenance detail form built on VirtualMaintForm: toolbar
' and menu navigation items, audit labels, parameter constants, column position constants, and
' flags and counters for the form's work. Dispose releases the designer's component container and
' then hands off to the base form, so other parts of the partial class only need to use these
' fields.
Imports System.ComponentModel
Imports QSSNETShared.Globals
Imports QSSNETShared.Enums
Imports QSSNETBase
Imports QSSNETDatabases
Imports TELTANORSystem.GUI.Controls
Imports QSSNETShared
Imports QSSNETControls.Col

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAuthMaintDetail
    Inherits VirtualMaintForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are declared WithEvents, any handler that names one of them in a Handles
    ''' clause is attached to whatever instance the field holds. Assigning a new control to the
    ''' field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents lblAddAuditID As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel12 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents TeltanorLabel14 As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblChangeAuditTime As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblChangeAuditID As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents labelfield As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents lblChangeAuditDate As TELTANORSystem.GUI.Controls.TELTANORLabel
    Friend WithEvents tsbGridOutput As ToolStripButton
    Friend WithEvents tsmGridOutput As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tsbFirst As ToolStripButton
    Friend WithEvents tsbPrevious As ToolStripButton
    Friend WithEvents tsbNext As ToolStripButton
    Friend WithEvents tsbLast As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents tsmFirst As ToolStripMenuItem
    Friend WithEvents tsmPrevious As ToolStripMenuItem
    Friend WithEvents tsmNext As ToolStripMenuItem
    Friend WithEvents tsmLast As ToolStripMenuItem

    '--parameter constants for stored procedure calls
    Private Const CMD As String = "11"
    Private Const OPT As String = "00"
    Private Const STATUS As String = "00"

    '-variables for the form 
    Private _isDirty As Boolean
    Private _isSaved As Boolean
    Private booBuildingScreen As Boolean
    Private _UpdateFailed As Boolean
    Private booResettingType As Boolean
    Private booBtnProcessing As Boolean

    '---for STT Reports
    Private _caller As Object
    Private _currReportReqParms As STTRequestParms
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse
    Private _currWarrantType As String
    Private _SSManager As TELTANORSystem.TELTANORNetBase.TELTANORStatusStripManager
    Private _repOption As ReportTitleOption

    Private _dtAbs As DataTable
    Private strYear As String
    Private strDist As String
    Private _strDefaultAcct As String

    Private _EMPMASK As String

    Private booSearchPerformed As Boolean

    Private booFormLoaded As Boolean

    Private MaintReqParms As MaintRequest
    Private _frmAuthMaint As frmAuthMaint

    ''' <summary>
    ''' These are twelve distinct values, 0 through 11, so each name maps to exactly one position.
    ''' Any constant added here must use a value not already taken, or two names would point at the
    ''' same position.
    ''' </summary>
    Private Const CSequence As Integer = 0
    Private Const CAccountLookup As Integer = 1
    Private Const CAccount As Integer = 2
    Private Const CPct As Integer = 3
    Private Const CAccountDesc As Integer = 4
    Private Const CAddAuditDate As Integer = 5
    Private Const CAddAuditTime As Integer = 6
    Private Const CAddAuditID As Integer = 7
    Private Const CChangeAuditDate As Integer = 8
    Private Const CChangeAuditTime As Integer = 9
    Private Const CChangeAuditID As Integer = 10
    Private Const CRowChanged As Integer = 11
    ''' <summary>
    ''' A DataRowView holds a reference to a row in its underlying DataTable. Edits made through it
    ''' affect that table's row, not a copy.
    ''' </summary>
    Private CurrentRow As DataRowView
    Private booHeaderRecords As Boolean
    Private booUpdateMaintForm As Boolean
    Private booDeleteRecords As Boolean
    Private intDelete As Integer
    Private booAddRecords As Boolean
    Private intAdd As Integer
    Private booChangeRecords As Boolean
    Private intChange As Integer
    Private intLastSeq As Integer
    Private strHoldDeleteDate As String
    Private strHoldDeleteTime As String
    Private strHoldDeleteID As String

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is only created when the designer adds components that need it,
        ' so it can be Nothing. When disposing is False, the call comes from finalization, where
        ' other managed objects must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This call is reached on every path, so the base form always releases its own resources,
        ' whether or not components existed.
        MyBase.Dispose(disposing)
    End Sub

End Class
