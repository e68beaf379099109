Imports System.Reflection
Imports MetaM

' Dates are written day.month.year: run under a Swiss culture (LANG=de_CH.UTF-8), as the program is.
Public Class cMetaMTests

    ''' <summary>
    ''' The type is set in the initializer, before the field is used, so each test gets a field that
    ''' behaves as a date, time, gauge or combo.
    ''' </summary>
    Private Shared Function NewField(ByVal type As cMetaM.TypeOfControl) As cMetaM
        Return New cMetaM With {.TypeCtl = type}
    End Function

    ' Raises a protected On... event method of a control, as Windows Forms does on user input.
    Private Shared Sub Raise(ByVal ctl As Control, ByVal method As String, ByVal e As EventArgs)
        ' These methods are protected on Control, so reflection reaches them, and the control's
        ' overrides run as for real input.
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub

    <Fact>
    Public Sub DatePickedInCalendarBecomesTheFieldsText()
        Dim frm As New Form
        Dim ctl As cMetaM = NewField(cMetaM.TypeOfControl.cpmDate)
        Dim nChange As Integer = 0
        AddHandler ctl.Change, Sub() nChange += 1
        frm.Controls.Add(ctl)
        ' The field must sit in a shown form before the calendar is opened from it.
        frm.Show()
        ' The calendar is modal: pick the date from inside its message loop.
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 For Each cal In Application.OpenForms.OfType(Of FDATE001)().ToList()
                                     tmr.Stop()
                                     Dim d As New Date(2026, 12, 14)
                                     ' Raising OnDateSelected fires DateSelected as a real pick of
                                     ' 14 December 2026 would.
                                     GetType(MonthCalendar).GetMethod("OnDateSelected", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(cal.cal, {New DateRangeEventArgs(d, d)})
                                 Next
                             End Sub
        tmr.Start()
        ctl.PerformClick()
        Assert.Equal("14.12.2026", ctl.Text)
        ' One pick yields exactly one Change, and the owner form is enabled again once the
        ' calendar has closed.
        Assert.Equal(1, nChange)
        Assert.True(frm.Enabled)
        frm.Dispose()
    End Sub

    <Fact>
    Public Sub DateThatDoesNotExistIsRefusedAndClearedOnLeave()
        Dim ctl As cMetaM = NewField(cMetaM.TypeOfControl.cpmDate)
        ' 31 February does not exist, so Text stays empty even though the mask holds the digits.
        ' Leaving the field then resets the mask to its placeholders.
        ctl.msk.Text = "31.02.2026"
        Assert.Equal("", ctl.Text)
        Raise(ctl, "OnLeave", EventArgs.Empty)
        Assert.Equal("__.__.____", ctl.msk.Text)
    End Sub

    <Fact>
    Public Sub TypedDayTakesMonthAndYearOfSystemDateOnLeave()
        Dim ctl As cMetaM = NewField(cMetaM.TypeOfControl.cpmDate)
        ctl.DateSyst = "14.12.2026"
        ' Only the day is typed. Month 12 and year 2026 come from DateSyst, which gives
        ' 05.12.2026.
        ctl.msk.Text = "05.__.____"
        Raise(ctl, "OnLeave", EventArgs.Empty)
        Assert.Equal("05.12.2026", ctl.Text)
    End Sub

    <Fact>
    Public Sub UpKeyOnLastDayOfYearStepsIntoNextYear()
        Dim ctl As cMetaM = NewField(cMetaM.TypeOfControl.cpmDate)
        ctl.Text = "31.12.2026"
        ' With the caret at 0, in the day part, Up adds one day: 31.12.2026 plus one day crosses
        ' into 01.01.2027.
        ctl.msk.SelectionStart = 0
        Raise(ctl.msk, "OnKeyDown", New KeyEventArgs(Keys.Up))
        Assert.Equal("01.01.2027", ctl.Text)
    End Sub

    <Fact>
    Public Sub TimeFieldTakesDigitsAndRefusesAnImpossibleTime()
        Dim ctl As cMetaM = NewField(cMetaM.TypeOfControl.cpmTime)
        ctl.msk.Text = "0930"
        Assert.Equal("09:30", ctl.Text)
        ' Hour 25 and minute 99 are impossible, so Text is empty.
        ctl.msk.Text = "2599"
        Assert.Equal("", ctl.Text)
        Raise(ctl, "OnLeave", EventArgs.Empty)
        Assert.Equal("__:__", ctl.msk.Text)
        Assert.Equal(ctl.msk.Handle, ctl.hwnd())
        ' After Clear, a valid time is accepted again.
        ctl.Clear()
        ctl.msk.Text = "1745"
        Assert.Equal("17:45", ctl.Text)
    End Sub

    <Fact>
    Public Sub GaugeShowsShareOfItsRangeAndClampsBelowMinimum()
        Dim ctl As cMetaM = NewField(cMetaM.TypeOfControl.cpmJauge)
        Dim pct As Single = -1
        AddHandler ctl.PercentChange, Sub(p) pct = p
        ctl.MaxValue = 200
        ' With the minimum left as it is, 50 in a range of 0 to 200 is 0.25, shown as 25.0%.
        ctl.ActValue = 50
        Assert.Equal("25.0%", ctl.Text)
        Assert.Equal(0.25!, pct)
        ctl.MinValue = 100
        ' 20 is below the new minimum, so it is raised to 100. That is the start of the range, so
        ' the gauge shows 0%.
        ctl.ActValue = 20
        Assert.Equal(100, ctl.ActValue)
        Assert.Equal("0%", ctl.Text)
    End Sub

    <Fact>
    Public Sub ComboListsTheChosenColumnAndReadsTheSelection()
        Dim ctl As cMetaM = NewField(cMetaM.TypeOfControl.cpmComboBox)
        ' Row 0 of the array holds the IDs and row 1 the labels. Passing 1 lists the labels.
        ctl.Add(New String(,) {{"1", "2"}, {"Court A", "Court B"}}, 1)
        ctl.ListIndex = 1
        Assert.Equal("Court B", ctl.Text)
        ctl.Text = ""
        Assert.Equal(-1, ctl.ListIndex)
        ' This call lists the IDs. A count of 3 rather than 5 shows the list was replaced, not
        ' appended to.
        ctl.Add(New String(,) {{"1", "2", "3"}, {"Court A", "Court B", "Court C"}}, 0)
        Assert.Equal(3, ctl.ListCount())
    End Sub

End Class
