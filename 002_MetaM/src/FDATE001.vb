''' <summary>
''' The calendar of cMetaM's date mode: ShowCal opens it below the calling control on the given date
''' (today when the text is not a date), and the date picked is handed back through DateSelected.
''' </summary>
Public Class FDATE001
    Inherits Form

    Public Event DateSelected(ByVal dDate As String)

    Friend WithEvents cal As MonthCalendar

    Public Sub New(ByVal sDate As String)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        KeyPreview = True
        ' Arial: under Mono, MonthCalendar draws no day numbers in DejaVu Sans, the stand-in for
        ' the default font.
        cal = New MonthCalendar With {.MaxSelectionCount = 1, .Location = New Point(0, 0), .Font = New Font("Arial", 9.0!)}
        Controls.Add(cal)
        ClientSize = cal.Size
        SetDate(sDate)
    End Sub

    Private Sub SetDate(ByVal sDate As String)
        If IsDate(sDate) Then cal.SetDate(CDate(sDate)) Else cal.SetDate(Today)
    End Sub

    Public Sub ShowCal(ByVal ctl As Control, ByVal sDate As String)
        SetDate(sDate)
        Location = ctl.PointToScreen(New Point(0, ctl.Height))
        ShowDialog(ctl.FindForm())
    End Sub

    Private Sub cal_DateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs) Handles cal.DateSelected
        DialogResult = DialogResult.OK
        RaiseEvent DateSelected(e.Start.ToShortDateString)
    End Sub

    Private Sub FDATE001_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then DialogResult = DialogResult.Cancel
    End Sub

End Class
