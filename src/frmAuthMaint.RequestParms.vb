Partial Class frmAuthMaint
    Inherits VirtualMaintForm

    Partial Public Class STTRequestParms

        Implements IReportRequestParms

        ''' <summary>
        ''' Stores and returns the value unchanged, with no trimming or format check, so callers
        ''' must supply the expected text.
        ''' </summary>
        Public Property AddFiscalYear As String
            Get
                Return _AddFiscalYear
            End Get
            Set(value As String)
                _AddFiscalYear = value
            End Set
        End Property

        Public Property SSN As String
            Get
                Return _SSN
            End Get
            Set(value As String)
                _SSN = value
            End Set
        End Property

        Public Property Rfu As String
            Get
                Return _rfu
            End Get
            Set(value As String)
                _rfu = value
            End Set
        End Property

    End Class

    Public Enum MasterfileSortMode As Integer
        ''' <summary>
        ''' Unspecified is -1, outside the 0 and 1 used by the real sort orders, so any cast value
        ''' of 0 or 1 maps to a concrete mode.
        ''' </summary>
        Unspecified = -1
        ByCode = 0
        ByName = 1
    End Enum

    Public Enum ReportTitleOption As Integer
        ''' <summary>
        ''' Set explicitly to 10, so adding members cannot shift it.
        ''' </summary>
        SUB_TEACH_ASSN_UPDATE = 10
    End Enum

End Class
