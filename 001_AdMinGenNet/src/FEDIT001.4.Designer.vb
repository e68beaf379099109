Partial Class FEDIT001
    Inherits FBASE001

    Private WithEvents tb_alignbottom As System.Windows.Forms.ToolStripButton
    Private WithEvents tb_justifyv As System.Windows.Forms.ToolStripButton
    Private WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Private WithEvents tb_breakline As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_Texte As System.Windows.Forms.ToolStrip
    Friend WithEvents tb_font As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tb_bold As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_italic As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_underline As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_strikethrough As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_textorientation As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboSize As System.Windows.Forms.ComboBox
    Friend WithEvents txtFormule As FarPoint.Win.Spread.FormulaTextBox
    Friend WithEvents tb_bordercolor As ExHtmlEditor.ColorPicker.ThemeColorPickerToolStripSplitButton
    Friend WithEvents tb_forecolor As ExHtmlEditor.ColorPicker.ThemeColorPickerToolStripSplitButton
    Friend WithEvents tb_backcolor As ExHtmlEditor.ColorPicker.ThemeColorPickerToolStripSplitButton
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblZoom As System.Windows.Forms.Label
    Friend WithEvents FormulaProvider1 As FarPoint.Win.Spread.FormulaProvider
    Private WithEvents tb_celltype_date As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_celltype_text As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_celltype_number As System.Windows.Forms.ToolStripButton
    Private WithEvents tb_multiline As System.Windows.Forms.ToolStripButton
    Friend WithEvents tb_celltype_general As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tb_print_align As System.Windows.Forms.ToolStripDropDownButton
    Private WithEvents tb_print_align_top_center As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tb_print_align_top_left As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tb_print_align_top_right As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tb_print_align_center_left As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tb_print_align_center As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tb_print_align_center_right As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents tb_print_align_bottom_left As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tb_print_align_bottom_center As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tb_print_align_bottom_right As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboFont As System.Windows.Forms.ComboBox
    Protected Friend WithEvents tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet5 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet5_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler5 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier5 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_Rema As System.Windows.Forms.Label
    Friend WithEvents txtRema As System.Windows.Forms.TextBox

End Class
