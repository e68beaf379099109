<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FBOULE12
    Inherits FBASE001

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FBOULE12))
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.btnCreerConcEqui = New System.Windows.Forms.Button()
        Me.txtNbEqui = New System.Windows.Forms.NumericUpDown()
        Me.lblInfo0 = New System.Windows.Forms.Label()
        Me.lblNatu = New System.Windows.Forms.Label()
        Me.lbl_NbEqui = New System.Windows.Forms.Label()
        Me.cboNatu = New System.Windows.Forms.ComboBox()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.cboClas = New System.Windows.Forms.ComboBox()
        Me.cboCate = New System.Windows.Forms.ComboBox()
        Me.cboGenr = New System.Windows.Forms.ComboBox()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtNbEquiHier = New System.Windows.Forms.NumericUpDown()
        Me.chkEquiAleaHier = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cboTypeHierB = New System.Windows.Forms.ComboBox()
        Me.chkRecupPerdantPoules = New System.Windows.Forms.CheckBox()
        Me.chkCreeSeco = New System.Windows.Forms.CheckBox()
        Me.cboStadSeco = New System.Windows.Forms.ComboBox()
        Me.lbl_StadSeco = New System.Windows.Forms.Label()
        Me.picSPT = New System.Windows.Forms.PictureBox()
        Me.chkSPT = New System.Windows.Forms.CheckBox()
        Me.lbl_TiraAuto = New System.Windows.Forms.Label()
        Me.cboTiraAuto = New System.Windows.Forms.ComboBox()
        Me.mskHeur = New MetaM.cMetaM()
        Me.btnCreerConcHier = New System.Windows.Forms.Button()
        Me.datConc = New MetaM.cMetaM()
        Me.cboStadPrin = New System.Windows.Forms.ComboBox()
        Me.chkMiti = New System.Windows.Forms.CheckBox()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.lbl_StadPrin = New System.Windows.Forms.Label()
        Me.lbl_HeurConc = New System.Windows.Forms.Label()
        Me.lbl_DateConc = New System.Windows.Forms.Label()
        Me.cboClubHier = New System.Windows.Forms.ComboBox()
        Me.cboNatuHier = New System.Windows.Forms.ComboBox()
        Me.cboTypeHier = New System.Windows.Forms.ComboBox()
        Me.cboClasHier = New System.Windows.Forms.ComboBox()
        Me.cboCateHier = New System.Windows.Forms.ComboBox()
        Me.btnAfficher = New System.Windows.Forms.Button()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        CType(Me.txtNbEqui, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtNbEquiHier, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picSPT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.tabPage1)
        Me.tabOnglet.Location = New System.Drawing.Point(2, 72)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(918, 346)
        Me.tabOnglet.TabIndex = 0
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.btnCreerConcEqui)
        Me.tabPage0.Controls.Add(Me.txtNbEqui)
        Me.tabPage0.Controls.Add(Me.lblInfo0)
        Me.tabPage0.Controls.Add(Me.lblNatu)
        Me.tabPage0.Controls.Add(Me.lbl_NbEqui)
        Me.tabPage0.Controls.Add(Me.cboNatu)
        Me.tabPage0.Controls.Add(Me.cboType)
        Me.tabPage0.Controls.Add(Me.cboClas)
        Me.tabPage0.Controls.Add(Me.cboCate)
        Me.tabPage0.Controls.Add(Me.cboGenr)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage0.Size = New System.Drawing.Size(910, 318)
        Me.tabPage0.TabIndex = 1
        Me.tabPage0.Text = "Concours+Equipes"
        '
        'btnCreerConcEqui
        '
        Me.btnCreerConcEqui.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreerConcEqui.Location = New System.Drawing.Point(811, 191)
        Me.btnCreerConcEqui.Name = "btnCreerConcEqui"
        Me.btnCreerConcEqui.Size = New System.Drawing.Size(90, 60)
        Me.btnCreerConcEqui.TabIndex = 9
        Me.btnCreerConcEqui.Text = "Créer"
        Me.btnCreerConcEqui.UseVisualStyleBackColor = True
        '
        'txtNbEqui
        '
        Me.txtNbEqui.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNbEqui.Location = New System.Drawing.Point(397, 121)
        Me.txtNbEqui.Name = "txtNbEqui"
        Me.txtNbEqui.Size = New System.Drawing.Size(61, 23)
        Me.txtNbEqui.TabIndex = 7
        Me.txtNbEqui.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblInfo0
        '
        Me.lblInfo0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo0.ForeColor = System.Drawing.Color.Blue
        Me.lblInfo0.Location = New System.Drawing.Point(204, 265)
        Me.lblInfo0.Name = "lblInfo0"
        Me.lblInfo0.Size = New System.Drawing.Size(414, 61)
        Me.lblInfo0.TabIndex = 8
        Me.lblInfo0.Text = "Le concours est créé avec comme libellé ""Concours généré n°xx"". Vous pouvez l'aff" &
    "icher."
        Me.lblInfo0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNatu
        '
        Me.lblNatu.Location = New System.Drawing.Point(16, 105)
        Me.lblNatu.Name = "lblNatu"
        Me.lblNatu.Size = New System.Drawing.Size(129, 16)
        Me.lblNatu.TabIndex = 2
        Me.lblNatu.Text = "Tête-à-tête"
        '
        'lbl_NbEqui
        '
        Me.lbl_NbEqui.Location = New System.Drawing.Point(303, 96)
        Me.lbl_NbEqui.Name = "lbl_NbEqui"
        Me.lbl_NbEqui.Size = New System.Drawing.Size(253, 16)
        Me.lbl_NbEqui.TabIndex = 6
        Me.lbl_NbEqui.Text = "Nombre d'équipes désirées:"
        Me.lbl_NbEqui.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cboNatu
        '
        Me.cboNatu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cboNatu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNatu.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboNatu.FormattingEnabled = True
        Me.cboNatu.Location = New System.Drawing.Point(110, 102)
        Me.cboNatu.Name = "cboNatu"
        Me.cboNatu.Size = New System.Drawing.Size(72, 23)
        Me.cboNatu.TabIndex = 3
        Me.cboNatu.Visible = False
        '
        'cboType
        '
        Me.cboType.BackColor = System.Drawing.SystemColors.Window
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboType.FormattingEnabled = True
        Me.cboType.Location = New System.Drawing.Point(20, 189)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(174, 23)
        Me.cboType.TabIndex = 5
        '
        'cboClas
        '
        Me.cboClas.BackColor = System.Drawing.SystemColors.Window
        Me.cboClas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClas.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboClas.FormattingEnabled = True
        Me.cboClas.Location = New System.Drawing.Point(20, 17)
        Me.cboClas.Name = "cboClas"
        Me.cboClas.Size = New System.Drawing.Size(174, 23)
        Me.cboClas.TabIndex = 0
        '
        'cboCate
        '
        Me.cboCate.BackColor = System.Drawing.SystemColors.Window
        Me.cboCate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboCate.FormattingEnabled = True
        Me.cboCate.Location = New System.Drawing.Point(20, 58)
        Me.cboCate.Name = "cboCate"
        Me.cboCate.Size = New System.Drawing.Size(174, 23)
        Me.cboCate.TabIndex = 1
        '
        'cboGenr
        '
        Me.cboGenr.BackColor = System.Drawing.SystemColors.Window
        Me.cboGenr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGenr.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboGenr.FormattingEnabled = True
        Me.cboGenr.Location = New System.Drawing.Point(20, 144)
        Me.cboGenr.Name = "cboGenr"
        Me.cboGenr.Size = New System.Drawing.Size(174, 23)
        Me.cboGenr.TabIndex = 4
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage1.Controls.Add(Me.GroupBox2)
        Me.tabPage1.Controls.Add(Me.GroupBox1)
        Me.tabPage1.Controls.Add(Me.picSPT)
        Me.tabPage1.Controls.Add(Me.chkSPT)
        Me.tabPage1.Controls.Add(Me.lbl_TiraAuto)
        Me.tabPage1.Controls.Add(Me.cboTiraAuto)
        Me.tabPage1.Controls.Add(Me.mskHeur)
        Me.tabPage1.Controls.Add(Me.btnCreerConcHier)
        Me.tabPage1.Controls.Add(Me.datConc)
        Me.tabPage1.Controls.Add(Me.cboStadPrin)
        Me.tabPage1.Controls.Add(Me.chkMiti)
        Me.tabPage1.Controls.Add(Me.lblInfo1)
        Me.tabPage1.Controls.Add(Me.lbl_StadPrin)
        Me.tabPage1.Controls.Add(Me.lbl_HeurConc)
        Me.tabPage1.Controls.Add(Me.lbl_DateConc)
        Me.tabPage1.Controls.Add(Me.cboClubHier)
        Me.tabPage1.Controls.Add(Me.cboNatuHier)
        Me.tabPage1.Controls.Add(Me.cboTypeHier)
        Me.tabPage1.Controls.Add(Me.cboClasHier)
        Me.tabPage1.Controls.Add(Me.cboCateHier)
        Me.tabPage1.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage1.Size = New System.Drawing.Size(910, 318)
        Me.tabPage1.TabIndex = 1
        Me.tabPage1.Text = "Hiérarchie"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtNbEquiHier)
        Me.GroupBox2.Controls.Add(Me.chkEquiAleaHier)
        Me.GroupBox2.Location = New System.Drawing.Point(210, 232)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(374, 41)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        '
        'txtNbEquiHier
        '
        Me.txtNbEquiHier.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNbEquiHier.Location = New System.Drawing.Point(267, 13)
        Me.txtNbEquiHier.Name = "txtNbEquiHier"
        Me.txtNbEquiHier.Size = New System.Drawing.Size(61, 23)
        Me.txtNbEquiHier.TabIndex = 8
        Me.txtNbEquiHier.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkEquiAleaHier
        '
        Me.chkEquiAleaHier.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEquiAleaHier.Location = New System.Drawing.Point(6, 16)
        Me.chkEquiAleaHier.Name = "chkEquiAleaHier"
        Me.chkEquiAleaHier.Size = New System.Drawing.Size(363, 18)
        Me.chkEquiAleaHier.TabIndex = 1
        Me.chkEquiAleaHier.Text = "Créer des équipes aléatoires dans le A"
        Me.chkEquiAleaHier.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboTypeHierB)
        Me.GroupBox1.Controls.Add(Me.chkRecupPerdantPoules)
        Me.GroupBox1.Controls.Add(Me.chkCreeSeco)
        Me.GroupBox1.Controls.Add(Me.cboStadSeco)
        Me.GroupBox1.Controls.Add(Me.lbl_StadSeco)
        Me.GroupBox1.Location = New System.Drawing.Point(210, 92)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(374, 138)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'cboTypeHierB
        '
        Me.cboTypeHierB.BackColor = System.Drawing.SystemColors.Window
        Me.cboTypeHierB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTypeHierB.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboTypeHierB.FormattingEnabled = True
        Me.cboTypeHierB.Location = New System.Drawing.Point(150, 16)
        Me.cboTypeHierB.Name = "cboTypeHierB"
        Me.cboTypeHierB.Size = New System.Drawing.Size(174, 23)
        Me.cboTypeHierB.TabIndex = 5
        '
        'chkRecupPerdantPoules
        '
        Me.chkRecupPerdantPoules.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRecupPerdantPoules.Location = New System.Drawing.Point(3, 38)
        Me.chkRecupPerdantPoules.Name = "chkRecupPerdantPoules"
        Me.chkRecupPerdantPoules.Size = New System.Drawing.Size(363, 43)
        Me.chkRecupPerdantPoules.TabIndex = 1
        Me.chkRecupPerdantPoules.Text = "Récupérer les perdants de la phase qualificative dans le concours secondaire lié:"
        Me.chkRecupPerdantPoules.UseVisualStyleBackColor = True
        '
        'chkCreeSeco
        '
        Me.chkCreeSeco.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCreeSeco.Location = New System.Drawing.Point(3, 18)
        Me.chkCreeSeco.Name = "chkCreeSeco"
        Me.chkCreeSeco.Size = New System.Drawing.Size(363, 18)
        Me.chkCreeSeco.TabIndex = 0
        Me.chkCreeSeco.Text = "Créer un secondaire"
        Me.chkCreeSeco.UseVisualStyleBackColor = True
        '
        'cboStadSeco
        '
        Me.cboStadSeco.BackColor = System.Drawing.SystemColors.Window
        Me.cboStadSeco.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStadSeco.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboStadSeco.FormattingEnabled = True
        Me.cboStadSeco.Location = New System.Drawing.Point(270, 97)
        Me.cboStadSeco.Name = "cboStadSeco"
        Me.cboStadSeco.Size = New System.Drawing.Size(95, 23)
        Me.cboStadSeco.TabIndex = 3
        '
        'lbl_StadSeco
        '
        Me.lbl_StadSeco.Location = New System.Drawing.Point(4, 84)
        Me.lbl_StadSeco.Name = "lbl_StadSeco"
        Me.lbl_StadSeco.Size = New System.Drawing.Size(260, 48)
        Me.lbl_StadSeco.TabIndex = 2
        Me.lbl_StadSeco.Text = "Si un tour final est joué en poules dans le concours secondaire, à quel stade se d" &
    "éroulent les secondes &poules:"
        '
        'picSPT
        '
        Me.picSPT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSPT.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picSPT.Image = CType(resources.GetObject("picSPT.Image"), System.Drawing.Image)
        Me.picSPT.Location = New System.Drawing.Point(806, 17)
        Me.picSPT.Name = "picSPT"
        Me.picSPT.Size = New System.Drawing.Size(97, 45)
        Me.picSPT.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picSPT.TabIndex = 17
        Me.picSPT.TabStop = False
        '
        'chkSPT
        '
        Me.chkSPT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSPT.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSPT.Location = New System.Drawing.Point(807, 68)
        Me.chkSPT.Name = "chkSPT"
        Me.chkSPT.Size = New System.Drawing.Size(97, 49)
        Me.chkSPT.TabIndex = 14
        Me.chkSPT.Text = "Swiss Pétanque Tour"
        Me.chkSPT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkSPT.UseVisualStyleBackColor = True
        '
        'lbl_TiraAuto
        '
        Me.lbl_TiraAuto.Location = New System.Drawing.Point(219, 18)
        Me.lbl_TiraAuto.Name = "lbl_TiraAuto"
        Me.lbl_TiraAuto.Size = New System.Drawing.Size(251, 21)
        Me.lbl_TiraAuto.TabIndex = 10
        Me.lbl_TiraAuto.Text = "Dernier tour si tirages automatiques:"
        '
        'cboTiraAuto
        '
        Me.cboTiraAuto.BackColor = System.Drawing.SystemColors.Window
        Me.cboTiraAuto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTiraAuto.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboTiraAuto.FormattingEnabled = True
        Me.cboTiraAuto.Location = New System.Drawing.Point(477, 17)
        Me.cboTiraAuto.Name = "cboTiraAuto"
        Me.cboTiraAuto.Size = New System.Drawing.Size(104, 23)
        Me.cboTiraAuto.TabIndex = 11
        '
        'mskHeur
        '
        Me.mskHeur.BackColor = System.Drawing.SystemColors.Window
        Me.mskHeur.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskHeur.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mskHeur.ListIndex = 0
        Me.mskHeur.Location = New System.Drawing.Point(99, 261)
        Me.mskHeur.Mask = "00:00"
        Me.mskHeur.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.mskHeur.MaxLength = 0
        Me.mskHeur.MinimumSize = New System.Drawing.Size(23, 23)
        Me.mskHeur.Name = "mskHeur"
        Me.mskHeur.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.mskHeur.SelLength = 0
        Me.mskHeur.SelStart = 0
        Me.mskHeur.Size = New System.Drawing.Size(38, 23)
        Me.mskHeur.TabIndex = 8
        Me.mskHeur.TypeCtl = CType(11, MetaM.cMetaM.TypeOfControl)
        Me.mskHeur.ValeurDefaut = Nothing
        Me.mskHeur.Width = 38
        '
        'btnCreerConcHier
        '
        Me.btnCreerConcHier.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCreerConcHier.Location = New System.Drawing.Point(811, 191)
        Me.btnCreerConcHier.Name = "btnCreerConcHier"
        Me.btnCreerConcHier.Size = New System.Drawing.Size(90, 60)
        Me.btnCreerConcHier.TabIndex = 15
        Me.btnCreerConcHier.Text = "Créer"
        Me.btnCreerConcHier.UseVisualStyleBackColor = True
        '
        'datConc
        '
        Me.datConc.BackColor = System.Drawing.SystemColors.Window
        Me.datConc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datConc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datConc.ListIndex = 0
        Me.datConc.Location = New System.Drawing.Point(99, 227)
        Me.datConc.Mask = "00/00/0000"
        Me.datConc.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datConc.MaxLength = 0
        Me.datConc.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datConc.Name = "datConc"
        Me.datConc.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.datConc.SelLength = 0
        Me.datConc.SelStart = 0
        Me.datConc.Size = New System.Drawing.Size(90, 23)
        Me.datConc.TabIndex = 6
        Me.datConc.TypeCtl = CType(4, MetaM.cMetaM.TypeOfControl)
        Me.datConc.ValeurDefaut = Nothing
        '
        'cboStadPrin
        '
        Me.cboStadPrin.BackColor = System.Drawing.SystemColors.Window
        Me.cboStadPrin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStadPrin.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboStadPrin.FormattingEnabled = True
        Me.cboStadPrin.Location = New System.Drawing.Point(477, 58)
        Me.cboStadPrin.Name = "cboStadPrin"
        Me.cboStadPrin.Size = New System.Drawing.Size(104, 23)
        Me.cboStadPrin.TabIndex = 12
        '
        'chkMiti
        '
        Me.chkMiti.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkMiti.Location = New System.Drawing.Point(15, 301)
        Me.chkMiti.Name = "chkMiti"
        Me.chkMiti.Size = New System.Drawing.Size(177, 18)
        Me.chkMiti.TabIndex = 9
        Me.chkMiti.Text = "Mitigé:"
        Me.chkMiti.UseVisualStyleBackColor = True
        '
        'lblInfo1
        '
        Me.lblInfo1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo1.ForeColor = System.Drawing.Color.Blue
        Me.lblInfo1.Location = New System.Drawing.Point(204, 265)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(414, 61)
        Me.lblInfo1.TabIndex = 14
        Me.lblInfo1.Text = "Le concours est créé avec comme libellé ""Concours généré n°xx"". Vous pouvez l'aff" &
    "icher."
        Me.lblInfo1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_StadPrin
        '
        Me.lbl_StadPrin.Location = New System.Drawing.Point(219, 48)
        Me.lbl_StadPrin.Name = "lbl_StadPrin"
        Me.lbl_StadPrin.Size = New System.Drawing.Size(251, 62)
        Me.lbl_StadPrin.TabIndex = 12
        Me.lbl_StadPrin.Text = "Si un tour final est joué en poules dans le concours principal, à quel stade se dé" &
    "roulent les secondes &poules:"
        '
        'lbl_HeurConc
        '
        Me.lbl_HeurConc.AutoSize = True
        Me.lbl_HeurConc.Location = New System.Drawing.Point(16, 269)
        Me.lbl_HeurConc.Name = "lbl_HeurConc"
        Me.lbl_HeurConc.Size = New System.Drawing.Size(42, 15)
        Me.lbl_HeurConc.TabIndex = 7
        Me.lbl_HeurConc.Text = "Heure:"
        '
        'lbl_DateConc
        '
        Me.lbl_DateConc.AutoSize = True
        Me.lbl_DateConc.Location = New System.Drawing.Point(16, 235)
        Me.lbl_DateConc.Name = "lbl_DateConc"
        Me.lbl_DateConc.Size = New System.Drawing.Size(34, 15)
        Me.lbl_DateConc.TabIndex = 5
        Me.lbl_DateConc.Text = "Date:"
        '
        'cboClubHier
        '
        Me.cboClubHier.BackColor = System.Drawing.SystemColors.Window
        Me.cboClubHier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClubHier.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboClubHier.FormattingEnabled = True
        Me.cboClubHier.Location = New System.Drawing.Point(20, 17)
        Me.cboClubHier.Name = "cboClubHier"
        Me.cboClubHier.Size = New System.Drawing.Size(174, 23)
        Me.cboClubHier.TabIndex = 0
        '
        'cboNatuHier
        '
        Me.cboNatuHier.BackColor = System.Drawing.SystemColors.Window
        Me.cboNatuHier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNatuHier.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboNatuHier.FormattingEnabled = True
        Me.cboNatuHier.Location = New System.Drawing.Point(20, 144)
        Me.cboNatuHier.Name = "cboNatuHier"
        Me.cboNatuHier.Size = New System.Drawing.Size(174, 23)
        Me.cboNatuHier.TabIndex = 3
        '
        'cboTypeHier
        '
        Me.cboTypeHier.BackColor = System.Drawing.SystemColors.Window
        Me.cboTypeHier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTypeHier.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboTypeHier.FormattingEnabled = True
        Me.cboTypeHier.Location = New System.Drawing.Point(20, 189)
        Me.cboTypeHier.Name = "cboTypeHier"
        Me.cboTypeHier.Size = New System.Drawing.Size(174, 23)
        Me.cboTypeHier.TabIndex = 4
        '
        'cboClasHier
        '
        Me.cboClasHier.BackColor = System.Drawing.SystemColors.Window
        Me.cboClasHier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClasHier.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboClasHier.FormattingEnabled = True
        Me.cboClasHier.Location = New System.Drawing.Point(20, 58)
        Me.cboClasHier.Name = "cboClasHier"
        Me.cboClasHier.Size = New System.Drawing.Size(174, 23)
        Me.cboClasHier.TabIndex = 1
        '
        'cboCateHier
        '
        Me.cboCateHier.BackColor = System.Drawing.SystemColors.Window
        Me.cboCateHier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCateHier.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboCateHier.FormattingEnabled = True
        Me.cboCateHier.Location = New System.Drawing.Point(20, 102)
        Me.cboCateHier.Name = "cboCateHier"
        Me.cboCateHier.Size = New System.Drawing.Size(174, 23)
        Me.cboCateHier.TabIndex = 2
        '
        'btnAfficher
        '
        Me.btnAfficher.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAfficher.Location = New System.Drawing.Point(817, 352)
        Me.btnAfficher.Name = "btnAfficher"
        Me.btnAfficher.Size = New System.Drawing.Size(90, 60)
        Me.btnAfficher.TabIndex = 1
        Me.btnAfficher.Text = "Afficher..."
        Me.btnAfficher.UseVisualStyleBackColor = True
        '
        'FBOULE12
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(924, 463)
        Me.Controls.Add(Me.btnAfficher)
        Me.Controls.Add(Me.tabOnglet)
        Me.MinimumSize = New System.Drawing.Size(756, 502)
        Me.Name = "FBOULE12"
        Me.Text = "Générateur automatique de concours"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.btnAfficher, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        CType(Me.txtNbEqui, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage1.ResumeLayout(False)
        Me.tabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.txtNbEquiHier, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.picSPT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabOnglet As TabControl
    Friend WithEvents tabPage0 As TabPage
    Friend WithEvents tabPage1 As TabPage
    Friend WithEvents cboNatu As ComboBox
    Friend WithEvents lbl_NbEqui As Label
    Friend WithEvents lblNatu As Label
    Friend WithEvents cboClas As ComboBox
    Friend WithEvents cboGenr As ComboBox
    Friend WithEvents cboType As ComboBox
    Friend WithEvents cboCate As ComboBox
    Friend WithEvents lblInfo0 As Label
    Friend WithEvents cboClubHier As ComboBox
    Friend WithEvents cboNatuHier As ComboBox
    Friend WithEvents cboTypeHier As ComboBox
    Friend WithEvents cboClasHier As ComboBox
    Friend WithEvents cboCateHier As ComboBox
    Friend WithEvents lbl_StadPrin As Label
    Friend WithEvents lbl_HeurConc As Label
    Friend WithEvents lbl_DateConc As Label
    Friend WithEvents chkMiti As CheckBox
    Friend WithEvents lblInfo1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents chkRecupPerdantPoules As CheckBox
    Friend WithEvents chkCreeSeco As CheckBox
    Friend WithEvents cboStadSeco As ComboBox
    Friend WithEvents lbl_StadSeco As Label
    Friend WithEvents cboStadPrin As ComboBox
    Protected Friend WithEvents btnCreerConcHier As Button
    Protected Friend WithEvents btnAfficher As Button
    Friend WithEvents txtNbEqui As NumericUpDown
    Friend WithEvents datConc As MetaM.cMetaM
    Friend WithEvents mskHeur As MetaM.cMetaM
    Protected Friend WithEvents btnCreerConcEqui As Button
    Friend WithEvents lbl_TiraAuto As Label
    Friend WithEvents cboTiraAuto As ComboBox
    Friend WithEvents picSPT As PictureBox
    Friend WithEvents chkSPT As CheckBox
    Friend WithEvents cboTypeHierB As ComboBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents txtNbEquiHier As NumericUpDown
    Friend WithEvents chkEquiAleaHier As CheckBox
End Class
