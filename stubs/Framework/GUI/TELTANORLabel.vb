' Stand-in for the client framework's label (TELTANORSystem.GUI.Controls.TELTANORLabel).
Imports System.Drawing.Drawing2D

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A Label that highlights itself while the control it captions (the next control in tab
    ''' order) has focus: its text turns OnFocusForeColor and, with WillDrawBorder, a border of
    ''' BorderColor, BorderDashStyle and BorderWidth is drawn round it.
    ''' </summary>
    Public Class TELTANORLabel
        Inherits Label

        Private _captioned As Control
        Private _highlighted As Boolean
        Private _normalForeColor As Color

        Public Property BorderColor As Color = Color.Blue
        Public Property BorderDashStyle As DashStyle = DashStyle.Dash
        Public Property BorderWidth As Single = 1.0!
        Public Property WillDrawBorder As Boolean
        Public Property OnFocusForeColor As Color = Color.Blue

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            HookCaptionedControl()
            If _highlighted AndAlso WillDrawBorder AndAlso BorderWidth > 0 Then
                Using p As New Pen(BorderColor, BorderWidth)
                    p.DashStyle = BorderDashStyle
                    p.Alignment = PenAlignment.Inset
                    e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
                End Using
            End If
        End Sub

        ''' <summary>Finds the control this label captions and follows its focus.</summary>
        Private Sub HookCaptionedControl()
            If Parent Is Nothing Then Return
            Dim nextCtl As Control = Parent.GetNextControl(Me, True)
            If nextCtl Is _captioned Then Return
            If _captioned IsNot Nothing Then
                RemoveHandler _captioned.Enter, AddressOf CaptionedEnter
                RemoveHandler _captioned.Leave, AddressOf CaptionedLeave
            End If
            _captioned = nextCtl
            If _captioned IsNot Nothing AndAlso _captioned.Parent Is Parent Then
                AddHandler _captioned.Enter, AddressOf CaptionedEnter
                AddHandler _captioned.Leave, AddressOf CaptionedLeave
            End If
        End Sub

        Private Sub CaptionedEnter(sender As Object, e As EventArgs)
            If _highlighted Then Return
            _highlighted = True
            _normalForeColor = ForeColor
            ForeColor = OnFocusForeColor
            Invalidate()
        End Sub

        Private Sub CaptionedLeave(sender As Object, e As EventArgs)
            If Not _highlighted Then Return
            _highlighted = False
            ForeColor = _normalForeColor
            Invalidate()
        End Sub

    End Class

End Namespace
