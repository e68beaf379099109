Partial Class FJOUEU01
    Inherits FBASE001

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough>
    Private Sub InitializeComponent()
        Me.lblDateValiDebu = New System.Windows.Forms.Label()
        Me.Line0 = New System.Windows.Forms.Label()
        Me.Line1 = New System.Windows.Forms.Label()
        Me.Line2 = New System.Windows.Forms.Label()
        Me.lblIDJOUEJOUCLU = New System.Windows.Forms.Label()
        Me.lblSuis = New System.Windows.Forms.Label()
        Me.lblDateValiFin = New System.Windows.Forms.Label()
        Me.lblDateSortOld = New System.Windows.Forms.Label()
        Me.lblPrenOld = New System.Windows.Forms.Label()
        Me.lblNomOld = New System.Windows.Forms.Label()
        Me.txtID = New System.Windows.Forms.TextBox()
        Me.lbl_InfoPers = New System.Windows.Forms.Label()
        Me.lbl_InfoLice = New System.Windows.Forms.Label()
        Me.lbl_Nom = New System.Windows.Forms.Label()
        Me.lbl_Rema = New System.Windows.Forms.Label()
        Me.lbl_Nati = New System.Windows.Forms.Label()
        Me.lbl_Dupl = New System.Windows.Forms.Label()
        Me.lbl_Pren = New System.Windows.Forms.Label()
        Me.lbl_Nais = New System.Windows.Forms.Label()
        Me.lbl_DateFin = New System.Windows.Forms.Label()
        Me.lbl_DateDebu = New System.Windows.Forms.Label()
        Me.fraAdre = New System.Windows.Forms.GroupBox()
        Me.txtPays = New System.Windows.Forms.TextBox()
        Me.txtLoca = New System.Windows.Forms.TextBox()
        Me.txtNPA = New System.Windows.Forms.TextBox()
        Me.txtAdre2 = New System.Windows.Forms.TextBox()
        Me.txtAdre1 = New System.Windows.Forms.TextBox()
        Me.lbl_Loca = New System.Windows.Forms.Label()
        Me.lbl_Pays = New System.Windows.Forms.Label()
        Me.lbl_NPA = New System.Windows.Forms.Label()
        Me.optSexe = New System.Windows.Forms.GroupBox()
        Me.optSexeF = New System.Windows.Forms.RadioButton()
        Me.optSexeM = New System.Windows.Forms.RadioButton()
        Me.fraTele = New System.Windows.Forms.GroupBox()
        Me.txtMail = New System.Windows.Forms.TextBox()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.txtTeleProf = New System.Windows.Forms.TextBox()
        Me.txtNate = New System.Windows.Forms.TextBox()
        Me.txtTelePriv = New System.Windows.Forms.TextBox()
        Me.lbl_Nate = New System.Windows.Forms.Label()
        Me.lbl_TelPriv = New System.Windows.Forms.Label()
        Me.lbl_Mail = New System.Windows.Forms.Label()
        Me.lbl_Fax = New System.Windows.Forms.Label()
        Me.lbl_TelProf = New System.Windows.Forms.Label()
        Me.fraLice = New System.Windows.Forms.GroupBox()
        Me.txtNumeLice = New System.Windows.Forms.NumericUpDown()
        Me.btnAfficherClub = New System.Windows.Forms.Button()
        Me.btnListNume = New System.Windows.Forms.Button()
        Me.lblCant = New System.Windows.Forms.Label()
        Me.lblClubLice = New System.Windows.Forms.Label()
        Me.lblCantLice = New System.Windows.Forms.Label()
        Me.d2Club = New MetaM.cMetaM()
        Me.lbl_Nume = New System.Windows.Forms.Label()
        Me.lbl_Club = New System.Windows.Forms.Label()
        Me.lbl_Cant = New System.Windows.Forms.Label()
        Me.optCate = New System.Windows.Forms.GroupBox()
        Me.optCateV = New System.Windows.Forms.RadioButton()
        Me.optCateJ = New System.Windows.Forms.RadioButton()
        Me.optCateS = New System.Windows.Forms.RadioButton()
        Me.optCateC = New System.Windows.Forms.RadioButton()
        Me.fraLiceEtra = New System.Windows.Forms.GroupBox()
        Me.txtLice = New System.Windows.Forms.TextBox()
        Me.frmEtat2 = New System.Windows.Forms.GroupBox()
        Me.lbl_Arbi = New System.Windows.Forms.Label()
        Me.cboArbi = New System.Windows.Forms.ComboBox()
        Me.chkHandicap = New System.Windows.Forms.CheckBox()
        Me.chkHonneur = New System.Windows.Forms.CheckBox()
        Me.chkTable = New System.Windows.Forms.CheckBox()
        Me.picLicence = New System.Windows.Forms.Panel()
        Me.picSpecimen = New BoulesNet.ExtendedPanel()
        Me.imgCALVEREX = New System.Windows.Forms.PictureBox()
        Me.lblLiceNume = New System.Windows.Forms.Label()
        Me.picCodeBarr = New System.Windows.Forms.Panel()
        Me.lblLicePren = New System.Windows.Forms.Label()
        Me.lblLiceClub = New System.Windows.Forms.Label()
        Me.lblLiceNom = New System.Windows.Forms.Label()
        Me.lblLiceCate = New System.Windows.Forms.Label()
        Me.lbl_Lice = New System.Windows.Forms.Label()
        Me.lbl_CALVEREX = New System.Windows.Forms.Label()
        Me.lbl_CALVEREXDeut = New System.Windows.Forms.Label()
        Me.lbl_ContVali = New System.Windows.Forms.Label()
        Me.imgLicePhot = New System.Windows.Forms.Panel()
        Me.btnPhotLice = New System.Windows.Forms.Button()
        Me.txtNom = New System.Windows.Forms.TextBox()
        Me.txtPrenom = New System.Windows.Forms.TextBox()
        Me.txtRema = New System.Windows.Forms.TextBox()
        Me.datDebu = New MetaM.cMetaM()
        Me.datFin = New MetaM.cMetaM()
        Me.d2Pays = New MetaM.cMetaM()
        Me.chkCong = New System.Windows.Forms.CheckBox()
        Me.chkPres = New System.Windows.Forms.CheckBox()
        Me.lbl_Dive = New System.Windows.Forms.Label()
        Me.txtDuplicata = New System.Windows.Forms.NumericUpDown()
        Me.chkImpr = New System.Windows.Forms.CheckBox()
        Me.chkTrans = New System.Windows.Forms.CheckBox()
        Me.chkNouvLice = New System.Windows.Forms.CheckBox()
        Me.txtAnneNais = New System.Windows.Forms.NumericUpDown()
        Me.lbl_ValiLice = New System.Windows.Forms.Label()
        Me.lbl_LiceDu = New System.Windows.Forms.Label()
        Me.lbl_LiceAu = New System.Windows.Forms.Label()
        Me.btnAffiValiLice = New System.Windows.Forms.Button()
        Me.lbl_NbreLice = New System.Windows.Forms.Label()
        Me.lblNbreLice = New System.Windows.Forms.Label()
        Me.btnRechTriplet = New System.Windows.Forms.Button()
        Me.lbl_Dece = New System.Windows.Forms.Label()
        Me.txtAnneDece = New System.Windows.Forms.TextBox()
        Me.txtDero = New System.Windows.Forms.TextBox()
        Me.lbl_Dero = New System.Windows.Forms.Label()
        Me.lbl_Dero2 = New System.Windows.Forms.Label()
        Me.lnkQRCode = New System.Windows.Forms.LinkLabel()
        Me.fraAdre.SuspendLayout()
        Me.optSexe.SuspendLayout()
        Me.fraTele.SuspendLayout()
        Me.fraLice.SuspendLayout()
        CType(Me.txtNumeLice, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.optCate.SuspendLayout()
        Me.fraLiceEtra.SuspendLayout()
        Me.frmEtat2.SuspendLayout()
        Me.picLicence.SuspendLayout()
        CType(Me.imgCALVEREX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.imgLicePhot.SuspendLayout()
        CType(Me.txtDuplicata, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnneNais, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDateValiDebu
        '
        Me.lblDateValiDebu.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDateValiDebu.BackColor = System.Drawing.SystemColors.Control
        Me.lblDateValiDebu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDateValiDebu.Location = New System.Drawing.Point(873, 341)
        Me.lblDateValiDebu.Name = "lblDateValiDebu"
        Me.lblDateValiDebu.Size = New System.Drawing.Size(75, 17)
        Me.lblDateValiDebu.TabIndex = 39
        '
        'Line0
        '
        Me.Line0.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Line0.BackColor = System.Drawing.Color.Black
        Me.Line0.Location = New System.Drawing.Point(14, 120)
        Me.Line0.Name = "Line0"
        Me.Line0.Size = New System.Drawing.Size(942, 2)
        Me.Line0.TabIndex = 49
        '
        'Line1
        '
        Me.Line1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Line1.BackColor = System.Drawing.Color.Black
        Me.Line1.Location = New System.Drawing.Point(14, 291)
        Me.Line1.Name = "Line1"
        Me.Line1.Size = New System.Drawing.Size(946, 2)
        Me.Line1.TabIndex = 50
        '
        'Line2
        '
        Me.Line2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Line2.BackColor = System.Drawing.Color.Black
        Me.Line2.Location = New System.Drawing.Point(12, 540)
        Me.Line2.Name = "Line2"
        Me.Line2.Size = New System.Drawing.Size(946, 2)
        Me.Line2.TabIndex = 32
        '
        'lblIDJOUEJOUCLU
        '
        Me.lblIDJOUEJOUCLU.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIDJOUEJOUCLU.Location = New System.Drawing.Point(0, 87)
        Me.lblIDJOUEJOUCLU.Name = "lblIDJOUEJOUCLU"
        Me.lblIDJOUEJOUCLU.Size = New System.Drawing.Size(17, 17)
        Me.lblIDJOUEJOUCLU.TabIndex = 2
        Me.lblIDJOUEJOUCLU.Visible = False
        '
        'lblSuis
        '
        Me.lblSuis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSuis.Location = New System.Drawing.Point(0, 123)
        Me.lblSuis.Name = "lblSuis"
        Me.lblSuis.Size = New System.Drawing.Size(17, 17)
        Me.lblSuis.TabIndex = 3
        Me.lblSuis.Visible = False
        '
        'lblDateValiFin
        '
        Me.lblDateValiFin.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblDateValiFin.BackColor = System.Drawing.SystemColors.Control
        Me.lblDateValiFin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDateValiFin.Location = New System.Drawing.Point(873, 365)
        Me.lblDateValiFin.Name = "lblDateValiFin"
        Me.lblDateValiFin.Size = New System.Drawing.Size(75, 17)
        Me.lblDateValiFin.TabIndex = 41
        '
        'lblDateSortOld
        '
        Me.lblDateSortOld.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDateSortOld.Location = New System.Drawing.Point(0, 179)
        Me.lblDateSortOld.Name = "lblDateSortOld"
        Me.lblDateSortOld.Size = New System.Drawing.Size(17, 17)
        Me.lblDateSortOld.TabIndex = 5
        Me.lblDateSortOld.Visible = False
        '
        'lblPrenOld
        '
        Me.lblPrenOld.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblPrenOld.Location = New System.Drawing.Point(0, 160)
        Me.lblPrenOld.Name = "lblPrenOld"
        Me.lblPrenOld.Size = New System.Drawing.Size(17, 17)
        Me.lblPrenOld.TabIndex = 6
        Me.lblPrenOld.Visible = False
        '
        'lblNomOld
        '
        Me.lblNomOld.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNomOld.Location = New System.Drawing.Point(0, 142)
        Me.lblNomOld.Name = "lblNomOld"
        Me.lblNomOld.Size = New System.Drawing.Size(17, 17)
        Me.lblNomOld.TabIndex = 4
        Me.lblNomOld.Visible = False
        '
        'txtID
        '
        Me.txtID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtID.Location = New System.Drawing.Point(0, 218)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(17, 23)
        Me.txtID.TabIndex = 7
        Me.txtID.Visible = False
        '
        'lbl_InfoPers
        '
        Me.lbl_InfoPers.AutoSize = True
        Me.lbl_InfoPers.Location = New System.Drawing.Point(14, 105)
        Me.lbl_InfoPers.Name = "lbl_InfoPers"
        Me.lbl_InfoPers.Size = New System.Drawing.Size(85, 15)
        Me.lbl_InfoPers.TabIndex = 12
        Me.lbl_InfoPers.Text = "Infos personne"
        '
        'lbl_InfoLice
        '
        Me.lbl_InfoLice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lbl_InfoLice.AutoSize = True
        Me.lbl_InfoLice.Location = New System.Drawing.Point(14, 276)
        Me.lbl_InfoLice.Name = "lbl_InfoLice"
        Me.lbl_InfoLice.Size = New System.Drawing.Size(73, 15)
        Me.lbl_InfoLice.TabIndex = 22
        Me.lbl_InfoLice.Text = "Infos licence"
        '
        'lbl_Nom
        '
        Me.lbl_Nom.AutoSize = True
        Me.lbl_Nom.Location = New System.Drawing.Point(24, 80)
        Me.lbl_Nom.Name = "lbl_Nom"
        Me.lbl_Nom.Size = New System.Drawing.Size(37, 15)
        Me.lbl_Nom.TabIndex = 3
        Me.lbl_Nom.Text = "N&om:"
        '
        'lbl_Rema
        '
        Me.lbl_Rema.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Rema.AutoSize = True
        Me.lbl_Rema.Location = New System.Drawing.Point(17, 547)
        Me.lbl_Rema.Name = "lbl_Rema"
        Me.lbl_Rema.Size = New System.Drawing.Size(69, 15)
        Me.lbl_Rema.TabIndex = 28
        Me.lbl_Rema.Text = "Remar&ques:"
        '
        'lbl_Nati
        '
        Me.lbl_Nati.AutoSize = True
        Me.lbl_Nati.Location = New System.Drawing.Point(392, 231)
        Me.lbl_Nati.Name = "lbl_Nati"
        Me.lbl_Nati.Size = New System.Drawing.Size(68, 15)
        Me.lbl_Nati.TabIndex = 19
        Me.lbl_Nati.Text = "Nationali&té:"
        '
        'lbl_Dupl
        '
        Me.lbl_Dupl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Dupl.AutoSize = True
        Me.lbl_Dupl.Location = New System.Drawing.Point(17, 581)
        Me.lbl_Dupl.Name = "lbl_Dupl"
        Me.lbl_Dupl.Size = New System.Drawing.Size(60, 15)
        Me.lbl_Dupl.TabIndex = 30
        Me.lbl_Dupl.Text = "Duplicata:"
        '
        'lbl_Pren
        '
        Me.lbl_Pren.AutoSize = True
        Me.lbl_Pren.Location = New System.Drawing.Point(244, 80)
        Me.lbl_Pren.Name = "lbl_Pren"
        Me.lbl_Pren.Size = New System.Drawing.Size(52, 15)
        Me.lbl_Pren.TabIndex = 5
        Me.lbl_Pren.Text = "P&rénom:"
        '
        'lbl_Nais
        '
        Me.lbl_Nais.AutoSize = True
        Me.lbl_Nais.Location = New System.Drawing.Point(392, 175)
        Me.lbl_Nais.Name = "lbl_Nais"
        Me.lbl_Nais.Size = New System.Drawing.Size(114, 15)
        Me.lbl_Nais.TabIndex = 15
        Me.lbl_Nais.Text = "Année de nai&ssance:"
        '
        'lbl_DateFin
        '
        Me.lbl_DateFin.AutoSize = True
        Me.lbl_DateFin.Location = New System.Drawing.Point(730, 80)
        Me.lbl_DateFin.Name = "lbl_DateFin"
        Me.lbl_DateFin.Size = New System.Drawing.Size(104, 15)
        Me.lbl_DateFin.TabIndex = 9
        Me.lbl_DateFin.Text = "Date de &sortie LNB:"
        '
        'lbl_DateDebu
        '
        Me.lbl_DateDebu.AutoSize = True
        Me.lbl_DateDebu.Location = New System.Drawing.Point(504, 80)
        Me.lbl_DateDebu.Name = "lbl_DateDebu"
        Me.lbl_DateDebu.Size = New System.Drawing.Size(102, 15)
        Me.lbl_DateDebu.TabIndex = 7
        Me.lbl_DateDebu.Text = "Date d'&entrée LNB:"
        '
        'fraAdre
        '
        Me.fraAdre.Controls.Add(Me.txtPays)
        Me.fraAdre.Controls.Add(Me.txtLoca)
        Me.fraAdre.Controls.Add(Me.txtNPA)
        Me.fraAdre.Controls.Add(Me.txtAdre2)
        Me.fraAdre.Controls.Add(Me.txtAdre1)
        Me.fraAdre.Controls.Add(Me.lbl_Loca)
        Me.fraAdre.Controls.Add(Me.lbl_Pays)
        Me.fraAdre.Controls.Add(Me.lbl_NPA)
        Me.fraAdre.Location = New System.Drawing.Point(17, 126)
        Me.fraAdre.Name = "fraAdre"
        Me.fraAdre.Size = New System.Drawing.Size(366, 144)
        Me.fraAdre.TabIndex = 13
        Me.fraAdre.TabStop = False
        Me.fraAdre.Text = "&Adresse"
        '
        'txtPays
        '
        Me.txtPays.Location = New System.Drawing.Point(184, 112)
        Me.txtPays.Name = "txtPays"
        Me.txtPays.Size = New System.Drawing.Size(173, 23)
        Me.txtPays.TabIndex = 7
        '
        'txtLoca
        '
        Me.txtLoca.Location = New System.Drawing.Point(184, 82)
        Me.txtLoca.Name = "txtLoca"
        Me.txtLoca.Size = New System.Drawing.Size(173, 23)
        Me.txtLoca.TabIndex = 5
        '
        'txtNPA
        '
        Me.txtNPA.Location = New System.Drawing.Point(51, 82)
        Me.txtNPA.Name = "txtNPA"
        Me.txtNPA.Size = New System.Drawing.Size(54, 23)
        Me.txtNPA.TabIndex = 3
        '
        'txtAdre2
        '
        Me.txtAdre2.Location = New System.Drawing.Point(7, 52)
        Me.txtAdre2.Name = "txtAdre2"
        Me.txtAdre2.Size = New System.Drawing.Size(350, 23)
        Me.txtAdre2.TabIndex = 1
        '
        'txtAdre1
        '
        Me.txtAdre1.Location = New System.Drawing.Point(7, 22)
        Me.txtAdre1.Name = "txtAdre1"
        Me.txtAdre1.Size = New System.Drawing.Size(350, 23)
        Me.txtAdre1.TabIndex = 0
        '
        'lbl_Loca
        '
        Me.lbl_Loca.Location = New System.Drawing.Point(112, 85)
        Me.lbl_Loca.Name = "lbl_Loca"
        Me.lbl_Loca.Size = New System.Drawing.Size(68, 15)
        Me.lbl_Loca.TabIndex = 4
        Me.lbl_Loca.Text = "&Localité:"
        Me.lbl_Loca.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Pays
        '
        Me.lbl_Pays.Location = New System.Drawing.Point(112, 115)
        Me.lbl_Pays.Name = "lbl_Pays"
        Me.lbl_Pays.Size = New System.Drawing.Size(65, 15)
        Me.lbl_Pays.TabIndex = 6
        Me.lbl_Pays.Text = "Pa&ys:"
        Me.lbl_Pays.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_NPA
        '
        Me.lbl_NPA.AutoSize = True
        Me.lbl_NPA.Location = New System.Drawing.Point(7, 85)
        Me.lbl_NPA.Name = "lbl_NPA"
        Me.lbl_NPA.Size = New System.Drawing.Size(33, 15)
        Me.lbl_NPA.TabIndex = 2
        Me.lbl_NPA.Text = "N&PA:"
        Me.lbl_NPA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'optSexe
        '
        Me.optSexe.Controls.Add(Me.optSexeF)
        Me.optSexe.Controls.Add(Me.optSexeM)
        Me.optSexe.Location = New System.Drawing.Point(395, 126)
        Me.optSexe.Name = "optSexe"
        Me.optSexe.Size = New System.Drawing.Size(170, 46)
        Me.optSexe.TabIndex = 14
        Me.optSexe.TabStop = False
        Me.optSexe.Text = "Sexe"
        '
        'optSexeF
        '
        Me.optSexeF.AutoSize = True
        Me.optSexeF.Location = New System.Drawing.Point(93, 17)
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
        'fraTele
        '
        Me.fraTele.Controls.Add(Me.txtMail)
        Me.fraTele.Controls.Add(Me.txtFax)
        Me.fraTele.Controls.Add(Me.txtTeleProf)
        Me.fraTele.Controls.Add(Me.txtNate)
        Me.fraTele.Controls.Add(Me.txtTelePriv)
        Me.fraTele.Controls.Add(Me.lbl_Nate)
        Me.fraTele.Controls.Add(Me.lbl_TelPriv)
        Me.fraTele.Controls.Add(Me.lbl_Mail)
        Me.fraTele.Controls.Add(Me.lbl_Fax)
        Me.fraTele.Controls.Add(Me.lbl_TelProf)
        Me.fraTele.Location = New System.Drawing.Point(628, 126)
        Me.fraTele.Name = "fraTele"
        Me.fraTele.Size = New System.Drawing.Size(338, 151)
        Me.fraTele.TabIndex = 21
        Me.fraTele.TabStop = False
        Me.fraTele.Text = "Téléphone / correspondance"
        '
        'txtMail
        '
        Me.txtMail.Location = New System.Drawing.Point(52, 115)
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(279, 23)
        Me.txtMail.TabIndex = 9
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(175, 78)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(157, 23)
        Me.txtFax.TabIndex = 7
        '
        'txtTeleProf
        '
        Me.txtTeleProf.Location = New System.Drawing.Point(6, 78)
        Me.txtTeleProf.Name = "txtTeleProf"
        Me.txtTeleProf.Size = New System.Drawing.Size(157, 23)
        Me.txtTeleProf.TabIndex = 5
        '
        'txtNate
        '
        Me.txtNate.Location = New System.Drawing.Point(175, 35)
        Me.txtNate.Name = "txtNate"
        Me.txtNate.Size = New System.Drawing.Size(157, 23)
        Me.txtNate.TabIndex = 3
        '
        'txtTelePriv
        '
        Me.txtTelePriv.Location = New System.Drawing.Point(7, 35)
        Me.txtTelePriv.Name = "txtTelePriv"
        Me.txtTelePriv.Size = New System.Drawing.Size(157, 23)
        Me.txtTelePriv.TabIndex = 1
        '
        'lbl_Nate
        '
        Me.lbl_Nate.AutoSize = True
        Me.lbl_Nate.Location = New System.Drawing.Point(175, 18)
        Me.lbl_Nate.Name = "lbl_Nate"
        Me.lbl_Nate.Size = New System.Drawing.Size(38, 15)
        Me.lbl_Nate.TabIndex = 2
        Me.lbl_Nate.Text = "Nate&l:"
        '
        'lbl_TelPriv
        '
        Me.lbl_TelPriv.AutoSize = True
        Me.lbl_TelPriv.Location = New System.Drawing.Point(7, 17)
        Me.lbl_TelPriv.Name = "lbl_TelPriv"
        Me.lbl_TelPriv.Size = New System.Drawing.Size(36, 15)
        Me.lbl_TelPriv.TabIndex = 0
        Me.lbl_TelPriv.Text = "Pri&vé:"
        '
        'lbl_Mail
        '
        Me.lbl_Mail.AutoSize = True
        Me.lbl_Mail.Location = New System.Drawing.Point(6, 121)
        Me.lbl_Mail.Name = "lbl_Mail"
        Me.lbl_Mail.Size = New System.Drawing.Size(44, 15)
        Me.lbl_Mail.TabIndex = 8
        Me.lbl_Mail.Text = "E-Ma&il:"
        '
        'lbl_Fax
        '
        Me.lbl_Fax.AutoSize = True
        Me.lbl_Fax.Location = New System.Drawing.Point(175, 61)
        Me.lbl_Fax.Name = "lbl_Fax"
        Me.lbl_Fax.Size = New System.Drawing.Size(28, 15)
        Me.lbl_Fax.TabIndex = 6
        Me.lbl_Fax.Text = "Fa&x:"
        '
        'lbl_TelProf
        '
        Me.lbl_TelProf.AutoSize = True
        Me.lbl_TelProf.Location = New System.Drawing.Point(6, 61)
        Me.lbl_TelProf.Name = "lbl_TelProf"
        Me.lbl_TelProf.Size = New System.Drawing.Size(35, 15)
        Me.lbl_TelProf.TabIndex = 4
        Me.lbl_TelProf.Text = "Pro&f.:"
        '
        'fraLice
        '
        Me.fraLice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.fraLice.Controls.Add(Me.txtNumeLice)
        Me.fraLice.Controls.Add(Me.btnAfficherClub)
        Me.fraLice.Controls.Add(Me.btnListNume)
        Me.fraLice.Controls.Add(Me.lblCant)
        Me.fraLice.Controls.Add(Me.lblClubLice)
        Me.fraLice.Controls.Add(Me.lblCantLice)
        Me.fraLice.Controls.Add(Me.d2Club)
        Me.fraLice.Controls.Add(Me.lbl_Nume)
        Me.fraLice.Controls.Add(Me.lbl_Club)
        Me.fraLice.Controls.Add(Me.lbl_Cant)
        Me.fraLice.Location = New System.Drawing.Point(17, 295)
        Me.fraLice.Name = "fraLice"
        Me.fraLice.Size = New System.Drawing.Size(386, 108)
        Me.fraLice.TabIndex = 23
        Me.fraLice.TabStop = False
        Me.fraLice.Text = "Licence"
        '
        'txtNumeLice
        '
        Me.txtNumeLice.Location = New System.Drawing.Point(78, 73)
        Me.txtNumeLice.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.txtNumeLice.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtNumeLice.Name = "txtNumeLice"
        Me.txtNumeLice.Size = New System.Drawing.Size(51, 23)
        Me.txtNumeLice.TabIndex = 7
        Me.txtNumeLice.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtNumeLice.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'btnAfficherClub
        '
        Me.btnAfficherClub.Location = New System.Drawing.Point(260, 71)
        Me.btnAfficherClub.Name = "btnAfficherClub"
        Me.btnAfficherClub.Size = New System.Drawing.Size(117, 29)
        Me.btnAfficherClub.TabIndex = 9
        Me.btnAfficherClub.Text = "Afficher le club"
        Me.btnAfficherClub.UseVisualStyleBackColor = True
        '
        'btnListNume
        '
        Me.btnListNume.Location = New System.Drawing.Point(136, 71)
        Me.btnListNume.Name = "btnListNume"
        Me.btnListNume.Size = New System.Drawing.Size(117, 29)
        Me.btnListNume.TabIndex = 8
        Me.btnListNume.Text = "Lister les n° libres"
        Me.btnListNume.UseVisualStyleBackColor = True
        '
        'lblCant
        '
        Me.lblCant.BackColor = System.Drawing.SystemColors.Control
        Me.lblCant.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCant.Location = New System.Drawing.Point(122, 20)
        Me.lblCant.Name = "lblCant"
        Me.lblCant.Size = New System.Drawing.Size(254, 17)
        Me.lblCant.TabIndex = 2
        Me.lblCant.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblClubLice
        '
        Me.lblClubLice.BackColor = System.Drawing.SystemColors.Control
        Me.lblClubLice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblClubLice.Location = New System.Drawing.Point(79, 46)
        Me.lblClubLice.Name = "lblClubLice"
        Me.lblClubLice.Size = New System.Drawing.Size(33, 17)
        Me.lblClubLice.TabIndex = 4
        Me.lblClubLice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCantLice
        '
        Me.lblCantLice.BackColor = System.Drawing.SystemColors.Control
        Me.lblCantLice.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCantLice.Location = New System.Drawing.Point(79, 20)
        Me.lblCantLice.Name = "lblCantLice"
        Me.lblCantLice.Size = New System.Drawing.Size(33, 17)
        Me.lblCantLice.TabIndex = 1
        Me.lblCantLice.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'd2Club
        '
        Me.d2Club.BackColor = System.Drawing.SystemColors.Window
        Me.d2Club.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2Club.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2Club.ListIndex = 0
        Me.d2Club.Location = New System.Drawing.Point(122, 43)
        Me.d2Club.Mask = ""
        Me.d2Club.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.d2Club.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2Club.Name = "d2Club"
        Me.d2Club.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2Club.SelLength = 0
        Me.d2Club.SelStart = 0
        Me.d2Club.Size = New System.Drawing.Size(220, 23)
        Me.d2Club.TabIndex = 5
        Me.d2Club.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2Club.ValeurDefaut = Nothing
        Me.d2Club.Width = 220
        '
        'lbl_Nume
        '
        Me.lbl_Nume.AutoSize = True
        Me.lbl_Nume.Location = New System.Drawing.Point(7, 75)
        Me.lbl_Nume.Name = "lbl_Nume"
        Me.lbl_Nume.Size = New System.Drawing.Size(61, 15)
        Me.lbl_Nume.TabIndex = 6
        Me.lbl_Nume.Text = "&N° joueur:"
        '
        'lbl_Club
        '
        Me.lbl_Club.AutoSize = True
        Me.lbl_Club.Location = New System.Drawing.Point(7, 48)
        Me.lbl_Club.Name = "lbl_Club"
        Me.lbl_Club.Size = New System.Drawing.Size(35, 15)
        Me.lbl_Club.TabIndex = 3
        Me.lbl_Club.Text = "&Club:"
        '
        'lbl_Cant
        '
        Me.lbl_Cant.AutoSize = True
        Me.lbl_Cant.Location = New System.Drawing.Point(7, 21)
        Me.lbl_Cant.Name = "lbl_Cant"
        Me.lbl_Cant.Size = New System.Drawing.Size(64, 15)
        Me.lbl_Cant.TabIndex = 0
        Me.lbl_Cant.Text = "Cantonale:"
        '
        'optCate
        '
        Me.optCate.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optCate.Controls.Add(Me.optCateV)
        Me.optCate.Controls.Add(Me.optCateJ)
        Me.optCate.Controls.Add(Me.optCateS)
        Me.optCate.Controls.Add(Me.optCateC)
        Me.optCate.Location = New System.Drawing.Point(17, 411)
        Me.optCate.Name = "optCate"
        Me.optCate.Size = New System.Drawing.Size(111, 104)
        Me.optCate.TabIndex = 24
        Me.optCate.TabStop = False
        Me.optCate.Text = "Catégorie"
        '
        'optCateV
        '
        Me.optCateV.AutoSize = True
        Me.optCateV.Location = New System.Drawing.Point(7, 80)
        Me.optCateV.Name = "optCateV"
        Me.optCateV.Size = New System.Drawing.Size(64, 19)
        Me.optCateV.TabIndex = 3
        Me.optCateV.Text = "&Vétéran"
        Me.optCateV.UseVisualStyleBackColor = True
        '
        'optCateJ
        '
        Me.optCateJ.AutoSize = True
        Me.optCateJ.Location = New System.Drawing.Point(7, 40)
        Me.optCateJ.Name = "optCateJ"
        Me.optCateJ.Size = New System.Drawing.Size(57, 19)
        Me.optCateJ.TabIndex = 1
        Me.optCateJ.Text = "&Junior"
        Me.optCateJ.UseVisualStyleBackColor = True
        '
        'optCateS
        '
        Me.optCateS.AutoSize = True
        Me.optCateS.Location = New System.Drawing.Point(7, 60)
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
        'fraLiceEtra
        '
        Me.fraLiceEtra.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.fraLiceEtra.Controls.Add(Me.txtLice)
        Me.fraLiceEtra.Location = New System.Drawing.Point(232, 434)
        Me.fraLiceEtra.Name = "fraLiceEtra"
        Me.fraLiceEtra.Size = New System.Drawing.Size(171, 57)
        Me.fraLiceEtra.TabIndex = 26
        Me.fraLiceEtra.TabStop = False
        Me.fraLiceEtra.Text = "Licence étrangère"
        '
        'txtLice
        '
        Me.txtLice.Location = New System.Drawing.Point(7, 21)
        Me.txtLice.Name = "txtLice"
        Me.txtLice.Size = New System.Drawing.Size(157, 23)
        Me.txtLice.TabIndex = 0
        '
        'frmEtat2
        '
        Me.frmEtat2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.frmEtat2.Controls.Add(Me.lbl_Arbi)
        Me.frmEtat2.Controls.Add(Me.cboArbi)
        Me.frmEtat2.Controls.Add(Me.chkHandicap)
        Me.frmEtat2.Controls.Add(Me.chkHonneur)
        Me.frmEtat2.Controls.Add(Me.chkTable)
        Me.frmEtat2.Location = New System.Drawing.Point(165, 411)
        Me.frmEtat2.Name = "frmEtat2"
        Me.frmEtat2.Size = New System.Drawing.Size(222, 104)
        Me.frmEtat2.TabIndex = 25
        Me.frmEtat2.TabStop = False
        '
        'lbl_Arbi
        '
        Me.lbl_Arbi.AutoSize = True
        Me.lbl_Arbi.Location = New System.Drawing.Point(6, 21)
        Me.lbl_Arbi.Name = "lbl_Arbi"
        Me.lbl_Arbi.Size = New System.Drawing.Size(46, 15)
        Me.lbl_Arbi.TabIndex = 0
        Me.lbl_Arbi.Text = "Arbitre:"
        '
        'cboArbi
        '
        Me.cboArbi.BackColor = System.Drawing.SystemColors.Window
        Me.cboArbi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboArbi.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboArbi.FormattingEnabled = True
        Me.cboArbi.Location = New System.Drawing.Point(105, 13)
        Me.cboArbi.Name = "cboArbi"
        Me.cboArbi.Size = New System.Drawing.Size(111, 23)
        Me.cboArbi.TabIndex = 0
        '
        'chkHandicap
        '
        Me.chkHandicap.AutoSize = True
        Me.chkHandicap.Location = New System.Drawing.Point(7, 80)
        Me.chkHandicap.Name = "chkHandicap"
        Me.chkHandicap.Size = New System.Drawing.Size(83, 19)
        Me.chkHandicap.TabIndex = 3
        Me.chkHandicap.Text = "Handica&pé"
        Me.chkHandicap.UseVisualStyleBackColor = True
        '
        'chkHonneur
        '
        Me.chkHonneur.AutoSize = True
        Me.chkHonneur.Location = New System.Drawing.Point(7, 60)
        Me.chkHonneur.Name = "chkHonneur"
        Me.chkHonneur.Size = New System.Drawing.Size(151, 19)
        Me.chkHonneur.TabIndex = 2
        Me.chkHonneur.Text = "Membre d'&honneur LNB"
        Me.chkHonneur.UseVisualStyleBackColor = True
        '
        'chkTable
        '
        Me.chkTable.AutoSize = True
        Me.chkTable.Location = New System.Drawing.Point(7, 40)
        Me.chkTable.Name = "chkTable"
        Me.chkTable.Size = New System.Drawing.Size(106, 19)
        Me.chkTable.TabIndex = 1
        Me.chkTable.Text = "Teneur de ta&ble"
        Me.chkTable.UseVisualStyleBackColor = True
        '
        'picLicence
        '
        Me.picLicence.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picLicence.BackColor = System.Drawing.Color.White
        Me.picLicence.Controls.Add(Me.picSpecimen)
        Me.picLicence.Controls.Add(Me.imgCALVEREX)
        Me.picLicence.Controls.Add(Me.lblLiceNume)
        Me.picLicence.Controls.Add(Me.picCodeBarr)
        Me.picLicence.Controls.Add(Me.lblLicePren)
        Me.picLicence.Controls.Add(Me.lblLiceClub)
        Me.picLicence.Controls.Add(Me.lblLiceNom)
        Me.picLicence.Controls.Add(Me.lblLiceCate)
        Me.picLicence.Controls.Add(Me.lbl_Lice)
        Me.picLicence.Controls.Add(Me.lbl_CALVEREX)
        Me.picLicence.Controls.Add(Me.lbl_CALVEREXDeut)
        Me.picLicence.Controls.Add(Me.lbl_ContVali)
        Me.picLicence.Controls.Add(Me.imgLicePhot)
        Me.picLicence.Location = New System.Drawing.Point(425, 322)
        Me.picLicence.Name = "picLicence"
        Me.picLicence.Size = New System.Drawing.Size(398, 185)
        Me.picLicence.TabIndex = 86
        '
        'picSpecimen
        '
        Me.picSpecimen.BackColor = System.Drawing.Color.Cornsilk
        Me.picSpecimen.Font = New System.Drawing.Font("Segoe UI", 36.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picSpecimen.ForeColor = System.Drawing.Color.DodgerBlue
        Me.picSpecimen.Location = New System.Drawing.Point(35, 52)
        Me.picSpecimen.Name = "picSpecimen"
        Me.picSpecimen.Opacity = 50
        Me.picSpecimen.Size = New System.Drawing.Size(332, 84)
        Me.picSpecimen.TabIndex = 0
        '
        'imgCALVEREX
        '
        Me.imgCALVEREX.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.imgCALVEREX.Location = New System.Drawing.Point(315, 0)
        Me.imgCALVEREX.Name = "imgCALVEREX"
        Me.imgCALVEREX.Size = New System.Drawing.Size(82, 81)
        Me.imgCALVEREX.TabIndex = 12
        Me.imgCALVEREX.TabStop = False
        '
        'lblLiceNume
        '
        Me.lblLiceNume.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiceNume.Location = New System.Drawing.Point(146, 144)
        Me.lblLiceNume.Name = "lblLiceNume"
        Me.lblLiceNume.Size = New System.Drawing.Size(227, 17)
        Me.lblLiceNume.TabIndex = 10
        Me.lblLiceNume.Text = "lblLiceNume"
        Me.lblLiceNume.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picCodeBarr
        '
        Me.picCodeBarr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picCodeBarr.Location = New System.Drawing.Point(146, 110)
        Me.picCodeBarr.Name = "picCodeBarr"
        Me.picCodeBarr.Size = New System.Drawing.Size(227, 35)
        Me.picCodeBarr.TabIndex = 9
        '
        'lblLicePren
        '
        Me.lblLicePren.AutoSize = True
        Me.lblLicePren.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLicePren.Location = New System.Drawing.Point(126, 70)
        Me.lblLicePren.Name = "lblLicePren"
        Me.lblLicePren.Size = New System.Drawing.Size(76, 16)
        Me.lblLicePren.TabIndex = 7
        Me.lblLicePren.Text = "lblLicePren"
        '
        'lblLiceClub
        '
        Me.lblLiceClub.AutoSize = True
        Me.lblLiceClub.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiceClub.Location = New System.Drawing.Point(126, 90)
        Me.lblLiceClub.Name = "lblLiceClub"
        Me.lblLiceClub.Size = New System.Drawing.Size(73, 16)
        Me.lblLiceClub.TabIndex = 8
        Me.lblLiceClub.Text = "lblLiceClub"
        '
        'lblLiceNom
        '
        Me.lblLiceNom.AutoSize = True
        Me.lblLiceNom.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiceNom.Location = New System.Drawing.Point(126, 52)
        Me.lblLiceNom.Name = "lblLiceNom"
        Me.lblLiceNom.Size = New System.Drawing.Size(73, 16)
        Me.lblLiceNom.TabIndex = 5
        Me.lblLiceNom.Text = "lblLiceNom"
        '
        'lblLiceCate
        '
        Me.lblLiceCate.AutoSize = True
        Me.lblLiceCate.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLiceCate.Location = New System.Drawing.Point(126, 35)
        Me.lblLiceCate.Name = "lblLiceCate"
        Me.lblLiceCate.Size = New System.Drawing.Size(68, 16)
        Me.lblLiceCate.TabIndex = 3
        Me.lblLiceCate.Text = "lblLiceCate"
        '
        'lbl_Lice
        '
        Me.lbl_Lice.AutoSize = True
        Me.lbl_Lice.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Lice.Location = New System.Drawing.Point(0, 35)
        Me.lbl_Lice.Name = "lbl_Lice"
        Me.lbl_Lice.Size = New System.Drawing.Size(102, 16)
        Me.lbl_Lice.TabIndex = 2
        Me.lbl_Lice.Text = "Lizenz / Licence:"
        '
        'lbl_CALVEREX
        '
        Me.lbl_CALVEREX.AutoSize = True
        Me.lbl_CALVEREX.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CALVEREX.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_CALVEREX.Location = New System.Drawing.Point(0, 17)
        Me.lbl_CALVEREX.Name = "lbl_CALVEREX"
        Me.lbl_CALVEREX.Size = New System.Drawing.Size(196, 13)
        Me.lbl_CALVEREX.TabIndex = 1
        Me.lbl_CALVEREX.Text = "LIGUE NATIONALE DES BOULISTES"
        '
        'lbl_CALVEREXDeut
        '
        Me.lbl_CALVEREXDeut.AutoSize = True
        Me.lbl_CALVEREXDeut.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_CALVEREXDeut.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl_CALVEREXDeut.Location = New System.Drawing.Point(0, 0)
        Me.lbl_CALVEREXDeut.Name = "lbl_CALVEREXDeut"
        Me.lbl_CALVEREXDeut.Size = New System.Drawing.Size(229, 13)
        Me.lbl_CALVEREXDeut.TabIndex = 0
        Me.lbl_CALVEREXDeut.Text = "NATIONALER BOULE-BUND"
        '
        'lbl_ContVali
        '
        Me.lbl_ContVali.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_ContVali.ForeColor = System.Drawing.Color.Red
        Me.lbl_ContVali.Location = New System.Drawing.Point(3, 167)
        Me.lbl_ContVali.Name = "lbl_ContVali"
        Me.lbl_ContVali.Size = New System.Drawing.Size(391, 17)
        Me.lbl_ContVali.TabIndex = 0
        Me.lbl_ContVali.Text = "Contrôle de validité sous http://licences.example/controle.aspx"
        Me.lbl_ContVali.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_ContVali.UseMnemonic = False
        '
        'imgLicePhot
        '
        Me.imgLicePhot.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.imgLicePhot.Controls.Add(Me.btnPhotLice)
        Me.imgLicePhot.Location = New System.Drawing.Point(23, 52)
        Me.imgLicePhot.Name = "imgLicePhot"
        Me.imgLicePhot.Size = New System.Drawing.Size(93, 110)
        Me.imgLicePhot.TabIndex = 4
        '
        'btnPhotLice
        '
        Me.btnPhotLice.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnPhotLice.Location = New System.Drawing.Point(12, 23)
        Me.btnPhotLice.Name = "btnPhotLice"
        Me.btnPhotLice.Size = New System.Drawing.Size(70, 63)
        Me.btnPhotLice.TabIndex = 0
        Me.btnPhotLice.Text = "Pas de photos ?"
        Me.btnPhotLice.UseVisualStyleBackColor = False
        '
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(69, 76)
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(151, 23)
        Me.txtNom.TabIndex = 4
        '
        'txtPrenom
        '
        Me.txtPrenom.Location = New System.Drawing.Point(304, 76)
        Me.txtPrenom.Name = "txtPrenom"
        Me.txtPrenom.Size = New System.Drawing.Size(151, 23)
        Me.txtPrenom.TabIndex = 6
        '
        'txtRema
        '
        Me.txtRema.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtRema.Location = New System.Drawing.Point(100, 548)
        Me.txtRema.Name = "txtRema"
        Me.txtRema.Size = New System.Drawing.Size(382, 23)
        Me.txtRema.TabIndex = 29
        '
        'datDebu
        '
        Me.datDebu.BackColor = System.Drawing.SystemColors.Window
        Me.datDebu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datDebu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datDebu.ListIndex = 0
        Me.datDebu.Location = New System.Drawing.Point(624, 76)
        Me.datDebu.Mask = "00/00/0000"
        Me.datDebu.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datDebu.MaxLength = 0
        Me.datDebu.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datDebu.Name = "datDebu"
        Me.datDebu.PasswordChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.datDebu.SelLength = 0
        Me.datDebu.SelStart = 0
        Me.datDebu.Size = New System.Drawing.Size(90, 23)
        Me.datDebu.TabIndex = 8
        Me.datDebu.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datDebu.ValeurDefaut = Nothing
        '
        'datFin
        '
        Me.datFin.BackColor = System.Drawing.SystemColors.Window
        Me.datFin.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datFin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datFin.ListIndex = 0
        Me.datFin.Location = New System.Drawing.Point(853, 76)
        Me.datFin.Mask = "00/00/0000"
        Me.datFin.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datFin.MaxLength = 0
        Me.datFin.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datFin.Name = "datFin"
        Me.datFin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.datFin.SelLength = 0
        Me.datFin.SelStart = 0
        Me.datFin.Size = New System.Drawing.Size(90, 23)
        Me.datFin.TabIndex = 10
        Me.datFin.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datFin.ValeurDefaut = Nothing
        '
        'd2Pays
        '
        Me.d2Pays.BackColor = System.Drawing.SystemColors.Window
        Me.d2Pays.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2Pays.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2Pays.ListIndex = 0
        Me.d2Pays.Location = New System.Drawing.Point(397, 248)
        Me.d2Pays.Mask = ""
        Me.d2Pays.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.d2Pays.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2Pays.Name = "d2Pays"
        Me.d2Pays.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2Pays.SelLength = 0
        Me.d2Pays.SelStart = 0
        Me.d2Pays.Size = New System.Drawing.Size(172, 23)
        Me.d2Pays.TabIndex = 20
        Me.d2Pays.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2Pays.ValeurDefaut = Nothing
        Me.d2Pays.Width = 172
        '
        'chkCong
        '
        Me.chkCong.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkCong.AutoSize = True
        Me.chkCong.Location = New System.Drawing.Point(19, 630)
        Me.chkCong.Name = "chkCong"
        Me.chkCong.Size = New System.Drawing.Size(75, 19)
        Me.chkCong.TabIndex = 33
        Me.chkCong.Text = "En cong&é"
        Me.chkCong.UseVisualStyleBackColor = True
        '
        'chkPres
        '
        Me.chkPres.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkPres.AutoSize = True
        Me.chkPres.Location = New System.Drawing.Point(19, 606)
        Me.chkPres.Name = "chkPres"
        Me.chkPres.Size = New System.Drawing.Size(174, 19)
        Me.chkPres.TabIndex = 32
        Me.chkPres.Text = "&Président(e) du présent club"
        Me.chkPres.UseVisualStyleBackColor = True
        '
        'lbl_Dive
        '
        Me.lbl_Dive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Dive.AutoSize = True
        Me.lbl_Dive.Location = New System.Drawing.Point(17, 522)
        Me.lbl_Dive.Name = "lbl_Dive"
        Me.lbl_Dive.Size = New System.Drawing.Size(39, 15)
        Me.lbl_Dive.TabIndex = 27
        Me.lbl_Dive.Text = "Divers"
        '
        'txtDuplicata
        '
        Me.txtDuplicata.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtDuplicata.Location = New System.Drawing.Point(100, 574)
        Me.txtDuplicata.Name = "txtDuplicata"
        Me.txtDuplicata.Size = New System.Drawing.Size(52, 23)
        Me.txtDuplicata.TabIndex = 31
        '
        'chkImpr
        '
        Me.chkImpr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkImpr.AutoSize = True
        Me.chkImpr.Location = New System.Drawing.Point(264, 631)
        Me.chkImpr.Name = "chkImpr"
        Me.chkImpr.Size = New System.Drawing.Size(181, 19)
        Me.chkImpr.TabIndex = 36
        Me.chkImpr.Text = "A Im&primer (hors facturation)"
        Me.chkImpr.UseVisualStyleBackColor = True
        '
        'chkTrans
        '
        Me.chkTrans.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTrans.AutoSize = True
        Me.chkTrans.Location = New System.Drawing.Point(264, 608)
        Me.chkTrans.Name = "chkTrans"
        Me.chkTrans.Size = New System.Drawing.Size(71, 19)
        Me.chkTrans.TabIndex = 35
        Me.chkTrans.Text = "&Transfert"
        Me.chkTrans.UseVisualStyleBackColor = True
        '
        'chkNouvLice
        '
        Me.chkNouvLice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkNouvLice.AutoSize = True
        Me.chkNouvLice.Location = New System.Drawing.Point(264, 585)
        Me.chkNouvLice.Name = "chkNouvLice"
        Me.chkNouvLice.Size = New System.Drawing.Size(218, 19)
        Me.chkNouvLice.TabIndex = 34
        Me.chkNouvLice.Text = "&Nouvelle licence / Reprise de licence"
        Me.chkNouvLice.UseVisualStyleBackColor = True
        '
        'txtAnneNais
        '
        Me.txtAnneNais.Location = New System.Drawing.Point(397, 196)
        Me.txtAnneNais.Maximum = New Decimal(New Integer() {2299, 0, 0, 0})
        Me.txtAnneNais.Minimum = New Decimal(New Integer() {1900, 0, 0, 0})
        Me.txtAnneNais.Name = "txtAnneNais"
        Me.txtAnneNais.Size = New System.Drawing.Size(58, 23)
        Me.txtAnneNais.TabIndex = 16
        Me.txtAnneNais.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtAnneNais.Value = New Decimal(New Integer() {1900, 0, 0, 0})
        '
        'lbl_ValiLice
        '
        Me.lbl_ValiLice.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_ValiLice.AutoSize = True
        Me.lbl_ValiLice.Location = New System.Drawing.Point(839, 322)
        Me.lbl_ValiLice.Name = "lbl_ValiLice"
        Me.lbl_ValiLice.Size = New System.Drawing.Size(116, 15)
        Me.lbl_ValiLice.TabIndex = 37
        Me.lbl_ValiLice.Text = "Validité de la licence:"
        '
        'lbl_LiceDu
        '
        Me.lbl_LiceDu.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_LiceDu.AutoSize = True
        Me.lbl_LiceDu.Location = New System.Drawing.Point(844, 341)
        Me.lbl_LiceDu.Name = "lbl_LiceDu"
        Me.lbl_LiceDu.Size = New System.Drawing.Size(21, 15)
        Me.lbl_LiceDu.TabIndex = 38
        Me.lbl_LiceDu.Text = "du"
        '
        'lbl_LiceAu
        '
        Me.lbl_LiceAu.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_LiceAu.AutoSize = True
        Me.lbl_LiceAu.Location = New System.Drawing.Point(844, 365)
        Me.lbl_LiceAu.Name = "lbl_LiceAu"
        Me.lbl_LiceAu.Size = New System.Drawing.Size(20, 15)
        Me.lbl_LiceAu.TabIndex = 40
        Me.lbl_LiceAu.Text = "au"
        '
        'btnAffiValiLice
        '
        Me.btnAffiValiLice.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAffiValiLice.Location = New System.Drawing.Point(842, 429)
        Me.btnAffiValiLice.Name = "btnAffiValiLice"
        Me.btnAffiValiLice.Size = New System.Drawing.Size(115, 29)
        Me.btnAffiValiLice.TabIndex = 44
        Me.btnAffiValiLice.Text = "Afficher licences"
        Me.btnAffiValiLice.UseVisualStyleBackColor = True
        '
        'lbl_NbreLice
        '
        Me.lbl_NbreLice.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lbl_NbreLice.AutoSize = True
        Me.lbl_NbreLice.Location = New System.Drawing.Point(836, 406)
        Me.lbl_NbreLice.Name = "lbl_NbreLice"
        Me.lbl_NbreLice.Size = New System.Drawing.Size(115, 15)
        Me.lbl_NbreLice.TabIndex = 42
        Me.lbl_NbreLice.Text = "Nombre de licences:"
        '
        'lblNbreLice
        '
        Me.lblNbreLice.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNbreLice.AutoSize = True
        Me.lblNbreLice.Location = New System.Drawing.Point(954, 406)
        Me.lblNbreLice.Name = "lblNbreLice"
        Me.lblNbreLice.Size = New System.Drawing.Size(13, 15)
        Me.lblNbreLice.TabIndex = 43
        Me.lblNbreLice.Text = "1"
        '
        'btnRechTriplet
        '
        Me.btnRechTriplet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnRechTriplet.Location = New System.Drawing.Point(204, 98)
        Me.btnRechTriplet.Name = "btnRechTriplet"
        Me.btnRechTriplet.Size = New System.Drawing.Size(117, 23)
        Me.btnRechTriplet.TabIndex = 11
        Me.btnRechTriplet.Text = "Test recherche"
        Me.btnRechTriplet.UseVisualStyleBackColor = False
        Me.btnRechTriplet.Visible = False
        '
        'lbl_Dece
        '
        Me.lbl_Dece.AutoSize = True
        Me.lbl_Dece.Location = New System.Drawing.Point(512, 175)
        Me.lbl_Dece.Name = "lbl_Dece"
        Me.lbl_Dece.Size = New System.Drawing.Size(93, 15)
        Me.lbl_Dece.TabIndex = 17
        Me.lbl_Dece.Text = "Année de décès:"
        '
        'txtAnneDece
        '
        Me.txtAnneDece.Location = New System.Drawing.Point(515, 196)
        Me.txtAnneDece.Name = "txtAnneDece"
        Me.txtAnneDece.Size = New System.Drawing.Size(54, 23)
        Me.txtAnneDece.TabIndex = 18
        '
        'txtDero
        '
        Me.txtDero.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDero.Location = New System.Drawing.Point(502, 578)
        Me.txtDero.Multiline = True
        Me.txtDero.Name = "txtDero"
        Me.txtDero.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDero.Size = New System.Drawing.Size(464, 78)
        Me.txtDero.TabIndex = 88
        '
        'lbl_Dero
        '
        Me.lbl_Dero.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbl_Dero.AutoSize = True
        Me.lbl_Dero.Location = New System.Drawing.Point(499, 560)
        Me.lbl_Dero.Name = "lbl_Dero"
        Me.lbl_Dero.Size = New System.Drawing.Size(74, 15)
        Me.lbl_Dero.TabIndex = 87
        Me.lbl_Dero.Text = "Dérogations:"
        '
        'lbl_Dero2
        '
        Me.lbl_Dero2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Dero2.ForeColor = System.Drawing.Color.Red
        Me.lbl_Dero2.Location = New System.Drawing.Point(624, 546)
        Me.lbl_Dero2.Name = "lbl_Dero2"
        Me.lbl_Dero2.Size = New System.Drawing.Size(342, 32)
        Me.lbl_Dero2.TabIndex = 87
        Me.lbl_Dero2.Text = "Ces informations seront affichées sur Internet en scannant le QR-code de la licenc" &
    "e"
        Me.lbl_Dero2.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lnkQRCode
        '
        Me.lnkQRCode.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lnkQRCode.AutoSize = True
        Me.lnkQRCode.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lnkQRCode.LinkBehavior = System.Windows.Forms.LinkBehavior.AlwaysUnderline
        Me.lnkQRCode.Location = New System.Drawing.Point(838, 489)
        Me.lnkQRCode.Name = "lnkQRCode"
        Me.lnkQRCode.Size = New System.Drawing.Size(121, 15)
        Me.lnkQRCode.TabIndex = 89
        Me.lnkQRCode.TabStop = True
        Me.lnkQRCode.Text = "Contrôle de la licence"
        '
        'FJOUEU01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(975, 695)
        Me.Controls.Add(Me.lnkQRCode)
        Me.Controls.Add(Me.txtDero)
        Me.Controls.Add(Me.lbl_Dero2)
        Me.Controls.Add(Me.lbl_Dero)
        Me.Controls.Add(Me.lbl_LiceAu)
        Me.Controls.Add(Me.btnRechTriplet)
        Me.Controls.Add(Me.txtAnneDece)
        Me.Controls.Add(Me.btnAffiValiLice)
        Me.Controls.Add(Me.lblNbreLice)
        Me.Controls.Add(Me.lbl_LiceDu)
        Me.Controls.Add(Me.lbl_NbreLice)
        Me.Controls.Add(Me.lbl_ValiLice)
        Me.Controls.Add(Me.txtAnneNais)
        Me.Controls.Add(Me.chkImpr)
        Me.Controls.Add(Me.chkTrans)
        Me.Controls.Add(Me.chkNouvLice)
        Me.Controls.Add(Me.txtDuplicata)
        Me.Controls.Add(Me.frmEtat2)
        Me.Controls.Add(Me.chkPres)
        Me.Controls.Add(Me.chkCong)
        Me.Controls.Add(Me.d2Pays)
        Me.Controls.Add(Me.datFin)
        Me.Controls.Add(Me.datDebu)
        Me.Controls.Add(Me.txtRema)
        Me.Controls.Add(Me.txtPrenom)
        Me.Controls.Add(Me.txtNom)
        Me.Controls.Add(Me.picLicence)
        Me.Controls.Add(Me.optCate)
        Me.Controls.Add(Me.fraLice)
        Me.Controls.Add(Me.fraTele)
        Me.Controls.Add(Me.optSexe)
        Me.Controls.Add(Me.lbl_Dece)
        Me.Controls.Add(Me.fraAdre)
        Me.Controls.Add(Me.lbl_Nais)
        Me.Controls.Add(Me.lbl_DateFin)
        Me.Controls.Add(Me.lbl_DateDebu)
        Me.Controls.Add(Me.lbl_Dupl)
        Me.Controls.Add(Me.lbl_Pren)
        Me.Controls.Add(Me.lbl_Nati)
        Me.Controls.Add(Me.lbl_Rema)
        Me.Controls.Add(Me.lbl_Nom)
        Me.Controls.Add(Me.lbl_Dive)
        Me.Controls.Add(Me.lbl_InfoLice)
        Me.Controls.Add(Me.lbl_InfoPers)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.lblDateSortOld)
        Me.Controls.Add(Me.lblPrenOld)
        Me.Controls.Add(Me.lblNomOld)
        Me.Controls.Add(Me.lblSuis)
        Me.Controls.Add(Me.lblDateValiFin)
        Me.Controls.Add(Me.lblIDJOUEJOUCLU)
        Me.Controls.Add(Me.Line2)
        Me.Controls.Add(Me.Line1)
        Me.Controls.Add(Me.Line0)
        Me.Controls.Add(Me.lblDateValiDebu)
        Me.Controls.Add(Me.fraLiceEtra)
        Me.MinimumSize = New System.Drawing.Size(989, 732)
        Me.Name = "FJOUEU01"
        Me.Text = "Gérer un joueur"
        Me.Controls.SetChildIndex(Me.fraLiceEtra, 0)
        Me.Controls.SetChildIndex(Me.lblDateValiDebu, 0)
        Me.Controls.SetChildIndex(Me.Line0, 0)
        Me.Controls.SetChildIndex(Me.Line1, 0)
        Me.Controls.SetChildIndex(Me.Line2, 0)
        Me.Controls.SetChildIndex(Me.lblIDJOUEJOUCLU, 0)
        Me.Controls.SetChildIndex(Me.lblDateValiFin, 0)
        Me.Controls.SetChildIndex(Me.lblSuis, 0)
        Me.Controls.SetChildIndex(Me.lblNomOld, 0)
        Me.Controls.SetChildIndex(Me.lblPrenOld, 0)
        Me.Controls.SetChildIndex(Me.lblDateSortOld, 0)
        Me.Controls.SetChildIndex(Me.txtID, 0)
        Me.Controls.SetChildIndex(Me.lbl_InfoPers, 0)
        Me.Controls.SetChildIndex(Me.lbl_InfoLice, 0)
        Me.Controls.SetChildIndex(Me.lbl_Dive, 0)
        Me.Controls.SetChildIndex(Me.lbl_Nom, 0)
        Me.Controls.SetChildIndex(Me.lbl_Rema, 0)
        Me.Controls.SetChildIndex(Me.lbl_Nati, 0)
        Me.Controls.SetChildIndex(Me.lbl_Pren, 0)
        Me.Controls.SetChildIndex(Me.lbl_Dupl, 0)
        Me.Controls.SetChildIndex(Me.lbl_DateDebu, 0)
        Me.Controls.SetChildIndex(Me.lbl_DateFin, 0)
        Me.Controls.SetChildIndex(Me.lbl_Nais, 0)
        Me.Controls.SetChildIndex(Me.fraAdre, 0)
        Me.Controls.SetChildIndex(Me.lbl_Dece, 0)
        Me.Controls.SetChildIndex(Me.optSexe, 0)
        Me.Controls.SetChildIndex(Me.fraTele, 0)
        Me.Controls.SetChildIndex(Me.fraLice, 0)
        Me.Controls.SetChildIndex(Me.optCate, 0)
        Me.Controls.SetChildIndex(Me.picLicence, 0)
        Me.Controls.SetChildIndex(Me.txtNom, 0)
        Me.Controls.SetChildIndex(Me.txtPrenom, 0)
        Me.Controls.SetChildIndex(Me.txtRema, 0)
        Me.Controls.SetChildIndex(Me.datDebu, 0)
        Me.Controls.SetChildIndex(Me.datFin, 0)
        Me.Controls.SetChildIndex(Me.d2Pays, 0)
        Me.Controls.SetChildIndex(Me.chkCong, 0)
        Me.Controls.SetChildIndex(Me.chkPres, 0)
        Me.Controls.SetChildIndex(Me.frmEtat2, 0)
        Me.Controls.SetChildIndex(Me.txtDuplicata, 0)
        Me.Controls.SetChildIndex(Me.chkNouvLice, 0)
        Me.Controls.SetChildIndex(Me.chkTrans, 0)
        Me.Controls.SetChildIndex(Me.chkImpr, 0)
        Me.Controls.SetChildIndex(Me.txtAnneNais, 0)
        Me.Controls.SetChildIndex(Me.lbl_ValiLice, 0)
        Me.Controls.SetChildIndex(Me.lbl_NbreLice, 0)
        Me.Controls.SetChildIndex(Me.lbl_LiceDu, 0)
        Me.Controls.SetChildIndex(Me.lblNbreLice, 0)
        Me.Controls.SetChildIndex(Me.btnAffiValiLice, 0)
        Me.Controls.SetChildIndex(Me.txtAnneDece, 0)
        Me.Controls.SetChildIndex(Me.btnRechTriplet, 0)
        Me.Controls.SetChildIndex(Me.lbl_LiceAu, 0)
        Me.Controls.SetChildIndex(Me.lbl_Dero, 0)
        Me.Controls.SetChildIndex(Me.lbl_Dero2, 0)
        Me.Controls.SetChildIndex(Me.txtDero, 0)
        Me.Controls.SetChildIndex(Me.lnkQRCode, 0)
        Me.fraAdre.ResumeLayout(False)
        Me.fraAdre.PerformLayout()
        Me.optSexe.ResumeLayout(False)
        Me.optSexe.PerformLayout()
        Me.fraTele.ResumeLayout(False)
        Me.fraTele.PerformLayout()
        Me.fraLice.ResumeLayout(False)
        Me.fraLice.PerformLayout()
        CType(Me.txtNumeLice, System.ComponentModel.ISupportInitialize).EndInit()
        Me.optCate.ResumeLayout(False)
        Me.optCate.PerformLayout()
        Me.fraLiceEtra.ResumeLayout(False)
        Me.fraLiceEtra.PerformLayout()
        Me.frmEtat2.ResumeLayout(False)
        Me.frmEtat2.PerformLayout()
        Me.picLicence.ResumeLayout(False)
        Me.picLicence.PerformLayout()
        CType(Me.imgCALVEREX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.imgLicePhot.ResumeLayout(False)
        CType(Me.txtDuplicata, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnneNais, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
