Partial Public Class clsFormMGBase

    Private Sub InitializeComponent()
        SuspendLayout()
        ' 
        ' clsFormMGBase
        ' 
        ClientSize = New Size(284, 261)
        Name = "clsFormMGBase"
        ResumeLayout(False)

    End Sub
End Class
