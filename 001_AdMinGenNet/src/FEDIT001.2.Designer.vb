Imports System.Runtime.CompilerServices
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Windows.Forms
Partial Class FEDIT001
    Inherits FBASE001

    Protected Friend WithEvents tabOnglet As TabControl
    Protected Friend WithEvents tabPage0 As TabPage
    Protected Friend WithEvents tabPage2 As TabPage
    Friend WithEvents sprdOnglet2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet2_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler2 As Button
    Protected Friend WithEvents btnOngletModifier2 As Button
    Protected Friend WithEvents tabPage1 As TabPage
    Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents TabPage3 As TabPage
    Friend WithEvents sprdOnglet3 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet3_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnOngletRetirer3 As Button
    Public WithEvents btnOngletPreciser3 As Button
    Public WithEvents btnOngletAfficher3 As Button
    Public WithEvents btnOngletAjouter3 As Button
    Protected Friend WithEvents TabPage4 As TabPage
    Friend WithEvents sprdOnglet4 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet4_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler4 As Button
    Protected Friend WithEvents btnOngletModifier4 As Button
    Friend WithEvents txtRequ As ScintillaNET.Scintilla
    Friend WithEvents lblTypeEdit As Label
    Friend WithEvents lblAnciFich As Label
    Friend WithEvents lbl_Libl As Label
    Friend WithEvents lbl_LiblDeut As Label
    Friend WithEvents lbl_Fich As Label
    Friend WithEvents txtLibl As TextBox
    Friend WithEvents txtLiblDEUT As TextBox
    Friend WithEvents txtFich As TextBox
    Friend WithEvents chkContext As CheckBox
    Friend WithEvents cboProdMG As ComboBox
    Friend WithEvents txtFormJoke As TextBox
    Friend WithEvents lbl_FormJoke As Label
    Friend WithEvents lblCoor As Label
    Friend WithEvents layToolBar As TableLayoutPanel
    Friend WithEvents tb_Action As ToolStrip
    Private WithEvents tb_erase As ToolStripButton
    Private WithEvents ToolStripSeparator1 As ToolStripSeparator
    Private WithEvents tb_copy As ToolStripButton
    Private WithEvents tb_cut As ToolStripButton
    Private WithEvents tb_paste As ToolStripButton
    Private WithEvents ToolStripSeparator2 As ToolStripSeparator
    Private WithEvents tb_formatin As ToolStripButton
    Private WithEvents tb_formatout As ToolStripButton
    Friend WithEvents tb_Print As ToolStrip
    Private WithEvents tb_pagebreak As ToolStripButton
    Private WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents tb_portrait As ToolStripButton
    Friend WithEvents tb_landscape As ToolStripButton
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents tb_margin As ToolStripButton
End Class
