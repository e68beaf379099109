<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBOULE08
    Inherits BoulesNet.FBASE001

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
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.btnGestTerrains = New System.Windows.Forms.Button()
        Me.fraConc = New System.Windows.Forms.GroupBox()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.lblCate = New System.Windows.Forms.Label()
        Me.lblLiblConc = New System.Windows.Forms.Label()
        Me.lblMiti = New System.Windows.Forms.Label()
        Me.lblClub = New System.Windows.Forms.Label()
        Me.lblType = New System.Windows.Forms.Label()
        Me.lblGenr = New System.Windows.Forms.Label()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lbl_Cate = New System.Windows.Forms.Label()
        Me.lbl_Type = New System.Windows.Forms.Label()
        Me.lbl_Base = New System.Windows.Forms.Label()
        Me.lbl_Genr = New System.Windows.Forms.Label()
        Me.lbl_Club = New System.Windows.Forms.Label()
        Me.lbl_Date = New System.Windows.Forms.Label()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.btnCreerMatch = New System.Windows.Forms.Button()
        Me.chkListeMatchs = New System.Windows.Forms.CheckBox()
        Me.btnValider = New System.Windows.Forms.Button()
        Me.btnHist = New System.Windows.Forms.Button()
        Me.txtTira = New System.Windows.Forms.TextBox()
        Me.cboTour = New System.Windows.Forms.ComboBox()
        Me.lbl_NumeTire = New System.Windows.Forms.Label()
        Me.lbl_Tour = New System.Windows.Forms.Label()
        Me.cboEqui = New System.Windows.Forms.ComboBox()
        Me.lbl_Equi = New System.Windows.Forms.Label()
        Me.btnOngletRetirer0 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser0 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher0 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter0 = New System.Windows.Forms.Button()
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler1 = New System.Windows.Forms.Button()
        Me.btnOngletModifier1 = New System.Windows.Forms.Button()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet2 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler2 = New System.Windows.Forms.Button()
        Me.btnOngletModifier2 = New System.Windows.Forms.Button()
        Me.tabPage3 = New System.Windows.Forms.TabPage()
        Me.cboNbQual = New System.Windows.Forms.ComboBox()
        Me.fraDonn = New System.Windows.Forms.GroupBox()
        Me.htmDonn = New TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel()
        Me.sprdOnglet3 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet3_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnQualTourFina = New System.Windows.Forms.Button()
        Me.btnOngletAnnuler3 = New System.Windows.Forms.Button()
        Me.btnOngletModifier3 = New System.Windows.Forms.Button()
        Me.lbl_NbreQual = New System.Windows.Forms.Label()
        Me.btnTourFina = New System.Windows.Forms.Button()
        Me.lblConc = New System.Windows.Forms.Label()
        Me.fraConc.SuspendLayout()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage1.SuspendLayout()
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage2.SuspendLayout()
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage3.SuspendLayout()
        Me.fraDonn.SuspendLayout()
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnGestionFermer
        '
        Me.btnGestionFermer.Location = New System.Drawing.Point(876, 3)
        '
        'btnGestionAnnuler
        '
        Me.btnGestionAnnuler.Location = New System.Drawing.Point(923, 3)
        '
        'btnGestionEnregistrer
        '
        Me.btnGestionEnregistrer.Location = New System.Drawing.Point(827, 3)
        '
        'btnGestionListe
        '
        Me.btnGestionListe.Location = New System.Drawing.Point(574, 3)
        '
        'btnGestionDernier
        '
        Me.btnGestionDernier.Location = New System.Drawing.Point(535, 3)
        '
        'btnGestionSuivant
        '
        Me.btnGestionSuivant.Location = New System.Drawing.Point(506, 3)
        '
        'btnGestionPrecedent
        '
        Me.btnGestionPrecedent.Location = New System.Drawing.Point(477, 3)
        '
        'btnGestionPremier
        '
        Me.btnGestionPremier.Location = New System.Drawing.Point(448, 3)
        '
        'lblGestionMode
        '
        Me.lblGestionMode.Location = New System.Drawing.Point(494, 6)
        '
        'btnGestTerrains
        '
        Me.btnGestTerrains.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnGestTerrains.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGestTerrains.Location = New System.Drawing.Point(885, 75)
        Me.btnGestTerrains.Name = "btnGestTerrains"
        Me.btnGestTerrains.Size = New System.Drawing.Size(111, 63)
        Me.btnGestTerrains.TabIndex = 4
        Me.btnGestTerrains.Text = "&Utilisation des terrains…"
        Me.btnGestTerrains.UseVisualStyleBackColor = True
        '
        'fraConc
        '
        Me.fraConc.Controls.Add(Me.lblBase)
        Me.fraConc.Controls.Add(Me.lblCate)
        Me.fraConc.Controls.Add(Me.lblLiblConc)
        Me.fraConc.Controls.Add(Me.lblMiti)
        Me.fraConc.Controls.Add(Me.lblClub)
        Me.fraConc.Controls.Add(Me.lblType)
        Me.fraConc.Controls.Add(Me.lblGenr)
        Me.fraConc.Controls.Add(Me.lblDate)
        Me.fraConc.Controls.Add(Me.lbl_Cate)
        Me.fraConc.Controls.Add(Me.lbl_Type)
        Me.fraConc.Controls.Add(Me.lbl_Base)
        Me.fraConc.Controls.Add(Me.lbl_Genr)
        Me.fraConc.Controls.Add(Me.lbl_Club)
        Me.fraConc.Controls.Add(Me.lbl_Date)
        Me.fraConc.Location = New System.Drawing.Point(0, 69)
        Me.fraConc.Name = "fraConc"
        Me.fraConc.Size = New System.Drawing.Size(735, 69)
        Me.fraConc.TabIndex = 0
        Me.fraConc.TabStop = False
        Me.fraConc.Text = "Concours"
        '
        'lblBase
        '
        Me.lblBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBase.Location = New System.Drawing.Point(630, 46)
        Me.lblBase.Name = "lblBase"
        Me.lblBase.Size = New System.Drawing.Size(35, 17)
        Me.lblBase.TabIndex = 13
        '
        'lblCate
        '
        Me.lblCate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCate.Location = New System.Drawing.Point(630, 23)
        Me.lblCate.Name = "lblCate"
        Me.lblCate.Size = New System.Drawing.Size(93, 17)
        Me.lblCate.TabIndex = 11
        '
        'lblLiblConc
        '
        Me.lblLiblConc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLiblConc.Location = New System.Drawing.Point(134, 46)
        Me.lblLiblConc.Name = "lblLiblConc"
        Me.lblLiblConc.Size = New System.Drawing.Size(297, 17)
        Me.lblLiblConc.TabIndex = 6
        '
        'lblMiti
        '
        Me.lblMiti.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMiti.Location = New System.Drawing.Point(437, 46)
        Me.lblMiti.Name = "lblMiti"
        Me.lblMiti.Size = New System.Drawing.Size(116, 17)
        Me.lblMiti.TabIndex = 9
        '
        'lblClub
        '
        Me.lblClub.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClub.Location = New System.Drawing.Point(192, 23)
        Me.lblClub.Name = "lblClub"
        Me.lblClub.Size = New System.Drawing.Size(163, 17)
        Me.lblClub.TabIndex = 5
        '
        'lblType
        '
        Me.lblType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblType.Location = New System.Drawing.Point(437, 23)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(116, 17)
        Me.lblType.TabIndex = 8
        '
        'lblGenr
        '
        Me.lblGenr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGenr.Location = New System.Drawing.Point(47, 46)
        Me.lblGenr.Name = "lblGenr"
        Me.lblGenr.Size = New System.Drawing.Size(81, 17)
        Me.lblGenr.TabIndex = 3
        '
        'lblDate
        '
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDate.Location = New System.Drawing.Point(47, 23)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(81, 17)
        Me.lblDate.TabIndex = 1
        '
        'lbl_Cate
        '
        Me.lbl_Cate.AutoSize = True
        Me.lbl_Cate.Location = New System.Drawing.Point(566, 23)
        Me.lbl_Cate.Name = "lbl_Cate"
        Me.lbl_Cate.Size = New System.Drawing.Size(61, 15)
        Me.lbl_Cate.TabIndex = 10
        Me.lbl_Cate.Text = "Catégorie:"
        '
        'lbl_Type
        '
        Me.lbl_Type.AutoSize = True
        Me.lbl_Type.Location = New System.Drawing.Point(385, 23)
        Me.lbl_Type.Name = "lbl_Type"
        Me.lbl_Type.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Type.TabIndex = 7
        Me.lbl_Type.Text = "Type:"
        '
        'lbl_Base
        '
        Me.lbl_Base.AutoSize = True
        Me.lbl_Base.Location = New System.Drawing.Point(566, 46)
        Me.lbl_Base.Name = "lbl_Base"
        Me.lbl_Base.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Base.TabIndex = 12
        Me.lbl_Base.Text = "Basé:"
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
        Me.lbl_Club.Location = New System.Drawing.Point(140, 23)
        Me.lbl_Club.Name = "lbl_Club"
        Me.lbl_Club.Size = New System.Drawing.Size(35, 15)
        Me.lbl_Club.TabIndex = 4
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
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.tabPage1)
        Me.tabOnglet.Controls.Add(Me.tabPage2)
        Me.tabOnglet.Controls.Add(Me.tabPage3)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 144)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(1015, 470)
        Me.tabOnglet.TabIndex = 5
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.btnCreerMatch)
        Me.tabPage0.Controls.Add(Me.chkListeMatchs)
        Me.tabPage0.Controls.Add(Me.btnValider)
        Me.tabPage0.Controls.Add(Me.btnHist)
        Me.tabPage0.Controls.Add(Me.txtTira)
        Me.tabPage0.Controls.Add(Me.cboTour)
        Me.tabPage0.Controls.Add(Me.lbl_NumeTire)
        Me.tabPage0.Controls.Add(Me.lbl_Tour)
        Me.tabPage0.Controls.Add(Me.cboEqui)
        Me.tabPage0.Controls.Add(Me.lbl_Equi)
        Me.tabPage0.Controls.Add(Me.btnOngletRetirer0)
        Me.tabPage0.Controls.Add(Me.btnOngletPreciser0)
        Me.tabPage0.Controls.Add(Me.btnOngletAfficher0)
        Me.tabPage0.Controls.Add(Me.btnOngletAjouter0)
        Me.tabPage0.Controls.Add(Me.sprdOnglet0)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(1007, 442)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = "Equipes"
        '
        'btnCreerMatch
        '
        Me.btnCreerMatch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreerMatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCreerMatch.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreerMatch.Location = New System.Drawing.Point(727, 271)
        Me.btnCreerMatch.Name = "btnCreerMatch"
        Me.btnCreerMatch.Size = New System.Drawing.Size(251, 75)
        Me.btnCreerMatch.TabIndex = 13
        Me.btnCreerMatch.Text = "Créer prochains matchs"
        Me.btnCreerMatch.UseVisualStyleBackColor = True
        '
        'chkListeMatchs
        '
        Me.chkListeMatchs.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkListeMatchs.AutoSize = True
        Me.chkListeMatchs.Location = New System.Drawing.Point(727, 256)
        Me.chkListeMatchs.Name = "chkListeMatchs"
        Me.chkListeMatchs.Size = New System.Drawing.Size(54, 19)
        Me.chkListeMatchs.TabIndex = 14
        Me.chkListeMatchs.Text = "Lister"
        Me.chkListeMatchs.UseVisualStyleBackColor = True
        '
        'btnValider
        '
        Me.btnValider.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnValider.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnValider.Location = New System.Drawing.Point(820, 63)
        Me.btnValider.Name = "btnValider"
        Me.btnValider.Size = New System.Drawing.Size(117, 35)
        Me.btnValider.TabIndex = 7
        Me.btnValider.Text = "Valider tirage"
        Me.btnValider.UseVisualStyleBackColor = True
        '
        'btnHist
        '
        Me.btnHist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHist.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnHist.Location = New System.Drawing.Point(820, 110)
        Me.btnHist.Name = "btnHist"
        Me.btnHist.Size = New System.Drawing.Size(117, 35)
        Me.btnHist.TabIndex = 8
        Me.btnHist.Text = "Historique des tirages..."
        Me.btnHist.UseVisualStyleBackColor = True
        '
        'txtTira
        '
        Me.txtTira.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTira.Location = New System.Drawing.Point(766, 66)
        Me.txtTira.Name = "txtTira"
        Me.txtTira.Size = New System.Drawing.Size(28, 23)
        Me.txtTira.TabIndex = 6
        '
        'cboTour
        '
        Me.cboTour.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTour.BackColor = System.Drawing.SystemColors.Window
        Me.cboTour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTour.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboTour.FormattingEnabled = True
        Me.cboTour.Location = New System.Drawing.Point(768, 37)
        Me.cboTour.Name = "cboTour"
        Me.cboTour.Size = New System.Drawing.Size(233, 23)
        Me.cboTour.TabIndex = 4
        '
        'lbl_NumeTire
        '
        Me.lbl_NumeTire.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_NumeTire.Location = New System.Drawing.Point(701, 72)
        Me.lbl_NumeTire.Name = "lbl_NumeTire"
        Me.lbl_NumeTire.Size = New System.Drawing.Size(58, 17)
        Me.lbl_NumeTire.TabIndex = 5
        Me.lbl_NumeTire.Text = "&N° tiré:"
        '
        'lbl_Tour
        '
        Me.lbl_Tour.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Tour.Location = New System.Drawing.Point(701, 43)
        Me.lbl_Tour.Name = "lbl_Tour"
        Me.lbl_Tour.Size = New System.Drawing.Size(58, 17)
        Me.lbl_Tour.TabIndex = 3
        Me.lbl_Tour.Text = "&Tour:"
        '
        'cboEqui
        '
        Me.cboEqui.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEqui.BackColor = System.Drawing.SystemColors.Window
        Me.cboEqui.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEqui.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboEqui.FormattingEnabled = True
        Me.cboEqui.Location = New System.Drawing.Point(768, 8)
        Me.cboEqui.Name = "cboEqui"
        Me.cboEqui.Size = New System.Drawing.Size(233, 23)
        Me.cboEqui.TabIndex = 2
        '
        'lbl_Equi
        '
        Me.lbl_Equi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Equi.Location = New System.Drawing.Point(701, 14)
        Me.lbl_Equi.Name = "lbl_Equi"
        Me.lbl_Equi.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Equi.TabIndex = 1
        Me.lbl_Equi.Text = "&Equipe:"
        '
        'btnOngletRetirer0
        '
        Me.btnOngletRetirer0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer0.Location = New System.Drawing.Point(706, 208)
        Me.btnOngletRetirer0.Name = "btnOngletRetirer0"
        Me.btnOngletRetirer0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletRetirer0.TabIndex = 12
        Me.btnOngletRetirer0.Text = "Retirer"
        Me.btnOngletRetirer0.UseVisualStyleBackColor = True
        '
        'btnOngletPreciser0
        '
        Me.btnOngletPreciser0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletPreciser0.Location = New System.Drawing.Point(706, 173)
        Me.btnOngletPreciser0.Name = "btnOngletPreciser0"
        Me.btnOngletPreciser0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletPreciser0.TabIndex = 11
        Me.btnOngletPreciser0.Text = "Préciser"
        Me.btnOngletPreciser0.UseVisualStyleBackColor = True
        '
        'btnOngletAfficher0
        '
        Me.btnOngletAfficher0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher0.Location = New System.Drawing.Point(706, 138)
        Me.btnOngletAfficher0.Name = "btnOngletAfficher0"
        Me.btnOngletAfficher0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher0.TabIndex = 10
        Me.btnOngletAfficher0.Text = "Afficher..."
        Me.btnOngletAfficher0.UseVisualStyleBackColor = True
        '
        'btnOngletAjouter0
        '
        Me.btnOngletAjouter0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAjouter0.Location = New System.Drawing.Point(706, 104)
        Me.btnOngletAjouter0.Name = "btnOngletAjouter0"
        Me.btnOngletAjouter0.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter0.TabIndex = 9
        Me.btnOngletAjouter0.Text = "Ajouter..."
        Me.btnOngletAjouter0.UseVisualStyleBackColor = True
        '
        'sprdOnglet0
        '
        Me.sprdOnglet0.AccessibleDescription = ""
        Me.sprdOnglet0.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet0.AutoClipboard = False
        Me.sprdOnglet0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet0.CellNoteIndicatorVisible = False
        Me.sprdOnglet0.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Single
        Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Single
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Columns
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(698, 442)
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
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage1.Controls.Add(Me.sprdOnglet1)
        Me.tabPage1.Controls.Add(Me.btnOngletAnnuler1)
        Me.tabPage1.Controls.Add(Me.btnOngletModifier1)
        Me.tabPage1.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(1007, 442)
        Me.tabPage1.TabIndex = 1
        Me.tabPage1.Text = "Matchs en cours"
        '
        'sprdOnglet1
        '
        Me.sprdOnglet1.AccessibleDescription = ""
        Me.sprdOnglet1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet1.AutoClipboard = False
        Me.sprdOnglet1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet1.CellNoteIndicatorVisible = False
        Me.sprdOnglet1.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Single
        Me.sprdOnglet1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet1.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet1.Name = "sprdOnglet1"
        Me.sprdOnglet1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Single
        Me.sprdOnglet1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet1_Sheet1})
        Me.sprdOnglet1.Size = New System.Drawing.Size(1009, 398)
        Me.sprdOnglet1.TabIndex = 0
        Me.sprdOnglet1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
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
        TextCellType2.MaxLength = 1000
        TextCellType2.ReadOnly = True
        TextCellType2.ShrinkToFit = True
        TextCellType2.Static = True
        TextCellType2.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet1_Sheet1.DefaultStyle.CellType = TextCellType2
        Me.sprdOnglet1_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet1_Sheet1.DefaultStyle.Renderer = TextCellType2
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
        'btnOngletAnnuler1
        '
        Me.btnOngletAnnuler1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler1.Location = New System.Drawing.Point(338, 404)
        Me.btnOngletAnnuler1.Name = "btnOngletAnnuler1"
        Me.btnOngletAnnuler1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler1.TabIndex = 2
        Me.btnOngletAnnuler1.Text = "Annuler"
        Me.btnOngletAnnuler1.UseVisualStyleBackColor = True
        '
        'btnOngletModifier1
        '
        Me.btnOngletModifier1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier1.Location = New System.Drawing.Point(239, 404)
        Me.btnOngletModifier1.Name = "btnOngletModifier1"
        Me.btnOngletModifier1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier1.TabIndex = 1
        Me.btnOngletModifier1.Text = "Modif/Enreg"
        Me.btnOngletModifier1.UseVisualStyleBackColor = True
        '
        'tabPage2
        '
        Me.tabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage2.Controls.Add(Me.sprdOnglet2)
        Me.tabPage2.Controls.Add(Me.btnOngletAnnuler2)
        Me.tabPage2.Controls.Add(Me.btnOngletModifier2)
        Me.tabPage2.Location = New System.Drawing.Point(4, 24)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Size = New System.Drawing.Size(1007, 442)
        Me.tabPage2.TabIndex = 2
        Me.tabPage2.Text = "Matchs joués"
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
        Me.sprdOnglet2.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Single
        Me.sprdOnglet2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet2.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet2.Name = "sprdOnglet2"
        Me.sprdOnglet2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Single
        Me.sprdOnglet2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet2_Sheet1})
        Me.sprdOnglet2.Size = New System.Drawing.Size(1009, 398)
        Me.sprdOnglet2.TabIndex = 0
        Me.sprdOnglet2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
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
        TextCellType3.MaxLength = 1000
        TextCellType3.ReadOnly = True
        TextCellType3.ShrinkToFit = True
        TextCellType3.Static = True
        TextCellType3.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet2_Sheet1.DefaultStyle.CellType = TextCellType3
        Me.sprdOnglet2_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet2_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet2_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet2_Sheet1.DefaultStyle.Renderer = TextCellType3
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
        Me.btnOngletAnnuler2.Location = New System.Drawing.Point(338, 404)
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
        Me.btnOngletModifier2.Location = New System.Drawing.Point(239, 404)
        Me.btnOngletModifier2.Name = "btnOngletModifier2"
        Me.btnOngletModifier2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier2.TabIndex = 1
        Me.btnOngletModifier2.Text = "Modif/Enreg"
        Me.btnOngletModifier2.UseVisualStyleBackColor = True
        '
        'tabPage3
        '
        Me.tabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage3.Controls.Add(Me.cboNbQual)
        Me.tabPage3.Controls.Add(Me.fraDonn)
        Me.tabPage3.Controls.Add(Me.sprdOnglet3)
        Me.tabPage3.Controls.Add(Me.btnQualTourFina)
        Me.tabPage3.Controls.Add(Me.btnOngletAnnuler3)
        Me.tabPage3.Controls.Add(Me.btnOngletModifier3)
        Me.tabPage3.Controls.Add(Me.lbl_NbreQual)
        Me.tabPage3.Location = New System.Drawing.Point(4, 24)
        Me.tabPage3.Name = "tabPage3"
        Me.tabPage3.Size = New System.Drawing.Size(1007, 442)
        Me.tabPage3.TabIndex = 3
        Me.tabPage3.Text = "Classement"
        '
        'cboNbQual
        '
        Me.cboNbQual.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNbQual.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboNbQual.FormattingEnabled = True
        Me.cboNbQual.Items.AddRange(New Object() {"5", "7", "10", "14", "15"})
        Me.cboNbQual.Location = New System.Drawing.Point(870, 9)
        Me.cboNbQual.Name = "cboNbQual"
        Me.cboNbQual.Size = New System.Drawing.Size(44, 23)
        Me.cboNbQual.TabIndex = 4
        '
        'fraDonn
        '
        Me.fraDonn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraDonn.Controls.Add(Me.htmDonn)
        Me.fraDonn.Location = New System.Drawing.Point(645, 75)
        Me.fraDonn.Name = "fraDonn"
        Me.fraDonn.Size = New System.Drawing.Size(352, 365)
        Me.fraDonn.TabIndex = 6
        Me.fraDonn.TabStop = False
        Me.fraDonn.Text = "Données"
        '
        'htmDonn
        '
        Me.htmDonn.AutoScroll = True
        Me.htmDonn.BackColor = System.Drawing.SystemColors.Control
        Me.htmDonn.BaseStylesheet = Nothing
        Me.htmDonn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.htmDonn.IsContextMenuEnabled = False
        Me.htmDonn.IsSelectionEnabled = False
        Me.htmDonn.Location = New System.Drawing.Point(3, 19)
        Me.htmDonn.Name = "htmDonn"
        Me.htmDonn.Size = New System.Drawing.Size(346, 343)
        Me.htmDonn.TabIndex = 0
        Me.htmDonn.Text = Nothing
        '
        'sprdOnglet3
        '
        Me.sprdOnglet3.AccessibleDescription = ""
        Me.sprdOnglet3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet3.AutoClipboard = False
        Me.sprdOnglet3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet3.CellNoteIndicatorVisible = False
        Me.sprdOnglet3.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet3.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Single
        Me.sprdOnglet3.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet3.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet3.Name = "sprdOnglet3"
        Me.sprdOnglet3.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Single
        Me.sprdOnglet3.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet3.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet3_Sheet1})
        Me.sprdOnglet3.Size = New System.Drawing.Size(645, 400)
        Me.sprdOnglet3.TabIndex = 0
        Me.sprdOnglet3.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet3_Sheet1
        '
        Me.sprdOnglet3_Sheet1.Reset()
        Me.sprdOnglet3_Sheet1.SheetName = "Sheet1"
        Me.sprdOnglet3_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdOnglet3_Sheet1.ColumnCount = 0
        Me.sprdOnglet3_Sheet1.RowCount = 0
        Me.sprdOnglet3_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet3_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet3_Sheet1.AutoCalculation = False
        TextCellType4.MaxLength = 1000
        TextCellType4.ReadOnly = True
        TextCellType4.ShrinkToFit = True
        TextCellType4.Static = True
        TextCellType4.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet3_Sheet1.DefaultStyle.CellType = TextCellType4
        Me.sprdOnglet3_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet3_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet3_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet3_Sheet1.DefaultStyle.Renderer = TextCellType4
        Me.sprdOnglet3_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet3_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdOnglet3_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet3_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet3_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet3_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet3_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet3_Sheet1.ShowRowSelector = True
        Me.sprdOnglet3_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnQualTourFina
        '
        Me.btnQualTourFina.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnQualTourFina.Location = New System.Drawing.Point(729, 42)
        Me.btnQualTourFina.Name = "btnQualTourFina"
        Me.btnQualTourFina.Size = New System.Drawing.Size(169, 29)
        Me.btnQualTourFina.TabIndex = 5
        Me.btnQualTourFina.Text = "Qualifier pour tours finaux"
        Me.btnQualTourFina.UseVisualStyleBackColor = True
        '
        'btnOngletAnnuler3
        '
        Me.btnOngletAnnuler3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler3.Location = New System.Drawing.Point(338, 406)
        Me.btnOngletAnnuler3.Name = "btnOngletAnnuler3"
        Me.btnOngletAnnuler3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler3.TabIndex = 2
        Me.btnOngletAnnuler3.Text = "Annuler"
        Me.btnOngletAnnuler3.UseVisualStyleBackColor = True
        '
        'btnOngletModifier3
        '
        Me.btnOngletModifier3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier3.Location = New System.Drawing.Point(239, 406)
        Me.btnOngletModifier3.Name = "btnOngletModifier3"
        Me.btnOngletModifier3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier3.TabIndex = 1
        Me.btnOngletModifier3.Text = "Modif/Enreg"
        Me.btnOngletModifier3.UseVisualStyleBackColor = True
        '
        'lbl_NbreQual
        '
        Me.lbl_NbreQual.AutoSize = True
        Me.lbl_NbreQual.Location = New System.Drawing.Point(694, 17)
        Me.lbl_NbreQual.Name = "lbl_NbreQual"
        Me.lbl_NbreQual.Size = New System.Drawing.Size(163, 15)
        Me.lbl_NbreQual.TabIndex = 3
        Me.lbl_NbreQual.Text = "Nombre d'équipes à &qualifier:"
        '
        'btnTourFina
        '
        Me.btnTourFina.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTourFina.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTourFina.Location = New System.Drawing.Point(756, 75)
        Me.btnTourFina.Name = "btnTourFina"
        Me.btnTourFina.Size = New System.Drawing.Size(111, 63)
        Me.btnTourFina.TabIndex = 3
        Me.btnTourFina.Text = "Tours finaux..."
        Me.btnTourFina.UseVisualStyleBackColor = True
        '
        'lblConc
        '
        Me.lblConc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblConc.Location = New System.Drawing.Point(741, 81)
        Me.lblConc.Name = "lblConc"
        Me.lblConc.Size = New System.Drawing.Size(17, 17)
        Me.lblConc.TabIndex = 1
        Me.lblConc.Visible = False
        '
        'FBOULE08
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 649)
        Me.Controls.Add(Me.lblConc)
        Me.Controls.Add(Me.btnTourFina)
        Me.Controls.Add(Me.btnGestTerrains)
        Me.Controls.Add(Me.fraConc)
        Me.Controls.Add(Me.tabOnglet)
        Me.MinimumSize = New System.Drawing.Size(1030, 686)
        Me.Name = "FBOULE08"
        Me.Text = "Gérer un groupe élargi"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.fraConc, 0)
        Me.Controls.SetChildIndex(Me.btnGestTerrains, 0)
        Me.Controls.SetChildIndex(Me.btnTourFina, 0)
        Me.Controls.SetChildIndex(Me.lblConc, 0)
        Me.fraConc.ResumeLayout(False)
        Me.fraConc.PerformLayout()
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        Me.tabPage0.PerformLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage1.ResumeLayout(False)
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage2.ResumeLayout(False)
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage3.ResumeLayout(False)
        Me.tabPage3.PerformLayout()
        Me.fraDonn.ResumeLayout(False)
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btnGestTerrains As System.Windows.Forms.Button
    Friend WithEvents fraConc As System.Windows.Forms.GroupBox
    Friend WithEvents lblBase As System.Windows.Forms.Label
    Friend WithEvents lblCate As System.Windows.Forms.Label
    Friend WithEvents lblLiblConc As System.Windows.Forms.Label
    Friend WithEvents lblMiti As System.Windows.Forms.Label
    Friend WithEvents lblClub As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents lblGenr As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lbl_Cate As System.Windows.Forms.Label
    Friend WithEvents lbl_Type As System.Windows.Forms.Label
    Friend WithEvents lbl_Base As System.Windows.Forms.Label
    Friend WithEvents lbl_Genr As System.Windows.Forms.Label
    Friend WithEvents lbl_Club As System.Windows.Forms.Label
    Friend WithEvents lbl_Date As System.Windows.Forms.Label
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
    Public WithEvents btnCreerMatch As System.Windows.Forms.Button
    Public WithEvents btnValider As System.Windows.Forms.Button
    Public WithEvents btnHist As System.Windows.Forms.Button
    Friend WithEvents txtTira As System.Windows.Forms.TextBox
    Friend WithEvents cboTour As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_NumeTire As System.Windows.Forms.Label
    Friend WithEvents lbl_Tour As System.Windows.Forms.Label
    Friend WithEvents cboEqui As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Equi As System.Windows.Forms.Label
    Public WithEvents btnOngletRetirer0 As System.Windows.Forms.Button
    Public WithEvents btnOngletPreciser0 As System.Windows.Forms.Button
    Public WithEvents btnOngletAfficher0 As System.Windows.Forms.Button
    Public WithEvents btnOngletAjouter0 As System.Windows.Forms.Button
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler1 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier1 As System.Windows.Forms.Button
    Protected Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet2_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler2 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier2 As System.Windows.Forms.Button
    Protected Friend WithEvents tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents fraDonn As System.Windows.Forms.GroupBox
    Friend WithEvents sprdOnglet3 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet3_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler3 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier3 As System.Windows.Forms.Button
    Public WithEvents btnTourFina As System.Windows.Forms.Button
    Protected Friend WithEvents btnQualTourFina As System.Windows.Forms.Button
    Friend WithEvents lbl_NbreQual As System.Windows.Forms.Label
    Friend WithEvents lblConc As System.Windows.Forms.Label
    Friend WithEvents htmDonn As TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel
    Friend WithEvents cboNbQual As System.Windows.Forms.ComboBox
    Friend WithEvents chkListeMatchs As System.Windows.Forms.CheckBox
End Class
