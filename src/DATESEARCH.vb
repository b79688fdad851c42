''' <summary>
''' The date picker of the screens: the caller reads MCalender.SelectionStart after OK. A click
''' on a date picks it; Enter takes the date in the calendar.
''' </summary>
Public Class DATESEARCH

    Private Sub MCalender_DateSelected(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MCalender.DateSelected
        DialogResult = DialogResult.OK
    End Sub

End Class
