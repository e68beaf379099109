''' <summary>
''' The date settings that cMetaM shares between its instances: separator, masks, order of day,
''' month and year, the system date, and the date test that the date mode uses.
''' </summary>
Public Module fonctions

    Public gsDateSyst As String = Now.ToShortDateString()
    Public gsSepaDate As String = "."
    Public gsMaskDate As String = "dd.MM.yyyy"
    Public gsMaskDateLike As String = "##.##.####"
    Public geDate As cMetaM.TypeOfDate = cMetaM.TypeOfDate.DMY
    Public gMskDate As Object

    ''' <summary>True when the text is a whole date of the form of gsMaskDate.</summary>
    Public Function Is_Date(ByVal sDate As String) As Boolean
        Dim d As Date
        If sDate Is Nothing Then Return False
        Return Date.TryParseExact(sDate.Trim, New String() {gsMaskDate, "d.M.yyyy", "dd/MM/yyyy", "d/M/yyyy", "yyyy-MM-dd"},
                                  Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) OrElse IsDate(sDate)
    End Function

End Module
