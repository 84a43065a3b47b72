' Stand-in for the client framework's money text box, the type of TELTANORGridNET.GlobalMoneyTextBox.
Imports System.Globalization
Imports TELTANORSystem.ConstantsAndStructures.TELTANOREnumerations

Namespace TELTANORSystem.GUI.Controls

    ''' <summary>
    ''' A Money TELTANORTextBox: accepts an amount with at most MoneyPrecision decimals and no
    ''' more than MaxAmount (when MaxAmount is above 0), and on leaving shows it with the chosen
    ''' dollar sign and thousands separators (blank stays blank unless DisplayZeroWhenEmpty).
    ''' </summary>
    Public Class TELTANORMoneyTextBox
        Inherits TELTANORTextBox

        Public Sub New()
            ContentSpec = TELTANORTextSpec.Money
            TextAlign = HorizontalAlignment.Right
        End Sub

        Public Property DisplayZeroWhenEmpty As Boolean = True
        Public Property DisplayDollarSign As Boolean = True
        Public Property DisplayCommas As Boolean = True
        Public Property MaxAmount As Double

        ''' <summary>The amount in the box; 0 when blank.</summary>
        Friend Function Amount() As Decimal
            Dim value As Decimal
            Decimal.TryParse(If(Text, "").Replace("$", "").Replace(",", "").Trim, NumberStyles.Number, CultureInfo.InvariantCulture, value)
            Return value
        End Function

        ''' <summary>The box's display form of <paramref name="value"/>.</summary>
        Friend Function FormatAmount(value As Decimal) As String
            Dim digits As String = Math.Max(0, MoneyPrecision).ToString()
            Dim s As String = Math.Abs(value).ToString(If(DisplayCommas, "N", "F") & digits, CultureInfo.InvariantCulture)
            If DisplayDollarSign Then s = "$" & s
            If value < 0 Then s = "-" & s
            Return s
        End Function

        Protected Overrides Function FormatMoneyText(amount As Decimal) As String
            Return FormatAmount(amount)
        End Function

        Protected Overrides Function IsAcceptable(newText As String) As Boolean
            Dim plain As String = newText.Replace("$", "").Replace(",", "")
            If Not MyBase.IsAcceptable(plain) Then Return False
            If MaxAmount > 0 Then
                Dim value As Decimal
                If Decimal.TryParse(plain, NumberStyles.Number, CultureInfo.InvariantCulture, value) AndAlso Math.Abs(value) > CDec(MaxAmount) Then Return False
            End If
            Return True
        End Function

        Protected Overrides Sub OnLeave(e As EventArgs)
            If If(Text, "").Trim.Length = 0 Then
                If DisplayZeroWhenEmpty Then Text = FormatAmount(0D)
            Else
                Text = FormatAmount(Amount())
            End If
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            ' Edit the plain number; the display form comes back on leaving.
            If If(Text, "").Trim.Length > 0 Then Text = Amount().ToString(CultureInfo.InvariantCulture)
            MyBase.OnEnter(e)
        End Sub

        ''' <summary>Takes over another money box's settings (used by the grid's editing control).</summary>
        Friend Sub CopySettingsFrom(source As TELTANORMoneyTextBox)
            If source Is Nothing Then Return
            DisplayZeroWhenEmpty = source.DisplayZeroWhenEmpty
            DisplayDollarSign = source.DisplayDollarSign
            DisplayCommas = source.DisplayCommas
            MaxAmount = source.MaxAmount
            MoneyPrecision = source.MoneyPrecision
            AllowNegativeNumbers = source.AllowNegativeNumbers
        End Sub

    End Class

End Namespace
