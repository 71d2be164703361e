Imports System.Windows.Forms

Public Class DialogTests
    ''' <summary>
    ''' The time dialog keeps the day within the month shown, so no impossible date such as 2/31
    ''' reaches the device.
    ''' </summary>
    <Fact>
    Public Sub SetTimeDayStopsAtTheLastDayOfTheMonth()
        Using dlg As New DiveLogBookLib.TDlg_SetTime
            Dim year As NumericUpDown = CType(dlg.Controls.Find("numYear", True)(0), NumericUpDown)
            Dim month As NumericUpDown = CType(dlg.Controls.Find("nuMonth", True)(0), NumericUpDown)
            Dim day As NumericUpDown = CType(dlg.Controls.Find("nuDay", True)(0), NumericUpDown)
            year.Value = 2011 : month.Value = 1 : day.Value = 31
            month.Value = 2
            Assert.Equal(28D, day.Value)
            year.Value = 2012
            Assert.Equal(29D, day.Maximum)
        End Using
    End Sub
End Class
