''' <summary>
''' Print preview of an edition (FEDIT005.LoadPrvw hands it to the grid through SetPrintPreview).
''' _Title is the window's caption, _DGTree the branch of the edition window; _HasParam is handed
''' back as given: an edition with parameters stays open after its preview for another entry.
''' </summary>
Public Class CoolPrintPreviewDialog
    Inherits PrintPreviewDialog

    Public _HasParam As Boolean
    Public _Title As String = ""
    Public _DGTree As Integer

    Protected Overrides Sub OnLoad(e As EventArgs)
        Text = _Title
        MyBase.OnLoad(e)
    End Sub

End Class
