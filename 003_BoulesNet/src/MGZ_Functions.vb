''' <summary>
''' Empty form class that only inherits everything from clsFormMGBase.
''' </summary>
Public Class MGZ_Functions
    Inherits clsFormMGBase
    Sub New()
    End Sub
End Class
