' Shared definitions for the application: fixed marker values, enumerations for controls, grid
' cells, window modes, rights, services and icons, button geometry and a few Public fields that
' are filled at run time. The only code that runs here is the initialisation of the colour fields,
' which happens when the module is first used. Many enumeration members have explicit numbers. Any
' integer that is stored or compared elsewhere depends on those numbers, so renumbering a member
' changes behaviour.
Imports MetaM

Public Module mdlConstantes

#Region "Constantes diverses"
    ''' <summary>
    ''' INTEGERNULL and SINGLENULL are fixed values far outside ordinary ranges. Code that tests for
    ''' them compares against these constants, so their values must stay as they are.
    ''' </summary>
    Public Const INTEGERNULL As Integer = -9999999
    Public Const SINGLENULL As Single = -10000000.0F
    ''' <summary>
    ''' Button kinds are numbered contiguously from 0 to 4.
    ''' </summary>
    Public Enum E_Button
        BTN_NAVIGATION = 0
        BTN_GESTION = 1
        BTN_VALIDATION = 2
        BTN_FERMER = 3
        BTN_LBLMODE = 4
    End Enum
#End Region

#Region "Constantes Date/Time"
    ''' <summary>
    ''' These are Public fields, not constants. The strings start as Nothing and the positions as 0
    ''' until other code assigns them, so anything that reads them earlier gets those defaults.
    ''' </summary>
    Public SEPARATEUR_MILLIERS As String
    Public SEPARATEUR_DATE As String
    Public SEPARATEUR_TIME As String
    Public MASQUE_DATE As String
    Public MASQUE_DATE_POS_D As Integer
    Public MASQUE_DATE_POS_M As Integer
    Public MASQUE_DATE_POS_Y As Integer
    Public MASQUE_TIME As String
    Public MIN_DATE As String
    Public MAX_DATE As String
    Public MIN_DATE2 As String
    Public MAX_DATE2 As String
    ''' <summary>
    ''' Visual Basic date literals are always month/day/year, whatever the current culture, so
    ''' #12/31/2099# is 31 December 2099.
    ''' </summary>
    Public Const DATEDEBUDEFAUT As DateTime = #1/1/1850#
    Public Const DATEFIN_DEFAUT As DateTime = #12/31/2099#
    Public Const DATENULL As DateTime = #1/1/1000#
#End Region

#Region "Constantes couleurs"
    ''' <summary>
    ''' The colours are Public fields, set when the module is first used, and any of them can be
    ''' reassigned at run time. CHAMP_NON_OBLIGATOIRE is computed by ChangeColorBrightness with a
    ''' factor of 0.8 rather than taken from a named colour.
    ''' </summary>
    Public CHAMP_OBLIGATOIRE As Color = Color.LightCyan
    Public CHAMP_NON_OBLIGATOIRE As Color = ChangeColorBrightness(Color.GreenYellow, 0.8)
    Public CHAMP_NON_MODIFIABLE As Color = Color.LavenderBlush
    Public CHAMP_MODE_CONSULTATION As Color = SystemColors.Window
#End Region

#Region "Constantes Controles"
    ''' <summary>
    ''' Cell types mix negative values (-100 to -104) with a sparse positive series (0, 1, 2, 7 to
    ''' 10, 14, 16). Because the numbers are not contiguous, do not iterate or do arithmetic over
    ''' them, and give any new member a value that is not already used.
    ''' </summary>
    Public Enum E_CellType
        CT_AMOUNT = -100
        CT_INT = -101
        CT_LONG = -102
        CT_MEMO = -103
        CT_FLOAT = -104
        CT_DATE = 0
        CT_DATETIME = 2
        CT_EDIT = 1
        CT_BUTTON = 7
        CT_COMBO = 8
        CT_IMAGE = 9
        CT_CHECK = 10
        CT_POURCENT = 14
        CT_GENERAL = 16
    End Enum

    Public Enum E_TypeControle
        TC_TEXT = 1
        TC_LABEL = 2
        TC_COMBO = 3
        TC_CHECK = 4
        TC_GROUPBOX = 5
        TC_DATE = 6
        TC_D2 = 7
        TC_TEXTMULTI = 8
        TC_JAUGE = 9
        TC_BUTTON = 10
        TC_CODEMAX = 11
        TC_FRAME = 12
        TC_SPREAD = 13
        TC_TABONGLET = 14
        TC_NUMERIC = 15
        TC_TIME = 16
        TC_RADIOBUTTON = 17
    End Enum

    Public Enum E_QuickBox
        QB_AUCUNE = 0
        QB_NON_OBLI = 1
        QB_OBLI = 2
    End Enum

    Public Enum E_EtatCtl
        ETAT_VISIBLE = 0
        ETAT_ENABLED = 1
    End Enum
    ''' <summary>
    ''' Only MODE_PREPARATION is numbered; the others follow implicitly as 1, 2 and 3.
    ''' </summary>
    Public Enum E_ModeBis
        MODE_PREPARATION = 0
        MODE_ENCOURS
        MODE_ENREGISTREMENT
        MODE_ANNULATION
    End Enum
#End Region

#Region "Constantes Tailles"
    Public Const COMBOBOX_MAX_ITEMS As Integer = 20
#End Region

#Region "Constantes Touches"

#End Region

#Region "Constantes sélection ligne"
    Public Const TS_TABL = 0
    Public Const TS_LIEN = 1
    Public Const TS_SEQU = 2
#End Region

#Region "Constantes boutons"
    Public Const BTN_TOP As Integer = 75
    Public Const BTN_HEIGHT As Integer = 375
    Public Const BTN_WIDTH As Integer = 1035
    Public Const BTN_WIDTH_NAV As Integer = 495
#End Region

#Region "Constantes Etat d'une fenêtre "
    Public Const ETAT_MODE_FEN = 0
    Public Const ETAT_MENU = 1
    Public Const ETAT_VERROU_IN = 2
    Public Const ETAT_VERROU_OUT = 3
    Public Const ETAT_EDITION_IN = 4
    Public Const ETAT_EDITION_OUT = 5
#End Region

#Region "Constantes Menus"

#End Region

#Region "Constantes Menus Outils rapides"
    Public Const TYPE_EDIT_SPRD As String = "S"
    Public Const TYPE_EDIT_COPY As String = "C"

    Public Const CODE_OUTI_FENETRE = "F"
    Public Const CODE_OUTI_TOUT = "T"
#End Region

#Region "Constantes Menus Droits"
    Public Const CODE_DROI_AUTO = "A"
    Public Const CODE_DROI_PROP = "P"
    Public Const CODE_DROI_COMP = "C"
#End Region

#Region "Constantes pour les modes d'habilitation"
    ''' <summary>
    ''' Habilitation modes run from 2 to 8 with no member for 0 or 1, so an uninitialised
    ''' E_ModeHabil (0) matches none of them.
    ''' </summary>
    Public Enum E_ModeHabil
        modVoir = 2
        modAfficher = 3
        modCreer = 4
        modModifier = 5
        modSupprimer = 6
        modDupliquer = 7
        modEditer = 8
    End Enum
#End Region

#Region "Constantes Services"
    Public Enum E_ModeService
        SERVICE_R = 0
        SERVICE_D = 1
        SERVICE_D2 = 2
    End Enum

    ''' <summary>
    ''' No member is numbered, so the values are 0, 1 and 2 in declaration order.
    ''' </summary>
    Public Enum E_ServiceVisu
        VISU_R
        VISU_LISTE
        VISU_RECHERCHE
    End Enum
#End Region

#Region "Constantes Masques"
    ''' <summary>
    ''' Rights are bit flags: 1, 2 and 4 each take one bit, and DRT_TOUS = 1 Or 2 Or 4 = 7. A
    ''' combined value is tested with And; for example, 5 And DRT_PROP gives 0.
    ''' </summary>
    Public Const DRT_AUTO As Integer = 1
    Public Const DRT_PROP As Integer = 2
    Public Const DRT_COMP As Integer = 4
    Public Const DRT_TOUS As Integer = 7
#End Region

#Region "Constantes des TIMER"
    Public Const TMR_DATESYST As Integer = 1
    Public Const TMR_ACTLOG As Integer = 2
    Public Const TMR_TEST As Integer = 999
#End Region

#Region "Constantes icones"
    ''' <summary>
    ''' ErrBox in mdlErreur chooses its caption and mode letter from this value: ICON_INFORMATION
    ''' gives "I", ICON_VU gives "V", and every other member gives "W".
    ''' </summary>
    Public Enum E_IconErreur
        ICON_INFORMATION = 1
        ICON_INTERROGATION = 2
        ICON_EXCLAMATION = 3
        ICON_CROIX = 4
        ICON_VU = 5
    End Enum
#End Region

#Region "Bouton gestion"
    ''' <summary>
    ''' IDX_ALL_GESTION is -1, outside the 0 to 12 range of the individual button indexes, so it can
    ''' never be confused with a single button.
    ''' </summary>
    Public Enum E_IdxButtonGestion
        IDX_ALL_GESTION = -1
        IDX_CREER = 0
        IDX_MODIFIER = 1
        IDX_SUPPRIMER = 2
        IDX_DUPLIQUER = 3
        IDX_PREMIER = 4
        IDX_PRECEDENT = 5
        IDX_SUIVANT = 6
        IDX_DERNIER = 7
        IDX_LISTE = 8
        IDX_SET_POS = 9
        IDX_ENREGISTRER = 10
        IDX_ANNULER = 11
        IDX_FERMER = 12
    End Enum
#End Region

#Region "Bouton Onglets"
    Public Enum E_IdxButtonOnglet
        IDX_ONGLETAFFICHER = 0
        IDX_ONGLETAJOUTER = 1
        IDX_ONGLETPRECISER = 2
        IDX_ONGLETRETIRER = 3
        IDX_ONGLETMODIFIER = 4
        IDX_ONGLETANNULER = 5
    End Enum
#End Region

#Region "Constantes des modes windows"
    ''' <summary>
    ''' Only MODE_CONSULTATION is numbered; the rest take 1 to 5 in declaration order, so inserting
    ''' a member shifts every later value.
    ''' </summary>
    Public Enum E_Mode
        MODE_CONSULTATION = 0
        MODE_CREATION
        MODE_MODIFICATION
        MODE_SUPPRESSION
        MODE_DUPLICATION
        MODE_SAISIESPREAD
    End Enum
#End Region

End Module
