<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FGENES02
   Inherits FBASE001

#Region " Windows Form Designer generated code "

   'Form remplace la méthode Dispose pour nettoyer la liste des composants.
   <System.Diagnostics.DebuggerNonUserCode()> _
   Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      Try
         If disposing Then
            If Not (components Is Nothing) Then
               components.Dispose()
            End If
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
      Dim CellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
      Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
      Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
      Me.cboProdMG = New System.Windows.Forms.ComboBox()
      Me.chkContext = New System.Windows.Forms.CheckBox()
      Me.txtLibl = New System.Windows.Forms.TextBox()
      Me.lbl_Libl = New System.Windows.Forms.Label()
      Me.lblTypeEdit = New System.Windows.Forms.Label()
      Me.txtLiblDEUT = New System.Windows.Forms.TextBox()
      Me.tabOnglet = New System.Windows.Forms.TabControl()
      Me.tabPage0 = New System.Windows.Forms.TabPage()
      Me.datValiFinSQL = New MetaM.cMetaM()
      Me.btnValiSQLCrea = New System.Windows.Forms.Button()
      Me.btnValiSQLModi = New System.Windows.Forms.Button()
      Me.btnOngletAnnuler0 = New System.Windows.Forms.Button()
      Me.lbl_ValiSQL = New System.Windows.Forms.Label()
      Me.btnValiSQLAffi = New System.Windows.Forms.Button()
      Me.btnOngletModifier0 = New System.Windows.Forms.Button()
      Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
      Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
      Me.TabPage1 = New System.Windows.Forms.TabPage()
      Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread()
      Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView()
      Me.btnOngletRetirer1 = New System.Windows.Forms.Button()
      Me.btnOngletPreciser1 = New System.Windows.Forms.Button()
      Me.btnOngletAfficher1 = New System.Windows.Forms.Button()
      Me.btnOngletAjouter1 = New System.Windows.Forms.Button()
      Me.TabPage2 = New System.Windows.Forms.TabPage()
      Me.sprdOnglet2 = New FarPoint.Win.Spread.FpSpread()
      Me.sprdOnglet2_Sheet1 = New FarPoint.Win.Spread.SheetView()
      Me.btnOngletAnnuler2 = New System.Windows.Forms.Button()
      Me.btnOngletModifier2 = New System.Windows.Forms.Button()
      Me.lbl_LiblDeut = New System.Windows.Forms.Label()
      Me.TextBox3 = New System.Windows.Forms.TextBox()
      Me.TextBox4 = New System.Windows.Forms.TextBox()
      Me.txtRema = New System.Windows.Forms.TextBox()
      Me.lbl_Rema = New System.Windows.Forms.Label()
      Me.tabOnglet.SuspendLayout()
      Me.tabPage0.SuspendLayout()
      CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.TabPage1.SuspendLayout()
      CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.TabPage2.SuspendLayout()
      CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).BeginInit()
      CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'btnGestionFermer
      '
      Me.btnGestionFermer.Location = New System.Drawing.Point(926, 3)
      '
      'btnGestionAnnuler
      '
      Me.btnGestionAnnuler.Location = New System.Drawing.Point(973, 3)
      '
      'btnGestionEnregistrer
      '
      Me.btnGestionEnregistrer.Location = New System.Drawing.Point(877, 3)
      '
      'btnGestionListe
      '
      Me.btnGestionListe.Location = New System.Drawing.Point(599, 3)
      '
      'btnGestionDernier
      '
      Me.btnGestionDernier.Location = New System.Drawing.Point(560, 3)
      '
      'btnGestionSuivant
      '
      Me.btnGestionSuivant.Location = New System.Drawing.Point(531, 3)
      '
      'btnGestionPrecedent
      '
      Me.btnGestionPrecedent.Location = New System.Drawing.Point(502, 3)
      '
      'btnGestionPremier
      '
      Me.btnGestionPremier.Location = New System.Drawing.Point(473, 3)
      '
      'lblGestionMode
      '
      Me.lblGestionMode.Location = New System.Drawing.Point(519, 6)
      '
      'cboProdMG
      '
      Me.cboProdMG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.cboProdMG.BackColor = System.Drawing.SystemColors.Window
      Me.cboProdMG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cboProdMG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
      Me.cboProdMG.FormattingEnabled = True
      Me.cboProdMG.Location = New System.Drawing.Point(983, 75)
      Me.cboProdMG.Name = "cboProdMG"
      Me.cboProdMG.Size = New System.Drawing.Size(83, 23)
      Me.cboProdMG.TabIndex = 8
      '
      'chkContext
      '
      Me.chkContext.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.chkContext.Location = New System.Drawing.Point(328, 131)
      Me.chkContext.Name = "chkContext"
      Me.chkContext.Size = New System.Drawing.Size(150, 20)
      Me.chkContext.TabIndex = 5
      Me.chkContext.Text = "Edition contextuelle"
      Me.chkContext.UseVisualStyleBackColor = True
      '
      'txtLibl
      '
      Me.txtLibl.Location = New System.Drawing.Point(128, 75)
      Me.txtLibl.Name = "txtLibl"
      Me.txtLibl.Size = New System.Drawing.Size(350, 23)
      Me.txtLibl.TabIndex = 2
      '
      'lbl_Libl
      '
      Me.lbl_Libl.AutoSize = True
      Me.lbl_Libl.Location = New System.Drawing.Point(17, 81)
      Me.lbl_Libl.Name = "lbl_Libl"
      Me.lbl_Libl.Size = New System.Drawing.Size(44, 15)
      Me.lbl_Libl.TabIndex = 1
      Me.lbl_Libl.Text = "Libellé:"
      '
      'lblTypeEdit
      '
      Me.lblTypeEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
      Me.lblTypeEdit.Location = New System.Drawing.Point(0, 69)
      Me.lblTypeEdit.Name = "lblTypeEdit"
      Me.lblTypeEdit.Size = New System.Drawing.Size(17, 17)
      Me.lblTypeEdit.TabIndex = 0
      Me.lblTypeEdit.Text = "C"
      Me.lblTypeEdit.Visible = False
      '
      'txtLiblDEUT
      '
      Me.txtLiblDEUT.Location = New System.Drawing.Point(128, 104)
      Me.txtLiblDEUT.Name = "txtLiblDEUT"
      Me.txtLiblDEUT.Size = New System.Drawing.Size(350, 23)
      Me.txtLiblDEUT.TabIndex = 4
      '
      'tabOnglet
      '
      Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.tabOnglet.Controls.Add(Me.tabPage0)
      Me.tabOnglet.Controls.Add(Me.TabPage1)
      Me.tabOnglet.Controls.Add(Me.TabPage2)
      Me.tabOnglet.Location = New System.Drawing.Point(0, 133)
      Me.tabOnglet.Name = "tabOnglet"
      Me.tabOnglet.SelectedIndex = 0
      Me.tabOnglet.Size = New System.Drawing.Size(1060, 474)
      Me.tabOnglet.TabIndex = 9
      '
      'tabPage0
      '
      Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
      Me.tabPage0.Controls.Add(Me.datValiFinSQL)
      Me.tabPage0.Controls.Add(Me.btnValiSQLCrea)
      Me.tabPage0.Controls.Add(Me.btnValiSQLModi)
      Me.tabPage0.Controls.Add(Me.btnOngletAnnuler0)
      Me.tabPage0.Controls.Add(Me.lbl_ValiSQL)
      Me.tabPage0.Controls.Add(Me.btnValiSQLAffi)
      Me.tabPage0.Controls.Add(Me.btnOngletModifier0)
      Me.tabPage0.Controls.Add(Me.sprdOnglet0)
      Me.tabPage0.Location = New System.Drawing.Point(4, 24)
      Me.tabPage0.Name = "tabPage0"
      Me.tabPage0.Size = New System.Drawing.Size(1052, 446)
      Me.tabPage0.TabIndex = 0
      Me.tabPage0.Text = "Script"
      '
      'datValiFinSQL
      '
      Me.datValiFinSQL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.datValiFinSQL.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
      Me.datValiFinSQL.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.datValiFinSQL.ForeColor = System.Drawing.SystemColors.WindowText
      Me.datValiFinSQL.ListIndex = 0
      Me.datValiFinSQL.Location = New System.Drawing.Point(486, 415)
      Me.datValiFinSQL.Mask = "00/00/0000"
      Me.datValiFinSQL.MaximumSize = New System.Drawing.Size(11667, 23)
      Me.datValiFinSQL.MaxLength = 0
      Me.datValiFinSQL.MinimumSize = New System.Drawing.Size(23, 23)
      Me.datValiFinSQL.Name = "datValiFinSQL"
      Me.datValiFinSQL.PasswordChar = " "c
      Me.datValiFinSQL.SelLength = 0
      Me.datValiFinSQL.SelStart = 0
      Me.datValiFinSQL.Size = New System.Drawing.Size(79, 23)
      Me.datValiFinSQL.TabIndex = 9
      Me.datValiFinSQL.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
      Me.datValiFinSQL.ValeurDefaut = Nothing
      Me.datValiFinSQL.Visible = False
      Me.datValiFinSQL.Width = 79
      '
      'btnValiSQLCrea
      '
      Me.btnValiSQLCrea.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnValiSQLCrea.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnValiSQLCrea.Location = New System.Drawing.Point(940, 409)
      Me.btnValiSQLCrea.Name = "btnValiSQLCrea"
      Me.btnValiSQLCrea.Size = New System.Drawing.Size(110, 29)
      Me.btnValiSQLCrea.TabIndex = 7
      Me.btnValiSQLCrea.Text = "Créer nlle validité"
      Me.btnValiSQLCrea.UseVisualStyleBackColor = True
      '
      'btnValiSQLModi
      '
      Me.btnValiSQLModi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnValiSQLModi.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnValiSQLModi.Location = New System.Drawing.Point(792, 409)
      Me.btnValiSQLModi.Name = "btnValiSQLModi"
      Me.btnValiSQLModi.Size = New System.Drawing.Size(142, 29)
      Me.btnValiSQLModi.TabIndex = 6
      Me.btnValiSQLModi.Text = "Modifier début validité"
      Me.btnValiSQLModi.UseVisualStyleBackColor = True
      '
      'btnOngletAnnuler0
      '
      Me.btnOngletAnnuler0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.btnOngletAnnuler0.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOngletAnnuler0.Location = New System.Drawing.Point(338, 409)
      Me.btnOngletAnnuler0.Name = "btnOngletAnnuler0"
      Me.btnOngletAnnuler0.Size = New System.Drawing.Size(93, 29)
      Me.btnOngletAnnuler0.TabIndex = 2
      Me.btnOngletAnnuler0.Text = "Annuler"
      Me.btnOngletAnnuler0.UseVisualStyleBackColor = True
      '
      'lbl_ValiSQL
      '
      Me.lbl_ValiSQL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.lbl_ValiSQL.AutoSize = True
      Me.lbl_ValiSQL.Location = New System.Drawing.Point(571, 416)
      Me.lbl_ValiSQL.Name = "lbl_ValiSQL"
      Me.lbl_ValiSQL.Size = New System.Drawing.Size(93, 15)
      Me.lbl_ValiSQL.TabIndex = 3
      Me.lbl_ValiSQL.Text = "Validité des SQL:"
      '
      'btnValiSQLAffi
      '
      Me.btnValiSQLAffi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnValiSQLAffi.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnValiSQLAffi.Location = New System.Drawing.Point(676, 409)
      Me.btnValiSQLAffi.Name = "btnValiSQLAffi"
      Me.btnValiSQLAffi.Size = New System.Drawing.Size(110, 29)
      Me.btnValiSQLAffi.TabIndex = 5
      Me.btnValiSQLAffi.Text = "Afficher période"
      Me.btnValiSQLAffi.UseVisualStyleBackColor = True
      '
      'btnOngletModifier0
      '
      Me.btnOngletModifier0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.btnOngletModifier0.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOngletModifier0.Location = New System.Drawing.Point(239, 409)
      Me.btnOngletModifier0.Name = "btnOngletModifier0"
      Me.btnOngletModifier0.Size = New System.Drawing.Size(93, 29)
      Me.btnOngletModifier0.TabIndex = 1
      Me.btnOngletModifier0.Text = "Modif/Enreg"
      Me.btnOngletModifier0.UseVisualStyleBackColor = True
      '
      'sprdOnglet0
      '
      Me.sprdOnglet0.AccessibleDescription = "sprdOnglet1, Sheet1"
      Me.sprdOnglet0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.sprdOnglet0.CellNoteIndicatorVisible = False
      Me.sprdOnglet0.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.ColumnHeaders
      Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
      Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
      Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
      Me.sprdOnglet0.Name = "sprdOnglet0"
      Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
      Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
      Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
      Me.sprdOnglet0.Size = New System.Drawing.Size(1050, 403)
      Me.sprdOnglet0.TabIndex = 0
      Me.sprdOnglet0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
      '
      'sprdOnglet0_Sheet1
      '
      Me.sprdOnglet0_Sheet1.Reset()
      Me.sprdOnglet0_Sheet1.SheetName = "Sheet1"
      Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
      Me.sprdOnglet0_Sheet1.ColumnCount = 0
      Me.sprdOnglet0_Sheet1.RowCount = 0
      Me.sprdOnglet0_Sheet1.ActiveColumnIndex = -1
      Me.sprdOnglet0_Sheet1.ActiveRowIndex = -1
      Me.sprdOnglet0_Sheet1.AutoCalculation = False
      CellType1.MaxLength = 1000
      CellType1.ReadOnly = True
      CellType1.ShrinkToFit = True
      CellType1.Static = True
      CellType1.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
      Me.sprdOnglet0_Sheet1.DefaultStyle.CellType = CellType1
      Me.sprdOnglet0_Sheet1.DefaultStyle.Locked = True
      Me.sprdOnglet0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
      Me.sprdOnglet0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
      Me.sprdOnglet0_Sheet1.DefaultStyle.Renderer = CellType1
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
      'TabPage1
      '
      Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
      Me.TabPage1.Controls.Add(Me.sprdOnglet1)
      Me.TabPage1.Controls.Add(Me.btnOngletRetirer1)
      Me.TabPage1.Controls.Add(Me.btnOngletPreciser1)
      Me.TabPage1.Controls.Add(Me.btnOngletAfficher1)
      Me.TabPage1.Controls.Add(Me.btnOngletAjouter1)
      Me.TabPage1.Location = New System.Drawing.Point(4, 24)
      Me.TabPage1.Name = "TabPage1"
      Me.TabPage1.Size = New System.Drawing.Size(1052, 446)
      Me.TabPage1.TabIndex = 3
      Me.TabPage1.Text = "Fenêtres d'accès"
      '
      'sprdOnglet1
      '
      Me.sprdOnglet1.AccessibleDescription = "sprdOnglet1, Sheet1"
      Me.sprdOnglet1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.sprdOnglet1.AutoClipboard = False
      Me.sprdOnglet1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.sprdOnglet1.CellNoteIndicatorVisible = False
      Me.sprdOnglet1.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.ColumnHeaders
      Me.sprdOnglet1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
      Me.sprdOnglet1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
      Me.sprdOnglet1.Location = New System.Drawing.Point(0, 0)
      Me.sprdOnglet1.Name = "sprdOnglet1"
      Me.sprdOnglet1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
      Me.sprdOnglet1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
      Me.sprdOnglet1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
      Me.sprdOnglet1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet1_Sheet1})
      Me.sprdOnglet1.Size = New System.Drawing.Size(969, 451)
      Me.sprdOnglet1.TabIndex = 0
      Me.sprdOnglet1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
      '
      'sprdOnglet1_Sheet1
      '
      Me.sprdOnglet1_Sheet1.Reset()
      Me.sprdOnglet1_Sheet1.SheetName = "Sheet1"
      Me.sprdOnglet1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
      Me.sprdOnglet1_Sheet1.ColumnCount = 0
      Me.sprdOnglet1_Sheet1.RowCount = 0
      Me.sprdOnglet1_Sheet1.ActiveColumnIndex = -1
      Me.sprdOnglet1_Sheet1.ActiveRowIndex = -1
      Me.sprdOnglet1_Sheet1.AutoCalculation = False
      TextCellType1.MaxLength = 1000
      TextCellType1.ReadOnly = True
      TextCellType1.ShrinkToFit = True
      TextCellType1.Static = True
      TextCellType1.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
      Me.sprdOnglet1_Sheet1.DefaultStyle.CellType = TextCellType1
      Me.sprdOnglet1_Sheet1.DefaultStyle.Locked = True
      Me.sprdOnglet1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
      Me.sprdOnglet1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
      Me.sprdOnglet1_Sheet1.DefaultStyle.Renderer = TextCellType1
      Me.sprdOnglet1_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
      Me.sprdOnglet1_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
      Me.sprdOnglet1_Sheet1.RowHeader.Columns.Default.Resizable = False
      Me.sprdOnglet1_Sheet1.RowHeader.Rows.Default.Resizable = False
      Me.sprdOnglet1_Sheet1.Rows.Default.Resizable = False
      Me.sprdOnglet1_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
      Me.sprdOnglet1_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
      Me.sprdOnglet1_Sheet1.ShowRowSelector = True
      Me.sprdOnglet1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
      '
      'btnOngletRetirer1
      '
      Me.btnOngletRetirer1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnOngletRetirer1.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOngletRetirer1.Location = New System.Drawing.Point(975, 115)
      Me.btnOngletRetirer1.Name = "btnOngletRetirer1"
      Me.btnOngletRetirer1.Size = New System.Drawing.Size(93, 29)
      Me.btnOngletRetirer1.TabIndex = 4
      Me.btnOngletRetirer1.Text = "Retirer"
      Me.btnOngletRetirer1.UseVisualStyleBackColor = True
      '
      'btnOngletPreciser1
      '
      Me.btnOngletPreciser1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnOngletPreciser1.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOngletPreciser1.Location = New System.Drawing.Point(975, 81)
      Me.btnOngletPreciser1.Name = "btnOngletPreciser1"
      Me.btnOngletPreciser1.Size = New System.Drawing.Size(93, 29)
      Me.btnOngletPreciser1.TabIndex = 3
      Me.btnOngletPreciser1.Text = "Préciser"
      Me.btnOngletPreciser1.UseVisualStyleBackColor = True
      '
      'btnOngletAfficher1
      '
      Me.btnOngletAfficher1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnOngletAfficher1.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOngletAfficher1.Location = New System.Drawing.Point(975, 46)
      Me.btnOngletAfficher1.Name = "btnOngletAfficher1"
      Me.btnOngletAfficher1.Size = New System.Drawing.Size(93, 29)
      Me.btnOngletAfficher1.TabIndex = 2
      Me.btnOngletAfficher1.Text = "Afficher..."
      Me.btnOngletAfficher1.UseVisualStyleBackColor = True
      '
      'btnOngletAjouter1
      '
      Me.btnOngletAjouter1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnOngletAjouter1.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOngletAjouter1.Location = New System.Drawing.Point(975, 12)
      Me.btnOngletAjouter1.Name = "btnOngletAjouter1"
      Me.btnOngletAjouter1.Size = New System.Drawing.Size(93, 29)
      Me.btnOngletAjouter1.TabIndex = 1
      Me.btnOngletAjouter1.Text = "Ajouter..."
      Me.btnOngletAjouter1.UseVisualStyleBackColor = True
      '
      'TabPage2
      '
      Me.TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
      Me.TabPage2.Controls.Add(Me.sprdOnglet2)
      Me.TabPage2.Controls.Add(Me.btnOngletAnnuler2)
      Me.TabPage2.Controls.Add(Me.btnOngletModifier2)
      Me.TabPage2.Location = New System.Drawing.Point(4, 24)
      Me.TabPage2.Name = "TabPage2"
      Me.TabPage2.Size = New System.Drawing.Size(1052, 446)
      Me.TabPage2.TabIndex = 4
      Me.TabPage2.Text = "Restrictions"
      '
      'sprdOnglet2
      '
      Me.sprdOnglet2.AccessibleDescription = ""
      Me.sprdOnglet2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.sprdOnglet2.AutoClipboard = False
      Me.sprdOnglet2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.sprdOnglet2.CellNoteIndicatorVisible = False
      Me.sprdOnglet2.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.ColumnHeaders
      Me.sprdOnglet2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
      Me.sprdOnglet2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
      Me.sprdOnglet2.Location = New System.Drawing.Point(0, 0)
      Me.sprdOnglet2.Name = "sprdOnglet2"
      Me.sprdOnglet2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
      Me.sprdOnglet2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
      Me.sprdOnglet2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet2_Sheet1})
      Me.sprdOnglet2.Size = New System.Drawing.Size(1077, 408)
      Me.sprdOnglet2.TabIndex = 0
      Me.sprdOnglet2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
      '
      'sprdOnglet2_Sheet1
      '
      Me.sprdOnglet2_Sheet1.Reset()
      Me.sprdOnglet2_Sheet1.SheetName = "Sheet1"
      Me.sprdOnglet2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
      Me.sprdOnglet2_Sheet1.ColumnCount = 0
      Me.sprdOnglet2_Sheet1.RowCount = 0
      Me.sprdOnglet2_Sheet1.ActiveColumnIndex = -1
      Me.sprdOnglet2_Sheet1.ActiveRowIndex = -1
      Me.sprdOnglet2_Sheet1.AutoCalculation = False
      TextCellType2.MaxLength = 1000
      TextCellType2.ReadOnly = True
      TextCellType2.ShrinkToFit = True
      TextCellType2.Static = True
      TextCellType2.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
      Me.sprdOnglet2_Sheet1.DefaultStyle.CellType = TextCellType2
      Me.sprdOnglet2_Sheet1.DefaultStyle.Locked = True
      Me.sprdOnglet2_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
      Me.sprdOnglet2_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
      Me.sprdOnglet2_Sheet1.DefaultStyle.Renderer = TextCellType2
      Me.sprdOnglet2_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
      Me.sprdOnglet2_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
      Me.sprdOnglet2_Sheet1.RowHeader.Columns.Default.Resizable = False
      Me.sprdOnglet2_Sheet1.RowHeader.Rows.Default.Resizable = False
      Me.sprdOnglet2_Sheet1.Rows.Default.Resizable = False
      Me.sprdOnglet2_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
      Me.sprdOnglet2_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
      Me.sprdOnglet2_Sheet1.ShowRowSelector = True
      Me.sprdOnglet2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
      '
      'btnOngletAnnuler2
      '
      Me.btnOngletAnnuler2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.btnOngletAnnuler2.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOngletAnnuler2.Location = New System.Drawing.Point(338, 414)
      Me.btnOngletAnnuler2.Name = "btnOngletAnnuler2"
      Me.btnOngletAnnuler2.Size = New System.Drawing.Size(93, 29)
      Me.btnOngletAnnuler2.TabIndex = 2
      Me.btnOngletAnnuler2.Text = "Annuler"
      Me.btnOngletAnnuler2.UseVisualStyleBackColor = True
      '
      'btnOngletModifier2
      '
      Me.btnOngletModifier2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.btnOngletModifier2.FlatStyle = System.Windows.Forms.FlatStyle.System
      Me.btnOngletModifier2.Location = New System.Drawing.Point(239, 414)
      Me.btnOngletModifier2.Name = "btnOngletModifier2"
      Me.btnOngletModifier2.Size = New System.Drawing.Size(93, 29)
      Me.btnOngletModifier2.TabIndex = 1
      Me.btnOngletModifier2.Text = "Modif/Enreg"
      Me.btnOngletModifier2.UseVisualStyleBackColor = True
      '
      'lbl_LiblDeut
      '
      Me.lbl_LiblDeut.AutoSize = True
      Me.lbl_LiblDeut.Location = New System.Drawing.Point(17, 110)
      Me.lbl_LiblDeut.Name = "lbl_LiblDeut"
      Me.lbl_LiblDeut.Size = New System.Drawing.Size(96, 15)
      Me.lbl_LiblDeut.TabIndex = 3
      Me.lbl_LiblDeut.Text = "Libellé allemand:"
      '
      'TextBox3
      '
      Me.TextBox3.Location = New System.Drawing.Point(540, 30)
      Me.TextBox3.Name = "TextBox3"
      Me.TextBox3.Size = New System.Drawing.Size(95, 20)
      Me.TextBox3.TabIndex = 49
      '
      'TextBox4
      '
      Me.TextBox4.Location = New System.Drawing.Point(715, 30)
      Me.TextBox4.Name = "TextBox4"
      Me.TextBox4.Size = New System.Drawing.Size(95, 20)
      Me.TextBox4.TabIndex = 49
      '
      'txtRema
      '
      Me.txtRema.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.txtRema.Location = New System.Drawing.Point(559, 75)
      Me.txtRema.Multiline = True
      Me.txtRema.Name = "txtRema"
      Me.txtRema.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
      Me.txtRema.Size = New System.Drawing.Size(418, 76)
      Me.txtRema.TabIndex = 7
      '
      'lbl_Rema
      '
      Me.lbl_Rema.AutoSize = True
      Me.lbl_Rema.Location = New System.Drawing.Point(484, 76)
      Me.lbl_Rema.Name = "lbl_Rema"
      Me.lbl_Rema.Size = New System.Drawing.Size(69, 15)
      Me.lbl_Rema.TabIndex = 6
      Me.lbl_Rema.Text = "Remarques:"
      '
      'FGENES02
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(1066, 647)
      Me.Controls.Add(Me.txtRema)
      Me.Controls.Add(Me.lbl_Rema)
      Me.Controls.Add(Me.cboProdMG)
      Me.Controls.Add(Me.chkContext)
      Me.Controls.Add(Me.txtLibl)
      Me.Controls.Add(Me.lbl_Libl)
      Me.Controls.Add(Me.lblTypeEdit)
      Me.Controls.Add(Me.txtLiblDEUT)
      Me.Controls.Add(Me.tabOnglet)
      Me.Controls.Add(Me.lbl_LiblDeut)
      Me.MinimumSize = New System.Drawing.Size(1082, 686)
      Me.Name = "FGENES02"
      Me.Text = "FGENES02"
      Me.Controls.SetChildIndex(Me.lbl_LiblDeut, 0)
      Me.Controls.SetChildIndex(Me.tabOnglet, 0)
      Me.Controls.SetChildIndex(Me.txtLiblDEUT, 0)
      Me.Controls.SetChildIndex(Me.lblTypeEdit, 0)
      Me.Controls.SetChildIndex(Me.lbl_Libl, 0)
      Me.Controls.SetChildIndex(Me.txtLibl, 0)
      Me.Controls.SetChildIndex(Me.chkContext, 0)
      Me.Controls.SetChildIndex(Me.cboProdMG, 0)
      Me.Controls.SetChildIndex(Me.lbl_Rema, 0)
      Me.Controls.SetChildIndex(Me.txtRema, 0)
      Me.tabOnglet.ResumeLayout(False)
      Me.tabPage0.ResumeLayout(False)
      Me.tabPage0.PerformLayout()
      CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.TabPage1.ResumeLayout(False)
      CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.TabPage2.ResumeLayout(False)
      CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).EndInit()
      CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)
      Me.PerformLayout()

   End Sub

   Friend WithEvents lblTypeEdit As System.Windows.Forms.Label
   Friend WithEvents cboProdMG As System.Windows.Forms.ComboBox
   Friend WithEvents chkContext As System.Windows.Forms.CheckBox
   Friend WithEvents txtLibl As System.Windows.Forms.TextBox
   Friend WithEvents lbl_Libl As System.Windows.Forms.Label
   Friend WithEvents txtLiblDEUT As System.Windows.Forms.TextBox
   Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
   Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
   Protected Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
   Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
   Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
   Public WithEvents btnOngletRetirer1 As System.Windows.Forms.Button
   Public WithEvents btnOngletPreciser1 As System.Windows.Forms.Button
   Public WithEvents btnOngletAfficher1 As System.Windows.Forms.Button
   Public WithEvents btnOngletAjouter1 As System.Windows.Forms.Button
   Protected Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
   Friend WithEvents sprdOnglet2 As FarPoint.Win.Spread.FpSpread
   Friend WithEvents sprdOnglet2_Sheet1 As FarPoint.Win.Spread.SheetView
   Protected Friend WithEvents btnOngletAnnuler2 As System.Windows.Forms.Button
   Protected Friend WithEvents btnOngletModifier2 As System.Windows.Forms.Button
   Friend WithEvents lbl_LiblDeut As System.Windows.Forms.Label
   Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
   Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
   Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
   Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
   Protected Friend WithEvents btnOngletAnnuler0 As System.Windows.Forms.Button
   Protected Friend WithEvents btnOngletModifier0 As System.Windows.Forms.Button
   Friend WithEvents txtRema As System.Windows.Forms.TextBox
   Friend WithEvents lbl_Rema As System.Windows.Forms.Label
   Protected Friend WithEvents btnValiSQLCrea As System.Windows.Forms.Button
   Protected Friend WithEvents btnValiSQLModi As System.Windows.Forms.Button
   Friend WithEvents lbl_ValiSQL As System.Windows.Forms.Label
   Protected Friend WithEvents btnValiSQLAffi As System.Windows.Forms.Button
   Friend WithEvents datValiFinSQL As MetaM.cMetaM

#End Region

End Class
