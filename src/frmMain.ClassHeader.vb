' Declares frmMain as a partial Windows Forms form that implements ITerminator, with the TELTANOR
' namespace imports and a status-strip label field.
#Region "Imports"

Imports TELTANORSystem.MathEvaluator
Imports TELTANORSystem.TELTANORNetBase
Imports TELTANORSystem.TELTANORNetBase.TELTANORBaseTerminals
Imports TELTANORSystem.TELTANORNetBase.TELTANORGlobalFunctions
Imports TELTANORSystem.TELTANORNetBase.TELTANORCoreEnums
Imports TELTANORSystem.TELTANORNetDB.TELTANORNetDatabases
Imports TELTANORSystem.GUI.Forms
Imports TELTANORSystem.GUI.Controls
Imports TELTANORSystem.GUI.Classes
Imports TELTANORSystem.NewKSUM

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
    Implements ITerminator

    ''' <summary>
    ''' WithEvents lets methods of frmMain handle this label's events through Handles clauses.
    ''' </summary>
    Private WithEvents tslMode As ToolStripStatusLabel
End Class
