' Holds the designer-generated half of the frmAuthMaint partial class, a maintenance form built on
' VirtualMaintForm. It declares the disposal override, several grid columns and two buttons, three
' request code constants with two size counts, and private fields for flags, data tables, report
' and status-strip helpers, and a MaintRequest object. Only Dispose has a body here; every other
' member is a declaration.
Imports TELTANORSystem.TELTANORNetBase

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAuthMaint
    Inherits VirtualMaintForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally guarantees the base form is disposed even if releasing the component
        ' container throws.
        Try
            ' Managed components are released only on an explicit dispose; when disposing is False
            ' the call comes from finalization and other objects must not be touched. The Nothing
            ' check covers forms where no component was ever added to the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in the class attach to these columns and buttons through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents colACChangeAuditDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents colACChangeAuditTime As TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colACChangeAuditID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colACDelAuditDate As TELTANORSystem.GUI.Controls.TELTANORDateTimePicker2Column
    Friend WithEvents colACDelAuditTime As TELTANORSystem.GUI.Controls.TELTANORDataGridViewMaskedTextColumn
    Friend WithEvents colACDelAuditID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colACRecordChanged As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnChangeAll As System.Windows.Forms.Button
    Friend WithEvents btnUnselect As System.Windows.Forms.Button

#Region "Constants"

    Private Const CMD = "11"
    Private Const OPT = "00"
    Private Const STATUS = "00"

    Private Const RecordSize As Integer = 534

    Private Const RecordsPassed As Integer = 13


#End Region

#Region "Data Members"

    ''' <summary>
    ''' All Boolean flags start as False until code sets them.
    ''' </summary>
    Private _isDirty As Boolean

    Private _isSaved As Boolean

    Private _UpdateFailed As Boolean

    Private booResettingType As Boolean

    Private booBtnProcessing As Boolean

    Private _caller As Object


#End Region

#Region "Report Launcher Private Declarations"

    Private _currReportReqParms As STTRequestParms
    Private _currReportRequestResponse As ReportLauncher.ReportRequestResponse
    Private _currWarrantType As String

#End Region

#Region "TELTANOR Manager Declarations and Implementation"

    Private _SSManager As TELTANORStatusStripManager
    Private _repOption As ReportTitleOption

#End Region

#Region "STT Presets Declarations"

#End Region

#Region "Data Tables"
    ''' <summary>
    ''' At class scope Dim declares a Private field, the same access as the explicit Private
    ''' members.
    ''' </summary>
    Dim _dtAbs As DataTable

#End Region

#Region "String Variables"
    Private _strYear As String
    Private _strDist As String
    Private _EMPMASK As String
#End Region

#Region "Boolean Variables"
    Private booSearchPerformed As Boolean
#End Region

#Region " Different dataTable that will be used in the form"

    ''' <summary>
    ''' dtJobStatus and dtDistricts are filled on load; dtStatus and dtChangeStatus are copies of
    ''' dtJobStatus and dtAuthCodeHeaders comes from the server.
    ''' </summary>
    Dim dtJobStatus As New DataTable
    Dim dtStatus As DataTable
    Dim dtChangeStatus As DataTable
    Dim dtDistricts As New DataTable
    Dim dtAuthCodeHeaders As DataTable

#End Region

#Region " Booleans "

    Private booFormLoaded As Boolean

#End Region

#Region " MaintRequest Objects "

    Dim MaintReqParms As MaintRequest

#End Region

#Region " Form Objects "

    Private _frmmain As frmMain

    Private _sortMode As MasterfileSortMode

#End Region

End Class
