Partial Class FBOULE06
    Inherits BoulesNet.FBASE001
    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim CellType11 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.fraConc = New System.Windows.Forms.GroupBox()
        Me.lblBase = New System.Windows.Forms.Label()
        Me.lblCate = New System.Windows.Forms.Label()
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
        Me.btnResuInet = New System.Windows.Forms.Button()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.mskHeurFin = New MetaM.cMetaM()
        Me.txtPrixInsc = New System.Windows.Forms.NumericUpDown()
        Me.mskHeurDebu = New MetaM.cMetaM()
        Me.datDateFin = New MetaM.cMetaM()
        Me.datDateDebu = New MetaM.cMetaM()
        Me.txtJury = New System.Windows.Forms.TextBox()
        Me.txtArbi = New System.Windows.Forms.TextBox()
        Me.txtLieu = New System.Windows.Forms.TextBox()
        Me.txtRespTabl = New System.Windows.Forms.TextBox()
        Me.fraConcSeco = New System.Windows.Forms.GroupBox()
        Me.txtScor2 = New System.Windows.Forms.NumericUpDown()
        Me.txtScor1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl_ScorSecoA = New System.Windows.Forms.Label()
        Me.txtCompPerd = New System.Windows.Forms.TextBox()
        Me.txtCompVain = New System.Windows.Forms.TextBox()
        Me.lbl_PerdSeco = New System.Windows.Forms.Label()
        Me.lbl_ScorSeco = New System.Windows.Forms.Label()
        Me.lbl_VainSeco = New System.Windows.Forms.Label()
        Me.lbl_Jury = New System.Windows.Forms.Label()
        Me.lbl_ParJoue = New System.Windows.Forms.Label()
        Me.lbl_PrixInsc = New System.Windows.Forms.Label()
        Me.lbl_Arbi = New System.Windows.Forms.Label()
        Me.lbl_Lieu = New System.Windows.Forms.Label()
        Me.lbl_RespTabl = New System.Windows.Forms.Label()
        Me.lbl_DateFin = New System.Windows.Forms.Label()
        Me.lbl_DateDebu = New System.Windows.Forms.Label()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.txtNbJoueSansLice = New System.Windows.Forms.NumericUpDown()
        Me.txtNomsJoueSansLice = New System.Windows.Forms.TextBox()
        Me.txtObse = New System.Windows.Forms.TextBox()
        Me.optAlco = New System.Windows.Forms.GroupBox()
        Me.optAlcoN = New System.Windows.Forms.RadioButton()
        Me.optAlcoO = New System.Windows.Forms.RadioButton()
        Me.txtAlco = New System.Windows.Forms.TextBox()
        Me.optCiga = New System.Windows.Forms.GroupBox()
        Me.optCigaN = New System.Windows.Forms.RadioButton()
        Me.optCigaO = New System.Windows.Forms.RadioButton()
        Me.txtCiga = New System.Windows.Forms.TextBox()
        Me.optRappDisc = New System.Windows.Forms.GroupBox()
        Me.optRappDiscN = New System.Windows.Forms.RadioButton()
        Me.optRappDiscO = New System.Windows.Forms.RadioButton()
        Me.txtRappDiscExpl = New System.Windows.Forms.TextBox()
        Me.lbl_RappDisc = New System.Windows.Forms.Label()
        Me.lbl_RappDiscExpl = New System.Windows.Forms.Label()
        Me.txtRappDisc = New System.Windows.Forms.TextBox()
        Me.optTenuClub = New System.Windows.Forms.GroupBox()
        Me.optTenuClubN = New System.Windows.Forms.RadioButton()
        Me.optTenuClubO = New System.Windows.Forms.RadioButton()
        Me.txtTenuClub = New System.Windows.Forms.TextBox()
        Me.lbl_Obse = New System.Windows.Forms.Label()
        Me.lbl_NomsJoueSansLice = New System.Windows.Forms.Label()
        Me.lbl_NbJoueSansLice = New System.Windows.Forms.Label()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.optPlanPrix = New System.Windows.Forms.GroupBox()
        Me.optPlanPrixN = New System.Windows.Forms.RadioButton()
        Me.optPlanPrixO = New System.Windows.Forms.RadioButton()
        Me.txtPlanPrix = New System.Windows.Forms.TextBox()
        Me.fraRappPers = New System.Windows.Forms.GroupBox()
        Me.txtRappPers = New System.Windows.Forms.TextBox()
        Me.optAutrRema = New System.Windows.Forms.GroupBox()
        Me.optAutrRemaN = New System.Windows.Forms.RadioButton()
        Me.optAutrRemaO = New System.Windows.Forms.RadioButton()
        Me.txtAutrRema = New System.Windows.Forms.TextBox()
        Me.optTenuTabl = New System.Windows.Forms.GroupBox()
        Me.optTenuTablN = New System.Windows.Forms.RadioButton()
        Me.optTenuTablO = New System.Windows.Forms.RadioButton()
        Me.txtTenuTabl = New System.Windows.Forms.TextBox()
        Me.optEtatTerr = New System.Windows.Forms.GroupBox()
        Me.optEtatTerrN = New System.Windows.Forms.RadioButton()
        Me.optEtatTerrO = New System.Windows.Forms.RadioButton()
        Me.txtEtatTerr = New System.Windows.Forms.TextBox()
        Me.optRespHora = New System.Windows.Forms.GroupBox()
        Me.optRespHoraN = New System.Windows.Forms.RadioButton()
        Me.optRespHoraO = New System.Windows.Forms.RadioButton()
        Me.txtRespHora = New System.Windows.Forms.TextBox()
        Me.optPrixRepa = New System.Windows.Forms.GroupBox()
        Me.optPrixRepaN = New System.Windows.Forms.RadioButton()
        Me.optPrixRepaO = New System.Windows.Forms.RadioButton()
        Me.txtPrixRepa = New System.Windows.Forms.TextBox()
        Me.optCondTrav = New System.Windows.Forms.GroupBox()
        Me.optCondTravN = New System.Windows.Forms.RadioButton()
        Me.optCondTravO = New System.Windows.Forms.RadioButton()
        Me.txtCondTrav = New System.Windows.Forms.TextBox()
        Me.optPrixBois = New System.Windows.Forms.GroupBox()
        Me.optPrixBoisN = New System.Windows.Forms.RadioButton()
        Me.optPrixBoisO = New System.Windows.Forms.RadioButton()
        Me.txtPrixBois = New System.Windows.Forms.TextBox()
        Me.optContMate = New System.Windows.Forms.GroupBox()
        Me.optContMateN = New System.Windows.Forms.RadioButton()
        Me.optContMateO = New System.Windows.Forms.RadioButton()
        Me.txtContMate = New System.Windows.Forms.TextBox()
        Me.tabPage3 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet3 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet3_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletRetirer3 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser3 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher3 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter3 = New System.Windows.Forms.Button()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.txtTemps6 = New MetaM.cMetaM()
        Me.txtTemps5 = New MetaM.cMetaM()
        Me.txtTemps4 = New MetaM.cMetaM()
        Me.txtTemps3 = New MetaM.cMetaM()
        Me.txtTemps2 = New MetaM.cMetaM()
        Me.txtTemps1 = New MetaM.cMetaM()
        Me.cboJoue6 = New System.Windows.Forms.ComboBox()
        Me.cboJoue4 = New System.Windows.Forms.ComboBox()
        Me.cboJoue2 = New System.Windows.Forms.ComboBox()
        Me.cboJoue5 = New System.Windows.Forms.ComboBox()
        Me.cboJoue3 = New System.Windows.Forms.ComboBox()
        Me.cboJoue1 = New System.Windows.Forms.ComboBox()
        Me.txtPoidPese6 = New System.Windows.Forms.TextBox()
        Me.txtPoidPese4 = New System.Windows.Forms.TextBox()
        Me.txtPoid6 = New System.Windows.Forms.TextBox()
        Me.txtPoidPese5 = New System.Windows.Forms.TextBox()
        Me.txtPoid4 = New System.Windows.Forms.TextBox()
        Me.txtPoidPese2 = New System.Windows.Forms.TextBox()
        Me.txtPoid5 = New System.Windows.Forms.TextBox()
        Me.txtPoidPese3 = New System.Windows.Forms.TextBox()
        Me.txtPoid2 = New System.Windows.Forms.TextBox()
        Me.txtPoid3 = New System.Windows.Forms.TextBox()
        Me.txtPoidPese1 = New System.Windows.Forms.TextBox()
        Me.txtNume6 = New System.Windows.Forms.TextBox()
        Me.txtPoid1 = New System.Windows.Forms.TextBox()
        Me.lbl_Rema = New System.Windows.Forms.Label()
        Me.lbl_joue6 = New System.Windows.Forms.Label()
        Me.lbl_joue4 = New System.Windows.Forms.Label()
        Me.lbl_joue2 = New System.Windows.Forms.Label()
        Me.lbl_joue5 = New System.Windows.Forms.Label()
        Me.lbl_Temps = New System.Windows.Forms.Label()
        Me.lbl_PoidPese = New System.Windows.Forms.Label()
        Me.lbl_joue3 = New System.Windows.Forms.Label()
        Me.lbl_Poid = New System.Windows.Forms.Label()
        Me.lbl_Nume = New System.Windows.Forms.Label()
        Me.lbl_Marq = New System.Windows.Forms.Label()
        Me.lbl_joue1 = New System.Windows.Forms.Label()
        Me.txtNume4 = New System.Windows.Forms.TextBox()
        Me.txtNume5 = New System.Windows.Forms.TextBox()
        Me.txtNume2 = New System.Windows.Forms.TextBox()
        Me.txtNume3 = New System.Windows.Forms.TextBox()
        Me.txtRema = New System.Windows.Forms.TextBox()
        Me.txtMarq6 = New System.Windows.Forms.TextBox()
        Me.txtNume1 = New System.Windows.Forms.TextBox()
        Me.txtMarq4 = New System.Windows.Forms.TextBox()
        Me.txtMarq5 = New System.Windows.Forms.TextBox()
        Me.txtMarq2 = New System.Windows.Forms.TextBox()
        Me.txtMarq3 = New System.Windows.Forms.TextBox()
        Me.txtMarq1 = New System.Windows.Forms.TextBox()
        Me.fraConc.SuspendLayout()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        CType(Me.txtPrixInsc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraConcSeco.SuspendLayout()
        CType(Me.txtScor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtScor1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage1.SuspendLayout()
        CType(Me.txtNbJoueSansLice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.optAlco.SuspendLayout()
        Me.optCiga.SuspendLayout()
        Me.optRappDisc.SuspendLayout()
        Me.optTenuClub.SuspendLayout()
        Me.tabPage2.SuspendLayout()
        Me.optPlanPrix.SuspendLayout()
        Me.fraRappPers.SuspendLayout()
        Me.optAutrRema.SuspendLayout()
        Me.optTenuTabl.SuspendLayout()
        Me.optEtatTerr.SuspendLayout()
        Me.optRespHora.SuspendLayout()
        Me.optPrixRepa.SuspendLayout()
        Me.optCondTrav.SuspendLayout()
        Me.optPrixBois.SuspendLayout()
        Me.optContMate.SuspendLayout()
        Me.tabPage3.SuspendLayout()
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraConc
        '
        Me.fraConc.Controls.Add(Me.lblBase)
        Me.fraConc.Controls.Add(Me.lblCate)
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
        Me.fraConc.Size = New System.Drawing.Size(414, 92)
        Me.fraConc.TabIndex = 0
        Me.fraConc.TabStop = False
        Me.fraConc.Text = "Concours"
        '
        'lblBase
        '
        Me.lblBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBase.Location = New System.Drawing.Point(367, 69)
        Me.lblBase.Name = "lblBase"
        Me.lblBase.Size = New System.Drawing.Size(35, 17)
        Me.lblBase.TabIndex = 12
        '
        'lblCate
        '
        Me.lblCate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCate.Location = New System.Drawing.Point(239, 69)
        Me.lblCate.Name = "lblCate"
        Me.lblCate.Size = New System.Drawing.Size(93, 17)
        Me.lblCate.TabIndex = 10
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
        'lblGenr
        '
        Me.lblGenr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGenr.Location = New System.Drawing.Point(47, 46)
        Me.lblGenr.Name = "lblGenr"
        Me.lblGenr.Size = New System.Drawing.Size(116, 17)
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
        Me.lbl_Cate.Location = New System.Drawing.Point(175, 69)
        Me.lbl_Cate.Name = "lbl_Cate"
        Me.lbl_Cate.Size = New System.Drawing.Size(61, 15)
        Me.lbl_Cate.TabIndex = 9
        Me.lbl_Cate.Text = "Catégorie:"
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
        'lbl_Base
        '
        Me.lbl_Base.AutoSize = True
        Me.lbl_Base.Location = New System.Drawing.Point(367, 46)
        Me.lbl_Base.Name = "lbl_Base"
        Me.lbl_Base.Size = New System.Drawing.Size(34, 15)
        Me.lbl_Base.TabIndex = 11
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
        'btnResuInet
        '
        Me.btnResuInet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResuInet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnResuInet.Location = New System.Drawing.Point(548, 92)
        Me.btnResuInet.Name = "btnResuInet"
        Me.btnResuInet.Size = New System.Drawing.Size(233, 63)
        Me.btnResuInet.TabIndex = 1
        Me.btnResuInet.Text = "Envoyer les résultats sur l'Internet..."
        Me.btnResuInet.UseVisualStyleBackColor = True
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.tabPage1)
        Me.tabOnglet.Controls.Add(Me.tabPage2)
        Me.tabOnglet.Controls.Add(Me.tabPage3)
        Me.tabOnglet.Controls.Add(Me.tabPage4)
        Me.tabOnglet.Location = New System.Drawing.Point(2, 162)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(888, 451)
        Me.tabOnglet.TabIndex = 0
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.mskHeurFin)
        Me.tabPage0.Controls.Add(Me.txtPrixInsc)
        Me.tabPage0.Controls.Add(Me.mskHeurDebu)
        Me.tabPage0.Controls.Add(Me.datDateFin)
        Me.tabPage0.Controls.Add(Me.datDateDebu)
        Me.tabPage0.Controls.Add(Me.txtJury)
        Me.tabPage0.Controls.Add(Me.txtArbi)
        Me.tabPage0.Controls.Add(Me.txtLieu)
        Me.tabPage0.Controls.Add(Me.txtRespTabl)
        Me.tabPage0.Controls.Add(Me.fraConcSeco)
        Me.tabPage0.Controls.Add(Me.lbl_Jury)
        Me.tabPage0.Controls.Add(Me.lbl_ParJoue)
        Me.tabPage0.Controls.Add(Me.lbl_PrixInsc)
        Me.tabPage0.Controls.Add(Me.lbl_Arbi)
        Me.tabPage0.Controls.Add(Me.lbl_Lieu)
        Me.tabPage0.Controls.Add(Me.lbl_RespTabl)
        Me.tabPage0.Controls.Add(Me.lbl_DateFin)
        Me.tabPage0.Controls.Add(Me.lbl_DateDebu)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(880, 423)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = "Concours"
        '
        'mskHeurFin
        '
        Me.mskHeurFin.BackColor = System.Drawing.SystemColors.Window
        Me.mskHeurFin.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskHeurFin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mskHeurFin.ListIndex = 0
        Me.mskHeurFin.Location = New System.Drawing.Point(278, 41)
        Me.mskHeurFin.Mask = "00:00"
        Me.mskHeurFin.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.mskHeurFin.MaxLength = 0
        Me.mskHeurFin.MinimumSize = New System.Drawing.Size(23, 23)
        Me.mskHeurFin.Name = "mskHeurFin"
        Me.mskHeurFin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.mskHeurFin.SelLength = 0
        Me.mskHeurFin.SelStart = 0
        Me.mskHeurFin.Size = New System.Drawing.Size(38, 23)
        Me.mskHeurFin.TabIndex = 5
        Me.mskHeurFin.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmTime
        Me.mskHeurFin.ValeurDefaut = Nothing
        Me.mskHeurFin.Width = 38
        '
        'txtPrixInsc
        '
        Me.txtPrixInsc.Location = New System.Drawing.Point(138, 106)
        Me.txtPrixInsc.Name = "txtPrixInsc"
        Me.txtPrixInsc.Size = New System.Drawing.Size(47, 23)
        Me.txtPrixInsc.TabIndex = 9
        Me.txtPrixInsc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mskHeurDebu
        '
        Me.mskHeurDebu.BackColor = System.Drawing.SystemColors.Window
        Me.mskHeurDebu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskHeurDebu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mskHeurDebu.ListIndex = 0
        Me.mskHeurDebu.Location = New System.Drawing.Point(278, 13)
        Me.mskHeurDebu.Mask = "00:00"
        Me.mskHeurDebu.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.mskHeurDebu.MaxLength = 0
        Me.mskHeurDebu.MinimumSize = New System.Drawing.Size(23, 23)
        Me.mskHeurDebu.Name = "mskHeurDebu"
        Me.mskHeurDebu.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.mskHeurDebu.SelLength = 0
        Me.mskHeurDebu.SelStart = 0
        Me.mskHeurDebu.Size = New System.Drawing.Size(38, 23)
        Me.mskHeurDebu.TabIndex = 2
        Me.mskHeurDebu.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmTime
        Me.mskHeurDebu.ValeurDefaut = Nothing
        Me.mskHeurDebu.Width = 38
        '
        'datDateFin
        '
        Me.datDateFin.BackColor = System.Drawing.SystemColors.Window
        Me.datDateFin.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datDateFin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datDateFin.ListIndex = 0
        Me.datDateFin.Location = New System.Drawing.Point(161, 41)
        Me.datDateFin.Mask = "00/00/0000"
        Me.datDateFin.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datDateFin.MaxLength = 0
        Me.datDateFin.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datDateFin.Name = "datDateFin"
        Me.datDateFin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.datDateFin.SelLength = 0
        Me.datDateFin.SelStart = 0
        Me.datDateFin.Size = New System.Drawing.Size(90, 23)
        Me.datDateFin.TabIndex = 4
        Me.datDateFin.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datDateFin.ValeurDefaut = Nothing
        '
        'datDateDebu
        '
        Me.datDateDebu.BackColor = System.Drawing.SystemColors.Window
        Me.datDateDebu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datDateDebu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datDateDebu.ListIndex = 0
        Me.datDateDebu.Location = New System.Drawing.Point(161, 13)
        Me.datDateDebu.Mask = "00/00/0000"
        Me.datDateDebu.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datDateDebu.MaxLength = 0
        Me.datDateDebu.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datDateDebu.Name = "datDateDebu"
        Me.datDateDebu.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.datDateDebu.SelLength = 0
        Me.datDateDebu.SelStart = 0
        Me.datDateDebu.Size = New System.Drawing.Size(90, 23)
        Me.datDateDebu.TabIndex = 1
        Me.datDateDebu.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datDateDebu.ValeurDefaut = Nothing
        '
        'txtJury
        '
        Me.txtJury.Location = New System.Drawing.Point(138, 210)
        Me.txtJury.Multiline = True
        Me.txtJury.Name = "txtJury"
        Me.txtJury.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtJury.Size = New System.Drawing.Size(279, 57)
        Me.txtJury.TabIndex = 16
        '
        'txtArbi
        '
        Me.txtArbi.Location = New System.Drawing.Point(138, 176)
        Me.txtArbi.Name = "txtArbi"
        Me.txtArbi.Size = New System.Drawing.Size(279, 23)
        Me.txtArbi.TabIndex = 14
        '
        'txtLieu
        '
        Me.txtLieu.Location = New System.Drawing.Point(138, 72)
        Me.txtLieu.Name = "txtLieu"
        Me.txtLieu.Size = New System.Drawing.Size(279, 23)
        Me.txtLieu.TabIndex = 7
        '
        'txtRespTabl
        '
        Me.txtRespTabl.Location = New System.Drawing.Point(138, 141)
        Me.txtRespTabl.Name = "txtRespTabl"
        Me.txtRespTabl.Size = New System.Drawing.Size(279, 23)
        Me.txtRespTabl.TabIndex = 12
        '
        'fraConcSeco
        '
        Me.fraConcSeco.Controls.Add(Me.txtScor2)
        Me.fraConcSeco.Controls.Add(Me.txtScor1)
        Me.fraConcSeco.Controls.Add(Me.lbl_ScorSecoA)
        Me.fraConcSeco.Controls.Add(Me.txtCompPerd)
        Me.fraConcSeco.Controls.Add(Me.txtCompVain)
        Me.fraConcSeco.Controls.Add(Me.lbl_PerdSeco)
        Me.fraConcSeco.Controls.Add(Me.lbl_ScorSeco)
        Me.fraConcSeco.Controls.Add(Me.lbl_VainSeco)
        Me.fraConcSeco.Location = New System.Drawing.Point(432, 46)
        Me.fraConcSeco.Name = "fraConcSeco"
        Me.fraConcSeco.Size = New System.Drawing.Size(408, 138)
        Me.fraConcSeco.TabIndex = 17
        Me.fraConcSeco.TabStop = False
        Me.fraConcSeco.Text = "Concours secondaire:"
        '
        'txtScor2
        '
        Me.txtScor2.Location = New System.Drawing.Point(350, 98)
        Me.txtScor2.Name = "txtScor2"
        Me.txtScor2.Size = New System.Drawing.Size(47, 23)
        Me.txtScor2.TabIndex = 7
        Me.txtScor2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtScor1
        '
        Me.txtScor1.Location = New System.Drawing.Point(350, 52)
        Me.txtScor1.Name = "txtScor1"
        Me.txtScor1.Size = New System.Drawing.Size(47, 23)
        Me.txtScor1.TabIndex = 3
        Me.txtScor1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtScor1.Value = New Decimal(New Integer() {13, 0, 0, 0})
        '
        'lbl_ScorSecoA
        '
        Me.lbl_ScorSecoA.AutoSize = True
        Me.lbl_ScorSecoA.Location = New System.Drawing.Point(362, 81)
        Me.lbl_ScorSecoA.Name = "lbl_ScorSecoA"
        Me.lbl_ScorSecoA.Size = New System.Drawing.Size(13, 15)
        Me.lbl_ScorSecoA.TabIndex = 6
        Me.lbl_ScorSecoA.Text = "à"
        '
        'txtCompPerd
        '
        Me.txtCompPerd.Location = New System.Drawing.Point(82, 81)
        Me.txtCompPerd.Multiline = True
        Me.txtCompPerd.Name = "txtCompPerd"
        Me.txtCompPerd.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCompPerd.Size = New System.Drawing.Size(256, 51)
        Me.txtCompPerd.TabIndex = 5
        '
        'txtCompVain
        '
        Me.txtCompVain.Location = New System.Drawing.Point(82, 23)
        Me.txtCompVain.Multiline = True
        Me.txtCompVain.Name = "txtCompVain"
        Me.txtCompVain.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCompVain.Size = New System.Drawing.Size(256, 51)
        Me.txtCompVain.TabIndex = 1
        '
        'lbl_PerdSeco
        '
        Me.lbl_PerdSeco.AutoSize = True
        Me.lbl_PerdSeco.Location = New System.Drawing.Point(6, 87)
        Me.lbl_PerdSeco.Name = "lbl_PerdSeco"
        Me.lbl_PerdSeco.Size = New System.Drawing.Size(56, 15)
        Me.lbl_PerdSeco.TabIndex = 4
        Me.lbl_PerdSeco.Text = "Perdants:"
        '
        'lbl_ScorSeco
        '
        Me.lbl_ScorSeco.AutoSize = True
        Me.lbl_ScorSeco.Location = New System.Drawing.Point(350, 29)
        Me.lbl_ScorSeco.Name = "lbl_ScorSeco"
        Me.lbl_ScorSeco.Size = New System.Drawing.Size(39, 15)
        Me.lbl_ScorSeco.TabIndex = 2
        Me.lbl_ScorSeco.Text = "Score:"
        '
        'lbl_VainSeco
        '
        Me.lbl_VainSeco.AutoSize = True
        Me.lbl_VainSeco.Location = New System.Drawing.Point(6, 23)
        Me.lbl_VainSeco.Name = "lbl_VainSeco"
        Me.lbl_VainSeco.Size = New System.Drawing.Size(68, 15)
        Me.lbl_VainSeco.TabIndex = 0
        Me.lbl_VainSeco.Text = "Vainqueurs:"
        '
        'lbl_Jury
        '
        Me.lbl_Jury.AutoSize = True
        Me.lbl_Jury.Location = New System.Drawing.Point(4, 213)
        Me.lbl_Jury.Name = "lbl_Jury"
        Me.lbl_Jury.Size = New System.Drawing.Size(31, 15)
        Me.lbl_Jury.TabIndex = 15
        Me.lbl_Jury.Text = "Jury:"
        '
        'lbl_ParJoue
        '
        Me.lbl_ParJoue.AutoSize = True
        Me.lbl_ParJoue.Location = New System.Drawing.Point(202, 112)
        Me.lbl_ParJoue.Name = "lbl_ParJoue"
        Me.lbl_ParJoue.Size = New System.Drawing.Size(61, 15)
        Me.lbl_ParJoue.TabIndex = 10
        Me.lbl_ParJoue.Text = "par joueur"
        '
        'lbl_PrixInsc
        '
        Me.lbl_PrixInsc.AutoSize = True
        Me.lbl_PrixInsc.Location = New System.Drawing.Point(4, 112)
        Me.lbl_PrixInsc.Name = "lbl_PrixInsc"
        Me.lbl_PrixInsc.Size = New System.Drawing.Size(111, 15)
        Me.lbl_PrixInsc.TabIndex = 8
        Me.lbl_PrixInsc.Text = "Prix de l'inscription:"
        '
        'lbl_Arbi
        '
        Me.lbl_Arbi.AutoSize = True
        Me.lbl_Arbi.Location = New System.Drawing.Point(4, 179)
        Me.lbl_Arbi.Name = "lbl_Arbi"
        Me.lbl_Arbi.Size = New System.Drawing.Size(59, 15)
        Me.lbl_Arbi.TabIndex = 13
        Me.lbl_Arbi.Text = "Arbitre(s):"
        '
        'lbl_Lieu
        '
        Me.lbl_Lieu.AutoSize = True
        Me.lbl_Lieu.Location = New System.Drawing.Point(4, 75)
        Me.lbl_Lieu.Name = "lbl_Lieu"
        Me.lbl_Lieu.Size = New System.Drawing.Size(32, 15)
        Me.lbl_Lieu.TabIndex = 6
        Me.lbl_Lieu.Text = "Lieu:"
        '
        'lbl_RespTabl
        '
        Me.lbl_RespTabl.AutoSize = True
        Me.lbl_RespTabl.Location = New System.Drawing.Point(4, 144)
        Me.lbl_RespTabl.Name = "lbl_RespTabl"
        Me.lbl_RespTabl.Size = New System.Drawing.Size(133, 15)
        Me.lbl_RespTabl.TabIndex = 11
        Me.lbl_RespTabl.Text = "Responsable de la table:"
        '
        'lbl_DateFin
        '
        Me.lbl_DateFin.AutoSize = True
        Me.lbl_DateFin.Location = New System.Drawing.Point(4, 46)
        Me.lbl_DateFin.Name = "lbl_DateFin"
        Me.lbl_DateFin.Size = New System.Drawing.Size(113, 15)
        Me.lbl_DateFin.TabIndex = 3
        Me.lbl_DateFin.Text = "Date et heure de fin:"
        '
        'lbl_DateDebu
        '
        Me.lbl_DateDebu.AutoSize = True
        Me.lbl_DateDebu.Location = New System.Drawing.Point(4, 18)
        Me.lbl_DateDebu.Name = "lbl_DateDebu"
        Me.lbl_DateDebu.Size = New System.Drawing.Size(130, 15)
        Me.lbl_DateDebu.TabIndex = 0
        Me.lbl_DateDebu.Text = "Date et heure de début:"
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage1.Controls.Add(Me.txtNbJoueSansLice)
        Me.tabPage1.Controls.Add(Me.txtNomsJoueSansLice)
        Me.tabPage1.Controls.Add(Me.txtObse)
        Me.tabPage1.Controls.Add(Me.optAlco)
        Me.tabPage1.Controls.Add(Me.optCiga)
        Me.tabPage1.Controls.Add(Me.optRappDisc)
        Me.tabPage1.Controls.Add(Me.optTenuClub)
        Me.tabPage1.Controls.Add(Me.lbl_Obse)
        Me.tabPage1.Controls.Add(Me.lbl_NomsJoueSansLice)
        Me.tabPage1.Controls.Add(Me.lbl_NbJoueSansLice)
        Me.tabPage1.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(880, 423)
        Me.tabPage1.TabIndex = 2
        Me.tabPage1.Text = "Joueurs"
        '
        'txtNbJoueSansLice
        '
        Me.txtNbJoueSansLice.Location = New System.Drawing.Point(216, 12)
        Me.txtNbJoueSansLice.Name = "txtNbJoueSansLice"
        Me.txtNbJoueSansLice.Size = New System.Drawing.Size(47, 23)
        Me.txtNbJoueSansLice.TabIndex = 1
        Me.txtNbJoueSansLice.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNomsJoueSansLice
        '
        Me.txtNomsJoueSansLice.Location = New System.Drawing.Point(216, 40)
        Me.txtNomsJoueSansLice.Multiline = True
        Me.txtNomsJoueSansLice.Name = "txtNomsJoueSansLice"
        Me.txtNomsJoueSansLice.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNomsJoueSansLice.Size = New System.Drawing.Size(460, 61)
        Me.txtNomsJoueSansLice.TabIndex = 3
        '
        'txtObse
        '
        Me.txtObse.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtObse.Location = New System.Drawing.Point(449, 128)
        Me.txtObse.Multiline = True
        Me.txtObse.Name = "txtObse"
        Me.txtObse.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtObse.Size = New System.Drawing.Size(419, 110)
        Me.txtObse.TabIndex = 9
        '
        'optAlco
        '
        Me.optAlco.Controls.Add(Me.optAlcoN)
        Me.optAlco.Controls.Add(Me.optAlcoO)
        Me.optAlco.Controls.Add(Me.txtAlco)
        Me.optAlco.Location = New System.Drawing.Point(12, 196)
        Me.optAlco.Name = "optAlco"
        Me.optAlco.Size = New System.Drawing.Size(414, 46)
        Me.optAlco.TabIndex = 6
        Me.optAlco.TabStop = False
        Me.optAlco.Text = "Alcool:"
        '
        'optAlcoN
        '
        Me.optAlcoN.AutoSize = True
        Me.optAlcoN.Location = New System.Drawing.Point(70, 17)
        Me.optAlcoN.Name = "optAlcoN"
        Me.optAlcoN.Size = New System.Drawing.Size(62, 19)
        Me.optAlcoN.TabIndex = 1
        Me.optAlcoN.TabStop = True
        Me.optAlcoN.Text = "Pas OK"
        Me.optAlcoN.UseVisualStyleBackColor = True
        '
        'optAlcoO
        '
        Me.optAlcoO.AutoSize = True
        Me.optAlcoO.Location = New System.Drawing.Point(12, 17)
        Me.optAlcoO.Name = "optAlcoO"
        Me.optAlcoO.Size = New System.Drawing.Size(41, 19)
        Me.optAlcoO.TabIndex = 0
        Me.optAlcoO.TabStop = True
        Me.optAlcoO.Text = "OK"
        Me.optAlcoO.UseVisualStyleBackColor = True
        '
        'txtAlco
        '
        Me.txtAlco.Location = New System.Drawing.Point(152, 17)
        Me.txtAlco.Name = "txtAlco"
        Me.txtAlco.Size = New System.Drawing.Size(250, 23)
        Me.txtAlco.TabIndex = 2
        '
        'optCiga
        '
        Me.optCiga.Controls.Add(Me.optCigaN)
        Me.optCiga.Controls.Add(Me.optCigaO)
        Me.optCiga.Controls.Add(Me.txtCiga)
        Me.optCiga.Location = New System.Drawing.Point(12, 150)
        Me.optCiga.Name = "optCiga"
        Me.optCiga.Size = New System.Drawing.Size(414, 46)
        Me.optCiga.TabIndex = 5
        Me.optCiga.TabStop = False
        Me.optCiga.Text = "Cigarettes:"
        '
        'optCigaN
        '
        Me.optCigaN.AutoSize = True
        Me.optCigaN.Location = New System.Drawing.Point(70, 17)
        Me.optCigaN.Name = "optCigaN"
        Me.optCigaN.Size = New System.Drawing.Size(62, 19)
        Me.optCigaN.TabIndex = 1
        Me.optCigaN.TabStop = True
        Me.optCigaN.Text = "Pas OK"
        Me.optCigaN.UseVisualStyleBackColor = True
        '
        'optCigaO
        '
        Me.optCigaO.AutoSize = True
        Me.optCigaO.Location = New System.Drawing.Point(12, 17)
        Me.optCigaO.Name = "optCigaO"
        Me.optCigaO.Size = New System.Drawing.Size(41, 19)
        Me.optCigaO.TabIndex = 0
        Me.optCigaO.TabStop = True
        Me.optCigaO.Text = "OK"
        Me.optCigaO.UseVisualStyleBackColor = True
        '
        'txtCiga
        '
        Me.txtCiga.Location = New System.Drawing.Point(152, 17)
        Me.txtCiga.Name = "txtCiga"
        Me.txtCiga.Size = New System.Drawing.Size(250, 23)
        Me.txtCiga.TabIndex = 2
        '
        'optRappDisc
        '
        Me.optRappDisc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.optRappDisc.Controls.Add(Me.optRappDiscN)
        Me.optRappDisc.Controls.Add(Me.optRappDiscO)
        Me.optRappDisc.Controls.Add(Me.txtRappDiscExpl)
        Me.optRappDisc.Controls.Add(Me.lbl_RappDisc)
        Me.optRappDisc.Controls.Add(Me.lbl_RappDiscExpl)
        Me.optRappDisc.Controls.Add(Me.txtRappDisc)
        Me.optRappDisc.Location = New System.Drawing.Point(12, 248)
        Me.optRappDisc.Name = "optRappDisc"
        Me.optRappDisc.Size = New System.Drawing.Size(857, 164)
        Me.optRappDisc.TabIndex = 7
        Me.optRappDisc.TabStop = False
        Me.optRappDisc.Text = "Rapport disciplinaire:"
        '
        'optRappDiscN
        '
        Me.optRappDiscN.AutoSize = True
        Me.optRappDiscN.Location = New System.Drawing.Point(70, 17)
        Me.optRappDiscN.Name = "optRappDiscN"
        Me.optRappDiscN.Size = New System.Drawing.Size(48, 19)
        Me.optRappDiscN.TabIndex = 1
        Me.optRappDiscN.TabStop = True
        Me.optRappDiscN.Text = "Non"
        Me.optRappDiscN.UseVisualStyleBackColor = True
        '
        'optRappDiscO
        '
        Me.optRappDiscO.AutoSize = True
        Me.optRappDiscO.Location = New System.Drawing.Point(12, 17)
        Me.optRappDiscO.Name = "optRappDiscO"
        Me.optRappDiscO.Size = New System.Drawing.Size(44, 19)
        Me.optRappDiscO.TabIndex = 0
        Me.optRappDiscO.TabStop = True
        Me.optRappDiscO.Text = "Oui"
        Me.optRappDiscO.UseVisualStyleBackColor = True
        '
        'txtRappDiscExpl
        '
        Me.txtRappDiscExpl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRappDiscExpl.Location = New System.Drawing.Point(192, 35)
        Me.txtRappDiscExpl.Multiline = True
        Me.txtRappDiscExpl.Name = "txtRappDiscExpl"
        Me.txtRappDiscExpl.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRappDiscExpl.Size = New System.Drawing.Size(664, 123)
        Me.txtRappDiscExpl.TabIndex = 5
        '
        'lbl_RappDisc
        '
        Me.lbl_RappDisc.AutoSize = True
        Me.lbl_RappDisc.Location = New System.Drawing.Point(17, 46)
        Me.lbl_RappDisc.Name = "lbl_RappDisc"
        Me.lbl_RappDisc.Size = New System.Drawing.Size(50, 15)
        Me.lbl_RappDisc.TabIndex = 2
        Me.lbl_RappDisc.Text = "Joueurs:"
        '
        'lbl_RappDiscExpl
        '
        Me.lbl_RappDiscExpl.AutoSize = True
        Me.lbl_RappDiscExpl.Location = New System.Drawing.Point(192, 17)
        Me.lbl_RappDiscExpl.Name = "lbl_RappDiscExpl"
        Me.lbl_RappDiscExpl.Size = New System.Drawing.Size(73, 15)
        Me.lbl_RappDiscExpl.TabIndex = 4
        Me.lbl_RappDiscExpl.Text = "Explications:"
        '
        'txtRappDisc
        '
        Me.txtRappDisc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtRappDisc.Location = New System.Drawing.Point(17, 63)
        Me.txtRappDisc.Multiline = True
        Me.txtRappDisc.Name = "txtRappDisc"
        Me.txtRappDisc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRappDisc.Size = New System.Drawing.Size(168, 94)
        Me.txtRappDisc.TabIndex = 3
        '
        'optTenuClub
        '
        Me.optTenuClub.Controls.Add(Me.optTenuClubN)
        Me.optTenuClub.Controls.Add(Me.optTenuClubO)
        Me.optTenuClub.Controls.Add(Me.txtTenuClub)
        Me.optTenuClub.Location = New System.Drawing.Point(12, 104)
        Me.optTenuClub.Name = "optTenuClub"
        Me.optTenuClub.Size = New System.Drawing.Size(414, 46)
        Me.optTenuClub.TabIndex = 4
        Me.optTenuClub.TabStop = False
        Me.optTenuClub.Text = "Tenues des clubs:"
        '
        'optTenuClubN
        '
        Me.optTenuClubN.AutoSize = True
        Me.optTenuClubN.Location = New System.Drawing.Point(70, 17)
        Me.optTenuClubN.Name = "optTenuClubN"
        Me.optTenuClubN.Size = New System.Drawing.Size(62, 19)
        Me.optTenuClubN.TabIndex = 1
        Me.optTenuClubN.TabStop = True
        Me.optTenuClubN.Text = "Pas OK"
        Me.optTenuClubN.UseVisualStyleBackColor = True
        '
        'optTenuClubO
        '
        Me.optTenuClubO.AutoSize = True
        Me.optTenuClubO.Location = New System.Drawing.Point(12, 17)
        Me.optTenuClubO.Name = "optTenuClubO"
        Me.optTenuClubO.Size = New System.Drawing.Size(41, 19)
        Me.optTenuClubO.TabIndex = 0
        Me.optTenuClubO.TabStop = True
        Me.optTenuClubO.Text = "OK"
        Me.optTenuClubO.UseVisualStyleBackColor = True
        '
        'txtTenuClub
        '
        Me.txtTenuClub.Location = New System.Drawing.Point(152, 17)
        Me.txtTenuClub.Name = "txtTenuClub"
        Me.txtTenuClub.Size = New System.Drawing.Size(250, 23)
        Me.txtTenuClub.TabIndex = 2
        '
        'lbl_Obse
        '
        Me.lbl_Obse.AutoSize = True
        Me.lbl_Obse.Location = New System.Drawing.Point(449, 110)
        Me.lbl_Obse.Name = "lbl_Obse"
        Me.lbl_Obse.Size = New System.Drawing.Size(74, 15)
        Me.lbl_Obse.TabIndex = 8
        Me.lbl_Obse.Text = "Obervations:"
        '
        'lbl_NomsJoueSansLice
        '
        Me.lbl_NomsJoueSansLice.AutoSize = True
        Me.lbl_NomsJoueSansLice.Location = New System.Drawing.Point(12, 40)
        Me.lbl_NomsJoueSansLice.Name = "lbl_NomsJoueSansLice"
        Me.lbl_NomsJoueSansLice.Size = New System.Drawing.Size(171, 15)
        Me.lbl_NomsJoueSansLice.TabIndex = 2
        Me.lbl_NomsJoueSansLice.Text = "Noms des joueurs sans licence:"
        '
        'lbl_NbJoueSansLice
        '
        Me.lbl_NbJoueSansLice.AutoSize = True
        Me.lbl_NbJoueSansLice.Location = New System.Drawing.Point(12, 17)
        Me.lbl_NbJoueSansLice.Name = "lbl_NbJoueSansLice"
        Me.lbl_NbJoueSansLice.Size = New System.Drawing.Size(144, 15)
        Me.lbl_NbJoueSansLice.TabIndex = 0
        Me.lbl_NbJoueSansLice.Text = "Nbre joueurs sans licence:"
        '
        'tabPage2
        '
        Me.tabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage2.Controls.Add(Me.optPlanPrix)
        Me.tabPage2.Controls.Add(Me.fraRappPers)
        Me.tabPage2.Controls.Add(Me.optAutrRema)
        Me.tabPage2.Controls.Add(Me.optTenuTabl)
        Me.tabPage2.Controls.Add(Me.optEtatTerr)
        Me.tabPage2.Controls.Add(Me.optRespHora)
        Me.tabPage2.Controls.Add(Me.optPrixRepa)
        Me.tabPage2.Controls.Add(Me.optCondTrav)
        Me.tabPage2.Controls.Add(Me.optPrixBois)
        Me.tabPage2.Controls.Add(Me.optContMate)
        Me.tabPage2.Location = New System.Drawing.Point(4, 24)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Size = New System.Drawing.Size(880, 423)
        Me.tabPage2.TabIndex = 3
        Me.tabPage2.Text = "Autres"
        '
        'optPlanPrix
        '
        Me.optPlanPrix.Controls.Add(Me.optPlanPrixN)
        Me.optPlanPrix.Controls.Add(Me.optPlanPrixO)
        Me.optPlanPrix.Controls.Add(Me.txtPlanPrix)
        Me.optPlanPrix.Location = New System.Drawing.Point(443, 185)
        Me.optPlanPrix.Name = "optPlanPrix"
        Me.optPlanPrix.Size = New System.Drawing.Size(414, 46)
        Me.optPlanPrix.TabIndex = 8
        Me.optPlanPrix.TabStop = False
        Me.optPlanPrix.Text = "Planche de prix:"
        '
        'optPlanPrixN
        '
        Me.optPlanPrixN.AutoSize = True
        Me.optPlanPrixN.Location = New System.Drawing.Point(70, 17)
        Me.optPlanPrixN.Name = "optPlanPrixN"
        Me.optPlanPrixN.Size = New System.Drawing.Size(62, 19)
        Me.optPlanPrixN.TabIndex = 1
        Me.optPlanPrixN.TabStop = True
        Me.optPlanPrixN.Text = "Pas OK"
        Me.optPlanPrixN.UseVisualStyleBackColor = True
        '
        'optPlanPrixO
        '
        Me.optPlanPrixO.AutoSize = True
        Me.optPlanPrixO.Location = New System.Drawing.Point(12, 17)
        Me.optPlanPrixO.Name = "optPlanPrixO"
        Me.optPlanPrixO.Size = New System.Drawing.Size(41, 19)
        Me.optPlanPrixO.TabIndex = 0
        Me.optPlanPrixO.TabStop = True
        Me.optPlanPrixO.Text = "OK"
        Me.optPlanPrixO.UseVisualStyleBackColor = True
        '
        'txtPlanPrix
        '
        Me.txtPlanPrix.Location = New System.Drawing.Point(152, 17)
        Me.txtPlanPrix.Name = "txtPlanPrix"
        Me.txtPlanPrix.Size = New System.Drawing.Size(250, 23)
        Me.txtPlanPrix.TabIndex = 2
        '
        'fraRappPers
        '
        Me.fraRappPers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.fraRappPers.Controls.Add(Me.txtRappPers)
        Me.fraRappPers.Location = New System.Drawing.Point(443, 240)
        Me.fraRappPers.Name = "fraRappPers"
        Me.fraRappPers.Size = New System.Drawing.Size(420, 175)
        Me.fraRappPers.TabIndex = 9
        Me.fraRappPers.TabStop = False
        Me.fraRappPers.Text = "Rapport personnel:"
        '
        'txtRappPers
        '
        Me.txtRappPers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRappPers.Location = New System.Drawing.Point(6, 23)
        Me.txtRappPers.Multiline = True
        Me.txtRappPers.Name = "txtRappPers"
        Me.txtRappPers.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRappPers.Size = New System.Drawing.Size(402, 145)
        Me.txtRappPers.TabIndex = 0
        '
        'optAutrRema
        '
        Me.optAutrRema.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optAutrRema.Controls.Add(Me.optAutrRemaN)
        Me.optAutrRema.Controls.Add(Me.optAutrRemaO)
        Me.optAutrRema.Controls.Add(Me.txtAutrRema)
        Me.optAutrRema.Location = New System.Drawing.Point(17, 240)
        Me.optAutrRema.Name = "optAutrRema"
        Me.optAutrRema.Size = New System.Drawing.Size(408, 175)
        Me.optAutrRema.TabIndex = 4
        Me.optAutrRema.TabStop = False
        Me.optAutrRema.Text = "Autres remarques:"
        '
        'optAutrRemaN
        '
        Me.optAutrRemaN.AutoSize = True
        Me.optAutrRemaN.Location = New System.Drawing.Point(70, 17)
        Me.optAutrRemaN.Name = "optAutrRemaN"
        Me.optAutrRemaN.Size = New System.Drawing.Size(48, 19)
        Me.optAutrRemaN.TabIndex = 1
        Me.optAutrRemaN.TabStop = True
        Me.optAutrRemaN.Text = "Non"
        Me.optAutrRemaN.UseVisualStyleBackColor = True
        '
        'optAutrRemaO
        '
        Me.optAutrRemaO.AutoSize = True
        Me.optAutrRemaO.Location = New System.Drawing.Point(12, 17)
        Me.optAutrRemaO.Name = "optAutrRemaO"
        Me.optAutrRemaO.Size = New System.Drawing.Size(44, 19)
        Me.optAutrRemaO.TabIndex = 0
        Me.optAutrRemaO.TabStop = True
        Me.optAutrRemaO.Text = "Oui"
        Me.optAutrRemaO.UseVisualStyleBackColor = True
        '
        'txtAutrRema
        '
        Me.txtAutrRema.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAutrRema.Location = New System.Drawing.Point(12, 40)
        Me.txtAutrRema.Multiline = True
        Me.txtAutrRema.Name = "txtAutrRema"
        Me.txtAutrRema.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAutrRema.Size = New System.Drawing.Size(390, 128)
        Me.txtAutrRema.TabIndex = 2
        '
        'optTenuTabl
        '
        Me.optTenuTabl.Controls.Add(Me.optTenuTablN)
        Me.optTenuTabl.Controls.Add(Me.optTenuTablO)
        Me.optTenuTabl.Controls.Add(Me.txtTenuTabl)
        Me.optTenuTabl.Location = New System.Drawing.Point(17, 185)
        Me.optTenuTabl.Name = "optTenuTabl"
        Me.optTenuTabl.Size = New System.Drawing.Size(414, 46)
        Me.optTenuTabl.TabIndex = 3
        Me.optTenuTabl.TabStop = False
        Me.optTenuTabl.Text = "Tenue de la table:"
        '
        'optTenuTablN
        '
        Me.optTenuTablN.AutoSize = True
        Me.optTenuTablN.Location = New System.Drawing.Point(70, 17)
        Me.optTenuTablN.Name = "optTenuTablN"
        Me.optTenuTablN.Size = New System.Drawing.Size(62, 19)
        Me.optTenuTablN.TabIndex = 1
        Me.optTenuTablN.TabStop = True
        Me.optTenuTablN.Text = "Pas OK"
        Me.optTenuTablN.UseVisualStyleBackColor = True
        '
        'optTenuTablO
        '
        Me.optTenuTablO.AutoSize = True
        Me.optTenuTablO.Location = New System.Drawing.Point(12, 17)
        Me.optTenuTablO.Name = "optTenuTablO"
        Me.optTenuTablO.Size = New System.Drawing.Size(41, 19)
        Me.optTenuTablO.TabIndex = 0
        Me.optTenuTablO.TabStop = True
        Me.optTenuTablO.Text = "OK"
        Me.optTenuTablO.UseVisualStyleBackColor = True
        '
        'txtTenuTabl
        '
        Me.txtTenuTabl.Location = New System.Drawing.Point(152, 17)
        Me.txtTenuTabl.Name = "txtTenuTabl"
        Me.txtTenuTabl.Size = New System.Drawing.Size(250, 23)
        Me.txtTenuTabl.TabIndex = 2
        '
        'optEtatTerr
        '
        Me.optEtatTerr.Controls.Add(Me.optEtatTerrN)
        Me.optEtatTerr.Controls.Add(Me.optEtatTerrO)
        Me.optEtatTerr.Controls.Add(Me.txtEtatTerr)
        Me.optEtatTerr.Location = New System.Drawing.Point(443, 133)
        Me.optEtatTerr.Name = "optEtatTerr"
        Me.optEtatTerr.Size = New System.Drawing.Size(414, 46)
        Me.optEtatTerr.TabIndex = 7
        Me.optEtatTerr.TabStop = False
        Me.optEtatTerr.Text = "Etat des terrains/éclairage:"
        '
        'optEtatTerrN
        '
        Me.optEtatTerrN.AutoSize = True
        Me.optEtatTerrN.Location = New System.Drawing.Point(70, 17)
        Me.optEtatTerrN.Name = "optEtatTerrN"
        Me.optEtatTerrN.Size = New System.Drawing.Size(62, 19)
        Me.optEtatTerrN.TabIndex = 1
        Me.optEtatTerrN.TabStop = True
        Me.optEtatTerrN.Text = "Pas OK"
        Me.optEtatTerrN.UseVisualStyleBackColor = True
        '
        'optEtatTerrO
        '
        Me.optEtatTerrO.AutoSize = True
        Me.optEtatTerrO.Location = New System.Drawing.Point(12, 17)
        Me.optEtatTerrO.Name = "optEtatTerrO"
        Me.optEtatTerrO.Size = New System.Drawing.Size(41, 19)
        Me.optEtatTerrO.TabIndex = 0
        Me.optEtatTerrO.TabStop = True
        Me.optEtatTerrO.Text = "OK"
        Me.optEtatTerrO.UseVisualStyleBackColor = True
        '
        'txtEtatTerr
        '
        Me.txtEtatTerr.Location = New System.Drawing.Point(152, 17)
        Me.txtEtatTerr.Name = "txtEtatTerr"
        Me.txtEtatTerr.Size = New System.Drawing.Size(250, 23)
        Me.txtEtatTerr.TabIndex = 2
        '
        'optRespHora
        '
        Me.optRespHora.Controls.Add(Me.optRespHoraN)
        Me.optRespHora.Controls.Add(Me.optRespHoraO)
        Me.optRespHora.Controls.Add(Me.txtRespHora)
        Me.optRespHora.Location = New System.Drawing.Point(17, 133)
        Me.optRespHora.Name = "optRespHora"
        Me.optRespHora.Size = New System.Drawing.Size(414, 46)
        Me.optRespHora.TabIndex = 2
        Me.optRespHora.TabStop = False
        Me.optRespHora.Text = "Respect des horaires:"
        '
        'optRespHoraN
        '
        Me.optRespHoraN.AutoSize = True
        Me.optRespHoraN.Location = New System.Drawing.Point(70, 17)
        Me.optRespHoraN.Name = "optRespHoraN"
        Me.optRespHoraN.Size = New System.Drawing.Size(62, 19)
        Me.optRespHoraN.TabIndex = 1
        Me.optRespHoraN.TabStop = True
        Me.optRespHoraN.Text = "Pas OK"
        Me.optRespHoraN.UseVisualStyleBackColor = True
        '
        'optRespHoraO
        '
        Me.optRespHoraO.AutoSize = True
        Me.optRespHoraO.Location = New System.Drawing.Point(12, 17)
        Me.optRespHoraO.Name = "optRespHoraO"
        Me.optRespHoraO.Size = New System.Drawing.Size(41, 19)
        Me.optRespHoraO.TabIndex = 0
        Me.optRespHoraO.TabStop = True
        Me.optRespHoraO.Text = "OK"
        Me.optRespHoraO.UseVisualStyleBackColor = True
        '
        'txtRespHora
        '
        Me.txtRespHora.Location = New System.Drawing.Point(152, 17)
        Me.txtRespHora.Name = "txtRespHora"
        Me.txtRespHora.Size = New System.Drawing.Size(250, 23)
        Me.txtRespHora.TabIndex = 2
        '
        'optPrixRepa
        '
        Me.optPrixRepa.Controls.Add(Me.optPrixRepaN)
        Me.optPrixRepa.Controls.Add(Me.optPrixRepaO)
        Me.optPrixRepa.Controls.Add(Me.txtPrixRepa)
        Me.optPrixRepa.Location = New System.Drawing.Point(443, 81)
        Me.optPrixRepa.Name = "optPrixRepa"
        Me.optPrixRepa.Size = New System.Drawing.Size(414, 46)
        Me.optPrixRepa.TabIndex = 6
        Me.optPrixRepa.TabStop = False
        Me.optPrixRepa.Text = "Prix des repas:"
        '
        'optPrixRepaN
        '
        Me.optPrixRepaN.AutoSize = True
        Me.optPrixRepaN.Location = New System.Drawing.Point(70, 17)
        Me.optPrixRepaN.Name = "optPrixRepaN"
        Me.optPrixRepaN.Size = New System.Drawing.Size(62, 19)
        Me.optPrixRepaN.TabIndex = 1
        Me.optPrixRepaN.TabStop = True
        Me.optPrixRepaN.Text = "Pas OK"
        Me.optPrixRepaN.UseVisualStyleBackColor = True
        '
        'optPrixRepaO
        '
        Me.optPrixRepaO.AutoSize = True
        Me.optPrixRepaO.Location = New System.Drawing.Point(12, 17)
        Me.optPrixRepaO.Name = "optPrixRepaO"
        Me.optPrixRepaO.Size = New System.Drawing.Size(41, 19)
        Me.optPrixRepaO.TabIndex = 0
        Me.optPrixRepaO.TabStop = True
        Me.optPrixRepaO.Text = "OK"
        Me.optPrixRepaO.UseVisualStyleBackColor = True
        '
        'txtPrixRepa
        '
        Me.txtPrixRepa.Location = New System.Drawing.Point(152, 17)
        Me.txtPrixRepa.Name = "txtPrixRepa"
        Me.txtPrixRepa.Size = New System.Drawing.Size(250, 23)
        Me.txtPrixRepa.TabIndex = 2
        '
        'optCondTrav
        '
        Me.optCondTrav.Controls.Add(Me.optCondTravN)
        Me.optCondTrav.Controls.Add(Me.optCondTravO)
        Me.optCondTrav.Controls.Add(Me.txtCondTrav)
        Me.optCondTrav.Location = New System.Drawing.Point(17, 81)
        Me.optCondTrav.Name = "optCondTrav"
        Me.optCondTrav.Size = New System.Drawing.Size(414, 46)
        Me.optCondTrav.TabIndex = 1
        Me.optCondTrav.TabStop = False
        Me.optCondTrav.Text = "Conditions de travail:"
        '
        'optCondTravN
        '
        Me.optCondTravN.AutoSize = True
        Me.optCondTravN.Location = New System.Drawing.Point(70, 17)
        Me.optCondTravN.Name = "optCondTravN"
        Me.optCondTravN.Size = New System.Drawing.Size(62, 19)
        Me.optCondTravN.TabIndex = 1
        Me.optCondTravN.TabStop = True
        Me.optCondTravN.Text = "Pas OK"
        Me.optCondTravN.UseVisualStyleBackColor = True
        '
        'optCondTravO
        '
        Me.optCondTravO.AutoSize = True
        Me.optCondTravO.Location = New System.Drawing.Point(12, 17)
        Me.optCondTravO.Name = "optCondTravO"
        Me.optCondTravO.Size = New System.Drawing.Size(41, 19)
        Me.optCondTravO.TabIndex = 0
        Me.optCondTravO.TabStop = True
        Me.optCondTravO.Text = "OK"
        Me.optCondTravO.UseVisualStyleBackColor = True
        '
        'txtCondTrav
        '
        Me.txtCondTrav.Location = New System.Drawing.Point(152, 17)
        Me.txtCondTrav.Name = "txtCondTrav"
        Me.txtCondTrav.Size = New System.Drawing.Size(250, 23)
        Me.txtCondTrav.TabIndex = 2
        '
        'optPrixBois
        '
        Me.optPrixBois.Controls.Add(Me.optPrixBoisN)
        Me.optPrixBois.Controls.Add(Me.optPrixBoisO)
        Me.optPrixBois.Controls.Add(Me.txtPrixBois)
        Me.optPrixBois.Location = New System.Drawing.Point(443, 29)
        Me.optPrixBois.Name = "optPrixBois"
        Me.optPrixBois.Size = New System.Drawing.Size(414, 46)
        Me.optPrixBois.TabIndex = 5
        Me.optPrixBois.TabStop = False
        Me.optPrixBois.Text = "Prix des boissons:"
        '
        'optPrixBoisN
        '
        Me.optPrixBoisN.AutoSize = True
        Me.optPrixBoisN.Location = New System.Drawing.Point(70, 17)
        Me.optPrixBoisN.Name = "optPrixBoisN"
        Me.optPrixBoisN.Size = New System.Drawing.Size(62, 19)
        Me.optPrixBoisN.TabIndex = 1
        Me.optPrixBoisN.TabStop = True
        Me.optPrixBoisN.Text = "Pas OK"
        Me.optPrixBoisN.UseVisualStyleBackColor = True
        '
        'optPrixBoisO
        '
        Me.optPrixBoisO.AutoSize = True
        Me.optPrixBoisO.Location = New System.Drawing.Point(12, 17)
        Me.optPrixBoisO.Name = "optPrixBoisO"
        Me.optPrixBoisO.Size = New System.Drawing.Size(41, 19)
        Me.optPrixBoisO.TabIndex = 0
        Me.optPrixBoisO.TabStop = True
        Me.optPrixBoisO.Text = "OK"
        Me.optPrixBoisO.UseVisualStyleBackColor = True
        '
        'txtPrixBois
        '
        Me.txtPrixBois.Location = New System.Drawing.Point(152, 17)
        Me.txtPrixBois.Name = "txtPrixBois"
        Me.txtPrixBois.Size = New System.Drawing.Size(250, 23)
        Me.txtPrixBois.TabIndex = 2
        '
        'optContMate
        '
        Me.optContMate.Controls.Add(Me.optContMateN)
        Me.optContMate.Controls.Add(Me.optContMateO)
        Me.optContMate.Controls.Add(Me.txtContMate)
        Me.optContMate.Location = New System.Drawing.Point(17, 29)
        Me.optContMate.Name = "optContMate"
        Me.optContMate.Size = New System.Drawing.Size(414, 46)
        Me.optContMate.TabIndex = 0
        Me.optContMate.TabStop = False
        Me.optContMate.Text = "Contrôle matériel:"
        '
        'optContMateN
        '
        Me.optContMateN.AutoSize = True
        Me.optContMateN.Location = New System.Drawing.Point(70, 17)
        Me.optContMateN.Name = "optContMateN"
        Me.optContMateN.Size = New System.Drawing.Size(62, 19)
        Me.optContMateN.TabIndex = 1
        Me.optContMateN.TabStop = True
        Me.optContMateN.Text = "Pas OK"
        Me.optContMateN.UseVisualStyleBackColor = True
        '
        'optContMateO
        '
        Me.optContMateO.AutoSize = True
        Me.optContMateO.Location = New System.Drawing.Point(12, 17)
        Me.optContMateO.Name = "optContMateO"
        Me.optContMateO.Size = New System.Drawing.Size(41, 19)
        Me.optContMateO.TabIndex = 0
        Me.optContMateO.TabStop = True
        Me.optContMateO.Text = "OK"
        Me.optContMateO.UseVisualStyleBackColor = True
        '
        'txtContMate
        '
        Me.txtContMate.Location = New System.Drawing.Point(152, 17)
        Me.txtContMate.Name = "txtContMate"
        Me.txtContMate.Size = New System.Drawing.Size(250, 23)
        Me.txtContMate.TabIndex = 2
        '
        'tabPage3
        '
        Me.tabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage3.Controls.Add(Me.sprdOnglet3)
        Me.tabPage3.Controls.Add(Me.btnOngletRetirer3)
        Me.tabPage3.Controls.Add(Me.btnOngletPreciser3)
        Me.tabPage3.Controls.Add(Me.btnOngletAfficher3)
        Me.tabPage3.Controls.Add(Me.btnOngletAjouter3)
        Me.tabPage3.Location = New System.Drawing.Point(4, 24)
        Me.tabPage3.Name = "tabPage3"
        Me.tabPage3.Size = New System.Drawing.Size(880, 423)
        Me.tabPage3.TabIndex = 1
        Me.tabPage3.Text = "Infractions"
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
        Me.sprdOnglet3.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.ColumnHeaders
        Me.sprdOnglet3.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet3.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet3.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet3.Name = "sprdOnglet3"
        Me.sprdOnglet3.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet3.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet3.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdOnglet3.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet3_Sheet1})
        Me.sprdOnglet3.Size = New System.Drawing.Size(770, 417)
        Me.sprdOnglet3.TabIndex = 0
        Me.sprdOnglet3.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'sprdOnglet3_Sheet1
        '
        Me.sprdOnglet3_Sheet1.Reset()
        Me.sprdOnglet3_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdOnglet3_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdOnglet3_Sheet1.ColumnCount = 0
        Me.sprdOnglet3_Sheet1.RowCount = 0
        Me.sprdOnglet3_Sheet1.ActiveColumnIndex = -1
        Me.sprdOnglet3_Sheet1.ActiveRowIndex = -1
        Me.sprdOnglet3_Sheet1.AutoCalculation = False
        CellType11.MaxLength = 1000
        CellType11.ReadOnly = True
        CellType11.ShrinkToFit = True
        CellType11.Static = True
        CellType11.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet3_Sheet1.DefaultStyle.CellType = CellType11
        Me.sprdOnglet3_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet3_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet3_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet3_Sheet1.DefaultStyle.Renderer = CellType11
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
        'btnOngletRetirer3
        '
        Me.btnOngletRetirer3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer3.Location = New System.Drawing.Point(776, 115)
        Me.btnOngletRetirer3.Name = "btnOngletRetirer3"
        Me.btnOngletRetirer3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletRetirer3.TabIndex = 4
        Me.btnOngletRetirer3.Text = "Retirer"
        Me.btnOngletRetirer3.UseVisualStyleBackColor = True
        '
        'btnOngletPreciser3
        '
        Me.btnOngletPreciser3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletPreciser3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletPreciser3.Location = New System.Drawing.Point(776, 81)
        Me.btnOngletPreciser3.Name = "btnOngletPreciser3"
        Me.btnOngletPreciser3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletPreciser3.TabIndex = 3
        Me.btnOngletPreciser3.Text = "Préciser"
        Me.btnOngletPreciser3.UseVisualStyleBackColor = True
        '
        'btnOngletAfficher3
        '
        Me.btnOngletAfficher3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher3.Location = New System.Drawing.Point(776, 46)
        Me.btnOngletAfficher3.Name = "btnOngletAfficher3"
        Me.btnOngletAfficher3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher3.TabIndex = 2
        Me.btnOngletAfficher3.Text = "Afficher..."
        Me.btnOngletAfficher3.UseVisualStyleBackColor = True
        '
        'btnOngletAjouter3
        '
        Me.btnOngletAjouter3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAjouter3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAjouter3.Location = New System.Drawing.Point(776, 12)
        Me.btnOngletAjouter3.Name = "btnOngletAjouter3"
        Me.btnOngletAjouter3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter3.TabIndex = 1
        Me.btnOngletAjouter3.Text = "Ajouter..."
        Me.btnOngletAjouter3.UseVisualStyleBackColor = True
        '
        'tabPage4
        '
        Me.tabPage4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage4.Controls.Add(Me.txtTemps6)
        Me.tabPage4.Controls.Add(Me.txtTemps5)
        Me.tabPage4.Controls.Add(Me.txtTemps4)
        Me.tabPage4.Controls.Add(Me.txtTemps3)
        Me.tabPage4.Controls.Add(Me.txtTemps2)
        Me.tabPage4.Controls.Add(Me.txtTemps1)
        Me.tabPage4.Controls.Add(Me.cboJoue6)
        Me.tabPage4.Controls.Add(Me.cboJoue4)
        Me.tabPage4.Controls.Add(Me.cboJoue2)
        Me.tabPage4.Controls.Add(Me.cboJoue5)
        Me.tabPage4.Controls.Add(Me.cboJoue3)
        Me.tabPage4.Controls.Add(Me.cboJoue1)
        Me.tabPage4.Controls.Add(Me.txtPoidPese6)
        Me.tabPage4.Controls.Add(Me.txtPoidPese4)
        Me.tabPage4.Controls.Add(Me.txtPoid6)
        Me.tabPage4.Controls.Add(Me.txtPoidPese5)
        Me.tabPage4.Controls.Add(Me.txtPoid4)
        Me.tabPage4.Controls.Add(Me.txtPoidPese2)
        Me.tabPage4.Controls.Add(Me.txtPoid5)
        Me.tabPage4.Controls.Add(Me.txtPoidPese3)
        Me.tabPage4.Controls.Add(Me.txtPoid2)
        Me.tabPage4.Controls.Add(Me.txtPoid3)
        Me.tabPage4.Controls.Add(Me.txtPoidPese1)
        Me.tabPage4.Controls.Add(Me.txtNume6)
        Me.tabPage4.Controls.Add(Me.txtPoid1)
        Me.tabPage4.Controls.Add(Me.lbl_Rema)
        Me.tabPage4.Controls.Add(Me.lbl_joue6)
        Me.tabPage4.Controls.Add(Me.lbl_joue4)
        Me.tabPage4.Controls.Add(Me.lbl_joue2)
        Me.tabPage4.Controls.Add(Me.lbl_joue5)
        Me.tabPage4.Controls.Add(Me.lbl_Temps)
        Me.tabPage4.Controls.Add(Me.lbl_PoidPese)
        Me.tabPage4.Controls.Add(Me.lbl_joue3)
        Me.tabPage4.Controls.Add(Me.lbl_Poid)
        Me.tabPage4.Controls.Add(Me.lbl_Nume)
        Me.tabPage4.Controls.Add(Me.lbl_Marq)
        Me.tabPage4.Controls.Add(Me.lbl_joue1)
        Me.tabPage4.Controls.Add(Me.txtNume4)
        Me.tabPage4.Controls.Add(Me.txtNume5)
        Me.tabPage4.Controls.Add(Me.txtNume2)
        Me.tabPage4.Controls.Add(Me.txtNume3)
        Me.tabPage4.Controls.Add(Me.txtRema)
        Me.tabPage4.Controls.Add(Me.txtMarq6)
        Me.tabPage4.Controls.Add(Me.txtNume1)
        Me.tabPage4.Controls.Add(Me.txtMarq4)
        Me.tabPage4.Controls.Add(Me.txtMarq5)
        Me.tabPage4.Controls.Add(Me.txtMarq2)
        Me.tabPage4.Controls.Add(Me.txtMarq3)
        Me.tabPage4.Controls.Add(Me.txtMarq1)
        Me.tabPage4.Location = New System.Drawing.Point(4, 24)
        Me.tabPage4.Name = "tabPage4"
        Me.tabPage4.Size = New System.Drawing.Size(880, 423)
        Me.tabPage4.TabIndex = 4
        Me.tabPage4.Text = "Contrôle de boules"
        '
        'txtTemps6
        '
        Me.txtTemps6.BackColor = System.Drawing.SystemColors.Window
        Me.txtTemps6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTemps6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTemps6.ListIndex = 0
        Me.txtTemps6.Location = New System.Drawing.Point(698, 179)
        Me.txtTemps6.Mask = "00:00"
        Me.txtTemps6.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.txtTemps6.MaxLength = 0
        Me.txtTemps6.MinimumSize = New System.Drawing.Size(23, 23)
        Me.txtTemps6.Name = "txtTemps6"
        Me.txtTemps6.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTemps6.SelLength = 0
        Me.txtTemps6.SelStart = 0
        Me.txtTemps6.Size = New System.Drawing.Size(38, 23)
        Me.txtTemps6.TabIndex = 46
        Me.txtTemps6.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmTime
        Me.txtTemps6.ValeurDefaut = Nothing
        Me.txtTemps6.Width = 38
        '
        'txtTemps5
        '
        Me.txtTemps5.BackColor = System.Drawing.SystemColors.Window
        Me.txtTemps5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTemps5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTemps5.ListIndex = 0
        Me.txtTemps5.Location = New System.Drawing.Point(698, 150)
        Me.txtTemps5.Mask = "00:00"
        Me.txtTemps5.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.txtTemps5.MaxLength = 0
        Me.txtTemps5.MinimumSize = New System.Drawing.Size(23, 23)
        Me.txtTemps5.Name = "txtTemps5"
        Me.txtTemps5.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTemps5.SelLength = 0
        Me.txtTemps5.SelStart = 0
        Me.txtTemps5.Size = New System.Drawing.Size(38, 23)
        Me.txtTemps5.TabIndex = 39
        Me.txtTemps5.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmTime
        Me.txtTemps5.ValeurDefaut = Nothing
        Me.txtTemps5.Width = 38
        '
        'txtTemps4
        '
        Me.txtTemps4.BackColor = System.Drawing.SystemColors.Window
        Me.txtTemps4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTemps4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTemps4.ListIndex = 0
        Me.txtTemps4.Location = New System.Drawing.Point(698, 121)
        Me.txtTemps4.Mask = "00:00"
        Me.txtTemps4.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.txtTemps4.MaxLength = 0
        Me.txtTemps4.MinimumSize = New System.Drawing.Size(23, 23)
        Me.txtTemps4.Name = "txtTemps4"
        Me.txtTemps4.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTemps4.SelLength = 0
        Me.txtTemps4.SelStart = 0
        Me.txtTemps4.Size = New System.Drawing.Size(38, 23)
        Me.txtTemps4.TabIndex = 32
        Me.txtTemps4.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmTime
        Me.txtTemps4.ValeurDefaut = Nothing
        Me.txtTemps4.Width = 38
        '
        'txtTemps3
        '
        Me.txtTemps3.BackColor = System.Drawing.SystemColors.Window
        Me.txtTemps3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTemps3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTemps3.ListIndex = 0
        Me.txtTemps3.Location = New System.Drawing.Point(698, 92)
        Me.txtTemps3.Mask = "00:00"
        Me.txtTemps3.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.txtTemps3.MaxLength = 0
        Me.txtTemps3.MinimumSize = New System.Drawing.Size(23, 23)
        Me.txtTemps3.Name = "txtTemps3"
        Me.txtTemps3.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTemps3.SelLength = 0
        Me.txtTemps3.SelStart = 0
        Me.txtTemps3.Size = New System.Drawing.Size(38, 23)
        Me.txtTemps3.TabIndex = 25
        Me.txtTemps3.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmTime
        Me.txtTemps3.ValeurDefaut = Nothing
        Me.txtTemps3.Width = 38
        '
        'txtTemps2
        '
        Me.txtTemps2.BackColor = System.Drawing.SystemColors.Window
        Me.txtTemps2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTemps2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTemps2.ListIndex = 0
        Me.txtTemps2.Location = New System.Drawing.Point(698, 64)
        Me.txtTemps2.Mask = "00:00"
        Me.txtTemps2.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.txtTemps2.MaxLength = 0
        Me.txtTemps2.MinimumSize = New System.Drawing.Size(23, 23)
        Me.txtTemps2.Name = "txtTemps2"
        Me.txtTemps2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTemps2.SelLength = 0
        Me.txtTemps2.SelStart = 0
        Me.txtTemps2.Size = New System.Drawing.Size(38, 23)
        Me.txtTemps2.TabIndex = 18
        Me.txtTemps2.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmTime
        Me.txtTemps2.ValeurDefaut = Nothing
        Me.txtTemps2.Width = 38
        '
        'txtTemps1
        '
        Me.txtTemps1.BackColor = System.Drawing.SystemColors.Window
        Me.txtTemps1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTemps1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTemps1.ListIndex = 0
        Me.txtTemps1.Location = New System.Drawing.Point(698, 35)
        Me.txtTemps1.Mask = "00:00"
        Me.txtTemps1.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.txtTemps1.MaxLength = 0
        Me.txtTemps1.MinimumSize = New System.Drawing.Size(23, 23)
        Me.txtTemps1.Name = "txtTemps1"
        Me.txtTemps1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtTemps1.SelLength = 0
        Me.txtTemps1.SelStart = 0
        Me.txtTemps1.Size = New System.Drawing.Size(38, 23)
        Me.txtTemps1.TabIndex = 11
        Me.txtTemps1.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmTime
        Me.txtTemps1.ValeurDefaut = Nothing
        Me.txtTemps1.Width = 38
        '
        'cboJoue6
        '
        Me.cboJoue6.BackColor = System.Drawing.SystemColors.Window
        Me.cboJoue6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoue6.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboJoue6.FormattingEnabled = True
        Me.cboJoue6.Location = New System.Drawing.Point(99, 179)
        Me.cboJoue6.Name = "cboJoue6"
        Me.cboJoue6.Size = New System.Drawing.Size(238, 23)
        Me.cboJoue6.TabIndex = 41
        '
        'cboJoue4
        '
        Me.cboJoue4.BackColor = System.Drawing.SystemColors.Window
        Me.cboJoue4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoue4.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboJoue4.FormattingEnabled = True
        Me.cboJoue4.Location = New System.Drawing.Point(99, 121)
        Me.cboJoue4.Name = "cboJoue4"
        Me.cboJoue4.Size = New System.Drawing.Size(238, 23)
        Me.cboJoue4.TabIndex = 27
        '
        'cboJoue2
        '
        Me.cboJoue2.BackColor = System.Drawing.SystemColors.Window
        Me.cboJoue2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoue2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboJoue2.FormattingEnabled = True
        Me.cboJoue2.Location = New System.Drawing.Point(99, 63)
        Me.cboJoue2.Name = "cboJoue2"
        Me.cboJoue2.Size = New System.Drawing.Size(238, 23)
        Me.cboJoue2.TabIndex = 13
        '
        'cboJoue5
        '
        Me.cboJoue5.BackColor = System.Drawing.SystemColors.Window
        Me.cboJoue5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoue5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboJoue5.FormattingEnabled = True
        Me.cboJoue5.Location = New System.Drawing.Point(99, 150)
        Me.cboJoue5.Name = "cboJoue5"
        Me.cboJoue5.Size = New System.Drawing.Size(238, 23)
        Me.cboJoue5.TabIndex = 34
        '
        'cboJoue3
        '
        Me.cboJoue3.BackColor = System.Drawing.SystemColors.Window
        Me.cboJoue3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoue3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboJoue3.FormattingEnabled = True
        Me.cboJoue3.Location = New System.Drawing.Point(99, 92)
        Me.cboJoue3.Name = "cboJoue3"
        Me.cboJoue3.Size = New System.Drawing.Size(238, 23)
        Me.cboJoue3.TabIndex = 20
        '
        'cboJoue1
        '
        Me.cboJoue1.BackColor = System.Drawing.SystemColors.Window
        Me.cboJoue1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoue1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboJoue1.FormattingEnabled = True
        Me.cboJoue1.Location = New System.Drawing.Point(99, 35)
        Me.cboJoue1.Name = "cboJoue1"
        Me.cboJoue1.Size = New System.Drawing.Size(238, 23)
        Me.cboJoue1.TabIndex = 6
        '
        'txtPoidPese6
        '
        Me.txtPoidPese6.Location = New System.Drawing.Point(637, 179)
        Me.txtPoidPese6.MaxLength = 0
        Me.txtPoidPese6.Name = "txtPoidPese6"
        Me.txtPoidPese6.Size = New System.Drawing.Size(55, 23)
        Me.txtPoidPese6.TabIndex = 45
        '
        'txtPoidPese4
        '
        Me.txtPoidPese4.Location = New System.Drawing.Point(637, 121)
        Me.txtPoidPese4.MaxLength = 0
        Me.txtPoidPese4.Name = "txtPoidPese4"
        Me.txtPoidPese4.Size = New System.Drawing.Size(55, 23)
        Me.txtPoidPese4.TabIndex = 31
        '
        'txtPoid6
        '
        Me.txtPoid6.Location = New System.Drawing.Point(576, 179)
        Me.txtPoid6.MaxLength = 0
        Me.txtPoid6.Name = "txtPoid6"
        Me.txtPoid6.Size = New System.Drawing.Size(55, 23)
        Me.txtPoid6.TabIndex = 44
        '
        'txtPoidPese5
        '
        Me.txtPoidPese5.Location = New System.Drawing.Point(637, 150)
        Me.txtPoidPese5.MaxLength = 0
        Me.txtPoidPese5.Name = "txtPoidPese5"
        Me.txtPoidPese5.Size = New System.Drawing.Size(55, 23)
        Me.txtPoidPese5.TabIndex = 38
        '
        'txtPoid4
        '
        Me.txtPoid4.Location = New System.Drawing.Point(576, 121)
        Me.txtPoid4.MaxLength = 0
        Me.txtPoid4.Name = "txtPoid4"
        Me.txtPoid4.Size = New System.Drawing.Size(55, 23)
        Me.txtPoid4.TabIndex = 30
        '
        'txtPoidPese2
        '
        Me.txtPoidPese2.Location = New System.Drawing.Point(637, 63)
        Me.txtPoidPese2.MaxLength = 0
        Me.txtPoidPese2.Name = "txtPoidPese2"
        Me.txtPoidPese2.Size = New System.Drawing.Size(55, 23)
        Me.txtPoidPese2.TabIndex = 17
        '
        'txtPoid5
        '
        Me.txtPoid5.Location = New System.Drawing.Point(576, 150)
        Me.txtPoid5.MaxLength = 0
        Me.txtPoid5.Name = "txtPoid5"
        Me.txtPoid5.Size = New System.Drawing.Size(55, 23)
        Me.txtPoid5.TabIndex = 37
        '
        'txtPoidPese3
        '
        Me.txtPoidPese3.Location = New System.Drawing.Point(637, 92)
        Me.txtPoidPese3.MaxLength = 0
        Me.txtPoidPese3.Name = "txtPoidPese3"
        Me.txtPoidPese3.Size = New System.Drawing.Size(55, 23)
        Me.txtPoidPese3.TabIndex = 24
        '
        'txtPoid2
        '
        Me.txtPoid2.Location = New System.Drawing.Point(576, 63)
        Me.txtPoid2.MaxLength = 0
        Me.txtPoid2.Name = "txtPoid2"
        Me.txtPoid2.Size = New System.Drawing.Size(55, 23)
        Me.txtPoid2.TabIndex = 16
        '
        'txtPoid3
        '
        Me.txtPoid3.Location = New System.Drawing.Point(576, 92)
        Me.txtPoid3.MaxLength = 0
        Me.txtPoid3.Name = "txtPoid3"
        Me.txtPoid3.Size = New System.Drawing.Size(55, 23)
        Me.txtPoid3.TabIndex = 23
        '
        'txtPoidPese1
        '
        Me.txtPoidPese1.Location = New System.Drawing.Point(637, 35)
        Me.txtPoidPese1.MaxLength = 0
        Me.txtPoidPese1.Name = "txtPoidPese1"
        Me.txtPoidPese1.Size = New System.Drawing.Size(55, 23)
        Me.txtPoidPese1.TabIndex = 10
        '
        'txtNume6
        '
        Me.txtNume6.Location = New System.Drawing.Point(460, 179)
        Me.txtNume6.Name = "txtNume6"
        Me.txtNume6.Size = New System.Drawing.Size(110, 23)
        Me.txtNume6.TabIndex = 43
        '
        'txtPoid1
        '
        Me.txtPoid1.Location = New System.Drawing.Point(576, 35)
        Me.txtPoid1.MaxLength = 0
        Me.txtPoid1.Name = "txtPoid1"
        Me.txtPoid1.Size = New System.Drawing.Size(55, 23)
        Me.txtPoid1.TabIndex = 9
        '
        'lbl_Rema
        '
        Me.lbl_Rema.AutoSize = True
        Me.lbl_Rema.Location = New System.Drawing.Point(12, 212)
        Me.lbl_Rema.Name = "lbl_Rema"
        Me.lbl_Rema.Size = New System.Drawing.Size(69, 15)
        Me.lbl_Rema.TabIndex = 47
        Me.lbl_Rema.Text = "Remarques:"
        '
        'lbl_joue6
        '
        Me.lbl_joue6.AutoSize = True
        Me.lbl_joue6.Location = New System.Drawing.Point(12, 185)
        Me.lbl_joue6.Name = "lbl_joue6"
        Me.lbl_joue6.Size = New System.Drawing.Size(69, 15)
        Me.lbl_joue6.TabIndex = 40
        Me.lbl_joue6.Text = "Joueur n° 6:"
        '
        'lbl_joue4
        '
        Me.lbl_joue4.AutoSize = True
        Me.lbl_joue4.Location = New System.Drawing.Point(12, 127)
        Me.lbl_joue4.Name = "lbl_joue4"
        Me.lbl_joue4.Size = New System.Drawing.Size(69, 15)
        Me.lbl_joue4.TabIndex = 26
        Me.lbl_joue4.Text = "Joueur n° 4:"
        '
        'lbl_joue2
        '
        Me.lbl_joue2.AutoSize = True
        Me.lbl_joue2.Location = New System.Drawing.Point(12, 69)
        Me.lbl_joue2.Name = "lbl_joue2"
        Me.lbl_joue2.Size = New System.Drawing.Size(69, 15)
        Me.lbl_joue2.TabIndex = 12
        Me.lbl_joue2.Text = "Joueur n° 2:"
        '
        'lbl_joue5
        '
        Me.lbl_joue5.AutoSize = True
        Me.lbl_joue5.Location = New System.Drawing.Point(12, 156)
        Me.lbl_joue5.Name = "lbl_joue5"
        Me.lbl_joue5.Size = New System.Drawing.Size(69, 15)
        Me.lbl_joue5.TabIndex = 33
        Me.lbl_joue5.Text = "Joueur n° 5:"
        '
        'lbl_Temps
        '
        Me.lbl_Temps.AutoSize = True
        Me.lbl_Temps.Location = New System.Drawing.Point(695, 17)
        Me.lbl_Temps.Name = "lbl_Temps"
        Me.lbl_Temps.Size = New System.Drawing.Size(44, 15)
        Me.lbl_Temps.TabIndex = 4
        Me.lbl_Temps.Text = "Temps:"
        '
        'lbl_PoidPese
        '
        Me.lbl_PoidPese.AutoSize = True
        Me.lbl_PoidPese.Location = New System.Drawing.Point(634, 17)
        Me.lbl_PoidPese.Name = "lbl_PoidPese"
        Me.lbl_PoidPese.Size = New System.Drawing.Size(40, 15)
        Me.lbl_PoidPese.TabIndex = 3
        Me.lbl_PoidPese.Text = "Pesée:"
        '
        'lbl_joue3
        '
        Me.lbl_joue3.AutoSize = True
        Me.lbl_joue3.Location = New System.Drawing.Point(12, 98)
        Me.lbl_joue3.Name = "lbl_joue3"
        Me.lbl_joue3.Size = New System.Drawing.Size(69, 15)
        Me.lbl_joue3.TabIndex = 19
        Me.lbl_joue3.Text = "Joueur n° 3:"
        '
        'lbl_Poid
        '
        Me.lbl_Poid.AutoSize = True
        Me.lbl_Poid.Location = New System.Drawing.Point(573, 17)
        Me.lbl_Poid.Name = "lbl_Poid"
        Me.lbl_Poid.Size = New System.Drawing.Size(39, 15)
        Me.lbl_Poid.TabIndex = 2
        Me.lbl_Poid.Text = "Poids:"
        '
        'lbl_Nume
        '
        Me.lbl_Nume.AutoSize = True
        Me.lbl_Nume.Location = New System.Drawing.Point(457, 17)
        Me.lbl_Nume.Name = "lbl_Nume"
        Me.lbl_Nume.Size = New System.Drawing.Size(54, 15)
        Me.lbl_Nume.TabIndex = 1
        Me.lbl_Nume.Text = "Numéro:"
        '
        'lbl_Marq
        '
        Me.lbl_Marq.AutoSize = True
        Me.lbl_Marq.Location = New System.Drawing.Point(345, 17)
        Me.lbl_Marq.Name = "lbl_Marq"
        Me.lbl_Marq.Size = New System.Drawing.Size(51, 15)
        Me.lbl_Marq.TabIndex = 0
        Me.lbl_Marq.Text = "Marque:"
        '
        'lbl_joue1
        '
        Me.lbl_joue1.AutoSize = True
        Me.lbl_joue1.Location = New System.Drawing.Point(12, 40)
        Me.lbl_joue1.Name = "lbl_joue1"
        Me.lbl_joue1.Size = New System.Drawing.Size(69, 15)
        Me.lbl_joue1.TabIndex = 5
        Me.lbl_joue1.Text = "Joueur n° 1:"
        '
        'txtNume4
        '
        Me.txtNume4.Location = New System.Drawing.Point(460, 121)
        Me.txtNume4.Name = "txtNume4"
        Me.txtNume4.Size = New System.Drawing.Size(110, 23)
        Me.txtNume4.TabIndex = 29
        '
        'txtNume5
        '
        Me.txtNume5.Location = New System.Drawing.Point(460, 150)
        Me.txtNume5.Name = "txtNume5"
        Me.txtNume5.Size = New System.Drawing.Size(110, 23)
        Me.txtNume5.TabIndex = 36
        '
        'txtNume2
        '
        Me.txtNume2.Location = New System.Drawing.Point(460, 63)
        Me.txtNume2.Name = "txtNume2"
        Me.txtNume2.Size = New System.Drawing.Size(110, 23)
        Me.txtNume2.TabIndex = 15
        '
        'txtNume3
        '
        Me.txtNume3.Location = New System.Drawing.Point(460, 92)
        Me.txtNume3.Name = "txtNume3"
        Me.txtNume3.Size = New System.Drawing.Size(110, 23)
        Me.txtNume3.TabIndex = 22
        '
        'txtRema
        '
        Me.txtRema.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtRema.Location = New System.Drawing.Point(99, 208)
        Me.txtRema.Multiline = True
        Me.txtRema.Name = "txtRema"
        Me.txtRema.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRema.Size = New System.Drawing.Size(640, 211)
        Me.txtRema.TabIndex = 48
        '
        'txtMarq6
        '
        Me.txtMarq6.Location = New System.Drawing.Point(344, 179)
        Me.txtMarq6.Name = "txtMarq6"
        Me.txtMarq6.Size = New System.Drawing.Size(110, 23)
        Me.txtMarq6.TabIndex = 42
        '
        'txtNume1
        '
        Me.txtNume1.Location = New System.Drawing.Point(460, 35)
        Me.txtNume1.Name = "txtNume1"
        Me.txtNume1.Size = New System.Drawing.Size(110, 23)
        Me.txtNume1.TabIndex = 8
        '
        'txtMarq4
        '
        Me.txtMarq4.Location = New System.Drawing.Point(344, 121)
        Me.txtMarq4.Name = "txtMarq4"
        Me.txtMarq4.Size = New System.Drawing.Size(110, 23)
        Me.txtMarq4.TabIndex = 28
        '
        'txtMarq5
        '
        Me.txtMarq5.Location = New System.Drawing.Point(344, 150)
        Me.txtMarq5.Name = "txtMarq5"
        Me.txtMarq5.Size = New System.Drawing.Size(110, 23)
        Me.txtMarq5.TabIndex = 35
        '
        'txtMarq2
        '
        Me.txtMarq2.Location = New System.Drawing.Point(344, 63)
        Me.txtMarq2.Name = "txtMarq2"
        Me.txtMarq2.Size = New System.Drawing.Size(110, 23)
        Me.txtMarq2.TabIndex = 14
        '
        'txtMarq3
        '
        Me.txtMarq3.Location = New System.Drawing.Point(344, 92)
        Me.txtMarq3.Name = "txtMarq3"
        Me.txtMarq3.Size = New System.Drawing.Size(110, 23)
        Me.txtMarq3.TabIndex = 21
        '
        'txtMarq1
        '
        Me.txtMarq1.Location = New System.Drawing.Point(344, 35)
        Me.txtMarq1.Name = "txtMarq1"
        Me.txtMarq1.Size = New System.Drawing.Size(110, 23)
        Me.txtMarq1.TabIndex = 7
        '
        'FBOULE06
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(896, 647)
        Me.Controls.Add(Me.tabOnglet)
        Me.Controls.Add(Me.btnResuInet)
        Me.Controls.Add(Me.fraConc)
        Me.MinimumSize = New System.Drawing.Size(907, 606)
        Me.Name = "FBOULE06"
        Me.Text = "Rapports"
        Me.Controls.SetChildIndex(Me.fraConc, 0)
        Me.Controls.SetChildIndex(Me.btnResuInet, 0)
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.fraConc.ResumeLayout(False)
        Me.fraConc.PerformLayout()
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        Me.tabPage0.PerformLayout()
        CType(Me.txtPrixInsc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraConcSeco.ResumeLayout(False)
        Me.fraConcSeco.PerformLayout()
        CType(Me.txtScor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtScor1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage1.ResumeLayout(False)
        Me.tabPage1.PerformLayout()
        CType(Me.txtNbJoueSansLice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.optAlco.ResumeLayout(False)
        Me.optAlco.PerformLayout()
        Me.optCiga.ResumeLayout(False)
        Me.optCiga.PerformLayout()
        Me.optRappDisc.ResumeLayout(False)
        Me.optRappDisc.PerformLayout()
        Me.optTenuClub.ResumeLayout(False)
        Me.optTenuClub.PerformLayout()
        Me.tabPage2.ResumeLayout(False)
        Me.optPlanPrix.ResumeLayout(False)
        Me.optPlanPrix.PerformLayout()
        Me.fraRappPers.ResumeLayout(False)
        Me.fraRappPers.PerformLayout()
        Me.optAutrRema.ResumeLayout(False)
        Me.optAutrRema.PerformLayout()
        Me.optTenuTabl.ResumeLayout(False)
        Me.optTenuTabl.PerformLayout()
        Me.optEtatTerr.ResumeLayout(False)
        Me.optEtatTerr.PerformLayout()
        Me.optRespHora.ResumeLayout(False)
        Me.optRespHora.PerformLayout()
        Me.optPrixRepa.ResumeLayout(False)
        Me.optPrixRepa.PerformLayout()
        Me.optCondTrav.ResumeLayout(False)
        Me.optCondTrav.PerformLayout()
        Me.optPrixBois.ResumeLayout(False)
        Me.optPrixBois.PerformLayout()
        Me.optContMate.ResumeLayout(False)
        Me.optContMate.PerformLayout()
        Me.tabPage3.ResumeLayout(False)
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage4.ResumeLayout(False)
        Me.tabPage4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
