<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBOULE02
    Inherits BoulesNet.FBASE001

    'L'écrasement de méthode Dispose est requis par le Concepteur Windows Form.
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
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.btnOngletAjouter0 = New System.Windows.Forms.Button()
        Me.btnAjoutEquipe = New System.Windows.Forms.Button()
        Me.btnAjoutLettre = New System.Windows.Forms.Button()
        Me.btnAjoutEtranger = New System.Windows.Forms.Button()
        Me.btnAjoutNonLic = New System.Windows.Forms.Button()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletRetirer0 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser0 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher0 = New System.Windows.Forms.Button()
        Me.fraConc = New System.Windows.Forms.GroupBox()
        Me.d2AjoutEquipe = New MetaM.cMetaM()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.d2CantEtra = New MetaM.cMetaM()
        Me.lblCate = New System.Windows.Forms.Label()
        Me.d2ClubEtra = New MetaM.cMetaM()
        Me.lblMiti = New System.Windows.Forms.Label()
        Me.lblClub = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.d2AjoutLettre = New MetaM.cMetaM()
        Me.lblGenr = New System.Windows.Forms.Label()
        Me.lblNatu = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblCateNome = New System.Windows.Forms.Label()
        Me.lbl_Cate = New System.Windows.Forms.Label()
        Me.lblConcVali = New System.Windows.Forms.Label()
        Me.lbl_Type = New System.Windows.Forms.Label()
        Me.lblConcMiti = New System.Windows.Forms.Label()
        Me.lbl_Base = New System.Windows.Forms.Label()
        Me.lblConc = New System.Windows.Forms.Label()
        Me.lbl_Genr = New System.Windows.Forms.Label()
        Me.lbl_Club = New System.Windows.Forms.Label()
        Me.lbl_Date = New System.Windows.Forms.Label()
        Me.fraEqui = New System.Windows.Forms.GroupBox()
        Me.btnTiraManu = New System.Windows.Forms.Button()
        Me.lblNume = New System.Windows.Forms.Label()
        Me.lbl_Nume = New System.Windows.Forms.Label()
        Me.fraAffiDire = New System.Windows.Forms.GroupBox()
        Me.btnAffiDire = New System.Windows.Forms.Button()
        Me.txtAffiDire1 = New System.Windows.Forms.TextBox()
        Me.lbl_Joue = New System.Windows.Forms.Label()
        Me.txtAffiDire0 = New System.Windows.Forms.TextBox()
        Me.lbl_NumeEqui = New System.Windows.Forms.Label()
        Me.lbl_NomEqui = New System.Windows.Forms.Label()
        Me.txtChefEqui = New System.Windows.Forms.TextBox()
        Me.chkDisquali = New System.Windows.Forms.CheckBox()
        Me.tabOnglet.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraConc.SuspendLayout()
        Me.fraEqui.SuspendLayout()
        Me.fraAffiDire.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.TabPage0)
        Me.tabOnglet.Location = New System.Drawing.Point(2, 172)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(852, 170)
        Me.tabOnglet.TabIndex = 12
        '
        'TabPage0
        '
        Me.TabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage0.Controls.Add(Me.btnOngletAjouter0)
        Me.TabPage0.Controls.Add(Me.btnAjoutEquipe)
        Me.TabPage0.Controls.Add(Me.btnAjoutLettre)
        Me.TabPage0.Controls.Add(Me.btnAjoutEtranger)
        Me.TabPage0.Controls.Add(Me.btnAjoutNonLic)
        Me.TabPage0.Controls.Add(Me.sprdOnglet0)
        Me.TabPage0.Controls.Add(Me.btnOngletRetirer0)
        Me.TabPage0.Controls.Add(Me.btnOngletPreciser0)
        Me.TabPage0.Controls.Add(Me.btnOngletAfficher0)
        Me.TabPage0.Location = New System.Drawing.Point(4, 24)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Size = New System.Drawing.Size(844, 142)
        Me.TabPage0.TabIndex = 1
        Me.TabPage0.Text = "Joueurs"
        '
        'btnOngletAjouter0
        '
        Me.btnOngletAjouter0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAjouter0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAjouter0.Location = New System.Drawing.Point(658, 2)
        Me.btnOngletAjouter0.Name = "btnOngletAjouter0"
        Me.btnOngletAjouter0.Size = New System.Drawing.Size(93, 46)
        Me.btnOngletAjouter0.TabIndex = 1
        Me.btnOngletAjouter0.Text = "Ajouter..."
        Me.btnOngletAjouter0.UseVisualStyleBackColor = True
        '
        'btnAjoutEquipe
        '
        Me.btnAjoutEquipe.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAjoutEquipe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAjoutEquipe.Location = New System.Drawing.Point(751, 48)
        Me.btnAjoutEquipe.Name = "btnAjoutEquipe"
        Me.btnAjoutEquipe.Size = New System.Drawing.Size(93, 46)
        Me.btnAjoutEquipe.TabIndex = 7
        Me.btnAjoutEquipe.Text = "Ajouter une équipe"
        Me.btnAjoutEquipe.UseVisualStyleBackColor = True
        '
        'btnAjoutLettre
        '
        Me.btnAjoutLettre.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAjoutLettre.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAjoutLettre.Location = New System.Drawing.Point(751, 2)
        Me.btnAjoutLettre.Name = "btnAjoutLettre"
        Me.btnAjoutLettre.Size = New System.Drawing.Size(93, 46)
        Me.btnAjoutLettre.TabIndex = 6
        Me.btnAjoutLettre.Text = "Ajouter une lettre"
        Me.btnAjoutLettre.UseVisualStyleBackColor = True
        '
        'btnAjoutEtranger
        '
        Me.btnAjoutEtranger.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAjoutEtranger.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAjoutEtranger.Location = New System.Drawing.Point(658, 94)
        Me.btnAjoutEtranger.Name = "btnAjoutEtranger"
        Me.btnAjoutEtranger.Size = New System.Drawing.Size(93, 46)
        Me.btnAjoutEtranger.TabIndex = 5
        Me.btnAjoutEtranger.Text = "Ajouter joueur étranger"
        Me.btnAjoutEtranger.UseVisualStyleBackColor = True
        '
        'btnAjoutNonLic
        '
        Me.btnAjoutNonLic.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAjoutNonLic.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAjoutNonLic.Location = New System.Drawing.Point(658, 48)
        Me.btnAjoutNonLic.Name = "btnAjoutNonLic"
        Me.btnAjoutNonLic.Size = New System.Drawing.Size(93, 46)
        Me.btnAjoutNonLic.TabIndex = 3
        Me.btnAjoutNonLic.Text = "Ajouter joueur non licencié"
        Me.btnAjoutNonLic.UseVisualStyleBackColor = True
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
        Me.sprdOnglet0.Size = New System.Drawing.Size(656, 142)
        Me.sprdOnglet0.TabIndex = 0
        Me.sprdOnglet0.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet0_Sheet1
        '
        Me.sprdOnglet0_Sheet1.Reset()
        Me.sprdOnglet0_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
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
        Me.sprdOnglet0_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet0_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet0_Sheet1.ShowRowSelector = True
        Me.sprdOnglet0_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletRetirer0
        '
        Me.btnOngletRetirer0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer0.Location = New System.Drawing.Point(751, 94)
        Me.btnOngletRetirer0.Name = "btnOngletRetirer0"
        Me.btnOngletRetirer0.Size = New System.Drawing.Size(93, 46)
        Me.btnOngletRetirer0.TabIndex = 8
        Me.btnOngletRetirer0.Text = "Retirer"
        Me.btnOngletRetirer0.UseVisualStyleBackColor = True
        '
        'btnOngletPreciser0
        '
        Me.btnOngletPreciser0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletPreciser0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletPreciser0.Location = New System.Drawing.Point(659, 77)
        Me.btnOngletPreciser0.Name = "btnOngletPreciser0"
        Me.btnOngletPreciser0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletPreciser0.TabIndex = 4
        Me.btnOngletPreciser0.Text = "Préciser"
        Me.btnOngletPreciser0.UseVisualStyleBackColor = True
        '
        'btnOngletAfficher0
        '
        Me.btnOngletAfficher0.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher0.Location = New System.Drawing.Point(659, 41)
        Me.btnOngletAfficher0.Name = "btnOngletAfficher0"
        Me.btnOngletAfficher0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher0.TabIndex = 2
        Me.btnOngletAfficher0.Text = "Afficher..."
        Me.btnOngletAfficher0.UseVisualStyleBackColor = True
        '
        'fraConc
        '
        Me.fraConc.Controls.Add(Me.d2AjoutEquipe)
        Me.fraConc.Controls.Add(Me.lblBase)
        Me.fraConc.Controls.Add(Me.d2CantEtra)
        Me.fraConc.Controls.Add(Me.lblCate)
        Me.fraConc.Controls.Add(Me.d2ClubEtra)
        Me.fraConc.Controls.Add(Me.lblMiti)
        Me.fraConc.Controls.Add(Me.lblClub)
        Me.fraConc.Controls.Add(Me.lblType)
        Me.fraConc.Controls.Add(Me.d2AjoutLettre)
        Me.fraConc.Controls.Add(Me.lblGenr)
        Me.fraConc.Controls.Add(Me.lblNatu)
        Me.fraConc.Controls.Add(Me.lblDate)
        Me.fraConc.Controls.Add(Me.lblCateNome)
        Me.fraConc.Controls.Add(Me.lbl_Cate)
        Me.fraConc.Controls.Add(Me.lblConcVali)
        Me.fraConc.Controls.Add(Me.lbl_Type)
        Me.fraConc.Controls.Add(Me.lblConcMiti)
        Me.fraConc.Controls.Add(Me.lbl_Base)
        Me.fraConc.Controls.Add(Me.lblConc)
        Me.fraConc.Controls.Add(Me.lbl_Genr)
        Me.fraConc.Controls.Add(Me.lbl_Club)
        Me.fraConc.Controls.Add(Me.lbl_Date)
        Me.fraConc.Location = New System.Drawing.Point(1, 69)
        Me.fraConc.Name = "fraConc"
        Me.fraConc.Size = New System.Drawing.Size(414, 92)
        Me.fraConc.TabIndex = 0
        Me.fraConc.TabStop = False
        Me.fraConc.Text = "Concours"
        '
        'd2AjoutEquipe
        '
        Me.d2AjoutEquipe.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.d2AjoutEquipe.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2AjoutEquipe.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2AjoutEquipe.ListIndex = 0
        Me.d2AjoutEquipe.Location = New System.Drawing.Point(259, -3)
        Me.d2AjoutEquipe.Mask = ""
        Me.d2AjoutEquipe.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.d2AjoutEquipe.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2AjoutEquipe.Name = "d2AjoutEquipe"
        Me.d2AjoutEquipe.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2AjoutEquipe.SelLength = 0
        Me.d2AjoutEquipe.SelStart = 0
        Me.d2AjoutEquipe.Size = New System.Drawing.Size(90, 23)
        Me.d2AjoutEquipe.TabIndex = 11
        Me.d2AjoutEquipe.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2AjoutEquipe.ValeurDefaut = Nothing
        Me.d2AjoutEquipe.Visible = False
        '
        'lblBase
        '
        Me.lblBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBase.Location = New System.Drawing.Point(367, 69)
        Me.lblBase.Name = "lblBase"
        Me.lblBase.Size = New System.Drawing.Size(35, 17)
        Me.lblBase.TabIndex = 12
        '
        'd2CantEtra
        '
        Me.d2CantEtra.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.d2CantEtra.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2CantEtra.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2CantEtra.ListIndex = 0
        Me.d2CantEtra.Location = New System.Drawing.Point(230, -3)
        Me.d2CantEtra.Mask = ""
        Me.d2CantEtra.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.d2CantEtra.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2CantEtra.Name = "d2CantEtra"
        Me.d2CantEtra.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2CantEtra.SelLength = 0
        Me.d2CantEtra.SelStart = 0
        Me.d2CantEtra.Size = New System.Drawing.Size(90, 23)
        Me.d2CantEtra.TabIndex = 10
        Me.d2CantEtra.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2CantEtra.ValeurDefaut = Nothing
        Me.d2CantEtra.Visible = False
        '
        'lblCate
        '
        Me.lblCate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCate.Location = New System.Drawing.Point(239, 69)
        Me.lblCate.Name = "lblCate"
        Me.lblCate.Size = New System.Drawing.Size(93, 17)
        Me.lblCate.TabIndex = 10
        '
        'd2ClubEtra
        '
        Me.d2ClubEtra.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.d2ClubEtra.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2ClubEtra.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2ClubEtra.ListIndex = 0
        Me.d2ClubEtra.Location = New System.Drawing.Point(206, -3)
        Me.d2ClubEtra.Mask = ""
        Me.d2ClubEtra.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.d2ClubEtra.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2ClubEtra.Name = "d2ClubEtra"
        Me.d2ClubEtra.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2ClubEtra.SelLength = 0
        Me.d2ClubEtra.SelStart = 0
        Me.d2ClubEtra.Size = New System.Drawing.Size(90, 23)
        Me.d2ClubEtra.TabIndex = 9
        Me.d2ClubEtra.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2ClubEtra.ValeurDefaut = Nothing
        Me.d2ClubEtra.Visible = False
        '
        'lblMiti
        '
        Me.lblMiti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMiti.Location = New System.Drawing.Point(239, 46)
        Me.lblMiti.Name = "lblMiti"
        Me.lblMiti.Size = New System.Drawing.Size(93, 17)
        Me.lblMiti.TabIndex = 8
        '
        'lblClub
        '
        Me.lblClub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClub.Location = New System.Drawing.Point(239, 23)
        Me.lblClub.Name = "lblClub"
        Me.lblClub.Size = New System.Drawing.Size(163, 17)
        Me.lblClub.TabIndex = 7
        '
        'lblType
        '
        Me.lblType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblType.Location = New System.Drawing.Point(47, 69)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(116, 17)
        Me.lblType.TabIndex = 5
        '
        'd2AjoutLettre
        '
        Me.d2AjoutLettre.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.d2AjoutLettre.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2AjoutLettre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2AjoutLettre.ListIndex = 0
        Me.d2AjoutLettre.Location = New System.Drawing.Point(183, -3)
        Me.d2AjoutLettre.Mask = ""
        Me.d2AjoutLettre.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.d2AjoutLettre.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2AjoutLettre.Name = "d2AjoutLettre"
        Me.d2AjoutLettre.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2AjoutLettre.SelLength = 0
        Me.d2AjoutLettre.SelStart = 0
        Me.d2AjoutLettre.Size = New System.Drawing.Size(90, 23)
        Me.d2AjoutLettre.TabIndex = 8
        Me.d2AjoutLettre.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2AjoutLettre.ValeurDefaut = Nothing
        Me.d2AjoutLettre.Visible = False
        '
        'lblGenr
        '
        Me.lblGenr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGenr.Location = New System.Drawing.Point(47, 46)
        Me.lblGenr.Name = "lblGenr"
        Me.lblGenr.Size = New System.Drawing.Size(116, 17)
        Me.lblGenr.TabIndex = 3
        '
        'lblNatu
        '
        Me.lblNatu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNatu.Location = New System.Drawing.Point(160, 0)
        Me.lblNatu.Name = "lblNatu"
        Me.lblNatu.Size = New System.Drawing.Size(17, 17)
        Me.lblNatu.TabIndex = 7
        Me.lblNatu.Visible = False
        '
        'lblDate
        '
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDate.Location = New System.Drawing.Point(47, 23)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(81, 17)
        Me.lblDate.TabIndex = 1
        '
        'lblCateNome
        '
        Me.lblCateNome.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCateNome.Location = New System.Drawing.Point(138, 0)
        Me.lblCateNome.Name = "lblCateNome"
        Me.lblCateNome.Size = New System.Drawing.Size(17, 17)
        Me.lblCateNome.TabIndex = 6
        Me.lblCateNome.Visible = False
        '
        'lbl_Cate
        '
        Me.lbl_Cate.AutoSize = True
        Me.lbl_Cate.Location = New System.Drawing.Point(175, 69)
        Me.lbl_Cate.Name = "lbl_Cate"
        Me.lbl_Cate.Size = New System.Drawing.Size(61, 15)
        Me.lbl_Cate.TabIndex = 9
        Me.lbl_Cate.Text = "Catégorie:"
        '
        'lblConcVali
        '
        Me.lblConcVali.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblConcVali.Location = New System.Drawing.Point(114, 0)
        Me.lblConcVali.Name = "lblConcVali"
        Me.lblConcVali.Size = New System.Drawing.Size(17, 17)
        Me.lblConcVali.TabIndex = 5
        Me.lblConcVali.Visible = False
        '
        'lbl_Type
        '
        Me.lbl_Type.AutoSize = True
        Me.lbl_Type.Location = New System.Drawing.Point(6, 69)
        Me.lbl_Type.Name = "lbl_Type"
        Me.lbl_Type.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Type.TabIndex = 4
        Me.lbl_Type.Text = "Type:"
        '
        'lblConcMiti
        '
        Me.lblConcMiti.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblConcMiti.Location = New System.Drawing.Point(90, 0)
        Me.lblConcMiti.Name = "lblConcMiti"
        Me.lblConcMiti.Size = New System.Drawing.Size(17, 17)
        Me.lblConcMiti.TabIndex = 4
        Me.lblConcMiti.Visible = False
        '
        'lbl_Base
        '
        Me.lbl_Base.AutoSize = True
        Me.lbl_Base.Location = New System.Drawing.Point(367, 46)
        Me.lbl_Base.Name = "lbl_Base"
        Me.lbl_Base.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Base.TabIndex = 11
        Me.lbl_Base.Text = "Basé:"
        '
        'lblConc
        '
        Me.lblConc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblConc.Location = New System.Drawing.Point(67, 0)
        Me.lblConc.Name = "lblConc"
        Me.lblConc.Size = New System.Drawing.Size(17, 17)
        Me.lblConc.TabIndex = 3
        Me.lblConc.Visible = False
        '
        'lbl_Genr
        '
        Me.lbl_Genr.AutoSize = True
        Me.lbl_Genr.Location = New System.Drawing.Point(6, 46)
        Me.lbl_Genr.Name = "lbl_Genr"
        Me.lbl_Genr.Size = New System.Drawing.Size(41, 15)
        Me.lbl_Genr.TabIndex = 2
        Me.lbl_Genr.Text = "Genre:"
        '
        'lbl_Club
        '
        Me.lbl_Club.AutoSize = True
        Me.lbl_Club.Location = New System.Drawing.Point(175, 23)
        Me.lbl_Club.Name = "lbl_Club"
        Me.lbl_Club.Size = New System.Drawing.Size(35, 15)
        Me.lbl_Club.TabIndex = 6
        Me.lbl_Club.Text = "Club:"
        '
        'lbl_Date
        '
        Me.lbl_Date.AutoSize = True
        Me.lbl_Date.Location = New System.Drawing.Point(6, 23)
        Me.lbl_Date.Name = "lbl_Date"
        Me.lbl_Date.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Date.TabIndex = 0
        Me.lbl_Date.Text = "Date:"
        '
        'fraEqui
        '
        Me.fraEqui.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.fraEqui.Controls.Add(Me.btnTiraManu)
        Me.fraEqui.Controls.Add(Me.lblNume)
        Me.fraEqui.Controls.Add(Me.lbl_Nume)
        Me.fraEqui.Location = New System.Drawing.Point(427, 69)
        Me.fraEqui.Name = "fraEqui"
        Me.fraEqui.Size = New System.Drawing.Size(129, 92)
        Me.fraEqui.TabIndex = 1
        Me.fraEqui.TabStop = False
        Me.fraEqui.Text = "Equipe"
        '
        'btnTiraManu
        '
        Me.btnTiraManu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiraManu.Location = New System.Drawing.Point(12, 57)
        Me.btnTiraManu.Name = "btnTiraManu"
        Me.btnTiraManu.Size = New System.Drawing.Size(105, 29)
        Me.btnTiraManu.TabIndex = 2
        Me.btnTiraManu.Text = "Tirage manuel..."
        Me.btnTiraManu.UseVisualStyleBackColor = True
        '
        'lblNume
        '
        Me.lblNume.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNume.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNume.Location = New System.Drawing.Point(76, 23)
        Me.lblNume.Name = "lblNume"
        Me.lblNume.Size = New System.Drawing.Size(46, 23)
        Me.lblNume.TabIndex = 1
        Me.lblNume.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_Nume
        '
        Me.lbl_Nume.AutoSize = True
        Me.lbl_Nume.Location = New System.Drawing.Point(12, 29)
        Me.lbl_Nume.Name = "lbl_Nume"
        Me.lbl_Nume.Size = New System.Drawing.Size(57, 15)
        Me.lbl_Nume.TabIndex = 0
        Me.lbl_Nume.Text = "N° tirage:"
        '
        'fraAffiDire
        '
        Me.fraAffiDire.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraAffiDire.Controls.Add(Me.btnAffiDire)
        Me.fraAffiDire.Controls.Add(Me.txtAffiDire1)
        Me.fraAffiDire.Controls.Add(Me.lbl_Joue)
        Me.fraAffiDire.Controls.Add(Me.txtAffiDire0)
        Me.fraAffiDire.Controls.Add(Me.lbl_NumeEqui)
        Me.fraAffiDire.Location = New System.Drawing.Point(568, 69)
        Me.fraAffiDire.Name = "fraAffiDire"
        Me.fraAffiDire.Size = New System.Drawing.Size(286, 92)
        Me.fraAffiDire.TabIndex = 2
        Me.fraAffiDire.TabStop = False
        Me.fraAffiDire.Text = "Affichage direct d'une équipe"
        '
        'btnAffiDire
        '
        Me.btnAffiDire.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAffiDire.Location = New System.Drawing.Point(171, 23)
        Me.btnAffiDire.Name = "btnAffiDire"
        Me.btnAffiDire.Size = New System.Drawing.Size(111, 63)
        Me.btnAffiDire.TabIndex = 4
        Me.btnAffiDire.Text = "&Afficher l'équipe correspondante"
        Me.btnAffiDire.UseVisualStyleBackColor = True
        '
        'txtAffiDire1
        '
        Me.txtAffiDire1.Location = New System.Drawing.Point(61, 52)
        Me.txtAffiDire1.Name = "txtAffiDire1"
        Me.txtAffiDire1.Size = New System.Drawing.Size(104, 23)
        Me.txtAffiDire1.TabIndex = 3
        '
        'lbl_Joue
        '
        Me.lbl_Joue.AutoSize = True
        Me.lbl_Joue.Location = New System.Drawing.Point(58, 28)
        Me.lbl_Joue.Name = "lbl_Joue"
        Me.lbl_Joue.Size = New System.Drawing.Size(101, 15)
        Me.lbl_Joue.TabIndex = 2
        Me.lbl_Joue.Text = "Nom d'un joueur:"
        '
        'txtAffiDire0
        '
        Me.txtAffiDire0.Location = New System.Drawing.Point(9, 52)
        Me.txtAffiDire0.Name = "txtAffiDire0"
        Me.txtAffiDire0.Size = New System.Drawing.Size(46, 23)
        Me.txtAffiDire0.TabIndex = 1
        '
        'lbl_NumeEqui
        '
        Me.lbl_NumeEqui.AutoSize = True
        Me.lbl_NumeEqui.Location = New System.Drawing.Point(6, 29)
        Me.lbl_NumeEqui.Name = "lbl_NumeEqui"
        Me.lbl_NumeEqui.Size = New System.Drawing.Size(24, 15)
        Me.lbl_NumeEqui.TabIndex = 0
        Me.lbl_NumeEqui.Text = "&N°:"
        '
        'lbl_NomEqui
        '
        Me.lbl_NomEqui.AutoSize = True
        Me.lbl_NomEqui.Location = New System.Drawing.Point(141, 171)
        Me.lbl_NomEqui.Name = "lbl_NomEqui"
        Me.lbl_NomEqui.Size = New System.Drawing.Size(98, 15)
        Me.lbl_NomEqui.TabIndex = 7
        Me.lbl_NomEqui.Text = "Nom de l'équipe:"
        '
        'txtChefEqui
        '
        Me.txtChefEqui.Location = New System.Drawing.Point(240, 165)
        Me.txtChefEqui.Name = "txtChefEqui"
        Me.txtChefEqui.Size = New System.Drawing.Size(238, 23)
        Me.txtChefEqui.TabIndex = 8
        '
        'chkDisquali
        '
        Me.chkDisquali.AutoSize = True
        Me.chkDisquali.Location = New System.Drawing.Point(548, 167)
        Me.chkDisquali.Name = "chkDisquali"
        Me.chkDisquali.Size = New System.Drawing.Size(125, 19)
        Me.chkDisquali.TabIndex = 9
        Me.chkDisquali.Text = "Equipe disqualifiée"
        Me.chkDisquali.UseVisualStyleBackColor = True
        '
        'FBOULE02
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(854, 381)
        Me.Controls.Add(Me.chkDisquali)
        Me.Controls.Add(Me.txtChefEqui)
        Me.Controls.Add(Me.lbl_NomEqui)
        Me.Controls.Add(Me.fraAffiDire)
        Me.Controls.Add(Me.fraEqui)
        Me.Controls.Add(Me.fraConc)
        Me.Controls.Add(Me.tabOnglet)
        Me.MinimumSize = New System.Drawing.Size(870, 420)
        Me.Name = "FBOULE02"
        Me.Text = "Gérer une équipe"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.fraConc, 0)
        Me.Controls.SetChildIndex(Me.fraEqui, 0)
        Me.Controls.SetChildIndex(Me.fraAffiDire, 0)
        Me.Controls.SetChildIndex(Me.lbl_NomEqui, 0)
        Me.Controls.SetChildIndex(Me.txtChefEqui, 0)
        Me.Controls.SetChildIndex(Me.chkDisquali, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.TabPage0.ResumeLayout(False)
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraConc.ResumeLayout(False)
        Me.fraConc.PerformLayout()
        Me.fraEqui.ResumeLayout(False)
        Me.fraEqui.PerformLayout()
        Me.fraAffiDire.ResumeLayout(False)
        Me.fraAffiDire.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnOngletRetirer0 As System.Windows.Forms.Button
    Public WithEvents btnOngletPreciser0 As System.Windows.Forms.Button
    Public WithEvents btnOngletAfficher0 As System.Windows.Forms.Button
    Public WithEvents btnOngletAjouter0 As System.Windows.Forms.Button
    Friend WithEvents fraConc As System.Windows.Forms.GroupBox
    Friend WithEvents fraEqui As System.Windows.Forms.GroupBox
    Friend WithEvents fraAffiDire As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_Cate As System.Windows.Forms.Label
    Friend WithEvents lbl_Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Base As System.Windows.Forms.Label
    Friend WithEvents lbl_Genr As System.Windows.Forms.Label
    Friend WithEvents lbl_Club As System.Windows.Forms.Label
    Friend WithEvents lbl_Date As System.Windows.Forms.Label
    Friend WithEvents lblBase As System.Windows.Forms.Label
    Friend WithEvents lblCate As System.Windows.Forms.Label
    Friend WithEvents lblMiti As System.Windows.Forms.Label
    Friend WithEvents lblClub As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblGenr As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Public WithEvents btnTiraManu As System.Windows.Forms.Button
    Friend WithEvents lblNume As System.Windows.Forms.Label
    Friend WithEvents lbl_Nume As System.Windows.Forms.Label
    Public WithEvents btnAffiDire As System.Windows.Forms.Button
    Friend WithEvents txtAffiDire1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Joue As System.Windows.Forms.Label
    Friend WithEvents txtAffiDire0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_NumeEqui As System.Windows.Forms.Label
    Public WithEvents btnAjoutEquipe As System.Windows.Forms.Button
    Public WithEvents btnAjoutLettre As System.Windows.Forms.Button
    Public WithEvents btnAjoutEtranger As System.Windows.Forms.Button
    Public WithEvents btnAjoutNonLic As System.Windows.Forms.Button
    Friend WithEvents lblConc As System.Windows.Forms.Label
    Friend WithEvents lblConcMiti As System.Windows.Forms.Label
    Friend WithEvents lblCateNome As System.Windows.Forms.Label
    Friend WithEvents lblConcVali As System.Windows.Forms.Label
    Friend WithEvents lblNatu As System.Windows.Forms.Label
    Friend WithEvents d2CantEtra As MetaM.cMetaM
    Friend WithEvents d2ClubEtra As MetaM.cMetaM
    Friend WithEvents d2AjoutLettre As MetaM.cMetaM
    Friend WithEvents d2AjoutEquipe As MetaM.cMetaM
    Protected Friend WithEvents TabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents lbl_NomEqui As Label
    Friend WithEvents txtChefEqui As TextBox
    Friend WithEvents chkDisquali As System.Windows.Forms.CheckBox
End Class
