<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPASSW01
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblCRC = New System.Windows.Forms.Label
        Me.btnPW = New System.Windows.Forms.Button
        Me.lbl_NouvPW = New System.Windows.Forms.Label
        Me.txtPW1 = New System.Windows.Forms.TextBox
        Me.txtPW0 = New System.Windows.Forms.TextBox
        Me.lbl_ConfPW = New System.Windows.Forms.Label
        Me.btnAnnuler = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblCRC
        '
        Me.lblCRC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCRC.Location = New System.Drawing.Point(-6, 23)
        Me.lblCRC.Name = "lblCRC"
        Me.lblCRC.Size = New System.Drawing.Size(17, 17)
        Me.lblCRC.TabIndex = 6
        Me.lblCRC.Visible = False
        '
        'btnPW
        '
        Me.btnPW.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPW.Location = New System.Drawing.Point(17, 54)
        Me.btnPW.Name = "btnPW"
        Me.btnPW.Size = New System.Drawing.Size(93, 29)
        Me.btnPW.TabIndex = 4
        Me.btnPW.Text = "Modifier P/W"
        Me.btnPW.UseVisualStyleBackColor = True
        '
        'lbl_NouvPW
        '
        Me.lbl_NouvPW.AutoSize = True
        Me.lbl_NouvPW.Location = New System.Drawing.Point(12, 6)
        Me.lbl_NouvPW.Name = "lbl_NouvPW"
        Me.lbl_NouvPW.Size = New System.Drawing.Size(55, 15)
        Me.lbl_NouvPW.TabIndex = 0
        Me.lbl_NouvPW.Text = "Nouveau"
        '
        'txtPW1
        '
        Me.txtPW1.Location = New System.Drawing.Point(122, 23)
        Me.txtPW1.Name = "txtPW1"
        Me.txtPW1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.txtPW1.Size = New System.Drawing.Size(107, 23)
        Me.txtPW1.TabIndex = 3
        '
        'txtPW0
        '
        Me.txtPW0.Location = New System.Drawing.Point(12, 23)
        Me.txtPW0.Name = "txtPW0"
        Me.txtPW0.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.txtPW0.Size = New System.Drawing.Size(107, 23)
        Me.txtPW0.TabIndex = 1
        '
        'lbl_ConfPW
        '
        Me.lbl_ConfPW.AutoSize = True
        Me.lbl_ConfPW.Location = New System.Drawing.Point(122, 6)
        Me.lbl_ConfPW.Name = "lbl_ConfPW"
        Me.lbl_ConfPW.Size = New System.Drawing.Size(78, 15)
        Me.lbl_ConfPW.TabIndex = 2
        Me.lbl_ConfPW.Text = "Confirmation"
        '
        'btnAnnuler
        '
        Me.btnAnnuler.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAnnuler.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAnnuler.Location = New System.Drawing.Point(128, 54)
        Me.btnAnnuler.Name = "btnAnnuler"
        Me.btnAnnuler.Size = New System.Drawing.Size(93, 29)
        Me.btnAnnuler.TabIndex = 5
        Me.btnAnnuler.Text = "Annuler"
        Me.btnAnnuler.UseVisualStyleBackColor = True
        '
        'FPASSW01
        '
        Me.AcceptButton = Me.btnPW
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAnnuler
        Me.ClientSize = New System.Drawing.Size(238, 91)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnAnnuler)
        Me.Controls.Add(Me.lblCRC)
        Me.Controls.Add(Me.btnPW)
        Me.Controls.Add(Me.lbl_NouvPW)
        Me.Controls.Add(Me.txtPW1)
        Me.Controls.Add(Me.txtPW0)
        Me.Controls.Add(Me.lbl_ConfPW)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FPASSW01"
        Me.Text = "Modifier mot de passe"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblCRC As System.Windows.Forms.Label
    Public WithEvents btnPW As System.Windows.Forms.Button
    Friend WithEvents lbl_NouvPW As System.Windows.Forms.Label
    Friend WithEvents txtPW1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPW0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_ConfPW As System.Windows.Forms.Label
    Public WithEvents btnAnnuler As System.Windows.Forms.Button

End Class
