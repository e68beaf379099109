<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class cMetaM
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ___msg("Dispose")
        Try
            If disposing AndAlso components IsNot Nothing Then
                UserControl_Terminate()
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        SuspendLayout()
        '
        'cMetaM
        '
        AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        BackColor = System.Drawing.SystemColors.Window
        Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        MaximumSize = New System.Drawing.Size(10000, HEIGHT_CTL)
        MinimumSize = New System.Drawing.Size(HEIGHT_CTL, HEIGHT_CTL)
        Name = "cMetaM"
        Size = New System.Drawing.Size(117, HEIGHT_CTL)
        ResumeLayout(False)

    End Sub

    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents msk As System.Windows.Forms.MaskedTextBox

    'Bouton pour le windows combo.
    Friend WithEvents btn As System.Windows.Forms.Button

    'Control type windows text
    Friend WithEvents txt As System.Windows.Forms.TextBox

    'Controle windows Combo
    Friend WithEvents cbo As System.Windows.Forms.ComboBox

End Class
