''' <summary>
''' Print preview of an edition (FEDIT005.LoadPrvw hands it to the grid through SetPrintPreview).
''' _Title is the window's caption, _DGTree the branch of the edition window; _HasParam is handed
''' back as given: an edition with parameters stays open after its preview for another entry.
''' Its buttons raise the edition window's actions: exports to PDF, Excel and text, its SQL, its
''' page breaks computed again.
''' </summary>
Public Class CoolPrintPreviewDialog
    Inherits PrintPreviewDialog

    Public _HasParam As Boolean
    Public _Title As String = ""
    Public _DGTree As Integer
    Friend tsEdition As New ToolStrip With {.Dock = DockStyle.Top}

    Public Sub New()
        For Each oButton In {(Trad("Exporter en PDF"), E_Action.CUSTOM_1), (Trad("Exporter sous Excel"), E_Action.CUSTOM_2),
                             (Trad("Exporter au format texte"), E_Action.CUSTOM_4), (Trad("Requête SQL"), E_Action.CUSTOM_3),
                             (Trad("Sauts de page"), E_Action.CUSTOM_5)}
            tsEdition.Items.Add(New ToolStripButton(oButton.Item1, Nothing, Sub() K_LanceAction(_DGTree, oButton.Item2)))
        Next
        Controls.Add(tsEdition)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        Text = _Title
        MyBase.OnLoad(e)
    End Sub

End Class
