' Shared base for forms: PopupMResult is an empty overridable hook that subclasses replace.
Partial Public Class clsFormMGBase
    Inherits Form
    Public Overridable Sub PopupMResult()

    End Sub
End Class
