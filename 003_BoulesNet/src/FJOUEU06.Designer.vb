<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class FJOUEU06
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
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.btnCheck = New System.Windows.Forms.Button()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnCreeEquipes = New System.Windows.Forms.Button()
        Me.txtNbLigneSpread = New System.Windows.Forms.NumericUpDown()
        Me.btnNbLignSprd = New System.Windows.Forms.Button()
        Me.btnInfo = New System.Windows.Forms.Button()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.lblPren = New System.Windows.Forms.Label()
        Me.lblNom = New System.Windows.Forms.Label()
        Me.d2Joue = New MetaM.cMetaM()
        Me.btnOngletAnnuler0 = New System.Windows.Forms.Button()
        Me.btnOngletModifier0 = New System.Windows.Forms.Button()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNbLigneSpread, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOnglet.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCheck
        '
        Me.btnCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCheck.Location = New System.Drawing.Point(1089, 3)
        Me.btnCheck.Name = "btnCheck"
        Me.btnCheck.Size = New System.Drawing.Size(112, 29)
        Me.btnCheck.TabIndex = 4
        Me.btnCheck.Text = "Contrôler"
        Me.btnCheck.UseVisualStyleBackColor = True
        '
        'sprdOnglet0
        '
        Me.sprdOnglet0.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdOnglet0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet0.CellNoteIndicatorVisible = False
        Me.sprdOnglet0.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(1083, 411)
        Me.sprdOnglet0.TabIndex = 6
        Me.sprdOnglet0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet0_Sheet1
        '
        Me.sprdOnglet0_Sheet1.Reset()
        Me.sprdOnglet0_Sheet1.SheetName = "Sheet1"
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        'Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdOnglet0_Sheet1.ColumnCount = 0
        Me.sprdOnglet0_Sheet1.RowCount = 0
        Me.sprdOnglet0_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet0_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet0_Sheet1.AutoCalculation = False
        TextCellType3.MaxLength = 1000
        TextCellType3.ReadOnly = True
        TextCellType3.ShrinkToFit = True
        TextCellType3.Static = True
        TextCellType3.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet0_Sheet1.DefaultStyle.CellType = TextCellType3
        Me.sprdOnglet0_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet0_Sheet1.DefaultStyle.Renderer = TextCellType3
        Me.sprdOnglet0_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet0_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdOnglet0_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet0_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet0_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet0_Sheet1.ShowRowSelector = True
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnCreeEquipes
        '
        Me.btnCreeEquipes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreeEquipes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreeEquipes.Location = New System.Drawing.Point(1089, 38)
        Me.btnCreeEquipes.Name = "btnCreeEquipes"
        Me.btnCreeEquipes.Size = New System.Drawing.Size(112, 29)
        Me.btnCreeEquipes.TabIndex = 4
        Me.btnCreeEquipes.Text = "Créer les équipes"
        Me.btnCreeEquipes.UseVisualStyleBackColor = True
        '
        'txtNbLigneSpread
        '
        Me.txtNbLigneSpread.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNbLigneSpread.Location = New System.Drawing.Point(1130, 190)
        Me.txtNbLigneSpread.Name = "txtNbLigneSpread"
        Me.txtNbLigneSpread.Size = New System.Drawing.Size(71, 23)
        Me.txtNbLigneSpread.TabIndex = 7
        '
        'btnNbLignSprd
        '
        Me.btnNbLignSprd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNbLignSprd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNbLignSprd.Location = New System.Drawing.Point(1089, 155)
        Me.btnNbLignSprd.Name = "btnNbLignSprd"
        Me.btnNbLignSprd.Size = New System.Drawing.Size(112, 29)
        Me.btnNbLignSprd.TabIndex = 4
        Me.btnNbLignSprd.Text = "Nombre d'équipes"
        Me.btnNbLignSprd.UseVisualStyleBackColor = True
        '
        'btnInfo
        '
        Me.btnInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnInfo.Location = New System.Drawing.Point(1089, 98)
        Me.btnInfo.Name = "btnInfo"
        Me.btnInfo.Size = New System.Drawing.Size(112, 29)
        Me.btnInfo.TabIndex = 4
        Me.btnInfo.Text = "Mode d'emploi"
        Me.btnInfo.UseVisualStyleBackColor = True
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.TabPage0)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 58)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(1212, 439)
        Me.tabOnglet.TabIndex = 37
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage0.Controls.Add(Me.lblPren)
        Me.TabPage0.Controls.Add(Me.lblNom)
        Me.TabPage0.Controls.Add(Me.d2Joue)
        Me.TabPage0.Controls.Add(Me.btnOngletAnnuler0)
        Me.TabPage0.Controls.Add(Me.btnOngletModifier0)
        Me.TabPage0.Controls.Add(Me.sprdOnglet0)
        Me.TabPage0.Controls.Add(Me.btnInfo)
        Me.TabPage0.Controls.Add(Me.txtNbLigneSpread)
        Me.TabPage0.Controls.Add(Me.btnCheck)
        Me.TabPage0.Controls.Add(Me.btnCreeEquipes)
        Me.TabPage0.Controls.Add(Me.btnNbLignSprd)
        Me.TabPage0.Location = New System.Drawing.Point(4, 24)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Size = New System.Drawing.Size(1204, 411)
        Me.TabPage0.TabIndex = 2
        Me.TabPage0.Text = "Liste de joueurs à créer"
        '
        'lblPren
        '
        Me.lblPren.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPren.Location = New System.Drawing.Point(1145, 303)
        Me.lblPren.Name = "lblPren"
        Me.lblPren.Size = New System.Drawing.Size(17, 17)
        Me.lblPren.TabIndex = 9
        Me.lblPren.Visible = False
        '
        'lblNom
        '
        Me.lblNom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNom.Location = New System.Drawing.Point(1122, 303)
        Me.lblNom.Name = "lblNom"
        Me.lblNom.Size = New System.Drawing.Size(17, 17)
        Me.lblNom.TabIndex = 8
        Me.lblNom.Visible = False
        '
        'd2Joue
        '
        Me.d2Joue.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.d2Joue.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2Joue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2Joue.ListIndex = 0
        Me.d2Joue.Location = New System.Drawing.Point(1125, 323)
        Me.d2Joue.Mask = ""
        Me.d2Joue.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.d2Joue.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2Joue.Name = "d2Joue"
        Me.d2Joue.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2Joue.SelLength = 0
        Me.d2Joue.SelStart = 0
        Me.d2Joue.Size = New System.Drawing.Size(90, 23)
        Me.d2Joue.TabIndex = 1
        Me.d2Joue.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2Joue.ValeurDefaut = Nothing
        Me.d2Joue.Visible = False
        '
        'btnOngletAnnuler0
        '
        Me.btnOngletAnnuler0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler0.Location = New System.Drawing.Point(1125, 352)
        Me.btnOngletAnnuler0.Name = "btnOngletAnnuler0"
        Me.btnOngletAnnuler0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler0.TabIndex = 3
        Me.btnOngletAnnuler0.Text = "Annuler"
        Me.btnOngletAnnuler0.UseVisualStyleBackColor = True
        '
        'btnOngletModifier0
        '
        Me.btnOngletModifier0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier0.Location = New System.Drawing.Point(1125, 377)
        Me.btnOngletModifier0.Name = "btnOngletModifier0"
        Me.btnOngletModifier0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier0.TabIndex = 2
        Me.btnOngletModifier0.Text = "Modif/Enreg"
        Me.btnOngletModifier0.UseVisualStyleBackColor = True
        '
        'FJOUEU06
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1212, 530)
        Me.ControlBox = False
        Me.Controls.Add(Me.tabOnglet)
        Me.Name = "FJOUEU06"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Ajouter une liste de joueurs"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNbLigneSpread, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOnglet.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btnCheck As Button
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnCreeEquipes As Button
    Friend WithEvents txtNbLigneSpread As NumericUpDown
    Public WithEvents btnNbLignSprd As Button
    Public WithEvents btnInfo As Button
    Protected Friend WithEvents tabOnglet As TabControl
    Protected Friend WithEvents TabPage0 As TabPage
    Friend WithEvents d2Joue As MetaM.cMetaM
    Protected Friend WithEvents btnOngletAnnuler0 As Button
    Protected Friend WithEvents btnOngletModifier0 As Button
    Friend WithEvents lblPren As Label
    Friend WithEvents lblNom As Label
End Class
