Imports MetaM

Public Class cMetaMTests

    <Fact>
    Public Sub DateFieldTakesAWholeDate()
        Dim ctl As New cMetaM With {.TypeCtl = cMetaM.TypeOfControl.cpmDate}
        ctl.Text = "14.12.2026"
        Assert.Equal("14.12.2026", ctl.Text)
    End Sub

End Class
