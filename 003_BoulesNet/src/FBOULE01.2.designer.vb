Partial Class FBOULE01
    Inherits BoulesNet.FBASE001

    Protected Friend WithEvents tabOnglet As TabControl
    Protected Friend WithEvents tabPage0 As TabPage
    Friend WithEvents sprdOnglet0 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet0_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnRapp As Button
    Friend WithEvents lblConcLieA As Label
    Friend WithEvents lbl_ConcLies As Label
    Friend WithEvents lbl_ConcLieA As Label
    Friend WithEvents fraDonn As GroupBox
    Friend WithEvents btnInfoSystSuis As Button
    Friend WithEvents fraDescConc As GroupBox
    Friend WithEvents lblRecupPerdants As Label
    Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents btnOngletRetirer1 As Button
    Public WithEvents btnOngletPreciser1 As Button
    Public WithEvents btnOngletAfficher1 As Button
    Public WithEvents btnOngletAjouter1 As Button
    Protected Friend WithEvents tabPage2 As TabPage
    Public WithEvents btnOngletRetirer2 As Button
    Public WithEvents btnOngletPreciser2 As Button
    Public WithEvents btnOngletAfficher2 As Button
    Public WithEvents btnOngletAjouter2 As Button
    Friend WithEvents sprdOnglet2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents lbl_Date As Label
    Friend WithEvents lbl_Club As Label
    Friend WithEvents lbl_Libl As Label
    Friend WithEvents lbl_Heur As Label
    Friend WithEvents lblJourSema As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents btnGestTerr As Button
    Friend WithEvents btnTourFina As Button
    Friend WithEvents btnRefreshSpread As Button
    Friend WithEvents lblVali As Label
    Friend WithEvents lblDateHeurConc As Label
    Friend WithEvents cboClas As ComboBox
    Friend WithEvents datConc As MetaM.cMetaM
    Friend WithEvents mskHeur As MetaM.cMetaM
    Friend WithEvents chkMiti As CheckBox
    Friend WithEvents lblGenr As Label
    Friend WithEvents d2Club As MetaM.cMetaM
    Friend WithEvents txtLibl As TextBox
    Friend WithEvents btnAffiConcLie1 As Button
    Friend WithEvents btnAffiConcLie0 As Button
    Friend WithEvents btnCalcLibl As Button
    Friend WithEvents d2ConcLieA As MetaM.cMetaM
    Friend WithEvents cboGestTemp As ComboBox
    Friend WithEvents cboTourFinaPoul As ComboBox
    Friend WithEvents cboElimTourCadr As ComboBox
    Friend WithEvents cboGestTempMarg As ComboBox
    Friend WithEvents cboTourSystSuis As ComboBox
    Friend WithEvents cboBase As ComboBox
    Friend WithEvents cboType As ComboBox
End Class
