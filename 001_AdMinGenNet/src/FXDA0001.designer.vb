Partial Class FXDA0001
    Inherits FBASE001

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.txtRema = New System.Windows.Forms.TextBox()
        Me.lbl_Rema = New System.Windows.Forms.Label()
        Me.fraFTP = New System.Windows.Forms.GroupBox()
        Me.chkTimeStampFTP = New System.Windows.Forms.CheckBox()
        Me.lbl_FTPPort = New System.Windows.Forms.Label()
        Me.btnFTPPassword = New System.Windows.Forms.Button()
        Me.btnFTPUser = New System.Windows.Forms.Button()
        Me.chkFTP = New System.Windows.Forms.CheckBox()
        Me.lbl_ZIPFTP = New System.Windows.Forms.Label()
        Me.txtFTPPort = New System.Windows.Forms.TextBox()
        Me.cboZIPFTP = New System.Windows.Forms.ComboBox()
        Me.txtFTPHost = New System.Windows.Forms.TextBox()
        Me.lbl_FTPHost = New System.Windows.Forms.Label()
        Me.txtFTPPath = New System.Windows.Forms.TextBox()
        Me.lbl_FTPPath = New System.Windows.Forms.Label()
        Me.lblFTPPW = New System.Windows.Forms.Label()
        Me.lblFTPUser = New System.Windows.Forms.Label()
        Me.fraShare = New System.Windows.Forms.GroupBox()
        Me.chkTimeStampCopy = New System.Windows.Forms.CheckBox()
        Me.chkShare = New System.Windows.Forms.CheckBox()
        Me.txtSharePath = New System.Windows.Forms.TextBox()
        Me.lbl_SharePath = New System.Windows.Forms.Label()
        Me.lbl_ZIPCopy = New System.Windows.Forms.Label()
        Me.cboZIPCopy = New System.Windows.Forms.ComboBox()
        Me.fraMail = New System.Windows.Forms.GroupBox()
        Me.chkTimeStamp = New System.Windows.Forms.CheckBox()
        Me.btnMailBody = New System.Windows.Forms.Button()
        Me.chkMail = New System.Windows.Forms.CheckBox()
        Me.lbl_MailBody = New System.Windows.Forms.Label()
        Me.txtMailDestCC = New System.Windows.Forms.TextBox()
        Me.lbl_ZIPMail = New System.Windows.Forms.Label()
        Me.lbl_MailDestCC = New System.Windows.Forms.Label()
        Me.cboZIPMail = New System.Windows.Forms.ComboBox()
        Me.txtMailDest = New System.Windows.Forms.TextBox()
        Me.lbl_MailDest = New System.Windows.Forms.Label()
        Me.txtMaiSujet = New System.Windows.Forms.TextBox()
        Me.lbl_MailSujet = New System.Windows.Forms.Label()
        Me.d2MailBody = New MetaM.cMetaM()
        Me.fraExec = New System.Windows.Forms.GroupBox()
        Me.chkCRC = New System.Windows.Forms.CheckBox()
        Me.txtIntervalle = New System.Windows.Forms.NumericUpDown()
        Me.mskHeurExec = New MetaM.cMetaM()
        Me.mskHeurNextExec = New MetaM.cMetaM()
        Me.lbl_EnviExec = New System.Windows.Forms.Label()
        Me.datNextExec = New MetaM.cMetaM()
        Me.cboEnviExec = New System.Windows.Forms.ComboBox()
        Me.lbl_Intervalle = New System.Windows.Forms.Label()
        Me.lbl_HeurExec = New System.Windows.Forms.Label()
        Me.lbl_NextExec = New System.Windows.Forms.Label()
        Me.d2Freq = New MetaM.cMetaM()
        Me.lbl_Freq = New System.Windows.Forms.Label()
        Me.lblNextExecTime = New System.Windows.Forms.Label()
        Me.txtEditionID = New System.Windows.Forms.TextBox()
        Me.lbl_RequFinale = New System.Windows.Forms.Label()
        Me.lbl_RequXDA = New System.Windows.Forms.Label()
        Me.fraFichier = New System.Windows.Forms.GroupBox()
        Me.txtResuID = New System.Windows.Forms.TextBox()
        Me.txtNomFichier = New System.Windows.Forms.TextBox()
        Me.lbl_ResuID = New System.Windows.Forms.Label()
        Me.lbl_TypeFichier = New System.Windows.Forms.Label()
        Me.lbl_NomFichier = New System.Windows.Forms.Label()
        Me.cboTypeFichier = New System.Windows.Forms.ComboBox()
        Me.lbl_EditionID = New System.Windows.Forms.Label()
        Me.txtRequFinale = New ScintillaNET.Scintilla()
        Me.txtRequXDA = New ScintillaNET.Scintilla()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.btnOngletAnnuler1 = New System.Windows.Forms.Button()
        Me.btnOngletModifier1 = New System.Windows.Forms.Button()
        Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.btnOngletAnnuler2 = New System.Windows.Forms.Button()
        Me.btnRefreshSpreadExec = New System.Windows.Forms.Button()
        Me.btnOngletModifier2 = New System.Windows.Forms.Button()
        Me.sprdOnglet2 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.tabPage3 = New System.Windows.Forms.TabPage()
        Me.btnRefreshSpreadLog = New System.Windows.Forms.Button()
        Me.btnOngletAnnuler3 = New System.Windows.Forms.Button()
        Me.btnOngletModifier3 = New System.Windows.Forms.Button()
        Me.sprdLog = New FarPoint.Win.Spread.FpSpread()
        Me.sprdLog_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.sprdOnglet3 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet3_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.lblIDXDA = New System.Windows.Forms.Label()
        Me.d2Courri = New MetaM.cMetaM()
        Me.lbl_Courri = New System.Windows.Forms.Label()
        Me.cboProdMG = New System.Windows.Forms.ComboBox()
        Me.txtLibl = New System.Windows.Forms.TextBox()
        Me.lbl_Libl = New System.Windows.Forms.Label()
        Me.txtLiblDEUT = New System.Windows.Forms.TextBox()
        Me.lbl_LiblDeut = New System.Windows.Forms.Label()
        Me.datFin = New MetaM.cMetaM()
        Me.datDebu = New MetaM.cMetaM()
        Me.lbl_DateFin = New System.Windows.Forms.Label()
        Me.lbl_DateDebu = New System.Windows.Forms.Label()
        Me.lblTypeEdit = New System.Windows.Forms.Label()
        Me.btnAffiEdit = New System.Windows.Forms.Button()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        Me.fraFTP.SuspendLayout()
        Me.fraShare.SuspendLayout()
        Me.fraMail.SuspendLayout()
        Me.fraExec.SuspendLayout()
        CType(Me.txtIntervalle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFichier.SuspendLayout()
        Me.tabPage1.SuspendLayout()
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage2.SuspendLayout()
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPage3.SuspendLayout()
        CType(Me.sprdLog, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdLog_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.tabOnglet.Location = New System.Drawing.Point(0, 129)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(924, 651)
        Me.tabOnglet.TabIndex = 17
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.txtRema)
        Me.tabPage0.Controls.Add(Me.lbl_Rema)
        Me.tabPage0.Controls.Add(Me.fraFTP)
        Me.tabPage0.Controls.Add(Me.fraShare)
        Me.tabPage0.Controls.Add(Me.fraMail)
        Me.tabPage0.Controls.Add(Me.fraExec)
        Me.tabPage0.Controls.Add(Me.txtEditionID)
        Me.tabPage0.Controls.Add(Me.lbl_RequFinale)
        Me.tabPage0.Controls.Add(Me.lbl_RequXDA)
        Me.tabPage0.Controls.Add(Me.fraFichier)
        Me.tabPage0.Controls.Add(Me.lbl_EditionID)
        Me.tabPage0.Controls.Add(Me.txtRequFinale)
        Me.tabPage0.Controls.Add(Me.txtRequXDA)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(916, 623)
        Me.tabPage0.TabIndex = 1
        Me.tabPage0.Text = "Caractéristiques"
        '
        'txtRema
        '
        Me.txtRema.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRema.Location = New System.Drawing.Point(464, 52)
        Me.txtRema.Multiline = True
        Me.txtRema.Name = "txtRema"
        Me.txtRema.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRema.Size = New System.Drawing.Size(452, 64)
        Me.txtRema.TabIndex = 7
        '
        'lbl_Rema
        '
        Me.lbl_Rema.AutoSize = True
        Me.lbl_Rema.Location = New System.Drawing.Point(446, 34)
        Me.lbl_Rema.Name = "lbl_Rema"
        Me.lbl_Rema.Size = New System.Drawing.Size(69, 15)
        Me.lbl_Rema.TabIndex = 6
        Me.lbl_Rema.Text = "Remarques:"
        '
        'fraFTP
        '
        Me.fraFTP.Controls.Add(Me.chkTimeStampFTP)
        Me.fraFTP.Controls.Add(Me.lbl_FTPPort)
        Me.fraFTP.Controls.Add(Me.btnFTPPassword)
        Me.fraFTP.Controls.Add(Me.btnFTPUser)
        Me.fraFTP.Controls.Add(Me.chkFTP)
        Me.fraFTP.Controls.Add(Me.lbl_ZIPFTP)
        Me.fraFTP.Controls.Add(Me.txtFTPPort)
        Me.fraFTP.Controls.Add(Me.cboZIPFTP)
        Me.fraFTP.Controls.Add(Me.txtFTPHost)
        Me.fraFTP.Controls.Add(Me.lbl_FTPHost)
        Me.fraFTP.Controls.Add(Me.txtFTPPath)
        Me.fraFTP.Controls.Add(Me.lbl_FTPPath)
        Me.fraFTP.Controls.Add(Me.lblFTPPW)
        Me.fraFTP.Controls.Add(Me.lblFTPUser)
        Me.fraFTP.Location = New System.Drawing.Point(0, 487)
        Me.fraFTP.Name = "fraFTP"
        Me.fraFTP.Size = New System.Drawing.Size(440, 137)
        Me.fraFTP.TabIndex = 41
        Me.fraFTP.TabStop = False
        '
        'chkTimeStampFTP
        '
        Me.chkTimeStampFTP.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTimeStampFTP.Location = New System.Drawing.Point(218, 20)
        Me.chkTimeStampFTP.Name = "chkTimeStampFTP"
        Me.chkTimeStampFTP.Size = New System.Drawing.Size(116, 19)
        Me.chkTimeStampFTP.TabIndex = 3
        Me.chkTimeStampFTP.Text = "Horodatage:"
        Me.chkTimeStampFTP.UseVisualStyleBackColor = True
        '
        'lbl_FTPPort
        '
        Me.lbl_FTPPort.Location = New System.Drawing.Point(6, 79)
        Me.lbl_FTPPort.Name = "lbl_FTPPort"
        Me.lbl_FTPPort.Size = New System.Drawing.Size(70, 17)
        Me.lbl_FTPPort.TabIndex = 6
        Me.lbl_FTPPort.Text = "Port:"
        '
        'btnFTPPassword
        '
        Me.btnFTPPassword.Location = New System.Drawing.Point(265, 76)
        Me.btnFTPPassword.Name = "btnFTPPassword"
        Me.btnFTPPassword.Size = New System.Drawing.Size(90, 23)
        Me.btnFTPPassword.TabIndex = 9
        Me.btnFTPPassword.Text = "Password"
        Me.btnFTPPassword.UseVisualStyleBackColor = True
        '
        'btnFTPUser
        '
        Me.btnFTPUser.Location = New System.Drawing.Point(166, 76)
        Me.btnFTPUser.Name = "btnFTPUser"
        Me.btnFTPUser.Size = New System.Drawing.Size(90, 23)
        Me.btnFTPUser.TabIndex = 8
        Me.btnFTPUser.Text = "User"
        Me.btnFTPUser.UseVisualStyleBackColor = True
        '
        'chkFTP
        '
        Me.chkFTP.Location = New System.Drawing.Point(7, -1)
        Me.chkFTP.Name = "chkFTP"
        Me.chkFTP.Size = New System.Drawing.Size(57, 19)
        Me.chkFTP.TabIndex = 0
        Me.chkFTP.Text = "FTP:"
        Me.chkFTP.UseVisualStyleBackColor = True
        '
        'lbl_ZIPFTP
        '
        Me.lbl_ZIPFTP.AutoSize = True
        Me.lbl_ZIPFTP.Location = New System.Drawing.Point(6, 21)
        Me.lbl_ZIPFTP.Name = "lbl_ZIPFTP"
        Me.lbl_ZIPFTP.Size = New System.Drawing.Size(100, 15)
        Me.lbl_ZIPFTP.TabIndex = 1
        Me.lbl_ZIPFTP.Text = "Compression ZIP:"
        '
        'txtFTPPort
        '
        Me.txtFTPPort.Location = New System.Drawing.Point(110, 76)
        Me.txtFTPPort.Name = "txtFTPPort"
        Me.txtFTPPort.Size = New System.Drawing.Size(28, 23)
        Me.txtFTPPort.TabIndex = 7
        '
        'cboZIPFTP
        '
        Me.cboZIPFTP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboZIPFTP.BackColor = System.Drawing.SystemColors.Window
        Me.cboZIPFTP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZIPFTP.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboZIPFTP.FormattingEnabled = True
        Me.cboZIPFTP.Location = New System.Drawing.Point(110, 18)
        Me.cboZIPFTP.Name = "cboZIPFTP"
        Me.cboZIPFTP.Size = New System.Drawing.Size(102, 23)
        Me.cboZIPFTP.TabIndex = 2
        '
        'txtFTPHost
        '
        Me.txtFTPHost.Location = New System.Drawing.Point(110, 47)
        Me.txtFTPHost.Name = "txtFTPHost"
        Me.txtFTPHost.Size = New System.Drawing.Size(323, 23)
        Me.txtFTPHost.TabIndex = 5
        '
        'lbl_FTPHost
        '
        Me.lbl_FTPHost.AutoSize = True
        Me.lbl_FTPHost.Location = New System.Drawing.Point(6, 50)
        Me.lbl_FTPHost.Name = "lbl_FTPHost"
        Me.lbl_FTPHost.Size = New System.Drawing.Size(52, 15)
        Me.lbl_FTPHost.TabIndex = 4
        Me.lbl_FTPHost.Text = "URL / IP:"
        '
        'txtFTPPath
        '
        Me.txtFTPPath.Location = New System.Drawing.Point(110, 105)
        Me.txtFTPPath.Name = "txtFTPPath"
        Me.txtFTPPath.Size = New System.Drawing.Size(323, 23)
        Me.txtFTPPath.TabIndex = 12
        '
        'lbl_FTPPath
        '
        Me.lbl_FTPPath.AutoSize = True
        Me.lbl_FTPPath.Location = New System.Drawing.Point(6, 108)
        Me.lbl_FTPPath.Name = "lbl_FTPPath"
        Me.lbl_FTPPath.Size = New System.Drawing.Size(91, 15)
        Me.lbl_FTPPath.TabIndex = 11
        Me.lbl_FTPPath.Text = "Chemin distant:"
        '
        'lblFTPPW
        '
        Me.lblFTPPW.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFTPPW.Location = New System.Drawing.Point(352, 79)
        Me.lblFTPPW.Name = "lblFTPPW"
        Me.lblFTPPW.Size = New System.Drawing.Size(17, 17)
        Me.lblFTPPW.TabIndex = 10
        Me.lblFTPPW.Visible = False
        '
        'lblFTPUser
        '
        Me.lblFTPUser.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblFTPUser.Location = New System.Drawing.Point(149, 80)
        Me.lblFTPUser.Name = "lblFTPUser"
        Me.lblFTPUser.Size = New System.Drawing.Size(17, 17)
        Me.lblFTPUser.TabIndex = 4
        Me.lblFTPUser.Visible = False
        '
        'fraShare
        '
        Me.fraShare.Controls.Add(Me.chkTimeStampCopy)
        Me.fraShare.Controls.Add(Me.chkShare)
        Me.fraShare.Controls.Add(Me.txtSharePath)
        Me.fraShare.Controls.Add(Me.lbl_SharePath)
        Me.fraShare.Controls.Add(Me.lbl_ZIPCopy)
        Me.fraShare.Controls.Add(Me.cboZIPCopy)
        Me.fraShare.Location = New System.Drawing.Point(0, 401)
        Me.fraShare.Name = "fraShare"
        Me.fraShare.Size = New System.Drawing.Size(440, 80)
        Me.fraShare.TabIndex = 40
        Me.fraShare.TabStop = False
        '
        'chkTimeStampCopy
        '
        Me.chkTimeStampCopy.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTimeStampCopy.Location = New System.Drawing.Point(218, 21)
        Me.chkTimeStampCopy.Name = "chkTimeStampCopy"
        Me.chkTimeStampCopy.Size = New System.Drawing.Size(116, 19)
        Me.chkTimeStampCopy.TabIndex = 3
        Me.chkTimeStampCopy.Text = "Horodatage:"
        Me.chkTimeStampCopy.UseVisualStyleBackColor = True
        '
        'chkShare
        '
        Me.chkShare.Location = New System.Drawing.Point(7, 0)
        Me.chkShare.Name = "chkShare"
        Me.chkShare.Size = New System.Drawing.Size(146, 19)
        Me.chkShare.TabIndex = 0
        Me.chkShare.Text = "Copier dans un share:"
        Me.chkShare.UseVisualStyleBackColor = True
        '
        'txtSharePath
        '
        Me.txtSharePath.Location = New System.Drawing.Point(110, 48)
        Me.txtSharePath.Name = "txtSharePath"
        Me.txtSharePath.Size = New System.Drawing.Size(323, 23)
        Me.txtSharePath.TabIndex = 5
        '
        'lbl_SharePath
        '
        Me.lbl_SharePath.AutoSize = True
        Me.lbl_SharePath.Location = New System.Drawing.Point(6, 51)
        Me.lbl_SharePath.Name = "lbl_SharePath"
        Me.lbl_SharePath.Size = New System.Drawing.Size(52, 15)
        Me.lbl_SharePath.TabIndex = 4
        Me.lbl_SharePath.Text = "Chemin:"
        '
        'lbl_ZIPCopy
        '
        Me.lbl_ZIPCopy.AutoSize = True
        Me.lbl_ZIPCopy.Location = New System.Drawing.Point(6, 22)
        Me.lbl_ZIPCopy.Name = "lbl_ZIPCopy"
        Me.lbl_ZIPCopy.Size = New System.Drawing.Size(100, 15)
        Me.lbl_ZIPCopy.TabIndex = 1
        Me.lbl_ZIPCopy.Text = "Compression ZIP:"
        '
        'cboZIPCopy
        '
        Me.cboZIPCopy.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboZIPCopy.BackColor = System.Drawing.SystemColors.Window
        Me.cboZIPCopy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZIPCopy.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboZIPCopy.FormattingEnabled = True
        Me.cboZIPCopy.Location = New System.Drawing.Point(110, 19)
        Me.cboZIPCopy.Name = "cboZIPCopy"
        Me.cboZIPCopy.Size = New System.Drawing.Size(102, 23)
        Me.cboZIPCopy.TabIndex = 2
        '
        'fraMail
        '
        Me.fraMail.Controls.Add(Me.chkTimeStamp)
        Me.fraMail.Controls.Add(Me.btnMailBody)
        Me.fraMail.Controls.Add(Me.chkMail)
        Me.fraMail.Controls.Add(Me.lbl_MailBody)
        Me.fraMail.Controls.Add(Me.txtMailDestCC)
        Me.fraMail.Controls.Add(Me.lbl_ZIPMail)
        Me.fraMail.Controls.Add(Me.lbl_MailDestCC)
        Me.fraMail.Controls.Add(Me.cboZIPMail)
        Me.fraMail.Controls.Add(Me.txtMailDest)
        Me.fraMail.Controls.Add(Me.lbl_MailDest)
        Me.fraMail.Controls.Add(Me.txtMaiSujet)
        Me.fraMail.Controls.Add(Me.lbl_MailSujet)
        Me.fraMail.Controls.Add(Me.d2MailBody)
        Me.fraMail.Location = New System.Drawing.Point(0, 228)
        Me.fraMail.Name = "fraMail"
        Me.fraMail.Size = New System.Drawing.Size(440, 167)
        Me.fraMail.TabIndex = 3
        Me.fraMail.TabStop = False
        '
        'chkTimeStamp
        '
        Me.chkTimeStamp.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTimeStamp.Location = New System.Drawing.Point(218, 21)
        Me.chkTimeStamp.Name = "chkTimeStamp"
        Me.chkTimeStamp.Size = New System.Drawing.Size(116, 19)
        Me.chkTimeStamp.TabIndex = 3
        Me.chkTimeStamp.Text = "Horodatage:"
        Me.chkTimeStamp.UseVisualStyleBackColor = True
        '
        'btnMailBody
        '
        Me.btnMailBody.Location = New System.Drawing.Point(208, 77)
        Me.btnMailBody.Name = "btnMailBody"
        Me.btnMailBody.Size = New System.Drawing.Size(90, 23)
        Me.btnMailBody.TabIndex = 8
        Me.btnMailBody.Text = "Test message"
        Me.btnMailBody.UseVisualStyleBackColor = True
        '
        'chkMail
        '
        Me.chkMail.Location = New System.Drawing.Point(7, 0)
        Me.chkMail.Name = "chkMail"
        Me.chkMail.Size = New System.Drawing.Size(57, 19)
        Me.chkMail.TabIndex = 0
        Me.chkMail.Text = "Mail:"
        Me.chkMail.UseVisualStyleBackColor = True
        '
        'lbl_MailBody
        '
        Me.lbl_MailBody.AutoSize = True
        Me.lbl_MailBody.Location = New System.Drawing.Point(3, 80)
        Me.lbl_MailBody.Name = "lbl_MailBody"
        Me.lbl_MailBody.Size = New System.Drawing.Size(56, 15)
        Me.lbl_MailBody.TabIndex = 6
        Me.lbl_MailBody.Text = "Message:"
        '
        'txtMailDestCC
        '
        Me.txtMailDestCC.Location = New System.Drawing.Point(107, 135)
        Me.txtMailDestCC.Name = "txtMailDestCC"
        Me.txtMailDestCC.Size = New System.Drawing.Size(323, 23)
        Me.txtMailDestCC.TabIndex = 12
        '
        'lbl_ZIPMail
        '
        Me.lbl_ZIPMail.AutoSize = True
        Me.lbl_ZIPMail.Location = New System.Drawing.Point(3, 22)
        Me.lbl_ZIPMail.Name = "lbl_ZIPMail"
        Me.lbl_ZIPMail.Size = New System.Drawing.Size(100, 15)
        Me.lbl_ZIPMail.TabIndex = 1
        Me.lbl_ZIPMail.Text = "Compression ZIP:"
        '
        'lbl_MailDestCC
        '
        Me.lbl_MailDestCC.AutoSize = True
        Me.lbl_MailDestCC.Location = New System.Drawing.Point(3, 138)
        Me.lbl_MailDestCC.Name = "lbl_MailDestCC"
        Me.lbl_MailDestCC.Size = New System.Drawing.Size(26, 15)
        Me.lbl_MailDestCC.TabIndex = 11
        Me.lbl_MailDestCC.Text = "CC:"
        '
        'cboZIPMail
        '
        Me.cboZIPMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboZIPMail.BackColor = System.Drawing.SystemColors.Window
        Me.cboZIPMail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZIPMail.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboZIPMail.FormattingEnabled = True
        Me.cboZIPMail.Location = New System.Drawing.Point(107, 19)
        Me.cboZIPMail.Name = "cboZIPMail"
        Me.cboZIPMail.Size = New System.Drawing.Size(102, 23)
        Me.cboZIPMail.TabIndex = 2
        '
        'txtMailDest
        '
        Me.txtMailDest.Location = New System.Drawing.Point(107, 106)
        Me.txtMailDest.Name = "txtMailDest"
        Me.txtMailDest.Size = New System.Drawing.Size(323, 23)
        Me.txtMailDest.TabIndex = 10
        '
        'lbl_MailDest
        '
        Me.lbl_MailDest.AutoSize = True
        Me.lbl_MailDest.Location = New System.Drawing.Point(3, 109)
        Me.lbl_MailDest.Name = "lbl_MailDest"
        Me.lbl_MailDest.Size = New System.Drawing.Size(77, 15)
        Me.lbl_MailDest.TabIndex = 9
        Me.lbl_MailDest.Text = "Destinataires:"
        '
        'txtMaiSujet
        '
        Me.txtMaiSujet.Location = New System.Drawing.Point(107, 48)
        Me.txtMaiSujet.Name = "txtMaiSujet"
        Me.txtMaiSujet.Size = New System.Drawing.Size(323, 23)
        Me.txtMaiSujet.TabIndex = 5
        '
        'lbl_MailSujet
        '
        Me.lbl_MailSujet.AutoSize = True
        Me.lbl_MailSujet.Location = New System.Drawing.Point(3, 51)
        Me.lbl_MailSujet.Name = "lbl_MailSujet"
        Me.lbl_MailSujet.Size = New System.Drawing.Size(36, 15)
        Me.lbl_MailSujet.TabIndex = 4
        Me.lbl_MailSujet.Text = "Sujet:"
        '
        'd2MailBody
        '
        Me.d2MailBody.BackColor = System.Drawing.SystemColors.Window
        Me.d2MailBody.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2MailBody.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2MailBody.ListIndex = 0
        Me.d2MailBody.Location = New System.Drawing.Point(107, 77)
        Me.d2MailBody.Mask = ""
        Me.d2MailBody.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.d2MailBody.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2MailBody.Name = "d2MailBody"
        Me.d2MailBody.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2MailBody.SelLength = 0
        Me.d2MailBody.SelStart = 0
        Me.d2MailBody.Size = New System.Drawing.Size(100, 23)
        Me.d2MailBody.TabIndex = 7
        Me.d2MailBody.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2MailBody.ValeurDefaut = Nothing
        Me.d2MailBody.Width = 100
        '
        'fraExec
        '
        Me.fraExec.Controls.Add(Me.chkCRC)
        Me.fraExec.Controls.Add(Me.txtIntervalle)
        Me.fraExec.Controls.Add(Me.mskHeurExec)
        Me.fraExec.Controls.Add(Me.mskHeurNextExec)
        Me.fraExec.Controls.Add(Me.lbl_EnviExec)
        Me.fraExec.Controls.Add(Me.datNextExec)
        Me.fraExec.Controls.Add(Me.cboEnviExec)
        Me.fraExec.Controls.Add(Me.lbl_Intervalle)
        Me.fraExec.Controls.Add(Me.lbl_HeurExec)
        Me.fraExec.Controls.Add(Me.lbl_NextExec)
        Me.fraExec.Controls.Add(Me.d2Freq)
        Me.fraExec.Controls.Add(Me.lbl_Freq)
        Me.fraExec.Controls.Add(Me.lblNextExecTime)
        Me.fraExec.Location = New System.Drawing.Point(0, 0)
        Me.fraExec.Name = "fraExec"
        Me.fraExec.Size = New System.Drawing.Size(440, 135)
        Me.fraExec.TabIndex = 1
        Me.fraExec.TabStop = False
        Me.fraExec.Text = "Exécution"
        '
        'chkCRC
        '
        Me.chkCRC.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCRC.Location = New System.Drawing.Point(338, 108)
        Me.chkCRC.Name = "chkCRC"
        Me.chkCRC.Size = New System.Drawing.Size(96, 19)
        Me.chkCRC.TabIndex = 12
        Me.chkCRC.Text = "Checksum CRC32"
        Me.chkCRC.UseVisualStyleBackColor = True
        '
        'txtIntervalle
        '
        Me.txtIntervalle.Location = New System.Drawing.Point(256, 77)
        Me.txtIntervalle.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.txtIntervalle.Name = "txtIntervalle"
        Me.txtIntervalle.Size = New System.Drawing.Size(49, 23)
        Me.txtIntervalle.TabIndex = 7
        '
        'mskHeurExec
        '
        Me.mskHeurExec.BackColor = System.Drawing.SystemColors.Window
        Me.mskHeurExec.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskHeurExec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mskHeurExec.ListIndex = 0
        Me.mskHeurExec.Location = New System.Drawing.Point(128, 77)
        Me.mskHeurExec.Mask = "00:00"
        Me.mskHeurExec.MaximumSize = New System.Drawing.Size(10000, 23)
        Me.mskHeurExec.MaxLength = 0
        Me.mskHeurExec.MinimumSize = New System.Drawing.Size(23, 23)
        Me.mskHeurExec.Name = "mskHeurExec"
        Me.mskHeurExec.PasswordChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mskHeurExec.SelLength = 0
        Me.mskHeurExec.SelStart = 0
        Me.mskHeurExec.Size = New System.Drawing.Size(38, 23)
        Me.mskHeurExec.TabIndex = 5
        Me.mskHeurExec.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmTime
        Me.mskHeurExec.ValeurDefaut = Nothing
        Me.mskHeurExec.Width = 38
        '
        'mskHeurNextExec
        '
        Me.mskHeurNextExec.BackColor = System.Drawing.SystemColors.Window
        Me.mskHeurNextExec.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mskHeurNextExec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.mskHeurNextExec.ListIndex = 0
        Me.mskHeurNextExec.Location = New System.Drawing.Point(224, 106)
        Me.mskHeurNextExec.Mask = "00:00"
        Me.mskHeurNextExec.MaximumSize = New System.Drawing.Size(10000, 23)
        Me.mskHeurNextExec.MaxLength = 0
        Me.mskHeurNextExec.MinimumSize = New System.Drawing.Size(23, 23)
        Me.mskHeurNextExec.Name = "mskHeurNextExec"
        Me.mskHeurNextExec.PasswordChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.mskHeurNextExec.SelLength = 0
        Me.mskHeurNextExec.SelStart = 0
        Me.mskHeurNextExec.Size = New System.Drawing.Size(38, 23)
        Me.mskHeurNextExec.TabIndex = 10
        Me.mskHeurNextExec.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmTime
        Me.mskHeurNextExec.ValeurDefaut = Nothing
        Me.mskHeurNextExec.Width = 38
        '
        'lbl_EnviExec
        '
        Me.lbl_EnviExec.AutoSize = True
        Me.lbl_EnviExec.Location = New System.Drawing.Point(6, 22)
        Me.lbl_EnviExec.Name = "lbl_EnviExec"
        Me.lbl_EnviExec.Size = New System.Drawing.Size(156, 15)
        Me.lbl_EnviExec.TabIndex = 0
        Me.lbl_EnviExec.Text = "Environnement d'exécution:"
        '
        'datNextExec
        '
        Me.datNextExec.BackColor = System.Drawing.SystemColors.Window
        Me.datNextExec.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datNextExec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datNextExec.ListIndex = 0
        Me.datNextExec.Location = New System.Drawing.Point(128, 106)
        Me.datNextExec.Mask = "00/00/0000"
        Me.datNextExec.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datNextExec.MaxLength = 0
        Me.datNextExec.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datNextExec.Name = "datNextExec"
        Me.datNextExec.PasswordChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.datNextExec.SelLength = 0
        Me.datNextExec.SelStart = 0
        Me.datNextExec.Size = New System.Drawing.Size(90, 23)
        Me.datNextExec.TabIndex = 9
        Me.datNextExec.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datNextExec.ValeurDefaut = Nothing
        '
        'cboEnviExec
        '
        Me.cboEnviExec.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboEnviExec.BackColor = System.Drawing.SystemColors.Window
        Me.cboEnviExec.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEnviExec.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboEnviExec.FormattingEnabled = True
        Me.cboEnviExec.Location = New System.Drawing.Point(173, 19)
        Me.cboEnviExec.Name = "cboEnviExec"
        Me.cboEnviExec.Size = New System.Drawing.Size(132, 23)
        Me.cboEnviExec.TabIndex = 1
        '
        'lbl_Intervalle
        '
        Me.lbl_Intervalle.AutoSize = True
        Me.lbl_Intervalle.Location = New System.Drawing.Point(192, 83)
        Me.lbl_Intervalle.Name = "lbl_Intervalle"
        Me.lbl_Intervalle.Size = New System.Drawing.Size(58, 15)
        Me.lbl_Intervalle.TabIndex = 6
        Me.lbl_Intervalle.Text = "Intervalle:"
        '
        'lbl_HeurExec
        '
        Me.lbl_HeurExec.AutoSize = True
        Me.lbl_HeurExec.Location = New System.Drawing.Point(6, 83)
        Me.lbl_HeurExec.Name = "lbl_HeurExec"
        Me.lbl_HeurExec.Size = New System.Drawing.Size(107, 15)
        Me.lbl_HeurExec.TabIndex = 4
        Me.lbl_HeurExec.Text = "Heure d'exécution:"
        '
        'lbl_NextExec
        '
        Me.lbl_NextExec.AutoSize = True
        Me.lbl_NextExec.Location = New System.Drawing.Point(6, 112)
        Me.lbl_NextExec.Name = "lbl_NextExec"
        Me.lbl_NextExec.Size = New System.Drawing.Size(118, 15)
        Me.lbl_NextExec.TabIndex = 8
        Me.lbl_NextExec.Text = "Prochaine exécution:"
        '
        'd2Freq
        '
        Me.d2Freq.BackColor = System.Drawing.SystemColors.Window
        Me.d2Freq.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2Freq.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2Freq.ListIndex = 0
        Me.d2Freq.Location = New System.Drawing.Point(75, 48)
        Me.d2Freq.Mask = ""
        Me.d2Freq.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.d2Freq.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2Freq.Name = "d2Freq"
        Me.d2Freq.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2Freq.SelLength = 0
        Me.d2Freq.SelStart = 0
        Me.d2Freq.Size = New System.Drawing.Size(358, 23)
        Me.d2Freq.TabIndex = 3
        Me.d2Freq.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2Freq.ValeurDefaut = Nothing
        Me.d2Freq.Width = 358
        '
        'lbl_Freq
        '
        Me.lbl_Freq.AutoSize = True
        Me.lbl_Freq.Location = New System.Drawing.Point(6, 52)
        Me.lbl_Freq.Name = "lbl_Freq"
        Me.lbl_Freq.Size = New System.Drawing.Size(65, 15)
        Me.lbl_Freq.TabIndex = 2
        Me.lbl_Freq.Text = "Fréquence:"
        '
        'lblNextExecTime
        '
        Me.lblNextExecTime.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblNextExecTime.Location = New System.Drawing.Point(268, 110)
        Me.lblNextExecTime.Name = "lblNextExecTime"
        Me.lblNextExecTime.Size = New System.Drawing.Size(17, 17)
        Me.lblNextExecTime.TabIndex = 11
        Me.lblNextExecTime.Visible = False
        '
        'txtEditionID
        '
        Me.txtEditionID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtEditionID.Location = New System.Drawing.Point(532, 9)
        Me.txtEditionID.Name = "txtEditionID"
        Me.txtEditionID.Size = New System.Drawing.Size(384, 23)
        Me.txtEditionID.TabIndex = 5
        '
        'lbl_RequFinale
        '
        Me.lbl_RequFinale.AutoSize = True
        Me.lbl_RequFinale.Location = New System.Drawing.Point(446, 271)
        Me.lbl_RequFinale.Name = "lbl_RequFinale"
        Me.lbl_RequFinale.Size = New System.Drawing.Size(135, 15)
        Me.lbl_RequFinale.TabIndex = 10
        Me.lbl_RequFinale.Text = "Requête finale exécutée:"
        '
        'lbl_RequXDA
        '
        Me.lbl_RequXDA.AutoSize = True
        Me.lbl_RequXDA.Location = New System.Drawing.Point(446, 119)
        Me.lbl_RequXDA.Name = "lbl_RequXDA"
        Me.lbl_RequXDA.Size = New System.Drawing.Size(152, 15)
        Me.lbl_RequXDA.TabIndex = 8
        Me.lbl_RequXDA.Text = "Requête (FROM et WHERE):"
        '
        'fraFichier
        '
        Me.fraFichier.Controls.Add(Me.txtResuID)
        Me.fraFichier.Controls.Add(Me.txtNomFichier)
        Me.fraFichier.Controls.Add(Me.lbl_ResuID)
        Me.fraFichier.Controls.Add(Me.lbl_TypeFichier)
        Me.fraFichier.Controls.Add(Me.lbl_NomFichier)
        Me.fraFichier.Controls.Add(Me.cboTypeFichier)
        Me.fraFichier.Location = New System.Drawing.Point(0, 146)
        Me.fraFichier.Name = "fraFichier"
        Me.fraFichier.Size = New System.Drawing.Size(440, 81)
        Me.fraFichier.TabIndex = 2
        Me.fraFichier.TabStop = False
        Me.fraFichier.Text = "Fichier résultats"
        '
        'txtResuID
        '
        Me.txtResuID.Location = New System.Drawing.Point(110, 49)
        Me.txtResuID.Name = "txtResuID"
        Me.txtResuID.Size = New System.Drawing.Size(324, 23)
        Me.txtResuID.TabIndex = 5
        '
        'txtNomFichier
        '
        Me.txtNomFichier.Location = New System.Drawing.Point(110, 19)
        Me.txtNomFichier.Name = "txtNomFichier"
        Me.txtNomFichier.Size = New System.Drawing.Size(151, 23)
        Me.txtNomFichier.TabIndex = 1
        '
        'lbl_ResuID
        '
        Me.lbl_ResuID.AutoSize = True
        Me.lbl_ResuID.Location = New System.Drawing.Point(6, 52)
        Me.lbl_ResuID.Name = "lbl_ResuID"
        Me.lbl_ResuID.Size = New System.Drawing.Size(64, 15)
        Me.lbl_ResuID.TabIndex = 4
        Me.lbl_ResuID.Text = "Identifiant:"
        '
        'lbl_TypeFichier
        '
        Me.lbl_TypeFichier.AutoSize = True
        Me.lbl_TypeFichier.Location = New System.Drawing.Point(267, 22)
        Me.lbl_TypeFichier.Name = "lbl_TypeFichier"
        Me.lbl_TypeFichier.Size = New System.Drawing.Size(34, 15)
        Me.lbl_TypeFichier.TabIndex = 2
        Me.lbl_TypeFichier.Text = "Type:"
        '
        'lbl_NomFichier
        '
        Me.lbl_NomFichier.AutoSize = True
        Me.lbl_NomFichier.Location = New System.Drawing.Point(6, 22)
        Me.lbl_NomFichier.Name = "lbl_NomFichier"
        Me.lbl_NomFichier.Size = New System.Drawing.Size(46, 15)
        Me.lbl_NomFichier.TabIndex = 0
        Me.lbl_NomFichier.Text = "Suffixe:"
        '
        'cboTypeFichier
        '
        Me.cboTypeFichier.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboTypeFichier.BackColor = System.Drawing.SystemColors.Window
        Me.cboTypeFichier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTypeFichier.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboTypeFichier.FormattingEnabled = True
        Me.cboTypeFichier.Location = New System.Drawing.Point(307, 19)
        Me.cboTypeFichier.Name = "cboTypeFichier"
        Me.cboTypeFichier.Size = New System.Drawing.Size(102, 23)
        Me.cboTypeFichier.TabIndex = 3
        '
        'lbl_EditionID
        '
        Me.lbl_EditionID.AutoSize = True
        Me.lbl_EditionID.Location = New System.Drawing.Point(446, 12)
        Me.lbl_EditionID.Name = "lbl_EditionID"
        Me.lbl_EditionID.Size = New System.Drawing.Size(80, 15)
        Me.lbl_EditionID.TabIndex = 4
        Me.lbl_EditionID.Text = "ID contextuel:"
        '
        'txtRequFinale
        '
        Me.txtRequFinale.AllowDrop = True
        Me.txtRequFinale.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRequFinale.BorderStyle = ScintillaNET.BorderStyle.None
        Me.txtRequFinale.LexerName = "sql"
        Me.txtRequFinale.Location = New System.Drawing.Point(451, 291)
        Me.txtRequFinale.Name = "txtRequFinale"
        Me.txtRequFinale.ReadOnly = True
        Me.txtRequFinale.Size = New System.Drawing.Size(457, 329)
        Me.txtRequFinale.TabIndex = 11
        Me.txtRequFinale.WrapMode = ScintillaNET.WrapMode.Word
        '
        'txtRequXDA
        '
        Me.txtRequXDA.AllowDrop = True
        Me.txtRequXDA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRequXDA.BorderStyle = ScintillaNET.BorderStyle.None
        Me.txtRequXDA.LexerName = "sql"
        Me.txtRequXDA.Location = New System.Drawing.Point(451, 137)
        Me.txtRequXDA.Name = "txtRequXDA"
        Me.txtRequXDA.Size = New System.Drawing.Size(457, 131)
        Me.txtRequXDA.TabIndex = 9
        Me.txtRequXDA.WrapMode = ScintillaNET.WrapMode.Word
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage1.Controls.Add(Me.btnOngletAnnuler1)
        Me.tabPage1.Controls.Add(Me.btnOngletModifier1)
        Me.tabPage1.Controls.Add(Me.sprdOnglet1)
        Me.tabPage1.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage1.Size = New System.Drawing.Size(906, 623)
        Me.tabPage1.TabIndex = 4
        Me.tabPage1.Text = "Paramètres de l'édition"
        '
        'btnOngletAnnuler1
        '
        Me.btnOngletAnnuler1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler1.Location = New System.Drawing.Point(368, 588)
        Me.btnOngletAnnuler1.Name = "btnOngletAnnuler1"
        Me.btnOngletAnnuler1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler1.TabIndex = 9
        Me.btnOngletAnnuler1.Text = "Annuler"
        Me.btnOngletAnnuler1.UseVisualStyleBackColor = True
        '
        'btnOngletModifier1
        '
        Me.btnOngletModifier1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier1.Location = New System.Drawing.Point(269, 588)
        Me.btnOngletModifier1.Name = "btnOngletModifier1"
        Me.btnOngletModifier1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier1.TabIndex = 8
        Me.btnOngletModifier1.Text = "Modif/Enreg"
        Me.btnOngletModifier1.UseVisualStyleBackColor = True
        '
        'sprdOnglet1
        '
        Me.sprdOnglet1.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdOnglet1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet1.CellNoteIndicatorVisible = False
        Me.sprdOnglet1.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet1.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.sprdOnglet1.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet1.Name = "sprdOnglet1"
        Me.sprdOnglet1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet1.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet1.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.sprdOnglet1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet1_Sheet1})
        Me.sprdOnglet1.Size = New System.Drawing.Size(906, 582)
        Me.sprdOnglet1.TabIndex = 4
        Me.sprdOnglet1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'sprdOnglet1_Sheet1
        '
        Me.sprdOnglet1_Sheet1.Reset()
        Me.sprdOnglet1_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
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
        'tabPage2
        '
        Me.tabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage2.Controls.Add(Me.btnOngletAnnuler2)
        Me.tabPage2.Controls.Add(Me.btnRefreshSpreadExec)
        Me.tabPage2.Controls.Add(Me.btnOngletModifier2)
        Me.tabPage2.Controls.Add(Me.sprdOnglet2)
        Me.tabPage2.Location = New System.Drawing.Point(4, 24)
        Me.tabPage2.Name = "tabPage2"
        Me.tabPage2.Size = New System.Drawing.Size(906, 623)
        Me.tabPage2.TabIndex = 2
        Me.tabPage2.Text = "Exécutions"
        '
        'btnOngletAnnuler2
        '
        Me.btnOngletAnnuler2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler2.Location = New System.Drawing.Point(368, 591)
        Me.btnOngletAnnuler2.Name = "btnOngletAnnuler2"
        Me.btnOngletAnnuler2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler2.TabIndex = 5
        Me.btnOngletAnnuler2.Text = "Annuler"
        Me.btnOngletAnnuler2.UseVisualStyleBackColor = True
        '
        'btnRefreshSpreadExec
        '
        Me.btnRefreshSpreadExec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshSpreadExec.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefreshSpreadExec.Location = New System.Drawing.Point(3, 591)
        Me.btnRefreshSpreadExec.Name = "btnRefreshSpreadExec"
        Me.btnRefreshSpreadExec.Size = New System.Drawing.Size(93, 29)
        Me.btnRefreshSpreadExec.TabIndex = 4
        Me.btnRefreshSpreadExec.Text = "Recharger"
        Me.btnRefreshSpreadExec.UseVisualStyleBackColor = True
        '
        'btnOngletModifier2
        '
        Me.btnOngletModifier2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier2.Location = New System.Drawing.Point(269, 591)
        Me.btnOngletModifier2.Name = "btnOngletModifier2"
        Me.btnOngletModifier2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier2.TabIndex = 4
        Me.btnOngletModifier2.Text = "Modif/Enreg"
        Me.btnOngletModifier2.UseVisualStyleBackColor = True
        '
        'sprdOnglet2
        '
        Me.sprdOnglet2.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdOnglet2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet2.CellNoteIndicatorVisible = False
        Me.sprdOnglet2.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.sprdOnglet2.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet2.Name = "sprdOnglet2"
        Me.sprdOnglet2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet2.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.sprdOnglet2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet2_Sheet1})
        Me.sprdOnglet2.Size = New System.Drawing.Size(368, 585)
        Me.sprdOnglet2.TabIndex = 3
        Me.sprdOnglet2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'sprdOnglet2_Sheet1
        '
        Me.sprdOnglet2_Sheet1.Reset()
        Me.sprdOnglet2_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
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
        'tabPage3
        '
        Me.tabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage3.Controls.Add(Me.btnRefreshSpreadLog)
        Me.tabPage3.Controls.Add(Me.btnOngletAnnuler3)
        Me.tabPage3.Controls.Add(Me.btnOngletModifier3)
        Me.tabPage3.Controls.Add(Me.sprdLog)
        Me.tabPage3.Controls.Add(Me.sprdOnglet3)
        Me.tabPage3.Location = New System.Drawing.Point(4, 24)
        Me.tabPage3.Name = "tabPage3"
        Me.tabPage3.Size = New System.Drawing.Size(906, 623)
        Me.tabPage3.TabIndex = 3
        Me.tabPage3.Text = "Log"
        '
        'btnRefreshSpreadLog
        '
        Me.btnRefreshSpreadLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshSpreadLog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefreshSpreadLog.Location = New System.Drawing.Point(3, 591)
        Me.btnRefreshSpreadLog.Name = "btnRefreshSpreadLog"
        Me.btnRefreshSpreadLog.Size = New System.Drawing.Size(93, 29)
        Me.btnRefreshSpreadLog.TabIndex = 8
        Me.btnRefreshSpreadLog.Text = "Recharger"
        Me.btnRefreshSpreadLog.UseVisualStyleBackColor = True
        '
        'btnOngletAnnuler3
        '
        Me.btnOngletAnnuler3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler3.Location = New System.Drawing.Point(368, 591)
        Me.btnOngletAnnuler3.Name = "btnOngletAnnuler3"
        Me.btnOngletAnnuler3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler3.TabIndex = 7
        Me.btnOngletAnnuler3.Text = "Annuler"
        Me.btnOngletAnnuler3.UseVisualStyleBackColor = True
        '
        'btnOngletModifier3
        '
        Me.btnOngletModifier3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier3.Location = New System.Drawing.Point(269, 591)
        Me.btnOngletModifier3.Name = "btnOngletModifier3"
        Me.btnOngletModifier3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier3.TabIndex = 6
        Me.btnOngletModifier3.Text = "Modif/Enreg"
        Me.btnOngletModifier3.UseVisualStyleBackColor = True
        '
        'sprdLog
        '
        Me.sprdLog.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sprdLog.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdLog.CellNoteIndicatorVisible = False
        Me.sprdLog.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdLog.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdLog.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.sprdLog.Location = New System.Drawing.Point(371, 0)
        Me.sprdLog.Name = "sprdLog"
        Me.sprdLog.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdLog.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdLog.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.sprdLog.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdLog_Sheet1})
        Me.sprdLog.Size = New System.Drawing.Size(537, 585)
        Me.sprdLog.TabIndex = 5
        Me.sprdLog.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'sprdLog_Sheet1
        '
        Me.sprdLog_Sheet1.Reset()
        Me.sprdLog_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.sprdLog_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.sprdLog_Sheet1.ColumnCount = 0
        Me.sprdLog_Sheet1.RowCount = 0
        Me.sprdLog_Sheet1.ActiveColumnIndex = -1
        Me.sprdLog_Sheet1.ActiveRowIndex = -1
        Me.sprdLog_Sheet1.AutoCalculation = False
        TextCellType3.MaxLength = 1000
        TextCellType3.ReadOnly = True
        TextCellType3.ShrinkToFit = True
        TextCellType3.Static = True
        TextCellType3.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdLog_Sheet1.DefaultStyle.CellType = TextCellType3
        Me.sprdLog_Sheet1.DefaultStyle.Locked = True
        Me.sprdLog_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdLog_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdLog_Sheet1.DefaultStyle.Renderer = TextCellType3
        Me.sprdLog_Sheet1.GrayAreaBackColor = System.Drawing.SystemColors.ButtonFace
        Me.sprdLog_Sheet1.OperationMode = FarPoint.Win.Spread.OperationMode.SingleSelect
        Me.sprdLog_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.sprdLog_Sheet1.RowHeader.Rows.Default.Resizable = False
        Me.sprdLog_Sheet1.Rows.Default.Resizable = False
        Me.sprdLog_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdLog_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdLog_Sheet1.ShowRowSelector = True
        Me.sprdLog_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'sprdOnglet3
        '
        Me.sprdOnglet3.AccessibleDescription = "sprdOnglet1, Sheet1"
        Me.sprdOnglet3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.sprdOnglet3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sprdOnglet3.CellNoteIndicatorVisible = False
        Me.sprdOnglet3.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
        Me.sprdOnglet3.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet3.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.sprdOnglet3.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet3.Name = "sprdOnglet3"
        Me.sprdOnglet3.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet3.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet3.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Cells
        Me.sprdOnglet3.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet3_Sheet1})
        Me.sprdOnglet3.Size = New System.Drawing.Size(368, 585)
        Me.sprdOnglet3.TabIndex = 5
        Me.sprdOnglet3.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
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
        'lblIDXDA
        '
        Me.lblIDXDA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblIDXDA.Location = New System.Drawing.Point(0, 67)
        Me.lblIDXDA.Name = "lblIDXDA"
        Me.lblIDXDA.Size = New System.Drawing.Size(17, 17)
        Me.lblIDXDA.TabIndex = 2
        Me.lblIDXDA.Visible = False
        '
        'd2Courri
        '
        Me.d2Courri.BackColor = System.Drawing.SystemColors.Window
        Me.d2Courri.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2Courri.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2Courri.ListIndex = 0
        Me.d2Courri.Location = New System.Drawing.Point(420, 70)
        Me.d2Courri.Mask = ""
        Me.d2Courri.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.d2Courri.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2Courri.Name = "d2Courri"
        Me.d2Courri.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2Courri.SelLength = 0
        Me.d2Courri.SelStart = 0
        Me.d2Courri.Size = New System.Drawing.Size(358, 23)
        Me.d2Courri.TabIndex = 9
        Me.d2Courri.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2Courri.ValeurDefaut = Nothing
        Me.d2Courri.Width = 358
        '
        'lbl_Courri
        '
        Me.lbl_Courri.AutoSize = True
        Me.lbl_Courri.Location = New System.Drawing.Point(359, 76)
        Me.lbl_Courri.Name = "lbl_Courri"
        Me.lbl_Courri.Size = New System.Drawing.Size(47, 15)
        Me.lbl_Courri.TabIndex = 7
        Me.lbl_Courri.Text = "Edition:"
        '
        'cboProdMG
        '
        Me.cboProdMG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProdMG.BackColor = System.Drawing.SystemColors.Window
        Me.cboProdMG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProdMG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboProdMG.FormattingEnabled = True
        Me.cboProdMG.Location = New System.Drawing.Point(821, 99)
        Me.cboProdMG.Name = "cboProdMG"
        Me.cboProdMG.Size = New System.Drawing.Size(93, 23)
        Me.cboProdMG.TabIndex = 16
        '
        'txtLibl
        '
        Me.txtLibl.Location = New System.Drawing.Point(104, 70)
        Me.txtLibl.Name = "txtLibl"
        Me.txtLibl.Size = New System.Drawing.Size(242, 23)
        Me.txtLibl.TabIndex = 4
        '
        'lbl_Libl
        '
        Me.lbl_Libl.AutoSize = True
        Me.lbl_Libl.Location = New System.Drawing.Point(8, 76)
        Me.lbl_Libl.Name = "lbl_Libl"
        Me.lbl_Libl.Size = New System.Drawing.Size(44, 15)
        Me.lbl_Libl.TabIndex = 3
        Me.lbl_Libl.Text = "Libellé:"
        '
        'txtLiblDEUT
        '
        Me.txtLiblDEUT.Location = New System.Drawing.Point(104, 99)
        Me.txtLiblDEUT.Name = "txtLiblDEUT"
        Me.txtLiblDEUT.Size = New System.Drawing.Size(242, 23)
        Me.txtLiblDEUT.TabIndex = 6
        '
        'lbl_LiblDeut
        '
        Me.lbl_LiblDeut.AutoSize = True
        Me.lbl_LiblDeut.Location = New System.Drawing.Point(8, 105)
        Me.lbl_LiblDeut.Name = "lbl_LiblDeut"
        Me.lbl_LiblDeut.Size = New System.Drawing.Size(96, 15)
        Me.lbl_LiblDeut.TabIndex = 5
        Me.lbl_LiblDeut.Text = "Libellé allemand:"
        '
        'datFin
        '
        Me.datFin.BackColor = System.Drawing.SystemColors.Window
        Me.datFin.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datFin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datFin.ListIndex = 0
        Me.datFin.Location = New System.Drawing.Point(548, 99)
        Me.datFin.Mask = "00/00/0000"
        Me.datFin.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datFin.MaxLength = 0
        Me.datFin.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datFin.Name = "datFin"
        Me.datFin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.datFin.SelLength = 0
        Me.datFin.SelStart = 0
        Me.datFin.Size = New System.Drawing.Size(90, 23)
        Me.datFin.TabIndex = 14
        Me.datFin.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datFin.ValeurDefaut = Nothing
        '
        'datDebu
        '
        Me.datDebu.BackColor = System.Drawing.SystemColors.Window
        Me.datDebu.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datDebu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datDebu.ListIndex = 0
        Me.datDebu.Location = New System.Drawing.Point(420, 99)
        Me.datDebu.Mask = "00/00/0000"
        Me.datDebu.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datDebu.MaxLength = 0
        Me.datDebu.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datDebu.Name = "datDebu"
        Me.datDebu.PasswordChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.datDebu.SelLength = 0
        Me.datDebu.SelStart = 0
        Me.datDebu.Size = New System.Drawing.Size(90, 23)
        Me.datDebu.TabIndex = 12
        Me.datDebu.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datDebu.ValeurDefaut = Nothing
        '
        'lbl_DateFin
        '
        Me.lbl_DateFin.AutoSize = True
        Me.lbl_DateFin.Location = New System.Drawing.Point(516, 105)
        Me.lbl_DateFin.Name = "lbl_DateFin"
        Me.lbl_DateFin.Size = New System.Drawing.Size(26, 15)
        Me.lbl_DateFin.TabIndex = 13
        Me.lbl_DateFin.Text = "Fin:"
        '
        'lbl_DateDebu
        '
        Me.lbl_DateDebu.AutoSize = True
        Me.lbl_DateDebu.Location = New System.Drawing.Point(359, 105)
        Me.lbl_DateDebu.Name = "lbl_DateDebu"
        Me.lbl_DateDebu.Size = New System.Drawing.Size(42, 15)
        Me.lbl_DateDebu.TabIndex = 11
        Me.lbl_DateDebu.Text = "Début:"
        '
        'lblTypeEdit
        '
        Me.lblTypeEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTypeEdit.Location = New System.Drawing.Point(401, 73)
        Me.lblTypeEdit.Name = "lblTypeEdit"
        Me.lblTypeEdit.Size = New System.Drawing.Size(17, 17)
        Me.lblTypeEdit.TabIndex = 8
        Me.lblTypeEdit.Visible = False
        '
        'btnAffiEdit
        '
        Me.btnAffiEdit.Location = New System.Drawing.Point(676, 99)
        Me.btnAffiEdit.Name = "btnAffiEdit"
        Me.btnAffiEdit.Size = New System.Drawing.Size(102, 23)
        Me.btnAffiEdit.TabIndex = 10
        Me.btnAffiEdit.Text = "Afficher édition"
        Me.btnAffiEdit.UseVisualStyleBackColor = True
        '
        'FXDA0001
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(924, 819)
        Me.Controls.Add(Me.btnAffiEdit)
        Me.Controls.Add(Me.datFin)
        Me.Controls.Add(Me.datDebu)
        Me.Controls.Add(Me.lbl_DateFin)
        Me.Controls.Add(Me.lbl_DateDebu)
        Me.Controls.Add(Me.d2Courri)
        Me.Controls.Add(Me.txtLibl)
        Me.Controls.Add(Me.lbl_Libl)
        Me.Controls.Add(Me.txtLiblDEUT)
        Me.Controls.Add(Me.lblIDXDA)
        Me.Controls.Add(Me.lbl_LiblDeut)
        Me.Controls.Add(Me.lblTypeEdit)
        Me.Controls.Add(Me.lbl_Courri)
        Me.Controls.Add(Me.cboProdMG)
        Me.Controls.Add(Me.tabOnglet)
        Me.MinimumSize = New System.Drawing.Size(930, 858)
        Me.Name = "FXDA0001"
        Me.Text = "Gérer une liste XDA"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.cboProdMG, 0)
        Me.Controls.SetChildIndex(Me.lbl_Courri, 0)
        Me.Controls.SetChildIndex(Me.lblTypeEdit, 0)
        Me.Controls.SetChildIndex(Me.lbl_LiblDeut, 0)
        Me.Controls.SetChildIndex(Me.lblIDXDA, 0)
        Me.Controls.SetChildIndex(Me.txtLiblDEUT, 0)
        Me.Controls.SetChildIndex(Me.lbl_Libl, 0)
        Me.Controls.SetChildIndex(Me.txtLibl, 0)
        Me.Controls.SetChildIndex(Me.d2Courri, 0)
        Me.Controls.SetChildIndex(Me.lbl_DateDebu, 0)
        Me.Controls.SetChildIndex(Me.lbl_DateFin, 0)
        Me.Controls.SetChildIndex(Me.datDebu, 0)
        Me.Controls.SetChildIndex(Me.datFin, 0)
        Me.Controls.SetChildIndex(Me.btnAffiEdit, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        Me.tabPage0.PerformLayout()
        Me.fraFTP.ResumeLayout(False)
        Me.fraFTP.PerformLayout()
        Me.fraShare.ResumeLayout(False)
        Me.fraShare.PerformLayout()
        Me.fraMail.ResumeLayout(False)
        Me.fraMail.PerformLayout()
        Me.fraExec.ResumeLayout(False)
        Me.fraExec.PerformLayout()
        CType(Me.txtIntervalle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFichier.ResumeLayout(False)
        Me.fraFichier.PerformLayout()
        Me.tabPage1.ResumeLayout(False)
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage2.ResumeLayout(False)
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPage3.ResumeLayout(False)
        CType(Me.sprdLog, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdLog_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
