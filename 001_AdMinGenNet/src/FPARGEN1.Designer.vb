<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FPARGEN1
    Inherits AdMinGenNet.FBASE001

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
        Dim CellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.cboProdMG = New System.Windows.Forms.ComboBox
        Me.txtCode = New System.Windows.Forms.TextBox
        Me.txtLibl = New System.Windows.Forms.TextBox
        Me.lbl_Desc = New System.Windows.Forms.Label
        Me.lbl_Code = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.tabOnglet = New System.Windows.Forms.TabControl
        Me.tabPage0 = New System.Windows.Forms.TabPage
        Me.btnOngletAnnuler0 = New System.Windows.Forms.Button
        Me.btnOngletModifier0 = New System.Windows.Forms.Button
        Me.sprdOnglet0 = New FarPoint.Win.Spread.FpSpread
        Me.sprdOnglet0_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.lbl_Libl = New System.Windows.Forms.Label
        Me.cboFormat = New System.Windows.Forms.ComboBox
        Me.lbl_Form = New System.Windows.Forms.Label
        Me.optIntr = New System.Windows.Forms.GroupBox
        Me.optIntrS = New System.Windows.Forms.RadioButton
        Me.optIntrI = New System.Windows.Forms.RadioButton
        Me.tabOnglet.SuspendLayout()
        Me.tabPage0.SuspendLayout()
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.optIntr.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboProdMG
        '
        Me.cboProdMG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboProdMG.BackColor = System.Drawing.SystemColors.Window
        Me.cboProdMG.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProdMG.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboProdMG.FormattingEnabled = True
        Me.cboProdMG.Location = New System.Drawing.Point(758, 75)
        Me.cboProdMG.Name = "cboProdMG"
        Me.cboProdMG.Size = New System.Drawing.Size(83, 23)
        Me.cboProdMG.TabIndex = 8
        '
        'txtCode
        '
        Me.txtCode.Location = New System.Drawing.Point(58, 75)
        Me.txtCode.Name = "txtCode"
        Me.txtCode.Size = New System.Drawing.Size(163, 23)
        Me.txtCode.TabIndex = 1
        '
        'txtLibl
        '
        Me.txtLibl.Location = New System.Drawing.Point(58, 104)
        Me.txtLibl.Name = "txtLibl"
        Me.txtLibl.Size = New System.Drawing.Size(250, 23)
        Me.txtLibl.TabIndex = 3
        '
        'lbl_Desc
        '
        Me.lbl_Desc.AutoSize = True
        Me.lbl_Desc.Location = New System.Drawing.Point(239, 81)
        Me.lbl_Desc.Name = "lbl_Desc"
        Me.lbl_Desc.Size = New System.Drawing.Size(70, 15)
        Me.lbl_Desc.TabIndex = 6
        Me.lbl_Desc.Text = "Description:"
        '
        'lbl_Code
        '
        Me.lbl_Code.AutoSize = True
        Me.lbl_Code.Location = New System.Drawing.Point(6, 81)
        Me.lbl_Code.Name = "lbl_Code"
        Me.lbl_Code.Size = New System.Drawing.Size(38, 15)
        Me.lbl_Code.TabIndex = 0
        Me.lbl_Code.Text = "Code:"
        '
        'txtDesc
        '
        Me.txtDesc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDesc.Location = New System.Drawing.Point(315, 75)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDesc.Size = New System.Drawing.Size(425, 103)
        Me.txtDesc.TabIndex = 7
        '
        'tabOnglet
        '
        Me.tabOnglet.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabOnglet.Controls.Add(Me.tabPage0)
        Me.tabOnglet.Location = New System.Drawing.Point(0, 162)
        Me.tabOnglet.Name = "tabOnglet"
        Me.tabOnglet.SelectedIndex = 0
        Me.tabOnglet.Size = New System.Drawing.Size(863, 280)
        Me.tabOnglet.TabIndex = 10
        '
        'tabPage0
        '
        Me.tabPage0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.tabPage0.Controls.Add(Me.btnOngletAnnuler0)
        Me.tabPage0.Controls.Add(Me.btnOngletModifier0)
        Me.tabPage0.Controls.Add(Me.sprdOnglet0)
        Me.tabPage0.Location = New System.Drawing.Point(4, 24)
        Me.tabPage0.Name = "tabPage0"
        Me.tabPage0.Size = New System.Drawing.Size(855, 252)
        Me.tabPage0.TabIndex = 1
        Me.tabPage0.Text = "Valeurs"
        '
        'btnOngletAnnuler0
        '
        Me.btnOngletAnnuler0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnOngletAnnuler0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOngletAnnuler0.Location = New System.Drawing.Point(366, 216)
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
        Me.btnOngletModifier0.Location = New System.Drawing.Point(267, 216)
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
        Me.sprdOnglet0.ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.OnlyColumnHeaders
        Me.sprdOnglet0.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.sprdOnglet0.Location = New System.Drawing.Point(0, 0)
        Me.sprdOnglet0.Name = "sprdOnglet0"
        Me.sprdOnglet0.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.sprdOnglet0.ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
        Me.sprdOnglet0.SelectionBlockOptions = FarPoint.Win.Spread.SelectionBlockOptions.Rows
        Me.sprdOnglet0.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.sprdOnglet0_Sheet1})
        Me.sprdOnglet0.Size = New System.Drawing.Size(850, 210)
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
        CellType1.MaxLength = 1000
        CellType1.ReadOnly = True
        CellType1.ShrinkToFit = True
        CellType1.Static = True
        CellType1.StringTrim = System.Drawing.StringTrimming.EllipsisCharacter
        Me.sprdOnglet0_Sheet1.DefaultStyle.CellType = CellType1
        Me.sprdOnglet0_Sheet1.DefaultStyle.Locked = True
        Me.sprdOnglet0_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.sprdOnglet0_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.sprdOnglet0_Sheet1.DefaultStyle.Renderer = CellType1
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
        'lbl_Libl
        '
        Me.lbl_Libl.AutoSize = True
        Me.lbl_Libl.Location = New System.Drawing.Point(6, 110)
        Me.lbl_Libl.Name = "lbl_Libl"
        Me.lbl_Libl.Size = New System.Drawing.Size(44, 15)
        Me.lbl_Libl.TabIndex = 2
        Me.lbl_Libl.Text = "Libellé:"
        '
        'cboFormat
        '
        Me.cboFormat.BackColor = System.Drawing.SystemColors.Window
        Me.cboFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFormat.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cboFormat.FormattingEnabled = True
        Me.cboFormat.Location = New System.Drawing.Point(58, 133)
        Me.cboFormat.Name = "cboFormat"
        Me.cboFormat.Size = New System.Drawing.Size(139, 23)
        Me.cboFormat.TabIndex = 5
        '
        'lbl_Form
        '
        Me.lbl_Form.AutoSize = True
        Me.lbl_Form.Location = New System.Drawing.Point(6, 138)
        Me.lbl_Form.Name = "lbl_Form"
        Me.lbl_Form.Size = New System.Drawing.Size(48, 15)
        Me.lbl_Form.TabIndex = 4
        Me.lbl_Form.Text = "Format:"
        '
        'optIntr
        '
        Me.optIntr.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optIntr.Controls.Add(Me.optIntrS)
        Me.optIntr.Controls.Add(Me.optIntrI)
        Me.optIntr.Location = New System.Drawing.Point(746, 104)
        Me.optIntr.Name = "optIntr"
        Me.optIntr.Size = New System.Drawing.Size(105, 46)
        Me.optIntr.TabIndex = 9
        Me.optIntr.TabStop = False
        '
        'optIntrS
        '
        Me.optIntrS.AutoSize = True
        Me.optIntrS.Location = New System.Drawing.Point(6, 23)
        Me.optIntrS.Name = "optIntrS"
        Me.optIntrS.Size = New System.Drawing.Size(93, 19)
        Me.optIntrS.TabIndex = 1
        Me.optIntrS.TabStop = True
        Me.optIntrS.Text = "Semi-interne"
        Me.optIntrS.UseVisualStyleBackColor = True
        '
        'optIntrI
        '
        Me.optIntrI.AutoSize = True
        Me.optIntrI.Location = New System.Drawing.Point(6, 6)
        Me.optIntrI.Name = "optIntrI"
        Me.optIntrI.Size = New System.Drawing.Size(62, 19)
        Me.optIntrI.TabIndex = 0
        Me.optIntrI.TabStop = True
        Me.optIntrI.Text = "Interne"
        Me.optIntrI.UseVisualStyleBackColor = True
        '
        'FPARGEN1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(863, 481)
        Me.Controls.Add(Me.optIntr)
        Me.Controls.Add(Me.lbl_Libl)
        Me.Controls.Add(Me.cboFormat)
        Me.Controls.Add(Me.cboProdMG)
        Me.Controls.Add(Me.txtCode)
        Me.Controls.Add(Me.txtLibl)
        Me.Controls.Add(Me.lbl_Desc)
        Me.Controls.Add(Me.lbl_Form)
        Me.Controls.Add(Me.lbl_Code)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.tabOnglet)
        Me.MinimumSize = New System.Drawing.Size(879, 520)
        Me.Name = "FPARGEN1"
        Me.Text = "Gérer un paramètre général"
        Me.Controls.SetChildIndex(Me.tabOnglet, 0)
        Me.Controls.SetChildIndex(Me.txtDesc, 0)
        Me.Controls.SetChildIndex(Me.lbl_Code, 0)
        Me.Controls.SetChildIndex(Me.lbl_Form, 0)
        Me.Controls.SetChildIndex(Me.lbl_Desc, 0)
        Me.Controls.SetChildIndex(Me.txtLibl, 0)
        Me.Controls.SetChildIndex(Me.txtCode, 0)
        Me.Controls.SetChildIndex(Me.cboProdMG, 0)
        Me.Controls.SetChildIndex(Me.cboFormat, 0)
        Me.Controls.SetChildIndex(Me.lbl_Libl, 0)
        Me.Controls.SetChildIndex(Me.optIntr, 0)
        Me.tabOnglet.ResumeLayout(False)
        Me.tabPage0.ResumeLayout(False)
        CType(Me.sprdOnglet0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sprdOnglet0_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.optIntr.ResumeLayout(False)
        Me.optIntr.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboProdMG As System.Windows.Forms.ComboBox
    Friend WithEvents txtCode As System.Windows.Forms.TextBox
    Friend WithEvents txtLibl As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Desc As System.Windows.Forms.Label
    Friend WithEvents lbl_Code As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Public WithEvents tabPage0 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lbl_Libl As System.Windows.Forms.Label
    Friend WithEvents cboFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Form As System.Windows.Forms.Label
    Protected Friend WithEvents btnOngletAnnuler0 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier0 As System.Windows.Forms.Button
    Friend WithEvents optIntr As System.Windows.Forms.GroupBox
    Friend WithEvents optIntrS As System.Windows.Forms.RadioButton
    Friend WithEvents optIntrI As System.Windows.Forms.RadioButton
End Class
