''' <summary>
''' Palette of the sixteen hatch colors a data form can be marked with; modGlobal takes the first
''' five as the default hatch colors.
''' </summary>
Public Class frm16ColorPicker
    Inherits System.Windows.Forms.Form

    Public Shared ReadOnly SixteenBasicColors As Color() = {
        Color.LightBlue, Color.LightGreen, Color.Orange, Color.LightPink, Color.Yellow,
        Color.LightSalmon, Color.Aquamarine, Color.Khaki, Color.Plum, Color.LightSteelBlue,
        Color.PaleTurquoise, Color.Wheat, Color.Thistle, Color.PaleGreen, Color.LightCoral, Color.Gainsboro}

End Class
