<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FCLUBS01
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.cboCant = New System.Windows.Forms.ComboBox()
        Me.txtLibelle = New System.Windows.Forms.TextBox()
        Me.lbl_Cant = New System.Windows.Forms.Label()
        Me.lbl_Libl = New System.Windows.Forms.Label()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.fraCorr = New System.Windows.Forms.GroupBox()
        Me.lbl_Instagram = New System.Windows.Forms.Label()
        Me.lbl_Facebook = New System.Windows.Forms.Label()
        Me.txtInstagram = New System.Windows.Forms.TextBox()
        Me.txtFacebook = New System.Windows.Forms.TextBox()
        Me.lbl_Url = New System.Windows.Forms.Label()
        Me.txtUrl = New System.Windows.Forms.TextBox()
        Me.txtNom2Corr = New System.Windows.Forms.TextBox()
        Me.txtAdreCorr = New System.Windows.Forms.TextBox()
        Me.txtLocaCorr = New System.Windows.Forms.TextBox()
        Me.txtFaxCorr = New System.Windows.Forms.TextBox()
        Me.txtNateCorr = New System.Windows.Forms.TextBox()
        Me.txtTelProfCorr = New System.Windows.Forms.TextBox()
        Me.txtTelPrivCorr = New System.Windows.Forms.TextBox()
        Me.txtNPACorr = New System.Windows.Forms.TextBox()
        Me.txtMailCorr = New System.Windows.Forms.TextBox()
        Me.txtNomCorr = New System.Windows.Forms.TextBox()
        Me.lbl_FaxCorr = New System.Windows.Forms.Label()
        Me.lbl_NateCorr = New System.Windows.Forms.Label()
        Me.lbl_LocaCorr = New System.Windows.Forms.Label()
        Me.lbl_MailCorr = New System.Windows.Forms.Label()
        Me.lbl_TelProfCorr = New System.Windows.Forms.Label()
        Me.lbl_TelPrivCorr = New System.Windows.Forms.Label()
        Me.lbl_NPACorr = New System.Windows.Forms.Label()
        Me.lbl_AdreCorr = New System.Windows.Forms.Label()
        Me.lbl_NomCorr = New System.Windows.Forms.Label()
        Me.fraPres = New System.Windows.Forms.GroupBox()
        Me.lblPres = New System.Windows.Forms.Label()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.lblTelProf = New System.Windows.Forms.Label()
        Me.lblNate = New System.Windows.Forms.Label()
        Me.lblTelPriv = New System.Windows.Forms.Label()
        Me.lblLoca = New System.Windows.Forms.Label()
        Me.lblNPA = New System.Windows.Forms.Label()
        Me.lblAdre = New System.Windows.Forms.Label()
        Me.lblNom = New System.Windows.Forms.Label()
        Me.txtMail = New System.Windows.Forms.TextBox()
        Me.lbl_FaxPres = New System.Windows.Forms.Label()
        Me.lbl_NatePres = New System.Windows.Forms.Label()
        Me.lbl_LocaPres = New System.Windows.Forms.Label()
        Me.lbl_MailPres = New System.Windows.Forms.Label()
        Me.lbl_TelProfPres = New System.Windows.Forms.Label()
        Me.lbl_TelPrivPres = New System.Windows.Forms.Label()
        Me.lbl_NPAPres = New System.Windows.Forms.Label()
        Me.lbl_AdrePres = New System.Windows.Forms.Label()
        Me.lbl_NomPres = New System.Windows.Forms.Label()
        Me.txtRema = New System.Windows.Forms.TextBox()
        Me.lbl_Rema = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnListNume = New System.Windows.Forms.Button()
        Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletRetirer1 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser1 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher1 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter1 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet2 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletRetirer2 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser2 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher2 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter2 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnOngletAfficher3 = New System.Windows.Forms.Button()
        Me.d2Joue = New MetaM.cMetaM()
        Me.sprdOnglet3 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet3_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler3 = New System.Windows.Forms.Button()
        Me.btnOngletModifier3 = New System.Windows.Forms.Button()
        Me.lbl_Nume = New System.Windows.Forms.Label()
        Me.lbl_DateDebu = New System.Windows.Forms.Label()
        Me.chkCong = New System.Windows.Forms.CheckBox()
        Me.lbl_DateFin = New System.Windows.Forms.Label()
        Me.btnAfficherCant = New System.Windows.Forms.Button()
        Me.txtNume = New System.Windows.Forms.NumericUpDown()
        Me.lblSuis = New System.Windows.Forms.Label()
        Me.lblOfficiel = New System.Windows.Forms.Label()
        Me.datEntr = New MetaM.cMetaM()
        Me.datSort = New MetaM.cMetaM()
        Me.lblID = New System.Windows.Forms.Label()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        Me.fraCorr.SuspendLayout()
        Me.fraPres.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtNume, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnGestionFermer
        '
        Me.btnGestionFermer.Location = New System.Drawing.Point(668, 3)
        '
        'btnGestionAnnuler
        '
        Me.btnGestionAnnuler.Location = New System.Drawing.Point(715, 3)
        '
        'btnGestionEnregistrer
        '
        Me.btnGestionEnregistrer.Location = New System.Drawing.Point(619, 3)
        '
        'btnGestionListe
        '
        Me.btnGestionListe.Location = New System.Drawing.Point(470, 3)
        '
        'btnGestionDernier
        '
        Me.btnGestionDernier.Location = New System.Drawing.Point(431, 3)
        '
        'btnGestionSuivant
        '
        Me.btnGestionSuivant.Location = New System.Drawing.Point(402, 3)
        '
        'btnGestionPrecedent
        '
        Me.btnGestionPrecedent.Location = New System.Drawing.Point(373, 3)
        '
        'btnGestionPremier
        '
        Me.btnGestionPremier.Location = New System.Drawing.Point(344, 3)
        '
        'lblGestionMode
        '
        Me.lblGestionMode.Location = New System.Drawing.Point(390, 6)
        '
        'cboCant
        '
        Me.cboCant.BackColor = System.Drawing.SystemColors.Window
        Me.cboCant.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCant.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboCant.FormattingEnabled = True
        Me.cboCant.Location = New System.Drawing.Point(513, 74)
        Me.cboCant.Name = "cboCant"
        Me.cboCant.Size = New System.Drawing.Size(195, 23)
        Me.cboCant.TabIndex = 11
        '
        'txtLibelle
        '
        Me.txtLibelle.Location = New System.Drawing.Point(89, 74)
        Me.txtLibelle.Name = "txtLibelle"
        Me.txtLibelle.Size = New System.Drawing.Size(320, 23)
        Me.txtLibelle.TabIndex = 3
        '
        'lbl_Cant
        '
        Me.lbl_Cant.Location = New System.Drawing.Point(437, 77)
        Me.lbl_Cant.Name = "lbl_Cant"
        Me.lbl_Cant.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Cant.TabIndex = 10
        Me.lbl_Cant.Text = "C&antonale:"
        Me.lbl_Cant.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Libl
        '
        Me.lbl_Libl.Location = New System.Drawing.Point(1, 74)
        Me.lbl_Libl.Name = "lbl_Libl"
        Me.lbl_Libl.Size = New System.Drawing.Size(82, 17)
        Me.lbl_Libl.TabIndex = 2
        Me.lbl_Libl.Text = "&Libellé:"
        Me.lbl_Libl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.TabPage1)
        Me.tabOnglet.Controls.Add(Me.TabPage2)
        Me.tabOnglet.Controls.Add(Me.TabPage3)
        Me.tabOnglet.Location = New System.Drawing.Point(2, 167)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(922, 478)
        Me.tabOnglet.TabIndex = 16
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.fraCorr)
        Me.tabPage0.Controls.Add(Me.fraPres)
        Me.tabPage0.Controls.Add(Me.txtRema)
        Me.tabPage0.Controls.Add(Me.lbl_Rema)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(914, 450)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = "Adresse"
        '
        'fraCorr
        '
        Me.fraCorr.Controls.Add(Me.lbl_Instagram)
        Me.fraCorr.Controls.Add(Me.lbl_Facebook)
        Me.fraCorr.Controls.Add(Me.txtInstagram)
        Me.fraCorr.Controls.Add(Me.txtFacebook)
        Me.fraCorr.Controls.Add(Me.lbl_Url)
        Me.fraCorr.Controls.Add(Me.txtUrl)
        Me.fraCorr.Controls.Add(Me.txtNom2Corr)
        Me.fraCorr.Controls.Add(Me.txtAdreCorr)
        Me.fraCorr.Controls.Add(Me.txtLocaCorr)
        Me.fraCorr.Controls.Add(Me.txtFaxCorr)
        Me.fraCorr.Controls.Add(Me.txtNateCorr)
        Me.fraCorr.Controls.Add(Me.txtTelProfCorr)
        Me.fraCorr.Controls.Add(Me.txtTelPrivCorr)
        Me.fraCorr.Controls.Add(Me.txtNPACorr)
        Me.fraCorr.Controls.Add(Me.txtMailCorr)
        Me.fraCorr.Controls.Add(Me.txtNomCorr)
        Me.fraCorr.Controls.Add(Me.lbl_FaxCorr)
        Me.fraCorr.Controls.Add(Me.lbl_NateCorr)
        Me.fraCorr.Controls.Add(Me.lbl_LocaCorr)
        Me.fraCorr.Controls.Add(Me.lbl_MailCorr)
        Me.fraCorr.Controls.Add(Me.lbl_TelProfCorr)
        Me.fraCorr.Controls.Add(Me.lbl_TelPrivCorr)
        Me.fraCorr.Controls.Add(Me.lbl_NPACorr)
        Me.fraCorr.Controls.Add(Me.lbl_AdreCorr)
        Me.fraCorr.Controls.Add(Me.lbl_NomCorr)
        Me.fraCorr.Location = New System.Drawing.Point(6, 185)
        Me.fraCorr.Name = "fraCorr"
        Me.fraCorr.Size = New System.Drawing.Size(449, 267)
        Me.fraCorr.TabIndex = 1
        Me.fraCorr.TabStop = False
        Me.fraCorr.Text = "Correspondance"
        '
        'lbl_Instagram
        '
        Me.lbl_Instagram.Location = New System.Drawing.Point(228, 246)
        Me.lbl_Instagram.Name = "lbl_Instagram"
        Me.lbl_Instagram.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Instagram.TabIndex = 23
        Me.lbl_Instagram.Text = "Instagram:"
        Me.lbl_Instagram.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Facebook
        '
        Me.lbl_Facebook.Location = New System.Drawing.Point(12, 246)
        Me.lbl_Facebook.Name = "lbl_Facebook"
        Me.lbl_Facebook.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Facebook.TabIndex = 21
        Me.lbl_Facebook.Text = "Facebook:"
        Me.lbl_Facebook.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtInstagram
        '
        Me.txtInstagram.Location = New System.Drawing.Point(299, 242)
        Me.txtInstagram.Name = "txtInstagram"
        Me.txtInstagram.Size = New System.Drawing.Size(139, 23)
        Me.txtInstagram.TabIndex = 24
        '
        'txtFacebook
        '
        Me.txtFacebook.Location = New System.Drawing.Point(83, 242)
        Me.txtFacebook.Name = "txtFacebook"
        Me.txtFacebook.Size = New System.Drawing.Size(139, 23)
        Me.txtFacebook.TabIndex = 22
        '
        'lbl_Url
        '
        Me.lbl_Url.Location = New System.Drawing.Point(12, 218)
        Me.lbl_Url.Name = "lbl_Url"
        Me.lbl_Url.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Url.TabIndex = 19
        Me.lbl_Url.Text = "Site Web:"
        Me.lbl_Url.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtUrl
        '
        Me.txtUrl.Location = New System.Drawing.Point(83, 214)
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(355, 23)
        Me.txtUrl.TabIndex = 20
        '
        'txtNom2Corr
        '
        Me.txtNom2Corr.Location = New System.Drawing.Point(83, 46)
        Me.txtNom2Corr.Name = "txtNom2Corr"
        Me.txtNom2Corr.Size = New System.Drawing.Size(355, 23)
        Me.txtNom2Corr.TabIndex = 2
        '
        'txtAdreCorr
        '
        Me.txtAdreCorr.Location = New System.Drawing.Point(83, 74)
        Me.txtAdreCorr.Name = "txtAdreCorr"
        Me.txtAdreCorr.Size = New System.Drawing.Size(355, 23)
        Me.txtAdreCorr.TabIndex = 4
        '
        'txtLocaCorr
        '
        Me.txtLocaCorr.Location = New System.Drawing.Point(240, 102)
        Me.txtLocaCorr.Name = "txtLocaCorr"
        Me.txtLocaCorr.Size = New System.Drawing.Size(198, 23)
        Me.txtLocaCorr.TabIndex = 8
        '
        'txtFaxCorr
        '
        Me.txtFaxCorr.Location = New System.Drawing.Point(240, 158)
        Me.txtFaxCorr.Name = "txtFaxCorr"
        Me.txtFaxCorr.Size = New System.Drawing.Size(93, 23)
        Me.txtFaxCorr.TabIndex = 16
        '
        'txtNateCorr
        '
        Me.txtNateCorr.Location = New System.Drawing.Point(240, 130)
        Me.txtNateCorr.Name = "txtNateCorr"
        Me.txtNateCorr.Size = New System.Drawing.Size(93, 23)
        Me.txtNateCorr.TabIndex = 12
        '
        'txtTelProfCorr
        '
        Me.txtTelProfCorr.Location = New System.Drawing.Point(83, 158)
        Me.txtTelProfCorr.Name = "txtTelProfCorr"
        Me.txtTelProfCorr.Size = New System.Drawing.Size(93, 23)
        Me.txtTelProfCorr.TabIndex = 14
        '
        'txtTelPrivCorr
        '
        Me.txtTelPrivCorr.Location = New System.Drawing.Point(83, 130)
        Me.txtTelPrivCorr.Name = "txtTelPrivCorr"
        Me.txtTelPrivCorr.Size = New System.Drawing.Size(93, 23)
        Me.txtTelPrivCorr.TabIndex = 10
        '
        'txtNPACorr
        '
        Me.txtNPACorr.Location = New System.Drawing.Point(83, 102)
        Me.txtNPACorr.Name = "txtNPACorr"
        Me.txtNPACorr.Size = New System.Drawing.Size(60, 23)
        Me.txtNPACorr.TabIndex = 6
        '
        'txtMailCorr
        '
        Me.txtMailCorr.Location = New System.Drawing.Point(83, 186)
        Me.txtMailCorr.Name = "txtMailCorr"
        Me.txtMailCorr.Size = New System.Drawing.Size(250, 23)
        Me.txtMailCorr.TabIndex = 18
        '
        'txtNomCorr
        '
        Me.txtNomCorr.Location = New System.Drawing.Point(83, 18)
        Me.txtNomCorr.Name = "txtNomCorr"
        Me.txtNomCorr.Size = New System.Drawing.Size(355, 23)
        Me.txtNomCorr.TabIndex = 1
        '
        'lbl_FaxCorr
        '
        Me.lbl_FaxCorr.Location = New System.Drawing.Point(169, 162)
        Me.lbl_FaxCorr.Name = "lbl_FaxCorr"
        Me.lbl_FaxCorr.Size = New System.Drawing.Size(70, 17)
        Me.lbl_FaxCorr.TabIndex = 15
        Me.lbl_FaxCorr.Text = "Fa&x:"
        Me.lbl_FaxCorr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_NateCorr
        '
        Me.lbl_NateCorr.Location = New System.Drawing.Point(169, 134)
        Me.lbl_NateCorr.Name = "lbl_NateCorr"
        Me.lbl_NateCorr.Size = New System.Drawing.Size(70, 17)
        Me.lbl_NateCorr.TabIndex = 11
        Me.lbl_NateCorr.Text = "Na&tel:"
        Me.lbl_NateCorr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_LocaCorr
        '
        Me.lbl_LocaCorr.Location = New System.Drawing.Point(169, 106)
        Me.lbl_LocaCorr.Name = "lbl_LocaCorr"
        Me.lbl_LocaCorr.Size = New System.Drawing.Size(70, 17)
        Me.lbl_LocaCorr.TabIndex = 7
        Me.lbl_LocaCorr.Text = "&Localité:"
        Me.lbl_LocaCorr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_MailCorr
        '
        Me.lbl_MailCorr.Location = New System.Drawing.Point(12, 190)
        Me.lbl_MailCorr.Name = "lbl_MailCorr"
        Me.lbl_MailCorr.Size = New System.Drawing.Size(70, 17)
        Me.lbl_MailCorr.TabIndex = 17
        Me.lbl_MailCorr.Text = "E-Ma&il:"
        Me.lbl_MailCorr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_TelProfCorr
        '
        Me.lbl_TelProfCorr.Location = New System.Drawing.Point(9, 162)
        Me.lbl_TelProfCorr.Name = "lbl_TelProfCorr"
        Me.lbl_TelProfCorr.Size = New System.Drawing.Size(70, 17)
        Me.lbl_TelProfCorr.TabIndex = 13
        Me.lbl_TelProfCorr.Text = "Tél. pro&f.:"
        Me.lbl_TelProfCorr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_TelPrivCorr
        '
        Me.lbl_TelPrivCorr.Location = New System.Drawing.Point(9, 134)
        Me.lbl_TelPrivCorr.Name = "lbl_TelPrivCorr"
        Me.lbl_TelPrivCorr.Size = New System.Drawing.Size(70, 17)
        Me.lbl_TelPrivCorr.TabIndex = 9
        Me.lbl_TelPrivCorr.Text = "&Tél. privé:"
        Me.lbl_TelPrivCorr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_NPACorr
        '
        Me.lbl_NPACorr.Location = New System.Drawing.Point(0, 106)
        Me.lbl_NPACorr.Name = "lbl_NPACorr"
        Me.lbl_NPACorr.Size = New System.Drawing.Size(82, 17)
        Me.lbl_NPACorr.TabIndex = 5
        Me.lbl_NPACorr.Text = "N&PA:"
        Me.lbl_NPACorr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_AdreCorr
        '
        Me.lbl_AdreCorr.Location = New System.Drawing.Point(12, 78)
        Me.lbl_AdreCorr.Name = "lbl_AdreCorr"
        Me.lbl_AdreCorr.Size = New System.Drawing.Size(70, 17)
        Me.lbl_AdreCorr.TabIndex = 3
        Me.lbl_AdreCorr.Text = "A&dresse:"
        Me.lbl_AdreCorr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_NomCorr
        '
        Me.lbl_NomCorr.Location = New System.Drawing.Point(9, 22)
        Me.lbl_NomCorr.Name = "lbl_NomCorr"
        Me.lbl_NomCorr.Size = New System.Drawing.Size(70, 17)
        Me.lbl_NomCorr.TabIndex = 0
        Me.lbl_NomCorr.Text = "N&om:"
        Me.lbl_NomCorr.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraPres
        '
        Me.fraPres.Controls.Add(Me.lblPres)
        Me.fraPres.Controls.Add(Me.lblFax)
        Me.fraPres.Controls.Add(Me.lblTelProf)
        Me.fraPres.Controls.Add(Me.lblNate)
        Me.fraPres.Controls.Add(Me.lblTelPriv)
        Me.fraPres.Controls.Add(Me.lblLoca)
        Me.fraPres.Controls.Add(Me.lblNPA)
        Me.fraPres.Controls.Add(Me.lblAdre)
        Me.fraPres.Controls.Add(Me.lblNom)
        Me.fraPres.Controls.Add(Me.txtMail)
        Me.fraPres.Controls.Add(Me.lbl_FaxPres)
        Me.fraPres.Controls.Add(Me.lbl_NatePres)
        Me.fraPres.Controls.Add(Me.lbl_LocaPres)
        Me.fraPres.Controls.Add(Me.lbl_MailPres)
        Me.fraPres.Controls.Add(Me.lbl_TelProfPres)
        Me.fraPres.Controls.Add(Me.lbl_TelPrivPres)
        Me.fraPres.Controls.Add(Me.lbl_NPAPres)
        Me.fraPres.Controls.Add(Me.lbl_AdrePres)
        Me.fraPres.Controls.Add(Me.lbl_NomPres)
        Me.fraPres.Location = New System.Drawing.Point(7, 7)
        Me.fraPres.Name = "fraPres"
        Me.fraPres.Size = New System.Drawing.Size(448, 175)
        Me.fraPres.TabIndex = 0
        Me.fraPres.TabStop = False
        Me.fraPres.Text = "Président"
        '
        'lblPres
        '
        Me.lblPres.AutoSize = True
        Me.lblPres.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPres.Location = New System.Drawing.Point(83, 2)
        Me.lblPres.Name = "lblPres"
        Me.lblPres.Size = New System.Drawing.Size(201, 15)
        Me.lblPres.TabIndex = 0
        Me.lblPres.Text = "(Président/Vice-Président/Secrétaire)"
        Me.lblPres.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFax
        '
        Me.lblFax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFax.Location = New System.Drawing.Point(250, 122)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(85, 22)
        Me.lblFax.TabIndex = 16
        Me.lblFax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTelProf
        '
        Me.lblTelProf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTelProf.Location = New System.Drawing.Point(85, 122)
        Me.lblTelProf.Name = "lblTelProf"
        Me.lblTelProf.Size = New System.Drawing.Size(85, 22)
        Me.lblTelProf.TabIndex = 14
        Me.lblTelProf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNate
        '
        Me.lblNate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNate.Location = New System.Drawing.Point(250, 95)
        Me.lblNate.Name = "lblNate"
        Me.lblNate.Size = New System.Drawing.Size(85, 22)
        Me.lblNate.TabIndex = 12
        Me.lblNate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTelPriv
        '
        Me.lblTelPriv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTelPriv.Location = New System.Drawing.Point(85, 96)
        Me.lblTelPriv.Name = "lblTelPriv"
        Me.lblTelPriv.Size = New System.Drawing.Size(85, 22)
        Me.lblTelPriv.TabIndex = 10
        Me.lblTelPriv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLoca
        '
        Me.lblLoca.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLoca.Location = New System.Drawing.Point(250, 69)
        Me.lblLoca.Name = "lblLoca"
        Me.lblLoca.Size = New System.Drawing.Size(187, 22)
        Me.lblLoca.TabIndex = 8
        Me.lblLoca.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNPA
        '
        Me.lblNPA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNPA.Location = New System.Drawing.Point(85, 69)
        Me.lblNPA.Name = "lblNPA"
        Me.lblNPA.Size = New System.Drawing.Size(60, 22)
        Me.lblNPA.TabIndex = 6
        Me.lblNPA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdre
        '
        Me.lblAdre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAdre.Location = New System.Drawing.Point(85, 43)
        Me.lblAdre.Name = "lblAdre"
        Me.lblAdre.Size = New System.Drawing.Size(352, 22)
        Me.lblAdre.TabIndex = 4
        Me.lblAdre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNom
        '
        Me.lblNom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNom.Location = New System.Drawing.Point(85, 17)
        Me.lblNom.Name = "lblNom"
        Me.lblNom.Size = New System.Drawing.Size(352, 22)
        Me.lblNom.TabIndex = 2
        Me.lblNom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMail
        '
        Me.txtMail.Location = New System.Drawing.Point(85, 149)
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(250, 23)
        Me.txtMail.TabIndex = 18
        '
        'lbl_FaxPres
        '
        Me.lbl_FaxPres.Location = New System.Drawing.Point(169, 126)
        Me.lbl_FaxPres.Name = "lbl_FaxPres"
        Me.lbl_FaxPres.Size = New System.Drawing.Size(70, 17)
        Me.lbl_FaxPres.TabIndex = 15
        Me.lbl_FaxPres.Text = "Fa&x:"
        Me.lbl_FaxPres.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_NatePres
        '
        Me.lbl_NatePres.Location = New System.Drawing.Point(169, 100)
        Me.lbl_NatePres.Name = "lbl_NatePres"
        Me.lbl_NatePres.Size = New System.Drawing.Size(70, 17)
        Me.lbl_NatePres.TabIndex = 11
        Me.lbl_NatePres.Text = "Na&tel:"
        Me.lbl_NatePres.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_LocaPres
        '
        Me.lbl_LocaPres.Location = New System.Drawing.Point(169, 74)
        Me.lbl_LocaPres.Name = "lbl_LocaPres"
        Me.lbl_LocaPres.Size = New System.Drawing.Size(70, 17)
        Me.lbl_LocaPres.TabIndex = 7
        Me.lbl_LocaPres.Text = "&Localité:"
        Me.lbl_LocaPres.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_MailPres
        '
        Me.lbl_MailPres.Location = New System.Drawing.Point(9, 152)
        Me.lbl_MailPres.Name = "lbl_MailPres"
        Me.lbl_MailPres.Size = New System.Drawing.Size(70, 17)
        Me.lbl_MailPres.TabIndex = 17
        Me.lbl_MailPres.Text = "E-Ma&il:"
        Me.lbl_MailPres.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_TelProfPres
        '
        Me.lbl_TelProfPres.Location = New System.Drawing.Point(9, 126)
        Me.lbl_TelProfPres.Name = "lbl_TelProfPres"
        Me.lbl_TelProfPres.Size = New System.Drawing.Size(70, 17)
        Me.lbl_TelProfPres.TabIndex = 13
        Me.lbl_TelProfPres.Text = "Tél. pro&f.:"
        Me.lbl_TelProfPres.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_TelPrivPres
        '
        Me.lbl_TelPrivPres.Location = New System.Drawing.Point(9, 100)
        Me.lbl_TelPrivPres.Name = "lbl_TelPrivPres"
        Me.lbl_TelPrivPres.Size = New System.Drawing.Size(70, 17)
        Me.lbl_TelPrivPres.TabIndex = 9
        Me.lbl_TelPrivPres.Text = "&Tél. privé:"
        Me.lbl_TelPrivPres.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_NPAPres
        '
        Me.lbl_NPAPres.Location = New System.Drawing.Point(-2, 74)
        Me.lbl_NPAPres.Name = "lbl_NPAPres"
        Me.lbl_NPAPres.Size = New System.Drawing.Size(82, 17)
        Me.lbl_NPAPres.TabIndex = 5
        Me.lbl_NPAPres.Text = "N&PA:"
        Me.lbl_NPAPres.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_AdrePres
        '
        Me.lbl_AdrePres.Location = New System.Drawing.Point(9, 48)
        Me.lbl_AdrePres.Name = "lbl_AdrePres"
        Me.lbl_AdrePres.Size = New System.Drawing.Size(70, 17)
        Me.lbl_AdrePres.TabIndex = 3
        Me.lbl_AdrePres.Text = "A&dresse:"
        Me.lbl_AdrePres.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_NomPres
        '
        Me.lbl_NomPres.Location = New System.Drawing.Point(9, 22)
        Me.lbl_NomPres.Name = "lbl_NomPres"
        Me.lbl_NomPres.Size = New System.Drawing.Size(70, 17)
        Me.lbl_NomPres.TabIndex = 1
        Me.lbl_NomPres.Text = "N&om:"
        Me.lbl_NomPres.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtRema
        '
        Me.txtRema.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRema.Location = New System.Drawing.Point(464, 30)
        Me.txtRema.Multiline = True
        Me.txtRema.Name = "txtRema"
        Me.txtRema.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRema.Size = New System.Drawing.Size(442, 410)
        Me.txtRema.TabIndex = 3
        '
        'lbl_Rema
        '
        Me.lbl_Rema.AutoSize = True
        Me.lbl_Rema.Location = New System.Drawing.Point(461, 12)
        Me.lbl_Rema.Name = "lbl_Rema"
        Me.lbl_Rema.Size = New System.Drawing.Size(64, 15)
        Me.lbl_Rema.TabIndex = 2
        Me.lbl_Rema.Text = "Remar&que:"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage1.Controls.Add(Me.btnListNume)
        Me.TabPage1.Controls.Add(Me.sprdOnglet1)
        Me.TabPage1.Controls.Add(Me.btnOngletRetirer1)
        Me.TabPage1.Controls.Add(Me.btnOngletPreciser1)
        Me.TabPage1.Controls.Add(Me.btnOngletAfficher1)
        Me.TabPage1.Controls.Add(Me.btnOngletAjouter1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(798, 450)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Joueurs"
        '
        'btnListNume
        '
        Me.btnListNume.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnListNume.Location = New System.Drawing.Point(626, 234)
        Me.btnListNume.Name = "btnListNume"
        Me.btnListNume.Size = New System.Drawing.Size(93, 50)
        Me.btnListNume.TabIndex = 5
        Me.btnListNume.Text = "Lister les n° libres"
        Me.btnListNume.UseVisualStyleBackColor = True
        '
        'sprdOnglet1
        '
        Me.sprdOnglet1.AccessibleDescription = ""
        Me.sprdOnglet1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet1.CellNoteIndicatorVisible = False
        Me.sprdOnglet1.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet1.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet1.Name = "sprdOnglet1"
        Me.sprdOnglet1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdOnglet1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet1_Sheet1})
        Me.sprdOnglet1.Size = New System.Drawing.Size(619, 439)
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
        TextCellType1.MaxLength = 1000
        TextCellType1.[ReadOnly] = True
        TextCellType1.ShrinkToFit = True
        TextCellType1.[Static] = True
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
        Me.sprdOnglet1_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.[Single]
        Me.sprdOnglet1_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet1_Sheet1.ShowRowSelector = True
        Me.sprdOnglet1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletRetirer1
        '
        Me.btnOngletRetirer1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer1.Location = New System.Drawing.Point(626, 117)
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
        Me.btnOngletPreciser1.Location = New System.Drawing.Point(626, 81)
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
        Me.btnOngletAfficher1.Location = New System.Drawing.Point(626, 45)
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
        Me.btnOngletAjouter1.Location = New System.Drawing.Point(626, 9)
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
        Me.TabPage2.Controls.Add(Me.btnOngletRetirer2)
        Me.TabPage2.Controls.Add(Me.btnOngletPreciser2)
        Me.TabPage2.Controls.Add(Me.btnOngletAfficher2)
        Me.TabPage2.Controls.Add(Me.btnOngletAjouter2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(798, 450)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Joueurs"
        '
        'sprdOnglet2
        '
        Me.sprdOnglet2.AccessibleDescription = ""
        Me.sprdOnglet2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet2.CellNoteIndicatorVisible = False
        Me.sprdOnglet2.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet2.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet2.Name = "sprdOnglet2"
        Me.sprdOnglet2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet2.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdOnglet2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet2_Sheet1})
        Me.sprdOnglet2.Size = New System.Drawing.Size(691, 439)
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
        TextCellType2.MaxLength = 1000
        TextCellType2.[ReadOnly] = True
        TextCellType2.ShrinkToFit = True
        TextCellType2.[Static] = True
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
        Me.sprdOnglet2_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.[Single]
        Me.sprdOnglet2_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet2_Sheet1.ShowRowSelector = True
        Me.sprdOnglet2_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletRetirer2
        '
        Me.btnOngletRetirer2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer2.Location = New System.Drawing.Point(698, 117)
        Me.btnOngletRetirer2.Name = "btnOngletRetirer2"
        Me.btnOngletRetirer2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletRetirer2.TabIndex = 4
        Me.btnOngletRetirer2.Text = "Retirer"
        Me.btnOngletRetirer2.UseVisualStyleBackColor = True
        '
        'btnOngletPreciser2
        '
        Me.btnOngletPreciser2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletPreciser2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletPreciser2.Location = New System.Drawing.Point(698, 81)
        Me.btnOngletPreciser2.Name = "btnOngletPreciser2"
        Me.btnOngletPreciser2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletPreciser2.TabIndex = 3
        Me.btnOngletPreciser2.Text = "Préciser"
        Me.btnOngletPreciser2.UseVisualStyleBackColor = True
        '
        'btnOngletAfficher2
        '
        Me.btnOngletAfficher2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher2.Location = New System.Drawing.Point(698, 45)
        Me.btnOngletAfficher2.Name = "btnOngletAfficher2"
        Me.btnOngletAfficher2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher2.TabIndex = 2
        Me.btnOngletAfficher2.Text = "Afficher..."
        Me.btnOngletAfficher2.UseVisualStyleBackColor = True
        '
        'btnOngletAjouter2
        '
        Me.btnOngletAjouter2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAjouter2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAjouter2.Location = New System.Drawing.Point(698, 9)
        Me.btnOngletAjouter2.Name = "btnOngletAjouter2"
        Me.btnOngletAjouter2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter2.TabIndex = 1
        Me.btnOngletAjouter2.Text = "Ajouter..."
        Me.btnOngletAjouter2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage3.Controls.Add(Me.btnOngletAfficher3)
        Me.TabPage3.Controls.Add(Me.d2Joue)
        Me.TabPage3.Controls.Add(Me.sprdOnglet3)
        Me.TabPage3.Controls.Add(Me.btnOngletAnnuler3)
        Me.TabPage3.Controls.Add(Me.btnOngletModifier3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(798, 450)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Comité"
        '
        'btnOngletAfficher3
        '
        Me.btnOngletAfficher3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher3.Location = New System.Drawing.Point(698, 117)
        Me.btnOngletAfficher3.Name = "btnOngletAfficher3"
        Me.btnOngletAfficher3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher3.TabIndex = 17
        Me.btnOngletAfficher3.Text = "Afficher..."
        Me.btnOngletAfficher3.UseVisualStyleBackColor = True
        '
        'd2Joue
        '
        Me.d2Joue.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.d2Joue.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2Joue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2Joue.ListIndex = 0
        Me.d2Joue.Location = New System.Drawing.Point(6, 411)
        Me.d2Joue.Mask = ""
        Me.d2Joue.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.d2Joue.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2Joue.Name = "d2Joue"
        Me.d2Joue.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2Joue.SelLength = 0
        Me.d2Joue.SelStart = 0
        Me.d2Joue.Size = New System.Drawing.Size(90, 23)
        Me.d2Joue.TabIndex = 16
        Me.d2Joue.TypeCtl = CType(8, MetaM.cMetaM.TypeOfControl)
        Me.d2Joue.ValeurDefaut = Nothing
        Me.d2Joue.Visible = False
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
        Me.sprdOnglet3.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet3.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet3.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet3.Name = "sprdOnglet3"
        Me.sprdOnglet3.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet3.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet3.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet3_Sheet1})
        Me.sprdOnglet3.Size = New System.Drawing.Size(691, 405)
        Me.sprdOnglet3.TabIndex = 8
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
        TextCellType3.MaxLength = 1000
        TextCellType3.[ReadOnly] = True
        TextCellType3.ShrinkToFit = True
        TextCellType3.[Static] = True
        TextCellType3.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet3_Sheet1.DefaultStyle.CellType = TextCellType3
        Me.sprdOnglet3_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet3_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet3_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet3_Sheet1.DefaultStyle.Renderer = TextCellType3
        Me.sprdOnglet3_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdOnglet3_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdOnglet3_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdOnglet3_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdOnglet3_Sheet1.Rows.Default.Resizable = False
        Me.sprdOnglet3_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.[Single]
        Me.sprdOnglet3_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet3_Sheet1.ShowRowSelector = True
        Me.sprdOnglet3_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletAnnuler3
        '
        Me.btnOngletAnnuler3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler3.Location = New System.Drawing.Point(336, 408)
        Me.btnOngletAnnuler3.Name = "btnOngletAnnuler3"
        Me.btnOngletAnnuler3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler3.TabIndex = 10
        Me.btnOngletAnnuler3.Text = "Annuler"
        Me.btnOngletAnnuler3.UseVisualStyleBackColor = True
        '
        'btnOngletModifier3
        '
        Me.btnOngletModifier3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier3.Location = New System.Drawing.Point(237, 408)
        Me.btnOngletModifier3.Name = "btnOngletModifier3"
        Me.btnOngletModifier3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier3.TabIndex = 9
        Me.btnOngletModifier3.Text = "Modif/Enreg"
        Me.btnOngletModifier3.UseVisualStyleBackColor = True
        '
        'lbl_Nume
        '
        Me.lbl_Nume.Location = New System.Drawing.Point(15, 107)
        Me.lbl_Nume.Name = "lbl_Nume"
        Me.lbl_Nume.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Nume.TabIndex = 4
        Me.lbl_Nume.Text = "&N°:"
        Me.lbl_Nume.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_DateDebu
        '
        Me.lbl_DateDebu.Location = New System.Drawing.Point(160, 106)
        Me.lbl_DateDebu.Name = "lbl_DateDebu"
        Me.lbl_DateDebu.Size = New System.Drawing.Size(157, 17)
        Me.lbl_DateDebu.TabIndex = 6
        Me.lbl_DateDebu.Text = "Date d'&entrée FSP:"
        Me.lbl_DateDebu.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkCong
        '
        Me.chkCong.AutoSize = True
        Me.chkCong.Location = New System.Drawing.Point(443, 123)
        Me.chkCong.Name = "chkCong"
        Me.chkCong.Size = New System.Drawing.Size(78, 19)
        Me.chkCong.TabIndex = 15
        Me.chkCong.Text = "En cong&é:"
        Me.chkCong.UseVisualStyleBackColor = True
        '
        'lbl_DateFin
        '
        Me.lbl_DateFin.Location = New System.Drawing.Point(159, 136)
        Me.lbl_DateFin.Name = "lbl_DateFin"
        Me.lbl_DateFin.Size = New System.Drawing.Size(157, 17)
        Me.lbl_DateFin.TabIndex = 8
        Me.lbl_DateFin.Text = "Date de &sortie FSP:"
        Me.lbl_DateFin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnAfficherCant
        '
        Me.btnAfficherCant.Location = New System.Drawing.Point(630, 107)
        Me.btnAfficherCant.Name = "btnAfficherCant"
        Me.btnAfficherCant.Size = New System.Drawing.Size(80, 23)
        Me.btnAfficherCant.TabIndex = 14
        Me.btnAfficherCant.Text = "Afficher"
        Me.btnAfficherCant.UseVisualStyleBackColor = True
        '
        'txtNume
        '
        Me.txtNume.Location = New System.Drawing.Point(89, 105)
        Me.txtNume.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.txtNume.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtNume.Name = "txtNume"
        Me.txtNume.Size = New System.Drawing.Size(66, 23)
        Me.txtNume.TabIndex = 5
        Me.txtNume.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'lblSuis
        '
        Me.lblSuis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSuis.Location = New System.Drawing.Point(722, 67)
        Me.lblSuis.Name = "lblSuis"
        Me.lblSuis.Size = New System.Drawing.Size(17, 17)
        Me.lblSuis.TabIndex = 12
        Me.lblSuis.Visible = False
        '
        'lblOfficiel
        '
        Me.lblOfficiel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblOfficiel.Location = New System.Drawing.Point(722, 93)
        Me.lblOfficiel.Name = "lblOfficiel"
        Me.lblOfficiel.Size = New System.Drawing.Size(17, 17)
        Me.lblOfficiel.TabIndex = 13
        Me.lblOfficiel.Visible = False
        '
        'datEntr
        '
        Me.datEntr.BackColor = System.Drawing.SystemColors.Window
        Me.datEntr.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datEntr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datEntr.ListIndex = 0
        Me.datEntr.Location = New System.Drawing.Point(315, 103)
        Me.datEntr.Mask = "00/00/0000"
        Me.datEntr.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datEntr.MaxLength = 0
        Me.datEntr.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datEntr.Name = "datEntr"
        Me.datEntr.PasswordChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.datEntr.SelLength = 0
        Me.datEntr.SelStart = 0
        Me.datEntr.Size = New System.Drawing.Size(90, 23)
        Me.datEntr.TabIndex = 7
        Me.datEntr.TypeCtl = CType(4, MetaM.cMetaM.TypeOfControl)
        Me.datEntr.ValeurDefaut = Nothing
        '
        'datSort
        '
        Me.datSort.BackColor = System.Drawing.SystemColors.Window
        Me.datSort.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datSort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datSort.ListIndex = 0
        Me.datSort.Location = New System.Drawing.Point(315, 133)
        Me.datSort.Mask = "00/00/0000"
        Me.datSort.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datSort.MaxLength = 0
        Me.datSort.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datSort.Name = "datSort"
        Me.datSort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.datSort.SelLength = 0
        Me.datSort.SelStart = 0
        Me.datSort.Size = New System.Drawing.Size(90, 23)
        Me.datSort.TabIndex = 9
        Me.datSort.TypeCtl = CType(4, MetaM.cMetaM.TypeOfControl)
        Me.datSort.ValeurDefaut = Nothing
        '
        'lblID
        '
        Me.lblID.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblID.Location = New System.Drawing.Point(-3, 57)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(17, 17)
        Me.lblID.TabIndex = 13
        Me.lblID.Visible = False
        '
        'FCLUBS01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(924, 684)
        Me.Controls.Add(Me.datSort)
        Me.Controls.Add(Me.datEntr)
        Me.Controls.Add(Me.lblID)
        Me.Controls.Add(Me.lblOfficiel)
        Me.Controls.Add(Me.lblSuis)
        Me.Controls.Add(Me.txtNume)
        Me.Controls.Add(Me.btnAfficherCant)
        Me.Controls.Add(Me.chkCong)
        Me.Controls.Add(Me.lbl_DateFin)
        Me.Controls.Add(Me.lbl_DateDebu)
        Me.Controls.Add(Me.tabOnglet)
        Me.Controls.Add(Me.cboCant)
        Me.Controls.Add(Me.txtLibelle)
        Me.Controls.Add(Me.lbl_Nume)
        Me.Controls.Add(Me.lbl_Cant)
        Me.Controls.Add(Me.lbl_Libl)
        Me.MinimumSize = New System.Drawing.Size(750, 721)
        Me.Name = "FCLUBS01"
        Me.Text = "Gérer un club"
        Me.Controls.SetChildIndex(Me.lbl_Libl, 0)
        Me.Controls.SetChildIndex(Me.lbl_Cant, 0)
        Me.Controls.SetChildIndex(Me.lbl_Nume, 0)
        Me.Controls.SetChildIndex(Me.txtLibelle, 0)
        Me.Controls.SetChildIndex(Me.cboCant, 0)
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.lbl_DateDebu, 0)
        Me.Controls.SetChildIndex(Me.lbl_DateFin, 0)
        Me.Controls.SetChildIndex(Me.chkCong, 0)
        Me.Controls.SetChildIndex(Me.btnAfficherCant, 0)
        Me.Controls.SetChildIndex(Me.txtNume, 0)
        Me.Controls.SetChildIndex(Me.lblSuis, 0)
        Me.Controls.SetChildIndex(Me.lblOfficiel, 0)
        Me.Controls.SetChildIndex(Me.lblID, 0)
        Me.Controls.SetChildIndex(Me.datEntr, 0)
        Me.Controls.SetChildIndex(Me.datSort, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        Me.tabPage0.PerformLayout()
        Me.fraCorr.ResumeLayout(False)
        Me.fraCorr.PerformLayout()
        Me.fraPres.ResumeLayout(False)
        Me.fraPres.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtNume, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents cboCant As System.Windows.Forms.ComboBox
    Friend WithEvents txtLibelle As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Cant As System.Windows.Forms.Label
    Friend WithEvents lbl_Libl As System.Windows.Forms.Label
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents fraPres As System.Windows.Forms.GroupBox
    Friend WithEvents txtMail As System.Windows.Forms.TextBox
    Friend WithEvents lbl_FaxPres As System.Windows.Forms.Label
    Friend WithEvents lbl_NatePres As System.Windows.Forms.Label
    Friend WithEvents lbl_LocaPres As System.Windows.Forms.Label
    Friend WithEvents lbl_MailPres As System.Windows.Forms.Label
    Friend WithEvents lbl_TelProfPres As System.Windows.Forms.Label
    Friend WithEvents lbl_TelPrivPres As System.Windows.Forms.Label
    Friend WithEvents lbl_NPAPres As System.Windows.Forms.Label
    Friend WithEvents lbl_AdrePres As System.Windows.Forms.Label
    Friend WithEvents lbl_NomPres As System.Windows.Forms.Label
    Friend WithEvents fraCorr As System.Windows.Forms.GroupBox
    Friend WithEvents txtNom2Corr As System.Windows.Forms.TextBox
    Friend WithEvents txtAdreCorr As System.Windows.Forms.TextBox
    Friend WithEvents txtLocaCorr As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxCorr As System.Windows.Forms.TextBox
    Friend WithEvents txtNateCorr As System.Windows.Forms.TextBox
    Friend WithEvents txtTelProfCorr As System.Windows.Forms.TextBox
    Friend WithEvents txtTelPrivCorr As System.Windows.Forms.TextBox
    Friend WithEvents txtNPACorr As System.Windows.Forms.TextBox
    Friend WithEvents txtMailCorr As System.Windows.Forms.TextBox
    Friend WithEvents txtNomCorr As System.Windows.Forms.TextBox
    Friend WithEvents lbl_FaxCorr As System.Windows.Forms.Label
    Friend WithEvents lbl_NateCorr As System.Windows.Forms.Label
    Friend WithEvents lbl_LocaCorr As System.Windows.Forms.Label
    Friend WithEvents lbl_MailCorr As System.Windows.Forms.Label
    Friend WithEvents lbl_TelProfCorr As System.Windows.Forms.Label
    Friend WithEvents lbl_TelPrivCorr As System.Windows.Forms.Label
    Friend WithEvents lbl_NPACorr As System.Windows.Forms.Label
    Friend WithEvents lbl_AdreCorr As System.Windows.Forms.Label
    Friend WithEvents lbl_NomCorr As System.Windows.Forms.Label
    Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnOngletRetirer1 As System.Windows.Forms.Button
    Public WithEvents btnOngletPreciser1 As System.Windows.Forms.Button
    Public WithEvents btnOngletAfficher1 As System.Windows.Forms.Button
    Public WithEvents btnOngletAjouter1 As System.Windows.Forms.Button
    Friend WithEvents sprdOnglet2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet2_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnOngletRetirer2 As System.Windows.Forms.Button
    Public WithEvents btnOngletPreciser2 As System.Windows.Forms.Button
    Public WithEvents btnOngletAfficher2 As System.Windows.Forms.Button
    Public WithEvents btnOngletAjouter2 As System.Windows.Forms.Button
    Friend WithEvents lbl_Nume As System.Windows.Forms.Label
    Friend WithEvents lbl_DateDebu As System.Windows.Forms.Label
    Friend WithEvents chkCong As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_DateFin As System.Windows.Forms.Label
    Protected Friend WithEvents btnListNume As System.Windows.Forms.Button
    Protected Friend WithEvents btnAfficherCant As System.Windows.Forms.Button
    Friend WithEvents txtNume As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSuis As System.Windows.Forms.Label
    Friend WithEvents lblOfficiel As System.Windows.Forms.Label
    Friend WithEvents datEntr As MetaM.cMetaM
    Friend WithEvents datSort As MetaM.cMetaM
    Protected Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Protected Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents txtRema As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Rema As System.Windows.Forms.Label
    Protected Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet3 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet3_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler3 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier3 As System.Windows.Forms.Button
    Friend WithEvents d2Joue As MetaM.cMetaM
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents lblTelProf As System.Windows.Forms.Label
    Friend WithEvents lblNate As System.Windows.Forms.Label
    Friend WithEvents lblTelPriv As System.Windows.Forms.Label
    Friend WithEvents lblLoca As System.Windows.Forms.Label
    Friend WithEvents lblNPA As System.Windows.Forms.Label
    Friend WithEvents lblAdre As System.Windows.Forms.Label
    Friend WithEvents lblNom As System.Windows.Forms.Label
    Friend WithEvents lblPres As System.Windows.Forms.Label
    Public WithEvents btnOngletAfficher3 As System.Windows.Forms.Button
    Friend WithEvents lbl_Url As System.Windows.Forms.Label
    Friend WithEvents txtUrl As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Facebook As System.Windows.Forms.Label
    Friend WithEvents txtFacebook As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Instagram As System.Windows.Forms.Label
    Friend WithEvents txtInstagram As System.Windows.Forms.TextBox
    Friend WithEvents lblID As System.Windows.Forms.Label
End Class
