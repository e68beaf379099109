<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FJOUEU03
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtNom = New System.Windows.Forms.TextBox()
        Me.lbl_Nom = New System.Windows.Forms.Label()
        Me.btnValidation0 = New System.Windows.Forms.Button()
        Me.lbl_Pren = New System.Windows.Forms.Label()
        Me.txtPren = New System.Windows.Forms.TextBox()
        Me.btnValidation1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(87, 12)
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(221, 23)
        Me.txtNom.TabIndex = 1
        '
        'lbl_Nom
        '
        Me.lbl_Nom.AutoSize = True
        Me.lbl_Nom.Location = New System.Drawing.Point(6, 17)
        Me.lbl_Nom.Name = "lbl_Nom"
        Me.lbl_Nom.Size = New System.Drawing.Size(37, 15)
        Me.lbl_Nom.TabIndex = 0
        Me.lbl_Nom.Text = "&Nom:"
        '
        'btnValidation0
        '
        Me.btnValidation0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnValidation0.Location = New System.Drawing.Point(43, 75)
        Me.btnValidation0.Name = "btnValidation0"
        Me.btnValidation0.Size = New System.Drawing.Size(105, 29)
        Me.btnValidation0.TabIndex = 4
        Me.btnValidation0.Text = "&Ajouter"
        Me.btnValidation0.UseVisualStyleBackColor = True
        '
        'lbl_Pren
        '
        Me.lbl_Pren.AutoSize = True
        Me.lbl_Pren.Location = New System.Drawing.Point(6, 46)
        Me.lbl_Pren.Name = "lbl_Pren"
        Me.lbl_Pren.Size = New System.Drawing.Size(52, 15)
        Me.lbl_Pren.TabIndex = 2
        Me.lbl_Pren.Text = "&Prénom:"
        '
        'txtPren
        '
        Me.txtPren.Location = New System.Drawing.Point(87, 40)
        Me.txtPren.Name = "txtPren"
        Me.txtPren.Size = New System.Drawing.Size(221, 23)
        Me.txtPren.TabIndex = 3
        '
        'btnValidation1
        '
        Me.btnValidation1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnValidation1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnValidation1.Location = New System.Drawing.Point(171, 75)
        Me.btnValidation1.Name = "btnValidation1"
        Me.btnValidation1.Size = New System.Drawing.Size(105, 29)
        Me.btnValidation1.TabIndex = 5
        Me.btnValidation1.Text = "Ann&uler"
        Me.btnValidation1.UseVisualStyleBackColor = True
        '
        'FJOUEU03
        '
        Me.AcceptButton = Me.btnValidation0
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnValidation1
        Me.ClientSize = New System.Drawing.Size(321, 113)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnValidation1)
        Me.Controls.Add(Me.btnValidation0)
        Me.Controls.Add(Me.txtPren)
        Me.Controls.Add(Me.lbl_Pren)
        Me.Controls.Add(Me.txtNom)
        Me.Controls.Add(Me.lbl_Nom)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FJOUEU03"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ajouter un joueur non licencié"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNom As TextBox
    Friend WithEvents lbl_Nom As Label
    Public WithEvents btnValidation0 As Button
    Friend WithEvents lbl_Pren As Label
    Friend WithEvents txtPren As TextBox
    Public WithEvents btnValidation1 As Button
End Class
