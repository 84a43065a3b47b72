' Stand-in for the client framework's panel (TELTANORSystem.GUI.Controls.TELTANORPanel).
Imports System.Drawing.Drawing2D

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>A Panel with a rounded border of BorderColor whose corner radius is Curvature.</summary>
    Public Class TELTANORPanel
        Inherits Panel

        Private _borderColor As Color = Color.Black
        Private _curvature As Integer

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                Invalidate()
            End Set
        End Property

        Public Property Curvature As Integer
            Get
                Return _curvature
            End Get
            Set(value As Integer)
                _curvature = Math.Max(0, value)
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
            If r.Width <= 0 OrElse r.Height <= 0 Then Return
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            Using p As New Pen(_borderColor)
                Dim d As Integer = Math.Min(2 * _curvature, Math.Min(r.Width, r.Height))
                If d <= 0 Then
                    e.Graphics.DrawRectangle(p, r)
                Else
                    Using path As New GraphicsPath()
                        path.AddArc(r.Left, r.Top, d, d, 180, 90)
                        path.AddArc(r.Right - d, r.Top, d, d, 270, 90)
                        path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                        path.AddArc(r.Left, r.Bottom - d, d, d, 90, 90)
                        path.CloseFigure()
                        e.Graphics.DrawPath(p, path)
                    End Using
                End If
            End Using
        End Sub

    End Class

End Namespace
