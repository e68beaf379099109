<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FJOUEU04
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
        Me.components = New System.ComponentModel.Container
        Me.lbl_Titr = New System.Windows.Forms.Label
        Me.txtRech = New System.Windows.Forms.TextBox
        Me.btnRechLice = New System.Windows.Forms.Button
        Me.Line1 = New System.Windows.Forms.Label
        Me.lbl_Lice = New System.Windows.Forms.Label
        Me.txtLiceEtra = New System.Windows.Forms.TextBox
        Me.lbl_Nom = New System.Windows.Forms.Label
        Me.txtNom = New System.Windows.Forms.TextBox
        Me.txtPren = New System.Windows.Forms.TextBox
        Me.lbl_Pren = New System.Windows.Forms.Label
        Me.fraCant = New System.Windows.Forms.GroupBox
        Me.btnRechCant = New System.Windows.Forms.Button
        Me.lblIDCant = New System.Windows.Forms.Label
        Me.lbl_Ou = New System.Windows.Forms.Label
        Me.txtCodeCant = New System.Windows.Forms.TextBox
        Me.Line3 = New System.Windows.Forms.Label
        Me.Line2 = New System.Windows.Forms.Label
        Me.txtCant = New System.Windows.Forms.TextBox
        Me.fraClub = New System.Windows.Forms.GroupBox
        Me.btnRechClub = New System.Windows.Forms.Button
        Me.lblIDClub = New System.Windows.Forms.Label
        Me.lbl_Ou2 = New System.Windows.Forms.Label
        Me.Line5 = New System.Windows.Forms.Label
        Me.Line4 = New System.Windows.Forms.Label
        Me.txtClub = New System.Windows.Forms.TextBox
        Me.fraAutrInfo = New System.Windows.Forms.GroupBox
        Me.txtAnneNais = New System.Windows.Forms.NumericUpDown
        Me.lbl_Nais = New System.Windows.Forms.Label
        Me.fraCate = New System.Windows.Forms.GroupBox
        Me.optCateV = New System.Windows.Forms.RadioButton
        Me.optCateJ = New System.Windows.Forms.RadioButton
        Me.optCateS = New System.Windows.Forms.RadioButton
        Me.optCateC = New System.Windows.Forms.RadioButton
        Me.fraSexe = New System.Windows.Forms.GroupBox
        Me.optSexeF = New System.Windows.Forms.RadioButton
        Me.optSexeM = New System.Windows.Forms.RadioButton
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.btnValidation0 = New System.Windows.Forms.Button
        Me.btnValidation1 = New System.Windows.Forms.Button
        Me.lblIDJoue = New System.Windows.Forms.Label
        Me.fraCant.SuspendLayout()
        Me.fraClub.SuspendLayout()
        Me.fraAutrInfo.SuspendLayout()
        CType(Me.txtAnneNais, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCate.SuspendLayout()
        Me.fraSexe.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_Titr
        '
        Me.lbl_Titr.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_Titr.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Titr.Location = New System.Drawing.Point(0, 0)
        Me.lbl_Titr.Name = "lbl_Titr"
        Me.lbl_Titr.Size = New System.Drawing.Size(449, 52)
        Me.lbl_Titr.TabIndex = 0
        Me.lbl_Titr.Text = "Saisir quelques lettres/chiffres du n° de licence, du nom, du prénom ou du club"
        Me.lbl_Titr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtRech
        '
        Me.txtRech.Location = New System.Drawing.Point(26, 61)
        Me.txtRech.Name = "txtRech"
        Me.txtRech.Size = New System.Drawing.Size(194, 23)
        Me.txtRech.TabIndex = 1
        '
        'btnRechLice
        '
        Me.btnRechLice.Location = New System.Drawing.Point(252, 58)
        Me.btnRechLice.Name = "btnRechLice"
        Me.btnRechLice.Size = New System.Drawing.Size(188, 29)
        Me.btnRechLice.TabIndex = 2
        Me.btnRechLice.Text = "&Rechercher infos licence"
        Me.btnRechLice.UseVisualStyleBackColor = True
        '
        'Line1
        '
        Me.Line1.BackColor = System.Drawing.Color.Black
        Me.Line1.Location = New System.Drawing.Point(8, 98)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(430, 2)
        Me.Line1.TabIndex = 3
        '
        'lbl_Lice
        '
        Me.lbl_Lice.AutoSize = True
        Me.lbl_Lice.Location = New System.Drawing.Point(12, 121)
        Me.lbl_Lice.Name = "lbl_Lice"
        Me.lbl_Lice.Size = New System.Drawing.Size(50, 15)
        Me.lbl_Lice.TabIndex = 4
        Me.lbl_Lice.Text = "&Licence:"
        '
        'txtLiceEtra
        '
        Me.txtLiceEtra.Location = New System.Drawing.Point(14, 138)
        Me.txtLiceEtra.Name = "txtLiceEtra"
        Me.txtLiceEtra.Size = New System.Drawing.Size(176, 23)
        Me.txtLiceEtra.TabIndex = 6
        '
        'lbl_Nom
        '
        Me.lbl_Nom.AutoSize = True
        Me.lbl_Nom.Location = New System.Drawing.Point(201, 118)
        Me.lbl_Nom.Name = "lbl_Nom"
        Me.lbl_Nom.Size = New System.Drawing.Size(37, 15)
        Me.lbl_Nom.TabIndex = 7
        Me.lbl_Nom.Text = "&Nom:"
        '
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(263, 115)
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(180, 23)
        Me.txtNom.TabIndex = 8
        '
        'txtPren
        '
        Me.txtPren.Location = New System.Drawing.Point(263, 144)
        Me.txtPren.Name = "txtPren"
        Me.txtPren.Size = New System.Drawing.Size(180, 23)
        Me.txtPren.TabIndex = 10
        '
        'lbl_Pren
        '
        Me.lbl_Pren.AutoSize = True
        Me.lbl_Pren.Location = New System.Drawing.Point(201, 147)
        Me.lbl_Pren.Name = "lbl_Pren"
        Me.lbl_Pren.Size = New System.Drawing.Size(52, 15)
        Me.lbl_Pren.TabIndex = 9
        Me.lbl_Pren.Text = "&Prénom:"
        '
        'fraCant
        '
        Me.fraCant.Controls.Add(Me.btnRechCant)
        Me.fraCant.Controls.Add(Me.lblIDCant)
        Me.fraCant.Controls.Add(Me.lbl_Ou)
        Me.fraCant.Controls.Add(Me.txtCodeCant)
        Me.fraCant.Controls.Add(Me.Line3)
        Me.fraCant.Controls.Add(Me.Line2)
        Me.fraCant.Controls.Add(Me.txtCant)
        Me.fraCant.Location = New System.Drawing.Point(8, 185)
        Me.fraCant.Name = "fraCant"
        Me.fraCant.Size = New System.Drawing.Size(222, 110)
        Me.fraCant.TabIndex = 11
        Me.fraCant.TabStop = False
        Me.fraCant.Text = "Cantonale / &département"
        '
        'btnRechCant
        '
        Me.btnRechCant.Location = New System.Drawing.Point(12, 17)
        Me.btnRechCant.Name = "btnRechCant"
        Me.btnRechCant.Size = New System.Drawing.Size(204, 40)
        Me.btnRechCant.TabIndex = 1
        Me.btnRechCant.Text = "Rechercher cantonale existante"
        Me.btnRechCant.UseVisualStyleBackColor = True
        '
        'lblIDCant
        '
        Me.lblIDCant.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIDCant.Location = New System.Drawing.Point(0, 6)
        Me.lblIDCant.Name = "lblIDCant"
        Me.lblIDCant.Size = New System.Drawing.Size(12, 12)
        Me.lblIDCant.TabIndex = 0
        Me.lblIDCant.Visible = False
        '
        'lbl_Ou
        '
        Me.lbl_Ou.Location = New System.Drawing.Point(93, 63)
        Me.lbl_Ou.Name = "lbl_Ou"
        Me.lbl_Ou.Size = New System.Drawing.Size(45, 15)
        Me.lbl_Ou.TabIndex = 3
        Me.lbl_Ou.Text = "ou"
        Me.lbl_Ou.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtCodeCant
        '
        Me.txtCodeCant.Location = New System.Drawing.Point(12, 81)
        Me.txtCodeCant.Name = "txtCodeCant"
        Me.txtCodeCant.Size = New System.Drawing.Size(40, 23)
        Me.txtCodeCant.TabIndex = 4
        '
        'Line3
        '
        Me.Line3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Line3.BackColor = System.Drawing.Color.Black
        Me.Line3.Location = New System.Drawing.Point(140, 69)
        Me.Line3.Name = "Line3"
        Me.Line3.Size = New System.Drawing.Size(76, 2)
        Me.Line3.TabIndex = 5
        '
        'Line2
        '
        Me.Line2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Line2.BackColor = System.Drawing.Color.Black
        Me.Line2.Location = New System.Drawing.Point(6, 69)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(76, 2)
        Me.Line2.TabIndex = 2
        '
        'txtCant
        '
        Me.txtCant.Location = New System.Drawing.Point(58, 81)
        Me.txtCant.Name = "txtCant"
        Me.txtCant.Size = New System.Drawing.Size(151, 23)
        Me.txtCant.TabIndex = 6
        '
        'fraClub
        '
        Me.fraClub.Controls.Add(Me.btnRechClub)
        Me.fraClub.Controls.Add(Me.lblIDClub)
        Me.fraClub.Controls.Add(Me.lbl_Ou2)
        Me.fraClub.Controls.Add(Me.Line5)
        Me.fraClub.Controls.Add(Me.Line4)
        Me.fraClub.Controls.Add(Me.txtClub)
        Me.fraClub.Location = New System.Drawing.Point(8, 300)
        Me.fraClub.Name = "fraClub"
        Me.fraClub.Size = New System.Drawing.Size(222, 110)
        Me.fraClub.TabIndex = 12
        Me.fraClub.TabStop = False
        Me.fraClub.Text = "Clu&b"
        '
        'btnRechClub
        '
        Me.btnRechClub.Location = New System.Drawing.Point(12, 17)
        Me.btnRechClub.Name = "btnRechClub"
        Me.btnRechClub.Size = New System.Drawing.Size(204, 40)
        Me.btnRechClub.TabIndex = 1
        Me.btnRechClub.Text = "Rechercher un club existant"
        Me.btnRechClub.UseVisualStyleBackColor = True
        '
        'lblIDClub
        '
        Me.lblIDClub.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIDClub.Location = New System.Drawing.Point(6, 12)
        Me.lblIDClub.Name = "lblIDClub"
        Me.lblIDClub.Size = New System.Drawing.Size(12, 12)
        Me.lblIDClub.TabIndex = 0
        Me.lblIDClub.Visible = False
        '
        'lbl_Ou2
        '
        Me.lbl_Ou2.Location = New System.Drawing.Point(89, 63)
        Me.lbl_Ou2.Name = "lbl_Ou2"
        Me.lbl_Ou2.Size = New System.Drawing.Size(45, 15)
        Me.lbl_Ou2.TabIndex = 3
        Me.lbl_Ou2.Text = "ou"
        Me.lbl_Ou2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Line5
        '
        Me.Line5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Line5.BackColor = System.Drawing.Color.Black
        Me.Line5.Location = New System.Drawing.Point(140, 69)
        Me.Line5.Name = "Line5"
        Me.Line5.Size = New System.Drawing.Size(76, 2)
        Me.Line5.TabIndex = 4
        '
        'Line4
        '
        Me.Line4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Line4.BackColor = System.Drawing.Color.Black
        Me.Line4.Location = New System.Drawing.Point(6, 69)
        Me.Line4.Name = "Line4"
        Me.Line4.Size = New System.Drawing.Size(76, 2)
        Me.Line4.TabIndex = 2
        '
        'txtClub
        '
        Me.txtClub.Location = New System.Drawing.Point(12, 81)
        Me.txtClub.Name = "txtClub"
        Me.txtClub.Size = New System.Drawing.Size(198, 23)
        Me.txtClub.TabIndex = 5
        '
        'fraAutrInfo
        '
        Me.fraAutrInfo.Controls.Add(Me.txtAnneNais)
        Me.fraAutrInfo.Controls.Add(Me.lbl_Nais)
        Me.fraAutrInfo.Controls.Add(Me.fraCate)
        Me.fraAutrInfo.Controls.Add(Me.fraSexe)
        Me.fraAutrInfo.Location = New System.Drawing.Point(236, 185)
        Me.fraAutrInfo.Name = "fraAutrInfo"
        Me.fraAutrInfo.Size = New System.Drawing.Size(222, 225)
        Me.fraAutrInfo.TabIndex = 13
        Me.fraAutrInfo.TabStop = False
        Me.fraAutrInfo.Text = "Autres informations"
        '
        'txtAnneNais
        '
        Me.txtAnneNais.Location = New System.Drawing.Point(78, 52)
        Me.txtAnneNais.Maximum = New Decimal(New Integer() {2299, 0, 0, 0})
        Me.txtAnneNais.Minimum = New Decimal(New Integer() {1900, 0, 0, 0})
        Me.txtAnneNais.Name = "txtAnneNais"
        Me.txtAnneNais.Size = New System.Drawing.Size(66, 23)
        Me.txtAnneNais.TabIndex = 1
        Me.txtAnneNais.Value = New Decimal(New Integer() {1900, 0, 0, 0})
        '
        'lbl_Nais
        '
        Me.lbl_Nais.AutoSize = True
        Me.lbl_Nais.Location = New System.Drawing.Point(49, 33)
        Me.lbl_Nais.Name = "lbl_Nais"
        Me.lbl_Nais.Size = New System.Drawing.Size(114, 15)
        Me.lbl_Nais.TabIndex = 0
        Me.lbl_Nais.Text = "Année de nai&ssance:"
        '
        'fraCate
        '
        Me.fraCate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.fraCate.Controls.Add(Me.optCateV)
        Me.fraCate.Controls.Add(Me.optCateJ)
        Me.fraCate.Controls.Add(Me.optCateS)
        Me.fraCate.Controls.Add(Me.optCateC)
        Me.fraCate.Location = New System.Drawing.Point(19, 138)
        Me.fraCate.Name = "fraCate"
        Me.fraCate.Size = New System.Drawing.Size(184, 76)
        Me.fraCate.TabIndex = 3
        Me.fraCate.TabStop = False
        Me.fraCate.Text = "Catégorie"
        '
        'optCateV
        '
        Me.optCateV.AutoSize = True
        Me.optCateV.Location = New System.Drawing.Point(98, 47)
        Me.optCateV.Name = "optCateV"
        Me.optCateV.Size = New System.Drawing.Size(64, 19)
        Me.optCateV.TabIndex = 3
        Me.optCateV.Text = "&Vétéran"
        Me.optCateV.UseVisualStyleBackColor = True
        '
        'optCateJ
        '
        Me.optCateJ.AutoSize = True
        Me.optCateJ.Location = New System.Drawing.Point(98, 21)
        Me.optCateJ.Name = "optCateJ"
        Me.optCateJ.Size = New System.Drawing.Size(57, 19)
        Me.optCateJ.TabIndex = 1
        Me.optCateJ.Text = "&Junior"
        Me.optCateJ.UseVisualStyleBackColor = True
        '
        'optCateS
        '
        Me.optCateS.AutoSize = True
        Me.optCateS.Location = New System.Drawing.Point(7, 47)
        Me.optCateS.Name = "optCateS"
        Me.optCateS.Size = New System.Drawing.Size(58, 19)
        Me.optCateS.TabIndex = 2
        Me.optCateS.Text = "&Senior"
        Me.optCateS.UseVisualStyleBackColor = True
        '
        'optCateC
        '
        Me.optCateC.AutoSize = True
        Me.optCateC.Location = New System.Drawing.Point(7, 21)
        Me.optCateC.Name = "optCateC"
        Me.optCateC.Size = New System.Drawing.Size(56, 19)
        Me.optCateC.TabIndex = 0
        Me.optCateC.Text = "&Cadet"
        Me.optCateC.UseVisualStyleBackColor = True
        '
        'fraSexe
        '
        Me.fraSexe.Controls.Add(Me.optSexeF)
        Me.fraSexe.Controls.Add(Me.optSexeM)
        Me.fraSexe.Location = New System.Drawing.Point(19, 87)
        Me.fraSexe.Name = "fraSexe"
        Me.fraSexe.Size = New System.Drawing.Size(184, 46)
        Me.fraSexe.TabIndex = 2
        Me.fraSexe.TabStop = False
        Me.fraSexe.Text = "Sexe"
        '
        'optSexeF
        '
        Me.optSexeF.AutoSize = True
        Me.optSexeF.Location = New System.Drawing.Point(98, 17)
        Me.optSexeF.Name = "optSexeF"
        Me.optSexeF.Size = New System.Drawing.Size(68, 19)
        Me.optSexeF.TabIndex = 1
        Me.optSexeF.Text = "&Féminin"
        Me.optSexeF.UseVisualStyleBackColor = True
        '
        'optSexeM
        '
        Me.optSexeM.AutoSize = True
        Me.optSexeM.Location = New System.Drawing.Point(7, 17)
        Me.optSexeM.Name = "optSexeM"
        Me.optSexeM.Size = New System.Drawing.Size(73, 19)
        Me.optSexeM.TabIndex = 0
        Me.optSexeM.Text = "&Masculin"
        Me.optSexeM.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'btnValidation0
        '
        Me.btnValidation0.Location = New System.Drawing.Point(66, 416)
        Me.btnValidation0.Name = "btnValidation0"
        Me.btnValidation0.Size = New System.Drawing.Size(146, 29)
        Me.btnValidation0.TabIndex = 14
        Me.btnValidation0.Text = "Créer et/ou &Ajouter"
        Me.btnValidation0.UseVisualStyleBackColor = True
        '
        'btnValidation1
        '
        Me.btnValidation1.Location = New System.Drawing.Point(259, 416)
        Me.btnValidation1.Name = "btnValidation1"
        Me.btnValidation1.Size = New System.Drawing.Size(140, 29)
        Me.btnValidation1.TabIndex = 15
        Me.btnValidation1.Text = "&Fermer / Annuler"
        Me.btnValidation1.UseVisualStyleBackColor = True
        '
        'lblIDJoue
        '
        Me.lblIDJoue.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIDJoue.Location = New System.Drawing.Point(78, 115)
        Me.lblIDJoue.Name = "lblIDJoue"
        Me.lblIDJoue.Size = New System.Drawing.Size(12, 12)
        Me.lblIDJoue.TabIndex = 5
        Me.lblIDJoue.Visible = False
        '
        'FJOUEU04
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 451)
        Me.ControlBox = False
        Me.Controls.Add(Me.fraAutrInfo)
        Me.Controls.Add(Me.lblIDJoue)
        Me.Controls.Add(Me.fraClub)
        Me.Controls.Add(Me.fraCant)
        Me.Controls.Add(Me.lbl_Pren)
        Me.Controls.Add(Me.lbl_Nom)
        Me.Controls.Add(Me.lbl_Lice)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.txtPren)
        Me.Controls.Add(Me.btnValidation1)
        Me.Controls.Add(Me.btnValidation0)
        Me.Controls.Add(Me.btnRechLice)
        Me.Controls.Add(Me.txtNom)
        Me.Controls.Add(Me.txtLiceEtra)
        Me.Controls.Add(Me.txtRech)
        Me.Controls.Add(Me.lbl_Titr)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FJOUEU04"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ajouter un joueur licencié étranger"
        Me.fraCant.ResumeLayout(False)
        Me.fraCant.PerformLayout()
        Me.fraClub.ResumeLayout(False)
        Me.fraClub.PerformLayout()
        Me.fraAutrInfo.ResumeLayout(False)
        Me.fraAutrInfo.PerformLayout()
        CType(Me.txtAnneNais, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCate.ResumeLayout(False)
        Me.fraCate.PerformLayout()
        Me.fraSexe.ResumeLayout(False)
        Me.fraSexe.PerformLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Titr As System.Windows.Forms.Label
    Friend WithEvents txtRech As System.Windows.Forms.TextBox
    Friend WithEvents btnRechLice As System.Windows.Forms.Button
    Friend WithEvents Line1 As System.Windows.Forms.Label
    Friend WithEvents lbl_Lice As System.Windows.Forms.Label
    Friend WithEvents txtLiceEtra As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Nom As System.Windows.Forms.Label
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents txtPren As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Pren As System.Windows.Forms.Label
    Friend WithEvents fraCant As System.Windows.Forms.GroupBox
    Friend WithEvents btnRechCant As System.Windows.Forms.Button
    Friend WithEvents lblIDCant As System.Windows.Forms.Label
    Friend WithEvents lbl_Ou As System.Windows.Forms.Label
    Friend WithEvents txtCodeCant As System.Windows.Forms.TextBox
    Friend WithEvents Line3 As System.Windows.Forms.Label
    Friend WithEvents Line2 As System.Windows.Forms.Label
    Friend WithEvents txtCant As System.Windows.Forms.TextBox
    Friend WithEvents fraClub As System.Windows.Forms.GroupBox
    Friend WithEvents btnRechClub As System.Windows.Forms.Button
    Friend WithEvents lblIDClub As System.Windows.Forms.Label
    Friend WithEvents lbl_Ou2 As System.Windows.Forms.Label
    Friend WithEvents Line5 As System.Windows.Forms.Label
    Friend WithEvents Line4 As System.Windows.Forms.Label
    Friend WithEvents txtClub As System.Windows.Forms.TextBox
    Friend WithEvents fraAutrInfo As System.Windows.Forms.GroupBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents fraSexe As System.Windows.Forms.GroupBox
    Friend WithEvents optSexeF As System.Windows.Forms.RadioButton
    Friend WithEvents optSexeM As System.Windows.Forms.RadioButton
    Friend WithEvents fraCate As System.Windows.Forms.GroupBox
    Friend WithEvents optCateV As System.Windows.Forms.RadioButton
    Friend WithEvents optCateJ As System.Windows.Forms.RadioButton
    Friend WithEvents optCateS As System.Windows.Forms.RadioButton
    Friend WithEvents optCateC As System.Windows.Forms.RadioButton
    Friend WithEvents txtAnneNais As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_Nais As System.Windows.Forms.Label
    Friend WithEvents btnValidation1 As System.Windows.Forms.Button
    Friend WithEvents btnValidation0 As System.Windows.Forms.Button
    Friend WithEvents lblIDJoue As System.Windows.Forms.Label
End Class
