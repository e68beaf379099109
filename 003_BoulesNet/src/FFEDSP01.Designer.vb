<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FFEDSP01
    Inherits BoulesNet.FBASE001

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
        Me.lblSuis = New System.Windows.Forms.Label()
        Me.txtLibelle = New System.Windows.Forms.TextBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.lbl_Libl = New System.Windows.Forms.Label()
        Me.lbl_Code = New System.Windows.Forms.Label()
        Me.tabOnglet = New System.Windows.Forms.TabControl()
        Me.tabPage0 = New System.Windows.Forms.TabPage()
        Me.lbl_Facebook = New System.Windows.Forms.Label()
        Me.lbl_Url = New System.Windows.Forms.Label()
        Me.txtFacebook = New System.Windows.Forms.TextBox()
        Me.txtUrl = New System.Windows.Forms.TextBox()
        Me.lblPres = New System.Windows.Forms.Label()
        Me.lblFax = New System.Windows.Forms.Label()
        Me.lblTelProf = New System.Windows.Forms.Label()
        Me.lblNate = New System.Windows.Forms.Label()
        Me.lblTelPriv = New System.Windows.Forms.Label()
        Me.lblLoca = New System.Windows.Forms.Label()
        Me.lblNPA = New System.Windows.Forms.Label()
        Me.lblAdre = New System.Windows.Forms.Label()
        Me.lblNom = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbl_Nom = New System.Windows.Forms.Label()
        Me.lbl_Adre = New System.Windows.Forms.Label()
        Me.lbl_NPA = New System.Windows.Forms.Label()
        Me.lbl_TelPriv = New System.Windows.Forms.Label()
        Me.lbl_TelProf = New System.Windows.Forms.Label()
        Me.lbl_Mail = New System.Windows.Forms.Label()
        Me.txtMail = New System.Windows.Forms.TextBox()
        Me.lbl_Loca = New System.Windows.Forms.Label()
        Me.lbl_Nate = New System.Windows.Forms.Label()
        Me.lbl_Fax = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletRetirer1 = New System.Windows.Forms.Button()
        Me.btnOngletPreciser1 = New System.Windows.Forms.Button()
        Me.btnOngletAfficher1 = New System.Windows.Forms.Button()
        Me.btnOngletAjouter1 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnOngletAfficher2 = New System.Windows.Forms.Button()
        Me.d2Joue = New MetaM.cMetaM()
        Me.sprdOnglet2 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet2_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler2 = New System.Windows.Forms.Button()
        Me.btnOngletModifier2 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnOngletAfficher3 = New System.Windows.Forms.Button()
        Me.sprdOnglet3 = New FarPoint.Win.Spread.FpSpread()
        Me.sprdOnglet3_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.btnOngletAnnuler3 = New System.Windows.Forms.Button()
        Me.btnOngletModifier3 = New System.Windows.Forms.Button()
        Me.lblCant = New System.Windows.Forms.Label()
        Me.datSort = New MetaM.cMetaM()
        Me.datEntr = New MetaM.cMetaM()
        Me.lbl_DateFin = New System.Windows.Forms.Label()
        Me.lbl_DateDebu = New System.Windows.Forms.Label()
        Me.lbl_Instagram = New System.Windows.Forms.Label()
        Me.txtInstagram = New System.Windows.Forms.TextBox()
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblSuis
        '
        Me.lblSuis.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblSuis.Location = New System.Drawing.Point(6, 75)
        Me.lblSuis.Name = "lblSuis"
        Me.lblSuis.Size = New System.Drawing.Size(17, 17)
        Me.lblSuis.TabIndex = 2
        Me.lblSuis.Visible = False
        '
        'txtLibelle
        '
        Me.txtLibelle.Location = New System.Drawing.Point(100, 104)
        Me.txtLibelle.Name = "txtLibelle"
        Me.txtLibelle.Size = New System.Drawing.Size(212, 23)
        Me.txtLibelle.TabIndex = 7
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(100, 75)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(67, 23)
        Me.txtCode.TabIndex = 4
        '
        'lbl_Libl
        '
        Me.lbl_Libl.Location = New System.Drawing.Point(15, 107)
        Me.lbl_Libl.Name = "lbl_Libl"
        Me.lbl_Libl.Size = New System.Drawing.Size(82, 17)
        Me.lbl_Libl.TabIndex = 6
        Me.lbl_Libl.Text = "&Libellé:"
        Me.lbl_Libl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Code
        '
        Me.lbl_Code.Location = New System.Drawing.Point(29, 78)
        Me.lbl_Code.Name = "lbl_Code"
        Me.lbl_Code.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Code.TabIndex = 3
        Me.lbl_Code.Text = "&Code:"
        Me.lbl_Code.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.tabOnglet.Location = New System.Drawing.Point(2, 127)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(738, 269)
        Me.tabOnglet.TabIndex = 12
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.lbl_Instagram)
        Me.tabPage0.Controls.Add(Me.txtInstagram)
        Me.tabPage0.Controls.Add(Me.lbl_Facebook)
        Me.tabPage0.Controls.Add(Me.lbl_Url)
        Me.tabPage0.Controls.Add(Me.txtFacebook)
        Me.tabPage0.Controls.Add(Me.txtUrl)
        Me.tabPage0.Controls.Add(Me.lblPres)
        Me.tabPage0.Controls.Add(Me.lblFax)
        Me.tabPage0.Controls.Add(Me.lblTelProf)
        Me.tabPage0.Controls.Add(Me.lblNate)
        Me.tabPage0.Controls.Add(Me.lblTelPriv)
        Me.tabPage0.Controls.Add(Me.lblLoca)
        Me.tabPage0.Controls.Add(Me.lblNPA)
        Me.tabPage0.Controls.Add(Me.lblAdre)
        Me.tabPage0.Controls.Add(Me.lblNom)
        Me.tabPage0.Controls.Add(Me.Label2)
        Me.tabPage0.Controls.Add(Me.Label3)
        Me.tabPage0.Controls.Add(Me.lbl_Nom)
        Me.tabPage0.Controls.Add(Me.lbl_Adre)
        Me.tabPage0.Controls.Add(Me.lbl_NPA)
        Me.tabPage0.Controls.Add(Me.lbl_TelPriv)
        Me.tabPage0.Controls.Add(Me.lbl_TelProf)
        Me.tabPage0.Controls.Add(Me.lbl_Mail)
        Me.tabPage0.Controls.Add(Me.txtMail)
        Me.tabPage0.Controls.Add(Me.lbl_Loca)
        Me.tabPage0.Controls.Add(Me.lbl_Nate)
        Me.tabPage0.Controls.Add(Me.lbl_Fax)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(730, 241)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = "Adresse"
        '
        'lbl_Facebook
        '
        Me.lbl_Facebook.Location = New System.Drawing.Point(378, 69)
        Me.lbl_Facebook.Name = "lbl_Facebook"
        Me.lbl_Facebook.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Facebook.TabIndex = 21
        Me.lbl_Facebook.Text = "Facebook:"
        Me.lbl_Facebook.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Url
        '
        Me.lbl_Url.Location = New System.Drawing.Point(378, 40)
        Me.lbl_Url.Name = "lbl_Url"
        Me.lbl_Url.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Url.TabIndex = 19
        Me.lbl_Url.Text = "Site Web:"
        Me.lbl_Url.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtFacebook
        '
        Me.txtFacebook.Location = New System.Drawing.Point(449, 64)
        Me.txtFacebook.Name = "txtFacebook"
        Me.txtFacebook.Size = New System.Drawing.Size(265, 23)
        Me.txtFacebook.TabIndex = 22
        '
        'txtUrl
        '
        Me.txtUrl.Location = New System.Drawing.Point(449, 35)
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(265, 23)
        Me.txtUrl.TabIndex = 20
        '
        'lblPres
        '
        Me.lblPres.AutoSize = True
        Me.lblPres.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPres.Location = New System.Drawing.Point(87, 20)
        Me.lblPres.Name = "lblPres"
        Me.lblPres.Size = New System.Drawing.Size(201, 15)
        Me.lblPres.TabIndex = 0
        Me.lblPres.Text = "(Président/Vice-Président/Secrétaire)"
        Me.lblPres.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFax
        '
        Me.lblFax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFax.Location = New System.Drawing.Point(255, 173)
        Me.lblFax.Name = "lblFax"
        Me.lblFax.Size = New System.Drawing.Size(100, 22)
        Me.lblFax.TabIndex = 16
        Me.lblFax.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTelProf
        '
        Me.lblTelProf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTelProf.Location = New System.Drawing.Point(90, 173)
        Me.lblTelProf.Name = "lblTelProf"
        Me.lblTelProf.Size = New System.Drawing.Size(100, 22)
        Me.lblTelProf.TabIndex = 14
        Me.lblTelProf.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNate
        '
        Me.lblNate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNate.Location = New System.Drawing.Point(255, 138)
        Me.lblNate.Name = "lblNate"
        Me.lblNate.Size = New System.Drawing.Size(100, 22)
        Me.lblNate.TabIndex = 12
        Me.lblNate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTelPriv
        '
        Me.lblTelPriv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTelPriv.Location = New System.Drawing.Point(90, 138)
        Me.lblTelPriv.Name = "lblTelPriv"
        Me.lblTelPriv.Size = New System.Drawing.Size(100, 22)
        Me.lblTelPriv.TabIndex = 10
        Me.lblTelPriv.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLoca
        '
        Me.lblLoca.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLoca.Location = New System.Drawing.Point(226, 102)
        Me.lblLoca.Name = "lblLoca"
        Me.lblLoca.Size = New System.Drawing.Size(129, 22)
        Me.lblLoca.TabIndex = 8
        Me.lblLoca.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNPA
        '
        Me.lblNPA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNPA.Location = New System.Drawing.Point(90, 102)
        Me.lblNPA.Name = "lblNPA"
        Me.lblNPA.Size = New System.Drawing.Size(60, 22)
        Me.lblNPA.TabIndex = 6
        Me.lblNPA.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAdre
        '
        Me.lblAdre.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAdre.Location = New System.Drawing.Point(90, 68)
        Me.lblAdre.Name = "lblAdre"
        Me.lblAdre.Size = New System.Drawing.Size(265, 22)
        Me.lblAdre.TabIndex = 4
        Me.lblAdre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNom
        '
        Me.lblNom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNom.Location = New System.Drawing.Point(90, 35)
        Me.lblNom.Name = "lblNom"
        Me.lblNom.Size = New System.Drawing.Size(265, 22)
        Me.lblNom.TabIndex = 2
        Me.lblNom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(179, 142)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 17)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "Na&tel:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(179, 177)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 17)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Fa&x:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Nom
        '
        Me.lbl_Nom.Location = New System.Drawing.Point(16, 40)
        Me.lbl_Nom.Name = "lbl_Nom"
        Me.lbl_Nom.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Nom.TabIndex = 1
        Me.lbl_Nom.Text = "N&om:"
        Me.lbl_Nom.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Adre
        '
        Me.lbl_Adre.Location = New System.Drawing.Point(16, 73)
        Me.lbl_Adre.Name = "lbl_Adre"
        Me.lbl_Adre.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Adre.TabIndex = 3
        Me.lbl_Adre.Text = "A&dresse:"
        Me.lbl_Adre.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_NPA
        '
        Me.lbl_NPA.Location = New System.Drawing.Point(5, 107)
        Me.lbl_NPA.Name = "lbl_NPA"
        Me.lbl_NPA.Size = New System.Drawing.Size(82, 17)
        Me.lbl_NPA.TabIndex = 5
        Me.lbl_NPA.Text = "N&PA:"
        Me.lbl_NPA.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_TelPriv
        '
        Me.lbl_TelPriv.Location = New System.Drawing.Point(16, 143)
        Me.lbl_TelPriv.Name = "lbl_TelPriv"
        Me.lbl_TelPriv.Size = New System.Drawing.Size(70, 17)
        Me.lbl_TelPriv.TabIndex = 9
        Me.lbl_TelPriv.Text = "&Tél. privé:"
        Me.lbl_TelPriv.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_TelProf
        '
        Me.lbl_TelProf.Location = New System.Drawing.Point(16, 178)
        Me.lbl_TelProf.Name = "lbl_TelProf"
        Me.lbl_TelProf.Size = New System.Drawing.Size(70, 17)
        Me.lbl_TelProf.TabIndex = 13
        Me.lbl_TelProf.Text = "Tél. pro&f.:"
        Me.lbl_TelProf.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Mail
        '
        Me.lbl_Mail.Location = New System.Drawing.Point(16, 210)
        Me.lbl_Mail.Name = "lbl_Mail"
        Me.lbl_Mail.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Mail.TabIndex = 17
        Me.lbl_Mail.Text = "E-Ma&il:"
        Me.lbl_Mail.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtMail
        '
        Me.txtMail.Location = New System.Drawing.Point(90, 207)
        Me.txtMail.Name = "txtMail"
        Me.txtMail.Size = New System.Drawing.Size(265, 23)
        Me.txtMail.TabIndex = 18
        '
        'lbl_Loca
        '
        Me.lbl_Loca.Location = New System.Drawing.Point(156, 107)
        Me.lbl_Loca.Name = "lbl_Loca"
        Me.lbl_Loca.Size = New System.Drawing.Size(64, 17)
        Me.lbl_Loca.TabIndex = 7
        Me.lbl_Loca.Text = "&Localité:"
        Me.lbl_Loca.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Nate
        '
        Me.lbl_Nate.Location = New System.Drawing.Point(176, 143)
        Me.lbl_Nate.Name = "lbl_Nate"
        Me.lbl_Nate.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Nate.TabIndex = 10
        Me.lbl_Nate.Text = "Na&tel:"
        Me.lbl_Nate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Fax
        '
        Me.lbl_Fax.Location = New System.Drawing.Point(176, 178)
        Me.lbl_Fax.Name = "lbl_Fax"
        Me.lbl_Fax.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Fax.TabIndex = 14
        Me.lbl_Fax.Text = "Fa&x:"
        Me.lbl_Fax.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.TabPage1.Size = New System.Drawing.Size(730, 241)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Associations affiliées"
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
        Me.sprdOnglet1.Size = New System.Drawing.Size(615, 240)
        Me.sprdOnglet1.TabIndex = 0
        Me.sprdOnglet1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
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
        'btnOngletRetirer1
        '
        Me.btnOngletRetirer1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletRetirer1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletRetirer1.Location = New System.Drawing.Point(622, 117)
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
        Me.btnOngletPreciser1.Location = New System.Drawing.Point(622, 81)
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
        Me.btnOngletAfficher1.Location = New System.Drawing.Point(622, 45)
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
        Me.btnOngletAjouter1.Location = New System.Drawing.Point(622, 9)
        Me.btnOngletAjouter1.Name = "btnOngletAjouter1"
        Me.btnOngletAjouter1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter1.TabIndex = 1
        Me.btnOngletAjouter1.Text = "Ajouter..."
        Me.btnOngletAjouter1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage2.Controls.Add(Me.btnOngletAfficher2)
        Me.TabPage2.Controls.Add(Me.d2Joue)
        Me.TabPage2.Controls.Add(Me.sprdOnglet2)
        Me.TabPage2.Controls.Add(Me.btnOngletAnnuler2)
        Me.TabPage2.Controls.Add(Me.btnOngletModifier2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(730, 241)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Comité"
        '
        'btnOngletAfficher2
        '
        Me.btnOngletAfficher2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher2.Location = New System.Drawing.Point(622, 117)
        Me.btnOngletAfficher2.Name = "btnOngletAfficher2"
        Me.btnOngletAfficher2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher2.TabIndex = 16
        Me.btnOngletAfficher2.Text = "Afficher..."
        Me.btnOngletAfficher2.UseVisualStyleBackColor = True
        '
        'd2Joue
        '
        Me.d2Joue.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.d2Joue.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2Joue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.d2Joue.ListIndex = 0
        Me.d2Joue.Location = New System.Drawing.Point(11, 214)
        Me.d2Joue.Mask = ""
        Me.d2Joue.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.d2Joue.MinimumSize = New System.Drawing.Size(23, 23)
        Me.d2Joue.Name = "d2Joue"
        Me.d2Joue.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.d2Joue.SelLength = 0
        Me.d2Joue.SelStart = 0
        Me.d2Joue.Size = New System.Drawing.Size(90, 23)
        Me.d2Joue.TabIndex = 15
        Me.d2Joue.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmD2
        Me.d2Joue.ValeurDefaut = Nothing
        Me.d2Joue.Visible = False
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
        Me.sprdOnglet2.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet2.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet2.Name = "sprdOnglet2"
        Me.sprdOnglet2.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet2.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet2_Sheet1})
        Me.sprdOnglet2.Size = New System.Drawing.Size(615, 208)
        Me.sprdOnglet2.TabIndex = 12
        Me.sprdOnglet2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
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
        'btnOngletAnnuler2
        '
        Me.btnOngletAnnuler2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler2.Location = New System.Drawing.Point(336, 211)
        Me.btnOngletAnnuler2.Name = "btnOngletAnnuler2"
        Me.btnOngletAnnuler2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAnnuler2.TabIndex = 14
        Me.btnOngletAnnuler2.Text = "Annuler"
        Me.btnOngletAnnuler2.UseVisualStyleBackColor = True
        '
        'btnOngletModifier2
        '
        Me.btnOngletModifier2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletModifier2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletModifier2.Location = New System.Drawing.Point(237, 211)
        Me.btnOngletModifier2.Name = "btnOngletModifier2"
        Me.btnOngletModifier2.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier2.TabIndex = 13
        Me.btnOngletModifier2.Text = "Modif/Enreg"
        Me.btnOngletModifier2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.TabPage3.Controls.Add(Me.btnOngletAfficher3)
        Me.TabPage3.Controls.Add(Me.sprdOnglet3)
        Me.TabPage3.Controls.Add(Me.btnOngletAnnuler3)
        Me.TabPage3.Controls.Add(Me.btnOngletModifier3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 24)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(730, 241)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Membres adjoints"
        '
        'btnOngletAfficher3
        '
        Me.btnOngletAfficher3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAfficher3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAfficher3.Location = New System.Drawing.Point(622, 117)
        Me.btnOngletAfficher3.Name = "btnOngletAfficher3"
        Me.btnOngletAfficher3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAfficher3.TabIndex = 11
        Me.btnOngletAfficher3.Text = "Afficher..."
        Me.btnOngletAfficher3.UseVisualStyleBackColor = True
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
        Me.sprdOnglet3.Size = New System.Drawing.Size(615, 208)
        Me.sprdOnglet3.TabIndex = 8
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
        TextCellType3.MaxLength = 1000
        TextCellType3.ReadOnly = True
        TextCellType3.ShrinkToFit = True
        TextCellType3.Static = True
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
        Me.sprdOnglet3_Sheet1.SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.Single
        Me.sprdOnglet3_Sheet1.SelectionUnit = FarPoint.Win.Spread.Model.SelectionUnit.Row
        Me.sprdOnglet3_Sheet1.ShowRowSelector = True
        Me.sprdOnglet3_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'btnOngletAnnuler3
        '
        Me.btnOngletAnnuler3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler3.Location = New System.Drawing.Point(336, 211)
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
        Me.btnOngletModifier3.Location = New System.Drawing.Point(237, 211)
        Me.btnOngletModifier3.Name = "btnOngletModifier3"
        Me.btnOngletModifier3.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletModifier3.TabIndex = 9
        Me.btnOngletModifier3.Text = "Modif/Enreg"
        Me.btnOngletModifier3.UseVisualStyleBackColor = True
        '
        'lblCant
        '
        Me.lblCant.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCant.Location = New System.Drawing.Point(6, 98)
        Me.lblCant.Name = "lblCant"
        Me.lblCant.Size = New System.Drawing.Size(17, 17)
        Me.lblCant.TabIndex = 5
        Me.lblCant.Visible = False
        '
        'datSort
        '
        Me.datSort.BackColor = System.Drawing.SystemColors.Window
        Me.datSort.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datSort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datSort.ListIndex = 0
        Me.datSort.Location = New System.Drawing.Point(449, 104)
        Me.datSort.Mask = "00/00/0000"
        Me.datSort.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datSort.MaxLength = 0
        Me.datSort.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datSort.Name = "datSort"
        Me.datSort.PasswordChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.datSort.SelLength = 0
        Me.datSort.SelStart = 0
        Me.datSort.Size = New System.Drawing.Size(90, 23)
        Me.datSort.TabIndex = 11
        Me.datSort.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datSort.ValeurDefaut = Nothing
        Me.datSort.Visible = False
        '
        'datEntr
        '
        Me.datEntr.BackColor = System.Drawing.SystemColors.Window
        Me.datEntr.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datEntr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datEntr.ListIndex = 0
        Me.datEntr.Location = New System.Drawing.Point(449, 75)
        Me.datEntr.Mask = "00/00/0000"
        Me.datEntr.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datEntr.MaxLength = 0
        Me.datEntr.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datEntr.Name = "datEntr"
        Me.datEntr.PasswordChar = Global.Microsoft.VisualBasic.ChrW(32)
        Me.datEntr.SelLength = 0
        Me.datEntr.SelStart = 0
        Me.datEntr.Size = New System.Drawing.Size(90, 23)
        Me.datEntr.TabIndex = 9
        Me.datEntr.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datEntr.ValeurDefaut = Nothing
        '
        'lbl_DateFin
        '
        Me.lbl_DateFin.Location = New System.Drawing.Point(331, 107)
        Me.lbl_DateFin.Name = "lbl_DateFin"
        Me.lbl_DateFin.Size = New System.Drawing.Size(112, 17)
        Me.lbl_DateFin.TabIndex = 10
        Me.lbl_DateFin.Text = "Date de fin:"
        Me.lbl_DateFin.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbl_DateFin.Visible = False
        '
        'lbl_DateDebu
        '
        Me.lbl_DateDebu.Location = New System.Drawing.Point(327, 78)
        Me.lbl_DateDebu.Name = "lbl_DateDebu"
        Me.lbl_DateDebu.Size = New System.Drawing.Size(116, 17)
        Me.lbl_DateDebu.TabIndex = 8
        Me.lbl_DateDebu.Text = "Date création:"
        Me.lbl_DateDebu.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_Instagram
        '
        Me.lbl_Instagram.Location = New System.Drawing.Point(378, 97)
        Me.lbl_Instagram.Name = "lbl_Instagram"
        Me.lbl_Instagram.Size = New System.Drawing.Size(70, 17)
        Me.lbl_Instagram.TabIndex = 23
        Me.lbl_Instagram.Text = "Instagram:"
        Me.lbl_Instagram.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtInstagram
        '
        Me.txtInstagram.Location = New System.Drawing.Point(449, 93)
        Me.txtInstagram.Name = "txtInstagram"
        Me.txtInstagram.Size = New System.Drawing.Size(265, 23)
        Me.txtInstagram.TabIndex = 24
        '
        'FFEDSP01
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(740, 435)
        Me.Controls.Add(Me.datSort)
        Me.Controls.Add(Me.datEntr)
        Me.Controls.Add(Me.lbl_DateFin)
        Me.Controls.Add(Me.lbl_DateDebu)
        Me.Controls.Add(Me.lblCant)
        Me.Controls.Add(Me.lblSuis)
        Me.Controls.Add(Me.txtLibelle)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lbl_Libl)
        Me.Controls.Add(Me.lbl_Code)
        Me.Controls.Add(Me.tabOnglet)
        Me.MinimumSize = New System.Drawing.Size(756, 474)
        Me.Name = "FFEDSP01"
        Me.Text = "Gérer la Fédération Suisse de Pétanque FSP"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.lbl_Code, 0)
        Me.Controls.SetChildIndex(Me.lbl_Libl, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.Controls.SetChildIndex(Me.txtLibelle, 0)
        Me.Controls.SetChildIndex(Me.lblSuis, 0)
        Me.Controls.SetChildIndex(Me.lblCant, 0)
        Me.Controls.SetChildIndex(Me.lbl_DateDebu, 0)
        Me.Controls.SetChildIndex(Me.lbl_DateFin, 0)
        Me.Controls.SetChildIndex(Me.datEntr, 0)
        Me.Controls.SetChildIndex(Me.datSort, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        Me.tabPage0.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.sprdOnglet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet2_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.sprdOnglet3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet3_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSuis As System.Windows.Forms.Label
    Friend WithEvents txtLibelle As System.Windows.Forms.TextBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Libl As System.Windows.Forms.Label
    Friend WithEvents lbl_Code As System.Windows.Forms.Label
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents txtMail As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Fax As System.Windows.Forms.Label
    Friend WithEvents lbl_Nate As System.Windows.Forms.Label
    Friend WithEvents lbl_Loca As System.Windows.Forms.Label
    Friend WithEvents lbl_Mail As System.Windows.Forms.Label
    Friend WithEvents lbl_TelProf As System.Windows.Forms.Label
    Friend WithEvents lbl_TelPriv As System.Windows.Forms.Label
    Friend WithEvents lbl_NPA As System.Windows.Forms.Label
    Friend WithEvents lbl_Adre As System.Windows.Forms.Label
    Friend WithEvents lbl_Nom As System.Windows.Forms.Label
    Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnOngletRetirer1 As System.Windows.Forms.Button
    Public WithEvents btnOngletPreciser1 As System.Windows.Forms.Button
    Public WithEvents btnOngletAfficher1 As System.Windows.Forms.Button
    Public WithEvents btnOngletAjouter1 As System.Windows.Forms.Button
    Friend WithEvents lblCant As System.Windows.Forms.Label
    Protected Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents datSort As MetaM.cMetaM
    Friend WithEvents datEntr As MetaM.cMetaM
    Friend WithEvents lbl_DateFin As System.Windows.Forms.Label
    Friend WithEvents lbl_DateDebu As System.Windows.Forms.Label
    Protected Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Protected Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents d2Joue As MetaM.cMetaM
    Friend WithEvents sprdOnglet2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet2_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler2 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier2 As System.Windows.Forms.Button
    Friend WithEvents sprdOnglet3 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet3_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler3 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier3 As System.Windows.Forms.Button
    Friend WithEvents lblFax As System.Windows.Forms.Label
    Friend WithEvents lblTelProf As System.Windows.Forms.Label
    Friend WithEvents lblNate As System.Windows.Forms.Label
    Friend WithEvents lblTelPriv As System.Windows.Forms.Label
    Friend WithEvents lblLoca As System.Windows.Forms.Label
    Friend WithEvents lblNPA As System.Windows.Forms.Label
    Friend WithEvents lblAdre As System.Windows.Forms.Label
    Friend WithEvents lblNom As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPres As System.Windows.Forms.Label
    Public WithEvents btnOngletAfficher2 As System.Windows.Forms.Button
    Public WithEvents btnOngletAfficher3 As System.Windows.Forms.Button
    Friend WithEvents lbl_Facebook As Label
    Friend WithEvents lbl_Url As Label
    Friend WithEvents txtFacebook As TextBox
    Friend WithEvents txtUrl As TextBox
    Friend WithEvents lbl_Instagram As Label
    Friend WithEvents txtInstagram As TextBox
End Class
