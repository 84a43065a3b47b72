' Stand-in for the client framework's small services in TELTANORSystem.TELTANORNetBase: fixed-width string
' and form helpers (CoreRoutines), the status strip of data forms, the exception log, the form printer,
' saved form/grid layouts, and the status-tree enum of the control center.
Imports System.IO

Namespace TELTANORSystem.TELTANORNetBase

    Public Module CoreRoutines

        ''' <summary>The value cut or padded to length: padded on the right when padRight, else on the left.</summary>
        Public Function GetFixedLengthString(ByVal value As Object, ByVal length As Integer, ByVal padChar As Char, Optional ByVal padRight As Boolean = True) As String
            Dim s As String = If(value Is Nothing, "", CStr(value))
            If s.Length > length Then Return s.Substring(0, length)
            Return If(padRight, s.PadRight(length, padChar), s.PadLeft(length, padChar))
        End Function

        ''' <summary>Keeps a form at least its minimum size and inside the screen.</summary>
        Public Sub ValidateFormSizing(ByVal theForm As Form, ByVal minWidth As Integer, ByVal minHeight As Integer, Optional ByVal x As Integer = 0, Optional ByVal y As Integer = 0,
                                      Optional ByVal a As Integer = -1, Optional ByVal b As Integer = -1, Optional ByVal c As Integer = -1, Optional ByVal d As Integer = -1)
            If theForm.Width < minWidth Then theForm.Width = minWidth
            If theForm.Height < minHeight Then theForm.Height = minHeight
            Dim area = Screen.GetWorkingArea(theForm)
            If theForm.Left < area.Left OrElse theForm.Left > area.Right - 50 Then theForm.Left = area.Left
            If theForm.Top < area.Top OrElse theForm.Top > area.Bottom - 50 Then theForm.Top = area.Top
        End Sub

        Public Sub SetupFormCaption(ByVal theForm As Form, ByVal leftText As String, ByVal middleText As String, ByVal rightText As String)
            theForm.Text = String.Join(" - ", New String() {leftText, middleText, rightText}.Where(Function(t) Not String.IsNullOrEmpty(t)).ToArray)
        End Sub

        ''' <summary>An HHMMSScc time number as HH:MM:SS.</summary>
        Public Function HPTimetoStr(ByVal hpTime As Integer) As String
            Dim s = hpTime.ToString.PadLeft(8, "0"c)
            Return s.Substring(0, 2) & ":" & s.Substring(2, 2) & ":" & s.Substring(4, 2)
        End Function

        Public Function IsRunMode() As Boolean
            Return Not System.ComponentModel.LicenseManager.UsageMode = System.ComponentModel.LicenseUsageMode.Designtime
        End Function

    End Module

    ''' <summary>The reply status of a database command: 01 ready, 02 a record, 03 done, 04 error.</summary>
    Public Enum eStatusIndicator
        DB_READY = 1
        DB_SUCCESS = 2
        DB_DONE = 3
        DB_ERROR = 4
    End Enum

    ''' <summary>Reports a critical fault: written to the user's exception log.</summary>
    Public Class TELTANORExceptionReporter
        Public Shared Sub ReportCriticalException(ByVal source As Type, ByVal message As String, ByVal showMessage As Boolean)
            TELTANORExceptionManager.LogException(New ApplicationException(source.Name & ": " & message), showMessage)
        End Sub
    End Class

    ''' <summary>The status strip at the bottom of a data form: a message and the form's mode.</summary>
    Public Class TELTANORStatusStripManager
        Private ReadOnly _form As Form
        Private ReadOnly _strip As New StatusStrip
        Private ReadOnly _message As New ToolStripStatusLabel With {.Spring = True, .TextAlign = ContentAlignment.MiddleLeft}
        Private ReadOnly _mode As New ToolStripStatusLabel

        Public Sub New(ByVal theForm As Form)
            _form = theForm
            _strip.Items.Add(_message)
            _strip.Items.Add(_mode)
            theForm.Controls.Add(_strip)
        End Sub

        Public Sub SetUpStatusStrips(ByVal b1 As Boolean, ByVal b2 As Boolean, ByVal b3 As Boolean, ByVal b4 As Boolean, ByVal b5 As Boolean,
                                     ByVal b6 As Boolean, ByVal b7 As Boolean, ByVal b8 As Boolean, ByVal b9 As Boolean,
                                     ByVal mode As ConstantsAndStructures.TELTANOREnumerations.TELTANORStatusStripMode, ByVal formMode As ConstantsAndStructures.TELTANOREnumerations.DATA_FORM_MODE)
            _mode.Text = formMode.ToString
        End Sub

        Public Function getStatusMessage() As String
            Return _message.Text
        End Function

        Public Sub setStatusMessage(ByVal msg As String)
            _message.Text = msg
        End Sub

        ''' <summary>Shows the message in the first status strip of the form (no form: nothing to show).</summary>
        Public Shared Sub setStatusMessage(ByVal theForm As Form, ByVal msg As String)
            If theForm Is Nothing Then Return
            Dim strip = theForm.Controls.OfType(Of StatusStrip).FirstOrDefault
            If strip IsNot Nothing AndAlso strip.Items.Count > 0 Then strip.Items(0).Text = msg
        End Sub
    End Class

    Public Class QSS_NET_ENUM
        Public Enum DISPLAYTREE_FORM_GROUPS
            QSS_INFORMATION = 1
        End Enum
    End Class

    ''' <summary>Writes unhandled exceptions to the user's log file.</summary>
    Public Class TELTANORExceptionManager

        Private Shared ReadOnly Property LogFile As String
            Get
                Return Path.Combine(TELTANORGlobal.TELTANORPathDataQCCUser, "exceptions.log")
            End Get
        End Property

        Public Shared Function GetExceptionDetail(ByVal ex As Exception) As String
            Return ex.ToString
        End Function

        Public Shared Sub LogException(ByVal ex As Exception, ByVal showMessage As Boolean)
            Directory.CreateDirectory(TELTANORGlobal.TELTANORPathDataQCCUser)
            File.AppendAllText(LogFile, Now.ToString("s") & " " & ex.ToString & Environment.NewLine)
            If showMessage Then MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Sub

        ''' <summary>There is no mail here: the report goes to the log, marked as sent.</summary>
        Public Shared Sub EmailException(ByVal ex As Exception)
            Directory.CreateDirectory(TELTANORGlobal.TELTANORPathDataQCCUser)
            File.AppendAllText(LogFile, Now.ToString("s") & " REPORTED " & ex.ToString & Environment.NewLine)
        End Sub

        Public Shared Sub TELTANORUnhandledApplicationExceptionHandler(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
            Dim ex = TryCast(e.ExceptionObject, Exception)
            If ex IsNot Nothing Then LogException(ex, False)
        End Sub

        Public Shared Sub TELTANORThreadExceptionHandler(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
            LogException(e.Exception, True)
        End Sub
    End Class

    ''' <summary>There is no printer here: PrintForm writes the form's picture to a PNG file in the user's folder.</summary>
    Public Class TELTANORFormPrinter
        Public Shared Sub PrintForm(ByVal theForm As Form, ByVal fitToPage As Boolean, ByVal landscape As Boolean)
            Dim folder = Path.Combine(TELTANORGlobal.TELTANORPathDataQCCUser, "print")
            Directory.CreateDirectory(folder)
            Using bmp As New Bitmap(Math.Max(1, theForm.Width), Math.Max(1, theForm.Height))
                ' The form's area of the screen (Mono's DrawToBitmap paints only the form's background).
                Using g = Graphics.FromImage(bmp)
                    g.CopyFromScreen(theForm.Bounds.Location, Point.Empty, bmp.Size)
                End Using
                Dim file = Path.Combine(folder, theForm.Name & "_" & Now.ToString("yyyyMMdd_HHmmss_fff") & ".png")
                bmp.Save(file, Imaging.ImageFormat.Png)
                TELTANORStatusStripManager.setStatusMessage(theForm, "Printed to " & file)
            End Using
        End Sub
    End Class

    ''' <summary>Form and grid layouts kept as XDS settings of the form's name.</summary>
    Public Module SaveCustomSettings

        Public Sub SaveFormSettings(ByVal theForm As Form, ByVal name As String)
            QSSXDSProxy.AddSettingsUpdate("GENERAL", (name & "-BOUNDS").ToUpper, String.Join(",", New String() {CStr(theForm.Left), CStr(theForm.Top), CStr(theForm.Width), CStr(theForm.Height)}), name & " size and place", False)
            QSSXDSProxy.UpdateSettings()
        End Sub

        Public Sub LoadFormSettings(ByVal theForm As Form, ByVal name As String, ByVal defaultWidth As Integer, ByVal defaultHeight As Integer)
            Dim v = QSSXDSProxy.SettingValue("GENERAL", (name & "-BOUNDS").ToUpper, "")
            Dim parts = v.Split(","c)
            If parts.Length = 4 Then
                theForm.StartPosition = FormStartPosition.Manual
                theForm.Bounds = New Rectangle(CInt(parts(0)), CInt(parts(1)), CInt(parts(2)), CInt(parts(3)))
            Else
                theForm.Size = New Size(defaultWidth, defaultHeight)
            End If
        End Sub

        Public Sub SaveGridSettings(ByVal grid As DataGridView, ByVal widths As Boolean, ByVal order As Boolean, ByVal visible As Boolean, ByVal name As String)
            Dim cols = grid.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Name & ":" & c.Width & ":" & c.DisplayIndex & ":" & c.Visible).ToArray
            QSSXDSProxy.AddSettingsUpdate("GENERAL", (name & "-GRID").ToUpper, String.Join(";", cols), name & " grid layout", False)
            QSSXDSProxy.UpdateSettings()
        End Sub

        Public Sub LoadGridSettings(ByVal grid As DataGridView, ByVal widths As Boolean, ByVal order As Boolean, ByVal visible As Boolean, ByVal name As String)
            Dim v = QSSXDSProxy.SettingValue("GENERAL", (name & "-GRID").ToUpper, "")
            For Each item In v.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim p = item.Split(":"c)
                If p.Length <> 4 OrElse Not grid.Columns.Contains(p(0)) Then Continue For
                Dim c = grid.Columns(p(0))
                If widths Then c.Width = CInt(p(1))
                If order AndAlso CInt(p(2)) < grid.Columns.Count Then c.DisplayIndex = CInt(p(2))
                If visible Then c.Visible = CBool(p(3))
            Next
        End Sub
    End Module

    ''' <summary>A keyed list of master lists.</summary>
    Public Class TELTANORDictionaryNET
        Inherits Dictionary(Of String, Object)
    End Class

End Namespace

Namespace TELTANOR.Data

    ''' <summary>A long string kept as XDS settings of the application and module.</summary>
    Public Class LargeStringSaver
        Private ReadOnly _app As String
        Private ReadOnly _module As String

        Public Sub New(ByVal app As String, ByVal [module] As String)
            _app = app
            _module = [module]
        End Sub

        Public Function RetrieveLargeStringSetting(ByVal section As String, ByVal key As String, ByVal defaultValue As String) As String
            Return TELTANORSystem.TELTANORNetBase.QSSXDSProxy.SettingValue(section, key, defaultValue)
        End Function

        Public Sub SaveLargeStringSetting(ByVal section As String, ByVal key As String, ByVal value As String, ByVal description As String)
            TELTANORSystem.TELTANORNetBase.QSSXDSProxy.AddSettingsUpdate(section, key, value, description, False)
            TELTANORSystem.TELTANORNetBase.QSSXDSProxy.UpdateSettings()
        End Sub
    End Class

End Namespace
