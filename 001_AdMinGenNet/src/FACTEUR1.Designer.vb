<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FACTEUR1
    Inherits FBASE001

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
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.txtNom = New System.Windows.Forms.TextBox
        Me.lbl_Nom = New System.Windows.Forms.Label
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.lbl_Code = New System.Windows.Forms.Label
        Me.txtPren = New System.Windows.Forms.TextBox
        Me.lbl_Pren = New System.Windows.Forms.Label
        Me.cboProdMG = New System.Windows.Forms.ComboBox
        Me.tabOnglet = New System.Windows.Forms.TabControl
        Me.tabPage0 = New System.Windows.Forms.TabPage
        Me.lblCRC = New System.Windows.Forms.Label
        Me.btnPW = New System.Windows.Forms.Button
        Me.lbl_DateFin = New System.Windows.Forms.Label
        Me.lbl_DateDebu = New System.Windows.Forms.Label
        Me.lbl_NouvPW = New System.Windows.Forms.Label
        Me.datFin = New MetaM.cMetaM
        Me.datDebu = New MetaM.cMetaM
        Me.txtPW1 = New System.Windows.Forms.TextBox
        Me.txtPW0 = New System.Windows.Forms.TextBox
        Me.lbl_PW = New System.Windows.Forms.Label
        Me.lbl_ConfPW = New System.Windows.Forms.Label
        Me.tabPage1 = New System.Windows.Forms.TabPage
        Me.btnAffiProf = New System.Windows.Forms.Button
        Me.sprdOnglet1 = New FarPoint.Win.Spread.FpSpread
        Me.sprdOnglet1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.btnOngletRetirer1 = New System.Windows.Forms.Button
        Me.btnOngletPreciser1 = New System.Windows.Forms.Button
        Me.btnOngletAfficher1 = New System.Windows.Forms.Button
        Me.btnOngletAjouter1 = New System.Windows.Forms.Button
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        Me.tabPage1.SuspendLayout()
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(68, 75)
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(107, 23)
        Me.txtNom.TabIndex = 1
        '
        'lbl_Nom
        '
        Me.lbl_Nom.AutoSize = True
        Me.lbl_Nom.Location = New System.Drawing.Point(15, 81)
        Me.lbl_Nom.Name = "lbl_Nom"
        Me.lbl_Nom.Size = New System.Drawing.Size(37, 15)
        Me.lbl_Nom.TabIndex = 0
        Me.lbl_Nom.Text = "Nom:"
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(68, 104)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(107, 23)
        Me.txtCode.TabIndex = 5
        '
        'lbl_Code
        '
        Me.lbl_Code.AutoSize = True
        Me.lbl_Code.Location = New System.Drawing.Point(15, 110)
        Me.lbl_Code.Name = "lbl_Code"
        Me.lbl_Code.Size = New System.Drawing.Size(38, 15)
        Me.lbl_Code.TabIndex = 4
        Me.lbl_Code.Text = "Code:"
        '
        'txtPren
        '
        Me.txtPren.Location = New System.Drawing.Point(243, 75)
        Me.txtPren.Name = "txtPren"
        Me.txtPren.Size = New System.Drawing.Size(107, 23)
        Me.txtPren.TabIndex = 3
        '
        'lbl_Pren
        '
        Me.lbl_Pren.AutoSize = True
        Me.lbl_Pren.Location = New System.Drawing.Point(190, 81)
        Me.lbl_Pren.Name = "lbl_Pren"
        Me.lbl_Pren.Size = New System.Drawing.Size(52, 15)
        Me.lbl_Pren.TabIndex = 2
        Me.lbl_Pren.Text = "Prénom:"
        '
        'cboProdMG
        '
        Me.cboProdMG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProdMG.BackColor = System.Drawing.SystemColors.Window
        Me.cboProdMG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProdMG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboProdMG.FormattingEnabled = True
        Me.cboProdMG.Location = New System.Drawing.Point(768, 92)
        Me.cboProdMG.Name = "cboProdMG"
        Me.cboProdMG.Size = New System.Drawing.Size(83, 23)
        Me.cboProdMG.TabIndex = 6
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Controls.Add(Me.tabPage1)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 133)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(863, 309)
        Me.tabOnglet.TabIndex = 8
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.lblCRC)
        Me.tabPage0.Controls.Add(Me.btnPW)
        Me.tabPage0.Controls.Add(Me.lbl_DateFin)
        Me.tabPage0.Controls.Add(Me.lbl_DateDebu)
        Me.tabPage0.Controls.Add(Me.lbl_NouvPW)
        Me.tabPage0.Controls.Add(Me.datFin)
        Me.tabPage0.Controls.Add(Me.datDebu)
        Me.tabPage0.Controls.Add(Me.txtPW1)
        Me.tabPage0.Controls.Add(Me.txtPW0)
        Me.tabPage0.Controls.Add(Me.lbl_PW)
        Me.tabPage0.Controls.Add(Me.lbl_ConfPW)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPage0.Size = New System.Drawing.Size(855, 281)
        Me.tabPage0.TabIndex = 0
        Me.tabPage0.Text = "1 - Caractéristiques"
        '
        'lblCRC
        '
        Me.lblCRC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCRC.Location = New System.Drawing.Point(111, 40)
        Me.lblCRC.Name = "lblCRC"
        Me.lblCRC.Size = New System.Drawing.Size(17, 17)
        Me.lblCRC.TabIndex = 2
        Me.lblCRC.Visible = False
        '
        'btnPW
        '
        Me.btnPW.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPW.Location = New System.Drawing.Point(362, 35)
        Me.btnPW.Name = "btnPW"
        Me.btnPW.Size = New System.Drawing.Size(93, 29)
        Me.btnPW.TabIndex = 6
        Me.btnPW.Text = "Modifier P/W"
        Me.btnPW.UseVisualStyleBackColor = True
        '
        'lbl_DateFin
        '
        Me.lbl_DateFin.AutoSize = True
        Me.lbl_DateFin.Location = New System.Drawing.Point(23, 121)
        Me.lbl_DateFin.Name = "lbl_DateFin"
        Me.lbl_DateFin.Size = New System.Drawing.Size(53, 15)
        Me.lbl_DateFin.TabIndex = 9
        Me.lbl_DateFin.Text = "&Fin effet:"
        '
        'lbl_DateDebu
        '
        Me.lbl_DateDebu.AutoSize = True
        Me.lbl_DateDebu.Location = New System.Drawing.Point(23, 92)
        Me.lbl_DateDebu.Name = "lbl_DateDebu"
        Me.lbl_DateDebu.Size = New System.Drawing.Size(69, 15)
        Me.lbl_DateDebu.TabIndex = 7
        Me.lbl_DateDebu.Text = "&Début effet:"
        '
        'lbl_NouvPW
        '
        Me.lbl_NouvPW.AutoSize = True
        Me.lbl_NouvPW.Location = New System.Drawing.Point(128, 23)
        Me.lbl_NouvPW.Name = "lbl_NouvPW"
        Me.lbl_NouvPW.Size = New System.Drawing.Size(55, 15)
        Me.lbl_NouvPW.TabIndex = 1
        Me.lbl_NouvPW.Text = "Nouveau"
        '
        'datFin
        '
        Me.datFin.BackColor = System.Drawing.SystemColors.Window
        Me.datFin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datFin.ListIndex = 0
        Me.datFin.Location = New System.Drawing.Point(128, 115)
        Me.datFin.Mask = "00/00/0000"
        Me.datFin.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datFin.MaxLength = 0
        Me.datFin.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datFin.Name = "datFin"
        Me.datFin.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.datFin.SelLength = 0
        Me.datFin.SelStart = 0
        Me.datFin.Size = New System.Drawing.Size(93, 23)
        Me.datFin.TabIndex = 10
        Me.datFin.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datFin.ValeurDefaut = Nothing
        '
        'datDebu
        '
        Me.datDebu.BackColor = System.Drawing.SystemColors.Window
        Me.datDebu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.datDebu.ListIndex = 0
        Me.datDebu.Location = New System.Drawing.Point(128, 87)
        Me.datDebu.Mask = "00/00/0000"
        Me.datDebu.MaximumSize = New System.Drawing.Size(11667, 23)
        Me.datDebu.MaxLength = 0
        Me.datDebu.MinimumSize = New System.Drawing.Size(23, 23)
        Me.datDebu.Name = "datDebu"
        Me.datDebu.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.datDebu.SelLength = 0
        Me.datDebu.SelStart = 0
        Me.datDebu.Size = New System.Drawing.Size(93, 23)
        Me.datDebu.TabIndex = 8
        Me.datDebu.TypeCtl = MetaM.cMetaM.TypeOfControl.cpmDate
        Me.datDebu.ValeurDefaut = Nothing
        '
        'txtPW1
        '
        Me.txtPW1.Location = New System.Drawing.Point(239, 40)
        Me.txtPW1.Name = "txtPW1"
        Me.txtPW1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.txtPW1.Size = New System.Drawing.Size(107, 23)
        Me.txtPW1.TabIndex = 5
        '
        'txtPW0
        '
        Me.txtPW0.Location = New System.Drawing.Point(128, 40)
        Me.txtPW0.Name = "txtPW0"
        Me.txtPW0.PasswordChar = Global.Microsoft.VisualBasic.ChrW(8226)
        Me.txtPW0.Size = New System.Drawing.Size(107, 23)
        Me.txtPW0.TabIndex = 3
        '
        'lbl_PW
        '
        Me.lbl_PW.AutoSize = True
        Me.lbl_PW.Location = New System.Drawing.Point(23, 40)
        Me.lbl_PW.Name = "lbl_PW"
        Me.lbl_PW.Size = New System.Drawing.Size(80, 15)
        Me.lbl_PW.TabIndex = 0
        Me.lbl_PW.Text = "Mot de passe:"
        '
        'lbl_ConfPW
        '
        Me.lbl_ConfPW.AutoSize = True
        Me.lbl_ConfPW.Location = New System.Drawing.Point(239, 23)
        Me.lbl_ConfPW.Name = "lbl_ConfPW"
        Me.lbl_ConfPW.Size = New System.Drawing.Size(78, 15)
        Me.lbl_ConfPW.TabIndex = 4
        Me.lbl_ConfPW.Text = "Confirmation"
        '
        'tabPage1
        '
        Me.tabPage1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage1.Controls.Add(Me.btnAffiProf)
        Me.tabPage1.Controls.Add(Me.sprdOnglet1)
        Me.tabPage1.Controls.Add(Me.btnOngletRetirer1)
        Me.tabPage1.Controls.Add(Me.btnOngletPreciser1)
        Me.tabPage1.Controls.Add(Me.btnOngletAfficher1)
        Me.tabPage1.Controls.Add(Me.btnOngletAjouter1)
        Me.tabPage1.Location = New System.Drawing.Point(4, 24)
        Me.tabPage1.Name = "tabPage1"
        Me.tabPage1.Size = New System.Drawing.Size(855, 281)
        Me.tabPage1.TabIndex = 1
        Me.tabPage1.Text = "2 - Profils"
        '
        'btnAffiProf
        '
        Me.btnAffiProf.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAffiProf.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAffiProf.Location = New System.Drawing.Point(751, 150)
        Me.btnAffiProf.Name = "btnAffiProf"
        Me.btnAffiProf.Size = New System.Drawing.Size(93, 29)
        Me.btnAffiProf.TabIndex = 5
        Me.btnAffiProf.Text = "Afficher le profil"
        Me.btnAffiProf.UseVisualStyleBackColor = True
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
        Me.sprdOnglet1.Size = New System.Drawing.Size(745, 275)
        Me.sprdOnglet1.TabIndex = 0
        Me.sprdOnglet1.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'sprdOnglet1_Sheet1
        '
        Me.sprdOnglet1_Sheet1.Reset()
        Me.sprdOnglet1_Sheet1.SheetName = "Sheet1"
        ' Formulas and custom names must be loaded with R1C1 reference style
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
        Me.btnOngletRetirer1.Location = New System.Drawing.Point(751, 115)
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
        Me.btnOngletPreciser1.Location = New System.Drawing.Point(751, 81)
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
        Me.btnOngletAfficher1.Location = New System.Drawing.Point(751, 46)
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
        Me.btnOngletAjouter1.Location = New System.Drawing.Point(751, 12)
        Me.btnOngletAjouter1.Name = "btnOngletAjouter1"
        Me.btnOngletAjouter1.Size = New System.Drawing.Size(93, 29)
        Me.btnOngletAjouter1.TabIndex = 1
        Me.btnOngletAjouter1.Text = "Ajouter..."
        Me.btnOngletAjouter1.UseVisualStyleBackColor = True
        '
        'FACTEUR1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(863, 481)
        Me.Controls.Add(Me.tabOnglet)
        Me.Controls.Add(Me.cboProdMG)
        Me.Controls.Add(Me.txtPren)
        Me.Controls.Add(Me.lbl_Pren)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.lbl_Code)
        Me.Controls.Add(Me.txtNom)
        Me.Controls.Add(Me.lbl_Nom)
        Me.MinimumSize = New System.Drawing.Size(879, 520)
        Me.Name = "FACTEUR1"
        Me.Text = "Gérer un acteur"
        Me.Controls.SetChildIndex(Me.lbl_Nom, 0)
        Me.Controls.SetChildIndex(Me.txtNom, 0)
        Me.Controls.SetChildIndex(Me.lbl_Code, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.Controls.SetChildIndex(Me.lbl_Pren, 0)
        Me.Controls.SetChildIndex(Me.txtPren, 0)
        Me.Controls.SetChildIndex(Me.cboProdMG, 0)
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        Me.tabPage0.PerformLayout()
        Me.tabPage1.ResumeLayout(False)
        CType(Me.sprdOnglet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNom As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Nom As System.Windows.Forms.Label
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Code As System.Windows.Forms.Label
    Friend WithEvents txtPren As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Pren As System.Windows.Forms.Label
    Friend WithEvents cboProdMG As System.Windows.Forms.ComboBox
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
    Public WithEvents tabPage1 As System.Windows.Forms.TabPage
    Public WithEvents btnAffiProf As System.Windows.Forms.Button
    Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnOngletRetirer1 As System.Windows.Forms.Button
    Public WithEvents btnOngletPreciser1 As System.Windows.Forms.Button
    Public WithEvents btnOngletAfficher1 As System.Windows.Forms.Button
    Public WithEvents btnOngletAjouter1 As System.Windows.Forms.Button
    Friend WithEvents lbl_DateFin As System.Windows.Forms.Label
    Friend WithEvents lbl_DateDebu As System.Windows.Forms.Label
    Friend WithEvents lbl_NouvPW As System.Windows.Forms.Label
    Friend WithEvents datFin As MetaM.cMetaM
    Friend WithEvents datDebu As MetaM.cMetaM
    Friend WithEvents txtPW1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPW0 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_PW As System.Windows.Forms.Label
    Friend WithEvents lbl_ConfPW As System.Windows.Forms.Label
    Public WithEvents btnPW As System.Windows.Forms.Button
    Friend WithEvents lblCRC As System.Windows.Forms.Label
End Class
