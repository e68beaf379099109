<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBOULE07
    Inherits FBASE001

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
		Me.components = New System.ComponentModel.Container()
		Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
		Me.lbl_DernEqui = New System.Windows.Forms.Label()
		Me.txtNumeLice = New System.Windows.Forms.TextBox()
		Me.sprdLastEqui = New FarPoint.Win.Spread.FpSpread()
		Me.sprdLastEqui_Sheet1 = New FarPoint.Win.Spread.SheetView()
		Me.btnAjoutNonLic = New System.Windows.Forms.Button()
		Me.btnAjoutEtranger = New System.Windows.Forms.Button()
		Me.tmrNumeLice = New System.Windows.Forms.Timer(Me.components)
		Me.tabPage0 = New System.Windows.Forms.TabPage()
		Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
		Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
		Me.btnOngletRetirer0 = New System.Windows.Forms.Button()
		Me.btnOngletPreciser0 = New System.Windows.Forms.Button()
		Me.btnOngletAjouter0 = New System.Windows.Forms.Button()
		Me.btnAjoutListe = New System.Windows.Forms.Button()
		Me.btnOngletAfficher0 = New System.Windows.Forms.Button()
		Me.tabOnglet = New System.Windows.Forms.TabControl()
		Me.d2CantEtra = New MetaM.cMetaM()
		Me.d2ClubEtra = New MetaM.cMetaM()
		Me.txtIDEqui = New System.Windows.Forms.TextBox()
		CType(Me.sprdLastEqui, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sprdLastEqui_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabPage0.SuspendLayout()
		CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabOnglet.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnGestionFermer
		'
		Me.btnGestionFermer.Location = New System.Drawing.Point(964, 3)
		'
		'btnGestionAnnuler
		'
		Me.btnGestionAnnuler.Location = New System.Drawing.Point(1011, 3)
		'
		'btnGestionEnregistrer
		'
		Me.btnGestionEnregistrer.Location = New System.Drawing.Point(915, 3)
		'
		'btnGestionListe
		'
		Me.btnGestionListe.Location = New System.Drawing.Point(618, 3)
		'
		'btnGestionDernier
		'
		Me.btnGestionDernier.Location = New System.Drawing.Point(579, 3)
		'
		'btnGestionSuivant
		'
		Me.btnGestionSuivant.Location = New System.Drawing.Point(550, 3)
		'
		'btnGestionPrecedent
		'
		Me.btnGestionPrecedent.Location = New System.Drawing.Point(521, 3)
		'
		'btnGestionPremier
		'
		Me.btnGestionPremier.Location = New System.Drawing.Point(492, 3)
		'
		'lblGestionMode
		'
		Me.lblGestionMode.Location = New System.Drawing.Point(538, 6)
		'
		'lbl_DernEqui
		'
		Me.lbl_DernEqui.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lbl_DernEqui.AutoSize = True
		Me.lbl_DernEqui.Location = New System.Drawing.Point(0, 164)
		Me.lbl_DernEqui.Name = "lbl_DernEqui"
		Me.lbl_DernEqui.Size = New System.Drawing.Size(134, 15)
		Me.lbl_DernEqui.TabIndex = 2
		Me.lbl_DernEqui.Text = "Dernière équipe inscrite:"
		'
		'txtNumeLice
		'
		Me.txtNumeLice.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtNumeLice.Location = New System.Drawing.Point(156, 66)
		Me.txtNumeLice.Name = "txtNumeLice"
		Me.txtNumeLice.Size = New System.Drawing.Size(115, 23)
		Me.txtNumeLice.TabIndex = 0
		'
		'sprdLastEqui
		'
		Me.sprdLastEqui.AccessibleDescription = ""
		Me.sprdLastEqui.Anchor = CType((((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
		Me.sprdLastEqui.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.sprdLastEqui.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
		Me.sprdLastEqui.Location = New System.Drawing.Point(138, 161)
		Me.sprdLastEqui.Name = "sprdLastEqui"
		Me.sprdLastEqui.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdLastEqui_Sheet1})
		Me.sprdLastEqui.Size = New System.Drawing.Size(710, 25)
		Me.sprdLastEqui.TabIndex = 3
		Me.sprdLastEqui.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
		'
		'sprdLastEqui_Sheet1
		'
		Me.sprdLastEqui_Sheet1.Reset()
		Me.sprdLastEqui_Sheet1.SheetName = "Sheet1"
		'Formulas and custom names disabled because flag 'AllowFormulas' is set to False
		Me.sprdLastEqui_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
		Me.sprdLastEqui_Sheet1.ColumnCount = 1
		Me.sprdLastEqui_Sheet1.RowCount = 1
		Me.sprdLastEqui_Sheet1.ColumnHeader.Visible = False
		Me.sprdLastEqui_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
		Me.sprdLastEqui_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.ReadOnly
		Me.sprdLastEqui_Sheet1.RowHeader.Columns.Default.Resizable = False
		Me.sprdLastEqui_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
		'
		'btnAjoutNonLic
		'
		Me.btnAjoutNonLic.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnAjoutNonLic.Location = New System.Drawing.Point(755, 63)
		Me.btnAjoutNonLic.Name = "btnAjoutNonLic"
		Me.btnAjoutNonLic.Size = New System.Drawing.Size(106, 58)
		Me.btnAjoutNonLic.TabIndex = 6
		Me.btnAjoutNonLic.Text = "Ajouter un joueur non licencié"
		Me.btnAjoutNonLic.UseVisualStyleBackColor = True
		'
		'btnAjoutEtranger
		'
		Me.btnAjoutEtranger.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnAjoutEtranger.Location = New System.Drawing.Point(867, 0)
		Me.btnAjoutEtranger.Name = "btnAjoutEtranger"
		Me.btnAjoutEtranger.Size = New System.Drawing.Size(106, 58)
		Me.btnAjoutEtranger.TabIndex = 6
		Me.btnAjoutEtranger.Text = "Ajouter un joueur étranger"
		Me.btnAjoutEtranger.UseVisualStyleBackColor = True
		'
		'tmrNumeLice
		'
		Me.tmrNumeLice.Interval = 500
		'
		'tabPage0
		'
		Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.tabPage0.Controls.Add(Me.sprdOnglet0)
		Me.tabPage0.Controls.Add(Me.btnOngletRetirer0)
		Me.tabPage0.Controls.Add(Me.btnOngletPreciser0)
		Me.tabPage0.Controls.Add(Me.btnOngletAfficher0)
		Me.tabPage0.Controls.Add(Me.btnOngletAjouter0)
		Me.tabPage0.Controls.Add(Me.btnAjoutListe)
		Me.tabPage0.Controls.Add(Me.btnAjoutEtranger)
		Me.tabPage0.Controls.Add(Me.lbl_DernEqui)
		Me.tabPage0.Controls.Add(Me.sprdLastEqui)
		Me.tabPage0.Controls.Add(Me.btnAjoutNonLic)
		Me.tabPage0.Location = New System.Drawing.Point(4, 24)
		Me.tabPage0.Name = "tabPage0"
		Me.tabPage0.Size = New System.Drawing.Size(976, 186)
		Me.tabPage0.TabIndex = 0
		Me.tabPage0.Text = "Joueurs"
		'
		'sprdOnglet0
		'
		Me.sprdOnglet0.AccessibleDescription = "sprdOnglet1, Sheet1"
		Me.sprdOnglet0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.sprdOnglet0.AutoClipboard = False
		Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.sprdOnglet0.CellNoteIndicatorVisible = False
		Me.sprdOnglet0.ClipboardOptions = CType(2, FarPoint.Win.Spread.ClipboardOptions)
		Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
		Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		Me.sprdOnglet0.Location = New System.Drawing.Point(0, 1)
		Me.sprdOnglet0.Name = "sprdOnglet0"
		Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
		Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
		Me.sprdOnglet0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
		Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
		Me.sprdOnglet0.Size = New System.Drawing.Size(749, 155)
		Me.sprdOnglet0.TabIndex = 10
		Me.sprdOnglet0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
		'
		'sprdOnglet0_Sheet1
		'
		Me.sprdOnglet0_Sheet1.Reset()
		Me.sprdOnglet0_Sheet1.SheetName = "Sheet1"
		'Formulas and custom names disabled because flag 'AllowFormulas' is set to False
		Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
		Me.sprdOnglet0_Sheet1.ColumnCount = 0
		Me.sprdOnglet0_Sheet1.RowCount = 0
		Me.sprdOnglet0_Sheet1.ActiveColumnIndex = -1
		Me.sprdOnglet0_Sheet1.ActiveRowIndex = -1
		Me.sprdOnglet0_Sheet1.AutoCalculation = False
		TextCellType1.MaxLength = 1000
		TextCellType1.ReadOnly = True
		TextCellType1.ShrinkToFit = True
		TextCellType1.Static = True
		TextCellType1.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
		Me.sprdOnglet0_Sheet1.DefaultStyle.CellType = TextCellType1
		Me.sprdOnglet0_Sheet1.DefaultStyle.Locked = True
		Me.sprdOnglet0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
		Me.sprdOnglet0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
		Me.sprdOnglet0_Sheet1.DefaultStyle.Renderer = TextCellType1
		Me.sprdOnglet0_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
		Me.sprdOnglet0_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
		Me.sprdOnglet0_Sheet1.RowHeader.Columns.Default.Resizable = False
		Me.sprdOnglet0_Sheet1.RowHeader.Rows.Default.Resizable = False
		Me.sprdOnglet0_Sheet1.Rows.Default.Resizable = False
		Me.sprdOnglet0_Sheet1.SelectionPolicy = CType(0, FarPoint.Win.Spread.Model.SelectionPolicy)
		Me.sprdOnglet0_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
		Me.sprdOnglet0_Sheet1.ShowRowSelector = True
		Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
		'
		'btnOngletRetirer0
		'
		Me.btnOngletRetirer0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOngletRetirer0.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOngletRetirer0.Location = New System.Drawing.Point(755, 126)
		Me.btnOngletRetirer0.Name = "btnOngletRetirer0"
		Me.btnOngletRetirer0.Size = New System.Drawing.Size(218, 29)
		Me.btnOngletRetirer0.TabIndex = 6
		Me.btnOngletRetirer0.Text = "Retirer"
		Me.btnOngletRetirer0.UseVisualStyleBackColor = True
		'
		'btnOngletPreciser0
		'
		Me.btnOngletPreciser0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOngletPreciser0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.btnOngletPreciser0.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOngletPreciser0.Location = New System.Drawing.Point(853, 67)
		Me.btnOngletPreciser0.Name = "btnOngletPreciser0"
		Me.btnOngletPreciser0.Size = New System.Drawing.Size(93, 29)
		Me.btnOngletPreciser0.TabIndex = 8
		Me.btnOngletPreciser0.Text = "Préciser"
		Me.btnOngletPreciser0.UseVisualStyleBackColor = False
		Me.btnOngletPreciser0.Visible = False
		'
		'btnOngletAjouter0
		'
		Me.btnOngletAjouter0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOngletAjouter0.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOngletAjouter0.Location = New System.Drawing.Point(755, 0)
		Me.btnOngletAjouter0.Name = "btnOngletAjouter0"
		Me.btnOngletAjouter0.Size = New System.Drawing.Size(106, 58)
		Me.btnOngletAjouter0.TabIndex = 6
		Me.btnOngletAjouter0.Text = "Ajouter..."
		Me.btnOngletAjouter0.UseVisualStyleBackColor = True
		'
		'btnAjoutListe
		'
		Me.btnAjoutListe.AccessibleDescription = ""
		Me.btnAjoutListe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnAjoutListe.Location = New System.Drawing.Point(867, 63)
		Me.btnAjoutListe.Name = "btnAjoutListe"
		Me.btnAjoutListe.Size = New System.Drawing.Size(106, 58)
		Me.btnAjoutListe.TabIndex = 6
		Me.btnAjoutListe.Text = "Ajouter une liste de joueurs"
		Me.btnAjoutListe.UseVisualStyleBackColor = True
		'
		'btnOngletAfficher0
		'
		Me.btnOngletAfficher0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOngletAfficher0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.btnOngletAfficher0.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOngletAfficher0.Location = New System.Drawing.Point(853, 159)
		Me.btnOngletAfficher0.Name = "btnOngletAfficher0"
		Me.btnOngletAfficher0.Size = New System.Drawing.Size(120, 27)
		Me.btnOngletAfficher0.TabIndex = 7
		Me.btnOngletAfficher0.Text = "Afficher..."
		Me.btnOngletAfficher0.UseVisualStyleBackColor = False
		Me.btnOngletAfficher0.Visible = False
		'
		'tabOnglet
		'
		Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.tabOnglet.Controls.Add(Me.tabPage0)
		Me.tabOnglet.Location = New System.Drawing.Point(0, 66)
		Me.tabOnglet.Name = "tabOnglet"
		Me.tabOnglet.SelectedIndex = 0
		Me.tabOnglet.Size = New System.Drawing.Size(984, 214)
		Me.tabOnglet.TabIndex = 36
		'
		'd2CantEtra
		'
		Me.d2CantEtra.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.d2CantEtra.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.d2CantEtra.ForeColor = System.Drawing.SystemColors.WindowText
		Me.d2CantEtra.ListIndex = 0
		Me.d2CantEtra.Location = New System.Drawing.Point(475, 66)
		Me.d2CantEtra.Mask = ""
		Me.d2CantEtra.MaximumSize = New System.Drawing.Size(11667, 23)
		Me.d2CantEtra.MinimumSize = New System.Drawing.Size(23, 23)
		Me.d2CantEtra.Name = "d2CantEtra"
		Me.d2CantEtra.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.d2CantEtra.SelLength = 0
		Me.d2CantEtra.SelStart = 0
		Me.d2CantEtra.Size = New System.Drawing.Size(90, 23)
		Me.d2CantEtra.TabIndex = 16
		Me.d2CantEtra.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
		Me.d2CantEtra.ValeurDefaut = Nothing
		Me.d2CantEtra.Visible = False
		'
		'd2ClubEtra
		'
		Me.d2ClubEtra.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.d2ClubEtra.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.d2ClubEtra.ForeColor = System.Drawing.SystemColors.WindowText
		Me.d2ClubEtra.ListIndex = 0
		Me.d2ClubEtra.Location = New System.Drawing.Point(569, 66)
		Me.d2ClubEtra.Mask = ""
		Me.d2ClubEtra.MaximumSize = New System.Drawing.Size(11667, 23)
		Me.d2ClubEtra.MinimumSize = New System.Drawing.Size(23, 23)
		Me.d2ClubEtra.Name = "d2ClubEtra"
		Me.d2ClubEtra.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
		Me.d2ClubEtra.SelLength = 0
		Me.d2ClubEtra.SelStart = 0
		Me.d2ClubEtra.Size = New System.Drawing.Size(90, 23)
		Me.d2ClubEtra.TabIndex = 17
		Me.d2ClubEtra.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
		Me.d2ClubEtra.ValeurDefaut = Nothing
		Me.d2ClubEtra.Visible = False
		'
		'txtIDEqui
		'
		Me.txtIDEqui.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtIDEqui.Location = New System.Drawing.Point(277, 66)
		Me.txtIDEqui.Name = "txtIDEqui"
		Me.txtIDEqui.Size = New System.Drawing.Size(192, 23)
		Me.txtIDEqui.TabIndex = 1
		Me.txtIDEqui.Visible = False
		'
		'FBOULE07
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.ButtonFace
		Me.ClientSize = New System.Drawing.Size(984, 319)
		Me.ControlBox = False
		Me.Controls.Add(Me.d2ClubEtra)
		Me.Controls.Add(Me.d2CantEtra)
		Me.Controls.Add(Me.txtIDEqui)
		Me.Controls.Add(Me.txtNumeLice)
		Me.Controls.Add(Me.tabOnglet)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(0, 0)
		Me.Name = "FBOULE07"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Inscrire les équipes avec un lecteur optique de codes barres"
		Me.Controls.SetChildIndex(Me.tabOnglet, 0)
		Me.Controls.SetChildIndex(Me.txtNumeLice, 0)
		Me.Controls.SetChildIndex(Me.txtIDEqui, 0)
		Me.Controls.SetChildIndex(Me.d2CantEtra, 0)
		Me.Controls.SetChildIndex(Me.d2ClubEtra, 0)
		CType(Me.sprdLastEqui, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sprdLastEqui_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabPage0.ResumeLayout(False)
		Me.tabPage0.PerformLayout()
		CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabOnglet.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents lbl_DernEqui As Label
    Friend WithEvents txtNumeLice As TextBox
    Friend WithEvents sprdLastEqui As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdLastEqui_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnAjoutNonLic As Button
    Friend WithEvents btnAjoutEtranger As Button
    Friend WithEvents tmrNumeLice As Timer
    Protected Friend WithEvents tabPage0 As TabPage
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnOngletRetirer0 As Button
    Public WithEvents btnOngletPreciser0 As Button
    Public WithEvents btnOngletAfficher0 As Button
    Public WithEvents btnOngletAjouter0 As Button
    Protected Friend WithEvents tabOnglet As TabControl
    Friend WithEvents txtIDEqui As TextBox
    Friend WithEvents d2CantEtra As MetaM.cMetaM
    Friend WithEvents d2ClubEtra As MetaM.cMetaM
	Friend WithEvents btnAjoutListe As Button
End Class
