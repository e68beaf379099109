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

    ''' <summary>
    ''' True when the text is a whole date that CDate reads in the current culture, the test
    ''' cMetaM makes before each CDate of a date text. The masked box's blanks ("14.__.2026") and
    ''' dates that do not exist ("31.02.2026") fail it. The day.month.year form of gsMaskDate is
    ''' read as such only under a culture that writes dates so (a Swiss one, e.g. de-CH or fr-CH).
    ''' </summary>
    Public Function Is_Date(ByVal sDate As String) As Boolean
        Return IsDate(sDate)
    End Function

End Module
