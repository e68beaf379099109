<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBASE001
    Inherits MGZ_Functions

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
        Me.pnlPied = New System.Windows.Forms.Panel()
        Me.btnGestionDupliquer = New System.Windows.Forms.Button()
        Me.btnGestionFermer = New System.Windows.Forms.Button()
        Me.btnGestionAnnuler = New System.Windows.Forms.Button()
        Me.btnGestionEnregistrer = New System.Windows.Forms.Button()
        Me.btnGestionListe = New System.Windows.Forms.Button()
        Me.btnGestionDernier = New System.Windows.Forms.Button()
        Me.btnGestionSuivant = New System.Windows.Forms.Button()
        Me.btnGestionPrecedent = New System.Windows.Forms.Button()
        Me.btnGestionPremier = New System.Windows.Forms.Button()
        Me.btnGestionSupprimer = New System.Windows.Forms.Button()
        Me.btnGestionModifier = New System.Windows.Forms.Button()
        Me.btnGestionCreer = New System.Windows.Forms.Button()
        Me.lblGestionMode = New System.Windows.Forms.Label()
        Me.pnlHeaderMenu = New System.Windows.Forms.Panel()
        Me.pnlHeaderTool = New System.Windows.Forms.Panel()
        Me.pic20ans = New System.Windows.Forms.PictureBox()
        Me.pnlPied.SuspendLayout()
        CType(Me.pic20ans, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlPied
        '
        Me.pnlPied.Controls.Add(Me.btnGestionDupliquer)
        Me.pnlPied.Controls.Add(Me.btnGestionFermer)
        Me.pnlPied.Controls.Add(Me.btnGestionAnnuler)
        Me.pnlPied.Controls.Add(Me.btnGestionEnregistrer)
        Me.pnlPied.Controls.Add(Me.btnGestionListe)
        Me.pnlPied.Controls.Add(Me.btnGestionDernier)
        Me.pnlPied.Controls.Add(Me.btnGestionSuivant)
        Me.pnlPied.Controls.Add(Me.btnGestionPrecedent)
        Me.pnlPied.Controls.Add(Me.btnGestionPremier)
        Me.pnlPied.Controls.Add(Me.btnGestionSupprimer)
        Me.pnlPied.Controls.Add(Me.btnGestionModifier)
        Me.pnlPied.Controls.Add(Me.btnGestionCreer)
        Me.pnlPied.Controls.Add(Me.lblGestionMode)
        Me.pnlPied.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPied.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlPied.Location = New System.Drawing.Point(0, 425)
        Me.pnlPied.Name = "pnlPied"
        Me.pnlPied.Size = New System.Drawing.Size(924, 36)
        Me.pnlPied.TabIndex = 35
        '
        'btnGestionDupliquer
        '
        Me.btnGestionDupliquer.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGestionDupliquer.Location = New System.Drawing.Point(291, 3)
        Me.btnGestionDupliquer.Name = "btnGestionDupliquer"
        Me.btnGestionDupliquer.Size = New System.Drawing.Size(90, 30)
        Me.btnGestionDupliquer.TabIndex = 3
        Me.btnGestionDupliquer.Text = "Dupliquer"
        Me.btnGestionDupliquer.UseVisualStyleBackColor = True
        Me.btnGestionDupliquer.Visible = False
        '
        'btnGestionFermer
        '
        Me.btnGestionFermer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGestionFermer.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGestionFermer.Location = New System.Drawing.Point(784, 3)
        Me.btnGestionFermer.Name = "btnGestionFermer"
        Me.btnGestionFermer.Size = New System.Drawing.Size(90, 30)
        Me.btnGestionFermer.TabIndex = 11
        Me.btnGestionFermer.Text = "Fermer"
        Me.btnGestionFermer.UseVisualStyleBackColor = True
        '
        'btnGestionAnnuler
        '
        Me.btnGestionAnnuler.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGestionAnnuler.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGestionAnnuler.Location = New System.Drawing.Point(831, 3)
        Me.btnGestionAnnuler.Name = "btnGestionAnnuler"
        Me.btnGestionAnnuler.Size = New System.Drawing.Size(90, 30)
        Me.btnGestionAnnuler.TabIndex = 10
        Me.btnGestionAnnuler.Text = "Annuler"
        Me.btnGestionAnnuler.UseVisualStyleBackColor = True
        '
        'btnGestionEnregistrer
        '
        Me.btnGestionEnregistrer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGestionEnregistrer.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGestionEnregistrer.Location = New System.Drawing.Point(735, 3)
        Me.btnGestionEnregistrer.Name = "btnGestionEnregistrer"
        Me.btnGestionEnregistrer.Size = New System.Drawing.Size(90, 30)
        Me.btnGestionEnregistrer.TabIndex = 9
        Me.btnGestionEnregistrer.Text = "Enregistrer"
        Me.btnGestionEnregistrer.UseVisualStyleBackColor = True
        '
        'btnGestionListe
        '
        Me.btnGestionListe.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGestionListe.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGestionListe.Location = New System.Drawing.Point(528, 3)
        Me.btnGestionListe.Name = "btnGestionListe"
        Me.btnGestionListe.Size = New System.Drawing.Size(90, 30)
        Me.btnGestionListe.TabIndex = 8
        Me.btnGestionListe.Text = "Liste"
        Me.btnGestionListe.UseVisualStyleBackColor = True
        '
        'btnGestionDernier
        '
        Me.btnGestionDernier.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGestionDernier.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGestionDernier.Location = New System.Drawing.Point(489, 3)
        Me.btnGestionDernier.Name = "btnGestionDernier"
        Me.btnGestionDernier.Size = New System.Drawing.Size(30, 30)
        Me.btnGestionDernier.TabIndex = 7
        Me.btnGestionDernier.Text = ">|"
        Me.btnGestionDernier.UseVisualStyleBackColor = True
        '
        'btnGestionSuivant
        '
        Me.btnGestionSuivant.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGestionSuivant.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGestionSuivant.Location = New System.Drawing.Point(460, 3)
        Me.btnGestionSuivant.Name = "btnGestionSuivant"
        Me.btnGestionSuivant.Size = New System.Drawing.Size(30, 30)
        Me.btnGestionSuivant.TabIndex = 6
        Me.btnGestionSuivant.Text = ">"
        Me.btnGestionSuivant.UseVisualStyleBackColor = True
        '
        'btnGestionPrecedent
        '
        Me.btnGestionPrecedent.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGestionPrecedent.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGestionPrecedent.Location = New System.Drawing.Point(431, 3)
        Me.btnGestionPrecedent.Name = "btnGestionPrecedent"
        Me.btnGestionPrecedent.Size = New System.Drawing.Size(30, 30)
        Me.btnGestionPrecedent.TabIndex = 5
        Me.btnGestionPrecedent.Text = "<"
        Me.btnGestionPrecedent.UseVisualStyleBackColor = True
        '
        'btnGestionPremier
        '
        Me.btnGestionPremier.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnGestionPremier.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGestionPremier.Location = New System.Drawing.Point(402, 3)
        Me.btnGestionPremier.Name = "btnGestionPremier"
        Me.btnGestionPremier.Size = New System.Drawing.Size(30, 30)
        Me.btnGestionPremier.TabIndex = 4
        Me.btnGestionPremier.Text = "|<"
        Me.btnGestionPremier.UseVisualStyleBackColor = True
        '
        'btnGestionSupprimer
        '
        Me.btnGestionSupprimer.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGestionSupprimer.Location = New System.Drawing.Point(195, 3)
        Me.btnGestionSupprimer.Name = "btnGestionSupprimer"
        Me.btnGestionSupprimer.Size = New System.Drawing.Size(90, 30)
        Me.btnGestionSupprimer.TabIndex = 2
        Me.btnGestionSupprimer.Text = "Supprimer"
        Me.btnGestionSupprimer.UseVisualStyleBackColor = True
        '
        'btnGestionModifier
        '
        Me.btnGestionModifier.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGestionModifier.Location = New System.Drawing.Point(99, 3)
        Me.btnGestionModifier.Name = "btnGestionModifier"
        Me.btnGestionModifier.Size = New System.Drawing.Size(90, 30)
        Me.btnGestionModifier.TabIndex = 1
        Me.btnGestionModifier.Text = "Modifier"
        Me.btnGestionModifier.UseVisualStyleBackColor = True
        '
        'btnGestionCreer
        '
        Me.btnGestionCreer.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGestionCreer.Location = New System.Drawing.Point(3, 3)
        Me.btnGestionCreer.Name = "btnGestionCreer"
        Me.btnGestionCreer.Size = New System.Drawing.Size(90, 30)
        Me.btnGestionCreer.TabIndex = 0
        Me.btnGestionCreer.Text = "Créer"
        Me.btnGestionCreer.UseVisualStyleBackColor = True
        '
        'lblGestionMode
        '
        Me.lblGestionMode.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblGestionMode.BackColor = System.Drawing.Color.White
        Me.lblGestionMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGestionMode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblGestionMode.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGestionMode.ForeColor = System.Drawing.Color.Red
        Me.lblGestionMode.Location = New System.Drawing.Point(448, 6)
        Me.lblGestionMode.Name = "lblGestionMode"
        Me.lblGestionMode.Size = New System.Drawing.Size(128, 23)
        Me.lblGestionMode.TabIndex = 12
        Me.lblGestionMode.Text = "Consultation"
        Me.lblGestionMode.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlHeaderMenu
        '
        Me.pnlHeaderMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderMenu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlHeaderMenu.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeaderMenu.Name = "pnlHeaderMenu"
        Me.pnlHeaderMenu.Size = New System.Drawing.Size(924, 24)
        Me.pnlHeaderMenu.TabIndex = 0
        '
        'pnlHeaderTool
        '
        Me.pnlHeaderTool.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeaderTool.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlHeaderTool.Location = New System.Drawing.Point(0, 24)
        Me.pnlHeaderTool.Name = "pnlHeaderTool"
        Me.pnlHeaderTool.Size = New System.Drawing.Size(924, 35)
        Me.pnlHeaderTool.TabIndex = 1
        '
        'pic20ans
        '
        Me.pic20ans.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pic20ans.BackColor = System.Drawing.Color.Transparent
        Me.pic20ans.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pic20ans.Location = New System.Drawing.Point(842, 0)
        Me.pic20ans.Name = "pic20ans"
        Me.pic20ans.Size = New System.Drawing.Size(82, 65)
        Me.pic20ans.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pic20ans.TabIndex = 36
        Me.pic20ans.TabStop = False
        Me.pic20ans.Visible = False
        '
        'FBASE001
        '
        Me.ClientSize = New System.Drawing.Size(924, 461)
        Me.Controls.Add(Me.pic20ans)
        Me.Controls.Add(Me.pnlHeaderTool)
        Me.Controls.Add(Me.pnlPied)
        Me.Controls.Add(Me.pnlHeaderMenu)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(940, 500)
        Me.Name = "FBASE001"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Classe de base pour fenêtres MiniGene / Héritable"
        Me.pnlPied.ResumeLayout(False)
        CType(Me.pic20ans, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlPied As System.Windows.Forms.Panel
    Protected Friend WithEvents btnGestionFermer As System.Windows.Forms.Button
    Protected Friend WithEvents btnGestionAnnuler As System.Windows.Forms.Button
    Protected Friend WithEvents btnGestionEnregistrer As System.Windows.Forms.Button
    Protected Friend WithEvents btnGestionListe As System.Windows.Forms.Button
    Protected Friend WithEvents btnGestionDernier As System.Windows.Forms.Button
    Protected Friend WithEvents btnGestionSuivant As System.Windows.Forms.Button
    Protected Friend WithEvents btnGestionPrecedent As System.Windows.Forms.Button
    Protected Friend WithEvents btnGestionPremier As System.Windows.Forms.Button
    Protected Friend WithEvents btnGestionSupprimer As System.Windows.Forms.Button
    Protected Friend WithEvents btnGestionModifier As System.Windows.Forms.Button
    Protected Friend WithEvents lblGestionMode As System.Windows.Forms.Label
    Protected Friend WithEvents btnGestionCreer As System.Windows.Forms.Button
    Protected Friend WithEvents btnGestionDupliquer As System.Windows.Forms.Button
    Friend WithEvents pnlHeaderMenu As System.Windows.Forms.Panel
    Friend WithEvents pnlHeaderTool As System.Windows.Forms.Panel
    Friend WithEvents pic20ans As System.Windows.Forms.PictureBox
End Class
