Partial Class FBOULE06 : Inherits FBASE001
	Friend WithEvents fraConc As GroupBox
	Friend WithEvents lblBase As Label
	Friend WithEvents lblCate As Label
	Friend WithEvents lblMiti As Label
	Friend WithEvents lblClub As Label
	Friend WithEvents lblType As Label
	Friend WithEvents lblGenr As Label
	Friend WithEvents lblDate As Label
	Friend WithEvents lbl_Cate As Label
	Friend WithEvents lbl_Type As Label
	Friend WithEvents lbl_Base As Label
	Friend WithEvents lbl_Genr As Label
	Friend WithEvents lbl_Club As Label
	Friend WithEvents lbl_Date As Label
	Public WithEvents btnResuInet As Button
	Protected Friend WithEvents tabOnglet As TabControl
	Protected Friend WithEvents tabPage0 As TabPage
	Friend WithEvents sprdOnglet3 As FarPoint.Win.Spread.FpSpread
	Friend WithEvents sprdOnglet3_Sheet1 As FarPoint.Win.Spread.SheetView
	Public WithEvents btnOngletRetirer3 As Button
	Public WithEvents btnOngletPreciser3 As Button
	Public WithEvents btnOngletAfficher3 As Button
	Public WithEvents btnOngletAjouter3 As Button
	Protected Friend WithEvents tabPage3 As TabPage
	Protected Friend WithEvents tabPage1 As TabPage
	Protected Friend WithEvents tabPage2 As TabPage
	Protected Friend WithEvents tabPage4 As TabPage
	Friend WithEvents fraConcSeco As GroupBox
	Friend WithEvents lbl_ScorSecoA As Label
	Friend WithEvents lbl_PerdSeco As Label
	Friend WithEvents lbl_ScorSeco As Label
	Friend WithEvents lbl_VainSeco As Label
	Friend WithEvents lbl_Jury As Label
	Friend WithEvents lbl_PrixInsc As Label
	Friend WithEvents lbl_Arbi As Label
	Friend WithEvents lbl_Lieu As Label
	Friend WithEvents lbl_RespTabl As Label
	Friend WithEvents lbl_DateFin As Label
	Friend WithEvents lbl_DateDebu As Label
	Friend WithEvents optTenuClub As GroupBox
	Friend WithEvents lbl_Obse As Label
	Friend WithEvents lbl_NomsJoueSansLice As Label
	Friend WithEvents lbl_NbJoueSansLice As Label
	Friend WithEvents txtJury As TextBox
	Friend WithEvents txtArbi As TextBox
	Friend WithEvents txtLieu As TextBox
	Friend WithEvents txtRespTabl As TextBox
	Friend WithEvents txtCompPerd As TextBox
	Friend WithEvents txtCompVain As TextBox
	Friend WithEvents txtNomsJoueSansLice As TextBox
	Friend WithEvents txtObse As TextBox
	Friend WithEvents optAlco As GroupBox
	Friend WithEvents optAlcoN As RadioButton
	Friend WithEvents optAlcoO As RadioButton
	Friend WithEvents txtAlco As TextBox
	Friend WithEvents optCiga As GroupBox
	Friend WithEvents optCigaN As RadioButton
	Friend WithEvents optCigaO As RadioButton
	Friend WithEvents txtCiga As TextBox
	Friend WithEvents optRappDisc As GroupBox
	Friend WithEvents optRappDiscN As RadioButton
End Class
