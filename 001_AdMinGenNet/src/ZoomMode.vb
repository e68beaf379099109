Friend Enum ZoomMode
    ActualSize = 0
    PageWidth = 2
    FullPage = 3
    Pages2 = 4
    Pages3 = 5
    Pages4 = 6
    ''' <summary>
    ''' Values are explicit, so declaration order never changes a member's number.
    ''' </summary>
    Pages4_2 = 11
    Pages6 = 7
    Pages8 = 8
    Pages12 = 9
    Pages20 = 10
    Custom = 1
End Enum
