''' <summary>
''' Definitions shared by the log page and its dialogs.
''' </summary>
Public Module CDCDefine

    ''' <summary>
    ''' Device transfer status; any other value of TransferStatus is an error code.
    ''' </summary>
    Public Enum Transfer_Status
        DEVICE_NONE = 0
    End Enum

    ''' <summary>
    ''' Sets each box's Value to the number it shows, within its Minimum and Maximum; a text that is
    ''' no number leaves Value as it is. Mono's NumericUpDown leaves its mark of a text it wrote
    ''' itself set when that text was already shown (as when the box is left), then takes the user's
    ''' next keystroke for its own, so Value would keep the old number. The boxes are taken in order,
    ''' so a box whose range depends on an earlier one is set after it.
    ''' </summary>
    Friend Sub TakeShownValues(ByVal ParamArray aBoxes() As NumericUpDown)
        Dim dValue As Decimal
        For Each nu As NumericUpDown In aBoxes
            If Decimal.TryParse(nu.Text, dValue) Then nu.Value = Math.Min(Math.Max(dValue, nu.Minimum), nu.Maximum)
        Next
    End Sub

End Module
