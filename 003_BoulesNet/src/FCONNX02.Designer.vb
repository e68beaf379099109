<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
 Partial Class FCONNX02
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
        Me.btnReLoad = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnDefa = New System.Windows.Forms.Button()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.txtReg = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnReLoad
        '
        Me.btnReLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReLoad.Location = New System.Drawing.Point(6, 331)
        Me.btnReLoad.Name = "btnReLoad"
        Me.btnReLoad.Size = New System.Drawing.Size(121, 23)
        Me.btnReLoad.TabIndex = 0
        Me.btnReLoad.Text = "Relire configuration"
        Me.btnReLoad.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Location = New System.Drawing.Point(133, 331)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(75, 23)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "&Enregistrer"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnDefa
        '
        Me.btnDefa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDefa.Location = New System.Drawing.Point(214, 331)
        Me.btnDefa.Name = "btnDefa"
        Me.btnDefa.Size = New System.Drawing.Size(75, 23)
        Me.btnDefa.TabIndex = 2
        Me.btnDefa.Text = "&Défaut"
        Me.btnDefa.UseVisualStyleBackColor = True
        '
        'btnEnd
        '
        Me.btnEnd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEnd.Location = New System.Drawing.Point(571, 331)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(75, 23)
        Me.btnEnd.TabIndex = 3
        Me.btnEnd.Text = "&Quitter"
        Me.btnEnd.UseVisualStyleBackColor = True
        '
        'txtReg
        '
        Me.txtReg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtReg.Location = New System.Drawing.Point(6, 6)
        Me.txtReg.Multiline = True
        Me.txtReg.Name = "txtReg"
        Me.txtReg.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtReg.Size = New System.Drawing.Size(640, 319)
        Me.txtReg.TabIndex = 4
        Me.txtReg.WordWrap = False
        '
        'FCONNX02
        '
        Me.ClientSize = New System.Drawing.Size(652, 360)
        Me.Controls.Add(Me.txtReg)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.btnDefa)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnReLoad)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Name = "FCONNX02"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configuration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnReLoad As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnDefa As Button
    Friend WithEvents btnEnd As Button
    Friend WithEvents txtReg As TextBox
End Class
