' Stand-in for the client framework's command button (TELTANORSystem.GUI.Controls.TELTANORCommandButton).
Imports System.Drawing.Drawing2D

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A Button that shows EnabledImage or DisabledImage to match Enabled (either may come from
    ''' an image file) and, with HighlightOnMouseHover, draws a highlight rectangle while the mouse
    ''' is over it.
    ''' </summary>
    Public Class TELTANORCommandButton
        Inherits Button

        Private _enabledImage As Image
        Private _disabledImage As Image
        Private _enabledImageFileName As String
        Private _disabledImageFileName As String
        Private _hover As Boolean

        Public Property HighlightColor As Color = Color.Blue
        Public Property HighlightOnMouseHover As Boolean
        Public Property HighlightPattern As DashStyle = DashStyle.Solid
        Public Property HighlightRectOffset As Integer = 3
        Public Property HighlightWidth As Single = 1.0!

        Public Property EnabledImage As Image
            Get
                Return _enabledImage
            End Get
            Set(value As Image)
                _enabledImage = value
                ShowStateImage()
            End Set
        End Property

        Public Property DisabledImage As Image
            Get
                Return _disabledImage
            End Get
            Set(value As Image)
                _disabledImage = value
                ShowStateImage()
            End Set
        End Property

        ''' <summary>An image file loaded into EnabledImage.</summary>
        Public Property EnabledImageFileName As String
            Get
                Return _enabledImageFileName
            End Get
            Set(value As String)
                _enabledImageFileName = value
                If Not String.IsNullOrEmpty(value) AndAlso IO.File.Exists(value) Then EnabledImage = Image.FromFile(value)
            End Set
        End Property

        ''' <summary>An image file loaded into DisabledImage.</summary>
        Public Property DisabledImageFileName As String
            Get
                Return _disabledImageFileName
            End Get
            Set(value As String)
                _disabledImageFileName = value
                If Not String.IsNullOrEmpty(value) AndAlso IO.File.Exists(value) Then DisabledImage = Image.FromFile(value)
            End Set
        End Property

        Private Sub ShowStateImage()
            Dim img As Image = If(Enabled, _enabledImage, _disabledImage)
            If img Is Nothing Then img = _enabledImage
            If img IsNot Nothing OrElse _disabledImage IsNot Nothing Then Image = img
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            ShowStateImage()
            MyBase.OnEnabledChanged(e)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            _hover = True
            If HighlightOnMouseHover Then Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _hover = False
            If HighlightOnMouseHover Then Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
            MyBase.OnPaint(pevent)
            If HighlightOnMouseHover AndAlso _hover AndAlso Enabled Then
                Dim r As New Rectangle(HighlightRectOffset, HighlightRectOffset,
                                       Width - 2 * HighlightRectOffset - 1, Height - 2 * HighlightRectOffset - 1)
                If r.Width > 0 AndAlso r.Height > 0 Then
                    Using p As New Pen(HighlightColor, HighlightWidth)
                        p.DashStyle = HighlightPattern
                        pevent.Graphics.DrawRectangle(p, r)
                    End Using
                End If
            End If
        End Sub

    End Class

End Namespace
