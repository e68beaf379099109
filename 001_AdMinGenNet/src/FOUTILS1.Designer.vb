<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class FOUTILS1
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
    'Elle peut être modifiée en utilisant le Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TextCellType19 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.lbl_Outi = New System.Windows.Forms.Label()
        Me.txtFene = New System.Windows.Forms.TextBox()
        Me.txtLibl = New System.Windows.Forms.TextBox()
        Me.lbl_Code = New System.Windows.Forms.Label()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.btnOngletAnnuler0 = New System.Windows.Forms.Button()
        Me.btnOngletModifier0 = New System.Windows.Forms.Button()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.d2TablA = New MetaM.cMetaM()
        Me.chkOngl = New System.Windows.Forms.CheckBox()
        Me.chkRech = New System.Windows.Forms.CheckBox()
        Me.txtVB = New System.Windows.Forms.TextBox()
        Me.lblIDTableSecond = New System.Windows.Forms.Label()
        Me.lbl_TableA = New System.Windows.Forms.Label()
        Me.lbl_Sequ = New System.Windows.Forms.Label()
        Me.lblSequ = New System.Windows.Forms.Label()
        Me.lbl_NomPhys = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.txtRequTitrMain = New ScintillaNET.Scintilla()
        Me.lbl_Requ = New System.Windows.Forms.Label()
        Me.lbl_Info = New System.Windows.Forms.Label()
        Me.lbl_Info3 = New System.Windows.Forms.Label()
        Me.lbl_Info2 = New System.Windows.Forms.Label()
        Me.cboProdMG = New System.Windows.Forms.ComboBox()
        Me.lblOngl = New System.Windows.Forms.Label()
        Me.lblPROD_MG = New System.Windows.Forms.Label()
        Me.lbl_ID = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_Outi
        '
        Me.lbl_Outi.AutoSize = True
        Me.lbl_Outi.Location = New System.Drawing.Point(6, 115)
        Me.lbl_Outi.Name = "lbl_Outi"
        Me.lbl_Outi.Size = New System.Drawing.Size(44, 15)
        Me.lbl_Outi.TabIndex = 3
        Me.lbl_Outi.Text = "Libellé:"
        '
        'txtFene
        '
        Me.txtFene.Location = New System.Drawing.Point(87, 75)
        Me.txtFene.Name = "txtFene"
        Me.txtFene.Size = New System.Drawing.Size(163, 23)
        Me.txtFene.TabIndex = 2
        '
        'txtLibl
        '
        Me.txtLibl.Location = New System.Drawing.Point(87, 110)
        Me.txtLibl.Name = "txtLibl"
        Me.txtLibl.Size = New System.Drawing.Size(244, 23)
        Me.txtLibl.TabIndex = 4
        '
        'lbl_Code
        '
        Me.lbl_Code.AutoSize = True
        Me.lbl_Code.Location = New System.Drawing.Point(6, 81)
        Me.lbl_Code.Name = "lbl_Code"
        Me.lbl_Code.Size = New System.Drawing.Size(67, 15)
        Me.lbl_Code.TabIndex = 1
        Me.lbl_Code.Text = "Code-outil:"
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.TabPage1)
        Me.tabOnglet.Controls.Add(Me.TabPage2)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 144)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(863, 295)
        Me.tabOnglet.TabIndex = 7
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.btnOngletAnnuler0)
        Me.tabPage0.Controls.Add(Me.btnOngletModifier0)
        Me.tabPage0.Controls.Add(Me.sprdOnglet0)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(855, 267)
        Me.tabPage0.TabIndex = 1
        Me.tabPage0.Text = "Onglets / Outils"
        '
        'btnOngletAnnuler0
        '
        Me.btnOngletAnnuler0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler0.Location = New System.Drawing.Point(366, 232)
        Me.btnOngletAnnuler0.Name = "btnOngletAnnuler0"
        Me.btnOngletAnnuler0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler0.TabIndex = 2
        Me.btnOngletAnnuler0.Text = "Annuler"
        Me.btnOngletAnnuler0.UseVisualStyleBackColor = True
        '
        'btnOngletModifier0
        '
        Me.btnOngletModifier0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier0.Location = New System.Drawing.Point(267, 232)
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
        Me.sprdOnglet0.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(850, 226)
        Me.sprdOnglet0.TabIndex = 0
        Me.sprdOnglet0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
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
        '
        'TextCellType19
        '
        TextCellType19.MaxLength = 1000
        TextCellType19.ReadOnly = True
        TextCellType19.ShrinkToFit = True
        TextCellType19.Static = True
        TextCellType19.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet0_Sheet1.DefaultStyle.CellType = TextCellType19
        Me.sprdOnglet0_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet0_Sheet1.DefaultStyle.Renderer = TextCellType19
        Me.sprdOnglet0_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet0_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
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
        Me.TabPage1.Controls.Add(Me.d2TablA)
        Me.TabPage1.Controls.Add(Me.chkOngl)
        Me.TabPage1.Controls.Add(Me.chkRech)
        Me.TabPage1.Controls.Add(Me.txtVB)
        Me.TabPage1.Controls.Add(Me.lblIDTableSecond)
        Me.TabPage1.Controls.Add(Me.lbl_TableA)
        Me.TabPage1.Controls.Add(Me.lbl_Sequ)
        Me.TabPage1.Controls.Add(Me.lblSequ)
        Me.TabPage1.Controls.Add(Me.lbl_NomPhys)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(855, 267)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Fenêtre physique"
        '
        'd2TablA
        '
        Me.d2TablA.BackColor = System.Drawing.SystemColors.Window
        Me.d2TablA.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2TablA.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2TablA.ListIndex = 0
        Me.d2TablA.Location = New System.Drawing.Point(198, 29)
        Me.d2TablA.Mask = ""
        Me.d2TablA.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.d2TablA.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2TablA.Name = "d2TablA"
        Me.d2TablA.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2TablA.SelLength = 0
        Me.d2TablA.SelStart = 0
        Me.d2TablA.Size = New System.Drawing.Size(150, 23)
        Me.d2TablA.TabIndex = 2
        Me.d2TablA.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2TablA.ValeurDefaut = CType(Nothing, String)
        Me.d2TablA.Width = 150
        '
        'chkOngl
        '
        Me.chkOngl.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOngl.Location = New System.Drawing.Point(47, 128)
        Me.chkOngl.Name = "chkOngl"
        Me.chkOngl.Size = New System.Drawing.Size(169, 23)
        Me.chkOngl.TabIndex = 6
        Me.chkOngl.Text = "&Onglets:"
        Me.chkOngl.UseVisualStyleBackColor = True
        '
        'chkRech
        '
        Me.chkRech.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRech.Location = New System.Drawing.Point(47, 98)
        Me.chkRech.Name = "chkRech"
        Me.chkRech.Size = New System.Drawing.Size(169, 20)
        Me.chkRech.TabIndex = 5
        Me.chkRech.Text = "&Recherche:"
        Me.chkRech.UseVisualStyleBackColor = True
        '
        'txtVB
        '
        Me.txtVB.Location = New System.Drawing.Point(199, 162)
        Me.txtVB.Name = "txtVB"
        Me.txtVB.Size = New System.Drawing.Size(163, 23)
        Me.txtVB.TabIndex = 8
        '
        'lblIDTableSecond
        '
        Me.lblIDTableSecond.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIDTableSecond.Location = New System.Drawing.Point(6, 6)
        Me.lblIDTableSecond.Name = "lblIDTableSecond"
        Me.lblIDTableSecond.Size = New System.Drawing.Size(17, 17)
        Me.lblIDTableSecond.TabIndex = 0
        Me.lblIDTableSecond.Visible = False
        '
        'lbl_TableA
        '
        Me.lbl_TableA.AutoSize = True
        Me.lbl_TableA.Location = New System.Drawing.Point(47, 35)
        Me.lbl_TableA.Name = "lbl_TableA"
        Me.lbl_TableA.Size = New System.Drawing.Size(92, 15)
        Me.lbl_TableA.TabIndex = 1
        Me.lbl_TableA.Text = "T&able principale:"
        '
        'lbl_Sequ
        '
        Me.lbl_Sequ.AutoSize = True
        Me.lbl_Sequ.Location = New System.Drawing.Point(47, 69)
        Me.lbl_Sequ.Name = "lbl_Sequ"
        Me.lbl_Sequ.Size = New System.Drawing.Size(118, 15)
        Me.lbl_Sequ.TabIndex = 3
        Me.lbl_Sequ.Text = "Séquence de la table:"
        '
        'lblSequ
        '
        Me.lblSequ.AutoSize = True
        Me.lblSequ.Location = New System.Drawing.Point(198, 69)
        Me.lblSequ.Name = "lblSequ"
        Me.lblSequ.Size = New System.Drawing.Size(25, 15)
        Me.lblSequ.TabIndex = 4
        Me.lblSequ.Text = "xxx"
        '
        'lbl_NomPhys
        '
        Me.lbl_NomPhys.AutoSize = True
        Me.lbl_NomPhys.Location = New System.Drawing.Point(48, 167)
        Me.lbl_NomPhys.Name = "lbl_NomPhys"
        Me.lbl_NomPhys.Size = New System.Drawing.Size(133, 15)
        Me.lbl_NomPhys.TabIndex = 7
        Me.lbl_NomPhys.Text = "&Nom physique pour VB:"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage2.Controls.Add(Me.txtRequTitrMain)
        Me.TabPage2.Controls.Add(Me.lbl_Requ)
        Me.TabPage2.Controls.Add(Me.lbl_Info)
        Me.TabPage2.Controls.Add(Me.lbl_Info3)
        Me.TabPage2.Controls.Add(Me.lbl_Info2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(855, 267)
        Me.TabPage2.TabIndex = 3
        Me.TabPage2.Text = "Titre de l'application"
        '
        'txtRequTitrMain
        '
        Me.txtRequTitrMain.AllowDrop = True
        Me.txtRequTitrMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRequTitrMain.BorderStyle = ScintillaNET.BorderStyle.None
        Me.txtRequTitrMain.LexerName = "sql"
        Me.txtRequTitrMain.Location = New System.Drawing.Point(0, 23)
        Me.txtRequTitrMain.Name = "txtRequTitrMain"
        Me.txtRequTitrMain.Size = New System.Drawing.Size(837, 244)
        Me.txtRequTitrMain.TabIndex = 1
        '
        'lbl_Requ
        '
        Me.lbl_Requ.AutoSize = True
        Me.lbl_Requ.Location = New System.Drawing.Point(6, 6)
        Me.lbl_Requ.Name = "lbl_Requ"
        Me.lbl_Requ.Size = New System.Drawing.Size(250, 15)
        Me.lbl_Requ.TabIndex = 0
        Me.lbl_Requ.Text = "Requête pour la &barre de titre de l'application :"
        '
        'lbl_Info
        '
        Me.lbl_Info.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Info.AutoSize = True
        Me.lbl_Info.Location = New System.Drawing.Point(12, 273)
        Me.lbl_Info.Name = "lbl_Info"
        Me.lbl_Info.Size = New System.Drawing.Size(435, 15)
        Me.lbl_Info.TabIndex = 2
        Me.lbl_Info.Text = "- le joker ""$"" (dollar) sera substitué par l'ID courant de la table principale (t" & _
    "able A);"
        '
        'lbl_Info3
        '
        Me.lbl_Info3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Info3.AutoSize = True
        Me.lbl_Info3.Location = New System.Drawing.Point(12, 310)
        Me.lbl_Info3.Name = "lbl_Info3"
        Me.lbl_Info3.Size = New System.Drawing.Size(654, 15)
        Me.lbl_Info3.TabIndex = 4
        Me.lbl_Info3.Text = "- le joker ""$$$"" sera substitué par l'ID courant de la table principale de deux f" & _
    "enêtres auparavant. Et ainsi de suite ($$$$, etc.)"
        '
        'lbl_Info2
        '
        Me.lbl_Info2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Info2.AutoSize = True
        Me.lbl_Info2.Location = New System.Drawing.Point(12, 291)
        Me.lbl_Info2.Name = "lbl_Info2"
        Me.lbl_Info2.Size = New System.Drawing.Size(482, 15)
        Me.lbl_Info2.TabIndex = 3
        Me.lbl_Info2.Text = "- le joker ""$$"" sera substitué par l'ID courant de la table principale de la fenêt" & _
    "re précédente."
        '
        'cboProdMG
        '
        Me.cboProdMG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProdMG.BackColor = System.Drawing.SystemColors.Window
        Me.cboProdMG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProdMG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboProdMG.FormattingEnabled = True
        Me.cboProdMG.Location = New System.Drawing.Point(771, 75)
        Me.cboProdMG.Name = "cboProdMG"
        Me.cboProdMG.Size = New System.Drawing.Size(83, 23)
        Me.cboProdMG.TabIndex = 6
        '
        'lblOngl
        '
        Me.lblOngl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblOngl.Location = New System.Drawing.Point(0, 69)
        Me.lblOngl.Name = "lblOngl"
        Me.lblOngl.Size = New System.Drawing.Size(17, 17)
        Me.lblOngl.TabIndex = 0
        Me.lblOngl.Text = "F"
        Me.lblOngl.Visible = False
        '
        'lblPROD_MG
        '
        Me.lblPROD_MG.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPROD_MG.Location = New System.Drawing.Point(736, 78)
        Me.lblPROD_MG.Name = "lblPROD_MG"
        Me.lblPROD_MG.Size = New System.Drawing.Size(29, 17)
        Me.lblPROD_MG.TabIndex = 5
        Me.lblPROD_MG.Text = "MG"
        Me.lblPROD_MG.Visible = False
        '
        'lbl_ID
        '
        Me.lbl_ID.AutoSize = True
        Me.lbl_ID.Location = New System.Drawing.Point(659, 115)
        Me.lbl_ID.Name = "lbl_ID"
        Me.lbl_ID.Size = New System.Drawing.Size(21, 15)
        Me.lbl_ID.TabIndex = 1
        Me.lbl_ID.Text = "ID:"
        '
        'txtID
        '
        Me.txtID.Location = New System.Drawing.Point(686, 112)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(168, 23)
        Me.txtID.TabIndex = 2
        '
        'FOUTILS1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(863, 481)
        Me.Controls.Add(Me.lblPROD_MG)
        Me.Controls.Add(Me.lblOngl)
        Me.Controls.Add(Me.cboProdMG)
        Me.Controls.Add(Me.lbl_Outi)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.txtFene)
        Me.Controls.Add(Me.lbl_ID)
        Me.Controls.Add(Me.txtLibl)
        Me.Controls.Add(Me.lbl_Code)
        Me.Controls.Add(Me.tabOnglet)
        Me.MinimumSize = New System.Drawing.Size(879, 520)
        Me.Name = "FOUTILS1"
        Me.Text = "Gérer un outil"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.lbl_Code, 0)
        Me.Controls.SetChildIndex(Me.txtLibl, 0)
        Me.Controls.SetChildIndex(Me.lbl_ID, 0)
        Me.Controls.SetChildIndex(Me.txtFene, 0)
        Me.Controls.SetChildIndex(Me.txtID, 0)
        Me.Controls.SetChildIndex(Me.lbl_Outi, 0)
        Me.Controls.SetChildIndex(Me.cboProdMG, 0)
        Me.Controls.SetChildIndex(Me.lblOngl, 0)
        Me.Controls.SetChildIndex(Me.lblPROD_MG, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Outi As System.Windows.Forms.Label
    Friend WithEvents txtFene As System.Windows.Forms.TextBox
    Friend WithEvents txtLibl As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Code As System.Windows.Forms.Label
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Protected Friend WithEvents btnOngletAnnuler0 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier0 As System.Windows.Forms.Button
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents cboProdMG As System.Windows.Forms.ComboBox
    Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
    Protected Friend WithEvents TabPage1 As TabPage
    Protected Friend WithEvents TabPage2 As TabPage
    Friend WithEvents chkOngl As CheckBox
    Friend WithEvents chkRech As CheckBox
    Friend WithEvents txtVB As TextBox
    Friend WithEvents lblIDTableSecond As Label
    Friend WithEvents lbl_TableA As Label
    Friend WithEvents lbl_Sequ As Label
    Friend WithEvents lblSequ As Label
    Friend WithEvents lbl_NomPhys As Label
    Friend WithEvents lbl_Info As Label
    Friend WithEvents lbl_Info3 As Label
    Friend WithEvents lbl_Info2 As Label
    Friend WithEvents lblOngl As Label
    Friend WithEvents lblPROD_MG As Label
    Friend WithEvents d2TablA As MetaM.cMetaM
    Friend WithEvents lbl_Requ As Label
    Friend WithEvents txtRequTitrMain As ScintillaNET.Scintilla
    Friend WithEvents lbl_ID As Label
    Friend WithEvents txtID As TextBox
End Class
