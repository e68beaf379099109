<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FERROR01
    Inherits clsFormMGBase

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        Me.btnNo = New System.Windows.Forms.Button()
        Me.btnAff = New System.Windows.Forms.Button()
        Me.btnOkYes = New System.Windows.Forms.Button()
        Me.htmMsg = New TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgIcon
        '
        Me.imgIcon.BackColor = System.Drawing.Color.Transparent
        Me.imgIcon.Location = New System.Drawing.Point(6, 6)
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.Size = New System.Drawing.Size(87, 87)
        Me.imgIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgIcon.TabIndex = 0
        Me.imgIcon.TabStop = False
        '
        'btnNo
        '
        Me.btnNo.Location = New System.Drawing.Point(6, 156)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(87, 29)
        Me.btnNo.TabIndex = 2
        Me.btnNo.Text = "No"
        Me.btnNo.UseVisualStyleBackColor = True
        '
        'btnAff
        '
        Me.btnAff.Location = New System.Drawing.Point(6, 156)
        Me.btnAff.Name = "btnAff"
        Me.btnAff.Size = New System.Drawing.Size(87, 29)
        Me.btnAff.TabIndex = 1
        Me.btnAff.Text = "Détail >>"
        Me.btnAff.UseVisualStyleBackColor = True
        '
        'btnOkYes
        '
        Me.btnOkYes.Location = New System.Drawing.Point(6, 110)
        Me.btnOkYes.Name = "btnOkYes"
        Me.btnOkYes.Size = New System.Drawing.Size(87, 29)
        Me.btnOkYes.TabIndex = 0
        Me.btnOkYes.Text = "OK / Yes"
        Me.btnOkYes.UseVisualStyleBackColor = True
        '
        'htmMsg
        '
        Me.htmMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.htmMsg.AutoScroll = True
        Me.htmMsg.AutoScrollMinSize = New System.Drawing.Size(750, 20)
        Me.htmMsg.BackColor = System.Drawing.SystemColors.Control
        Me.htmMsg.BaseStylesheet = Nothing
        Me.htmMsg.IsContextMenuEnabled = False
        Me.htmMsg.IsSelectionEnabled = False
        Me.htmMsg.Location = New System.Drawing.Point(99, 6)
        Me.htmMsg.Name = "htmMsg"
        Me.htmMsg.Size = New System.Drawing.Size(750, 327)
        Me.htmMsg.TabIndex = 3
        Me.htmMsg.Text = "(text)"
        '
        'FERROR01
        '
        Me.ClientSize = New System.Drawing.Size(853, 336)
        Me.ControlBox = False
        Me.Controls.Add(Me.htmMsg)
        Me.Controls.Add(Me.btnNo)
        Me.Controls.Add(Me.btnAff)
        Me.Controls.Add(Me.btnOkYes)
        Me.Controls.Add(Me.imgIcon)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(581, 231)
        Me.Name = "FERROR01"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Erreur"
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imgIcon As PictureBox
    Protected Friend WithEvents btnNo As Button
    Protected Friend WithEvents btnAff As Button
    Protected Friend WithEvents btnOkYes As Button
    Friend WithEvents htmMsg As TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel
End Class
