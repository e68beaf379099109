<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FMESSA01
    Inherits FBASE001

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
        Me.lbl_Nume = New System.Windows.Forms.Label()
        Me.lbl_TablA = New System.Windows.Forms.Label()
        Me.txtTablA = New System.Windows.Forms.TextBox()
        Me.lbl_TablZ = New System.Windows.Forms.Label()
        Me.txtTablZ = New System.Windows.Forms.TextBox()
        Me.cboProdMG = New System.Windows.Forms.ComboBox()
        Me.lbl_Mess = New System.Windows.Forms.Label()
        Me.txtMess0 = New System.Windows.Forms.TextBox()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.lbl_Type = New System.Windows.Forms.Label()
        Me.txtMess1 = New System.Windows.Forms.TextBox()
        Me.htmMsg = New TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel()
        Me.btnTestMess = New System.Windows.Forms.Button()
        Me.btnAide = New System.Windows.Forms.Button()
        Me.txtMESS = New System.Windows.Forms.NumericUpDown()
        Me.btnInfoRange = New System.Windows.Forms.Button()
        Me.btnAffiMess = New System.Windows.Forms.Button()
        Me.txtAffiMess = New System.Windows.Forms.TextBox()
        Me.lbl_AffiMess = New System.Windows.Forms.Label()
        CType(Me.txtMESS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnGestionFermer
        '
        Me.btnGestionFermer.Location = New System.Drawing.Point(838, 3)
        '
        'btnGestionAnnuler
        '
        Me.btnGestionAnnuler.Location = New System.Drawing.Point(885, 3)
        '
        'btnGestionEnregistrer
        '
        Me.btnGestionEnregistrer.Location = New System.Drawing.Point(789, 3)
        '
        'btnGestionListe
        '
        Me.btnGestionListe.Location = New System.Drawing.Point(555, 3)
        '
        'btnGestionDernier
        '
        Me.btnGestionDernier.Location = New System.Drawing.Point(516, 3)
        '
        'btnGestionSuivant
        '
        Me.btnGestionSuivant.Location = New System.Drawing.Point(487, 3)
        '
        'btnGestionPrecedent
        '
        Me.btnGestionPrecedent.Location = New System.Drawing.Point(458, 3)
        '
        'btnGestionPremier
        '
        Me.btnGestionPremier.Location = New System.Drawing.Point(429, 3)
        '
        'lblGestionMode
        '
        Me.lblGestionMode.Location = New System.Drawing.Point(475, 6)
        '
        'lbl_Nume
        '
        Me.lbl_Nume.AutoSize = True
        Me.lbl_Nume.Location = New System.Drawing.Point(12, 81)
        Me.lbl_Nume.Name = "lbl_Nume"
        Me.lbl_Nume.Size = New System.Drawing.Size(57, 15)
        Me.lbl_Nume.TabIndex = 0
        Me.lbl_Nume.Text = "&Numéro :"
        '
        'lbl_TablA
        '
        Me.lbl_TablA.Location = New System.Drawing.Point(446, 81)
        Me.lbl_TablA.Name = "lbl_TablA"
        Me.lbl_TablA.Size = New System.Drawing.Size(78, 15)
        Me.lbl_TablA.TabIndex = 5
        Me.lbl_TablA.Text = "Table &A:"
        Me.lbl_TablA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTablA
        '
        Me.txtTablA.Location = New System.Drawing.Point(530, 75)
        Me.txtTablA.Name = "txtTablA"
        Me.txtTablA.Size = New System.Drawing.Size(122, 23)
        Me.txtTablA.TabIndex = 6
        '
        'lbl_TablZ
        '
        Me.lbl_TablZ.AutoSize = True
        Me.lbl_TablZ.Location = New System.Drawing.Point(669, 81)
        Me.lbl_TablZ.Name = "lbl_TablZ"
        Me.lbl_TablZ.Size = New System.Drawing.Size(47, 15)
        Me.lbl_TablZ.TabIndex = 7
        Me.lbl_TablZ.Text = "Table &Z:"
        '
        'txtTablZ
        '
        Me.txtTablZ.Location = New System.Drawing.Point(722, 75)
        Me.txtTablZ.Name = "txtTablZ"
        Me.txtTablZ.Size = New System.Drawing.Size(122, 23)
        Me.txtTablZ.TabIndex = 8
        '
        'cboProdMG
        '
        Me.cboProdMG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProdMG.BackColor = System.Drawing.SystemColors.Window
        Me.cboProdMG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProdMG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboProdMG.FormattingEnabled = True
        Me.cboProdMG.Location = New System.Drawing.Point(881, 75)
        Me.cboProdMG.Name = "cboProdMG"
        Me.cboProdMG.Size = New System.Drawing.Size(83, 23)
        Me.cboProdMG.TabIndex = 9
        '
        'lbl_Mess
        '
        Me.lbl_Mess.AutoSize = True
        Me.lbl_Mess.Location = New System.Drawing.Point(12, 115)
        Me.lbl_Mess.Name = "lbl_Mess"
        Me.lbl_Mess.Size = New System.Drawing.Size(56, 15)
        Me.lbl_Mess.TabIndex = 10
        Me.lbl_Mess.Text = "&Message:"
        '
        'txtMess0
        '
        Me.txtMess0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMess0.Location = New System.Drawing.Point(82, 104)
        Me.txtMess0.Multiline = True
        Me.txtMess0.Name = "txtMess0"
        Me.txtMess0.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMess0.Size = New System.Drawing.Size(396, 127)
        Me.txtMess0.TabIndex = 11
        '
        'cboType
        '
        Me.cboType.BackColor = System.Drawing.SystemColors.Window
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(241, 75)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(188, 23)
        Me.cboType.TabIndex = 4
        '
        'lbl_Type
        '
        Me.lbl_Type.AutoSize = True
        Me.lbl_Type.Location = New System.Drawing.Point(201, 81)
        Me.lbl_Type.Name = "lbl_Type"
        Me.lbl_Type.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Type.TabIndex = 3
        Me.lbl_Type.Text = "&Type:"
        '
        'txtMess1
        '
        Me.txtMess1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMess1.Location = New System.Drawing.Point(82, 237)
        Me.txtMess1.Multiline = True
        Me.txtMess1.Name = "txtMess1"
        Me.txtMess1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMess1.Size = New System.Drawing.Size(396, 103)
        Me.txtMess1.TabIndex = 12
        '
        'htmMsg
        '
        Me.htmMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.htmMsg.AutoScroll = True
        Me.htmMsg.AutoScrollMinSize = New System.Drawing.Size(488, 20)
        Me.htmMsg.BackColor = System.Drawing.SystemColors.Control
        Me.htmMsg.BaseStylesheet = Nothing
        Me.htmMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.htmMsg.IsContextMenuEnabled = False
        Me.htmMsg.IsSelectionEnabled = False
        Me.htmMsg.Location = New System.Drawing.Point(484, 104)
        Me.htmMsg.Name = "htmMsg"
        Me.htmMsg.Size = New System.Drawing.Size(490, 236)
        Me.htmMsg.TabIndex = 18
        Me.htmMsg.Text = "(text)"
        '
        'btnTestMess
        '
        Me.btnTestMess.Location = New System.Drawing.Point(6, 155)
        Me.btnTestMess.Name = "btnTestMess"
        Me.btnTestMess.Size = New System.Drawing.Size(70, 35)
        Me.btnTestMess.TabIndex = 13
        Me.btnTestMess.Text = "Te&ster"
        Me.btnTestMess.UseVisualStyleBackColor = True
        '
        'btnAide
        '
        Me.btnAide.Location = New System.Drawing.Point(6, 196)
        Me.btnAide.Name = "btnAide"
        Me.btnAide.Size = New System.Drawing.Size(70, 35)
        Me.btnAide.TabIndex = 14
        Me.btnAide.Text = "A&ide"
        Me.btnAide.UseVisualStyleBackColor = True
        '
        'txtMESS
        '
        Me.txtMESS.Location = New System.Drawing.Point(76, 76)
        Me.txtMESS.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtMESS.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtMESS.Name = "txtMESS"
        Me.txtMESS.Size = New System.Drawing.Size(52, 23)
        Me.txtMESS.TabIndex = 1
        Me.txtMESS.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'btnInfoRange
        '
        Me.btnInfoRange.Location = New System.Drawing.Point(134, 76)
        Me.btnInfoRange.Name = "btnInfoRange"
        Me.btnInfoRange.Size = New System.Drawing.Size(23, 23)
        Me.btnInfoRange.TabIndex = 2
        Me.btnInfoRange.Text = "?"
        Me.btnInfoRange.UseVisualStyleBackColor = True
        '
        'btnAffiMess
        '
        Me.btnAffiMess.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAffiMess.Location = New System.Drawing.Point(6, 286)
        Me.btnAffiMess.Name = "btnAffiMess"
        Me.btnAffiMess.Size = New System.Drawing.Size(70, 35)
        Me.btnAffiMess.TabIndex = 17
        Me.btnAffiMess.Text = "Afficher"
        Me.btnAffiMess.UseVisualStyleBackColor = True
        '
        'txtAffiMess
        '
        Me.txtAffiMess.Location = New System.Drawing.Point(33, 257)
        Me.txtAffiMess.Name = "txtAffiMess"
        Me.txtAffiMess.Size = New System.Drawing.Size(43, 23)
        Me.txtAffiMess.TabIndex = 16
        '
        'lbl_AffiMess
        '
        Me.lbl_AffiMess.AutoSize = True
        Me.lbl_AffiMess.Location = New System.Drawing.Point(3, 260)
        Me.lbl_AffiMess.Name = "lbl_AffiMess"
        Me.lbl_AffiMess.Size = New System.Drawing.Size(24, 15)
        Me.lbl_AffiMess.TabIndex = 15
        Me.lbl_AffiMess.Text = "N°:"
        Me.lbl_AffiMess.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FMESSA01
        '
        Me.ClientSize = New System.Drawing.Size(978, 382)
        Me.Controls.Add(Me.btnAffiMess)
        Me.Controls.Add(Me.txtAffiMess)
        Me.Controls.Add(Me.lbl_AffiMess)
        Me.Controls.Add(Me.htmMsg)
        Me.Controls.Add(Me.txtMESS)
        Me.Controls.Add(Me.btnAide)
        Me.Controls.Add(Me.btnInfoRange)
        Me.Controls.Add(Me.btnTestMess)
        Me.Controls.Add(Me.cboType)
        Me.Controls.Add(Me.cboProdMG)
        Me.Controls.Add(Me.txtTablZ)
        Me.Controls.Add(Me.txtTablA)
        Me.Controls.Add(Me.lbl_TablZ)
        Me.Controls.Add(Me.txtMess1)
        Me.Controls.Add(Me.txtMess0)
        Me.Controls.Add(Me.lbl_TablA)
        Me.Controls.Add(Me.lbl_Mess)
        Me.Controls.Add(Me.lbl_Type)
        Me.Controls.Add(Me.lbl_Nume)
        Me.MinimumSize = New System.Drawing.Size(989, 421)
        Me.Name = "FMESSA01"
        Me.Text = "Gérer un message d'erreur"
        Me.Controls.SetChildIndex(Me.lbl_Nume, 0)
        Me.Controls.SetChildIndex(Me.lbl_Type, 0)
        Me.Controls.SetChildIndex(Me.lbl_Mess, 0)
        Me.Controls.SetChildIndex(Me.lbl_TablA, 0)
        Me.Controls.SetChildIndex(Me.txtMess0, 0)
        Me.Controls.SetChildIndex(Me.txtMess1, 0)
        Me.Controls.SetChildIndex(Me.lbl_TablZ, 0)
        Me.Controls.SetChildIndex(Me.txtTablA, 0)
        Me.Controls.SetChildIndex(Me.txtTablZ, 0)
        Me.Controls.SetChildIndex(Me.cboProdMG, 0)
        Me.Controls.SetChildIndex(Me.cboType, 0)
        Me.Controls.SetChildIndex(Me.btnTestMess, 0)
        Me.Controls.SetChildIndex(Me.btnInfoRange, 0)
        Me.Controls.SetChildIndex(Me.btnAide, 0)
        Me.Controls.SetChildIndex(Me.txtMESS, 0)
        Me.Controls.SetChildIndex(Me.htmMsg, 0)
        Me.Controls.SetChildIndex(Me.lbl_AffiMess, 0)
        Me.Controls.SetChildIndex(Me.txtAffiMess, 0)
        Me.Controls.SetChildIndex(Me.btnAffiMess, 0)
        CType(Me.txtMESS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Nume As Label
    Friend WithEvents lbl_TablA As Label
    Friend WithEvents txtTablA As TextBox
    Friend WithEvents lbl_TablZ As Label
    Friend WithEvents txtTablZ As TextBox
    Friend WithEvents cboProdMG As ComboBox
    Friend WithEvents lbl_Mess As Label
    Friend WithEvents txtMess0 As TextBox
    Friend WithEvents cboType As ComboBox
    Friend WithEvents lbl_Type As Label
    Friend WithEvents txtMess1 As TextBox
    Friend WithEvents btnTestMess As Button
    Friend WithEvents btnAide As Button
    Friend WithEvents txtMESS As NumericUpDown
    Friend WithEvents htmMsg As TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel
    Friend WithEvents btnInfoRange As Button
    Public WithEvents btnAffiMess As Button
    Friend WithEvents txtAffiMess As TextBox
    Friend WithEvents lbl_AffiMess As Label
End Class
