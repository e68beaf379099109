<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FBOULE06
    Inherits BoulesNet.FBASE001

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtMarq2 As System.Windows.Forms.TextBox
    Friend WithEvents txtMarq3 As System.Windows.Forms.TextBox
    Friend WithEvents txtMarq1 As System.Windows.Forms.TextBox
    Friend WithEvents cboJoue6 As System.Windows.Forms.ComboBox
    Friend WithEvents cboJoue4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboJoue2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboJoue5 As System.Windows.Forms.ComboBox
    Friend WithEvents cboJoue3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboJoue1 As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Poid As System.Windows.Forms.Label
    Friend WithEvents lbl_Nume As System.Windows.Forms.Label
    Friend WithEvents lbl_Marq As System.Windows.Forms.Label
    ''' <summary>
    ''' These date and time entries, like txtTemps1 to txtTemps6, use the cMetaM type rather than a
    ''' standard TextBox, so they may not behave like TextBox.
    ''' </summary>
    Friend WithEvents mskHeurFin As MetaM.cMetaM
    Friend WithEvents mskHeurDebu As MetaM.cMetaM
    Friend WithEvents datDateFin As MetaM.cMetaM
    Friend WithEvents datDateDebu As MetaM.cMetaM
    ''' <summary>
    ''' Despite the txt prefix, txtScor1, txtScor2, txtNbJoueSansLice and txtPrixInsc are
    ''' NumericUpDown controls. Read them through Value, a Decimal kept between Minimum and Maximum,
    ''' rather than Text.
    ''' </summary>
    Friend WithEvents txtScor2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtScor1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_ParJoue As System.Windows.Forms.Label
    Friend WithEvents txtNbJoueSansLice As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtRappDiscExpl As System.Windows.Forms.TextBox
    Friend WithEvents txtRappDisc As System.Windows.Forms.TextBox
    Friend WithEvents fraRappPers As System.Windows.Forms.GroupBox
    Friend WithEvents txtPrixInsc As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtPoidPese6 As System.Windows.Forms.TextBox
    Friend WithEvents txtPoidPese4 As System.Windows.Forms.TextBox
    Friend WithEvents txtPoidPese5 As System.Windows.Forms.TextBox
    Friend WithEvents txtPoidPese2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPoidPese3 As System.Windows.Forms.TextBox
    Friend WithEvents txtPoidPese1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_PoidPese As System.Windows.Forms.Label
    Friend WithEvents lbl_Temps As System.Windows.Forms.Label
    Friend WithEvents txtTemps6 As MetaM.cMetaM
    Friend WithEvents txtTemps5 As MetaM.cMetaM
    Friend WithEvents txtTemps4 As MetaM.cMetaM
    Friend WithEvents txtTemps3 As MetaM.cMetaM
    Friend WithEvents txtTemps2 As MetaM.cMetaM
    Friend WithEvents txtTemps1 As MetaM.cMetaM

    '=====================================
    ' CONSTANTES PRIVÉES
    '=====================================
    Private Const ID_ONGLRAP1 As Integer = 0 'Le no de l'onglet "Rapport du jury - 1ere partie"
    ''' <summary>
    ''' Each value is a zero-based tab number, so together the five constants run from 0 to 4 with
    ''' no gap, the same span as tabPage0 to tabPage4.
    ''' </summary>
    Private Const ID_ONGLRAP2 As Integer = 1 'Le no de l'onglet "Rapport du jury - 2e partie"
    Private Const ID_ONGLRAP3 As Integer = 2 'Le no de l'onglet "Rapport du jury - 3e partie"
    Private Const ID_ONGLINFR As Integer = 3 'Le no de l'onglet "Informations contextuelles"
    Private Const ID_ONGLCONT As Integer = 4 'Le no de l'onglet "Contestation"

    '==================================================
    '  Variables privées pour la gestion de l'interface
    '==================================================

    Private mbModiDateHeur As Boolean 'Activé seulement quand on modifie manuellement les dates et heure (plus pratique pour la gestion des données)

End Class
