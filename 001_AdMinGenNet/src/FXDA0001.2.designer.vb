Partial Class FXDA0001
    Inherits FBASE001

    Protected Friend WithEvents tabOnglet As System.Windows.Forms.TabControl
    Friend WithEvents cboProdMG As System.Windows.Forms.ComboBox
    Protected Friend WithEvents tabPage0 As System.Windows.Forms.TabPage
    Protected Friend WithEvents tabPage2 As System.Windows.Forms.TabPage
    Protected Friend WithEvents tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents lbl_Courri As System.Windows.Forms.Label
    Friend WithEvents d2Courri As MetaM.cMetaM
    Friend WithEvents txtLibl As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Libl As System.Windows.Forms.Label
    Friend WithEvents txtLiblDEUT As System.Windows.Forms.TextBox
    Friend WithEvents lbl_LiblDeut As System.Windows.Forms.Label
    Friend WithEvents lblIDXDA As System.Windows.Forms.Label
    Friend WithEvents txtRequXDA As ScintillaNET.Scintilla
    Protected Friend WithEvents btnOngletAnnuler2 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier2 As System.Windows.Forms.Button
    Friend WithEvents sprdOnglet2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet2_Sheet1 As FarPoint.Win.Spread.SheetView
    Protected Friend WithEvents btnOngletAnnuler3 As System.Windows.Forms.Button
    Protected Friend WithEvents btnOngletModifier3 As System.Windows.Forms.Button
    Friend WithEvents sprdOnglet3 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdOnglet3_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents sprdLog As FarPoint.Win.Spread.FpSpread
    Friend WithEvents sprdLog_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents datFin As MetaM.cMetaM
    Friend WithEvents datDebu As MetaM.cMetaM
    Friend WithEvents lbl_DateFin As System.Windows.Forms.Label
    Friend WithEvents lbl_DateDebu As System.Windows.Forms.Label
    Friend WithEvents cboEnviExec As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_EnviExec As System.Windows.Forms.Label
    Friend WithEvents fraFichier As System.Windows.Forms.GroupBox
    Friend WithEvents chkTimeStamp As System.Windows.Forms.CheckBox
    Friend WithEvents txtNomFichier As System.Windows.Forms.TextBox
    Friend WithEvents lbl_ResuID As System.Windows.Forms.Label
    Friend WithEvents lbl_TypeFichier As System.Windows.Forms.Label
    Friend WithEvents lbl_NomFichier As System.Windows.Forms.Label
    Friend WithEvents cboTypeFichier As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Freq As System.Windows.Forms.Label
    Friend WithEvents d2Freq As MetaM.cMetaM
    Friend WithEvents fraExec As System.Windows.Forms.GroupBox
    Friend WithEvents mskHeurNextExec As MetaM.cMetaM
    Friend WithEvents datNextExec As MetaM.cMetaM
    Friend WithEvents lbl_HeurExec As System.Windows.Forms.Label
    Friend WithEvents lbl_NextExec As System.Windows.Forms.Label
    Friend WithEvents fraMail As System.Windows.Forms.GroupBox
    Friend WithEvents chkMail As System.Windows.Forms.CheckBox
    Friend WithEvents txtEditionID As System.Windows.Forms.TextBox
    Friend WithEvents lbl_RequXDA As System.Windows.Forms.Label
    Friend WithEvents txtResuID As System.Windows.Forms.TextBox
    Friend WithEvents lbl_EditionID As System.Windows.Forms.Label
    Friend WithEvents txtRequFinale As ScintillaNET.Scintilla
    Friend WithEvents btnMailBody As System.Windows.Forms.Button
    Friend WithEvents lbl_MailBody As System.Windows.Forms.Label
    Friend WithEvents txtMailDest As System.Windows.Forms.TextBox
    Friend WithEvents lbl_MailDest As System.Windows.Forms.Label
    Friend WithEvents txtMaiSujet As System.Windows.Forms.TextBox
    Friend WithEvents lbl_MailSujet As System.Windows.Forms.Label
    Friend WithEvents d2MailBody As MetaM.cMetaM
    Friend WithEvents fraFTP As System.Windows.Forms.GroupBox
    Friend WithEvents chkFTP As System.Windows.Forms.CheckBox
    Friend WithEvents txtFTPPath As System.Windows.Forms.TextBox
End Class
