''' <summary>
''' Holds the application-wide enumerations, numeric and date constants, field colours and format
''' variables shared by the forms. The values are grouped into enums for modes, controls, buttons
''' and cell types, plus plain constants for sizes, rights and timers. Some members are Public
''' variables rather than Const, so they can be set or changed at run time. Enum values are
''' positional unless given explicitly. Inserting a member therefore renumbers every member after
''' it, and stored or compared numbers would then change.
''' </summary>
Public Module mdlConstantes

    ''********************************************************************************************************************
    ''*******************************   COMMENCEZ LES MISES A JOUR SOUS CETTE LIGNE   ************************************
    ''********************************************************************************************************************

    Public Enum E_IconErreur
        ''' <summary>
        ''' Starting at 1 numbers the remaining icons 2 to 5.
        ''' </summary>
        ICON_INFORMATION = 1
        ICON_INTERROGATION
        ICON_EXCLAMATION
        ICON_CROIX
        ICON_VU
    End Enum

    Public Enum E_TypeControle
        ''' <summary>
        ''' Numbering runs from 1 to 17, so TC_RADIOBUTTON is 17.
        ''' </summary>
        TC_TEXT = 1
        TC_LABEL
        TC_COMBO
        TC_CHECK
        TC_GROUPBOX '-> NON UTILISE
        TC_DATE
        TC_D2
        TC_TEXTMULTI
        TC_JAUGE
        TC_BUTTON
        TC_CODEMAX
        TC_FRAME
        TC_SPREAD
        TC_TABONGLET
        TC_NUMERIC
        TC_TIME
        TC_RADIOBUTTON
    End Enum

    Public Enum E_ModeHabil
        ''' <summary>
        ''' Values run from 2 to 8. No member is 0 or 1.
        ''' </summary>
        modVoir = 2
        modAfficher = 3
        modCreer = 4
        modModifier = 5
        modSupprimer = 6
        modDupliquer = 7
        modEditer = 8
    End Enum

    Public Enum E_Mode
        ''' <summary>
        ''' Zero-based, so a variable of this type that is never assigned reads as
        ''' MODE_CONSULTATION.
        ''' </summary>
        MODE_CONSULTATION
        MODE_CREATION
        MODE_MODIFICATION
        MODE_SUPPRESSION
        MODE_DUPLICATION
        MODE_SAISIESPREAD
    End Enum

    Public Enum E_ModeBis
        MODE_PREPARATION
        MODE_ENCOURS
        MODE_ENREGISTREMENT
        MODE_ANNULATION
    End Enum

    Public Enum E_EtatCtl
        ETAT_VISIBLE
        ETAT_ENABLED
    End Enum

    ''' <summary>
    ''' Fixed negative values used as markers. Compared by equality, a genuine value equal to one of
    ''' them cannot be told apart from the marker.
    ''' </summary>
    Public Const INTEGERNULL As Int32 = -9999999
    Public Const SINGLENULL As Single = -1E+07
    Public ReadOnly DATEDEBUDEFAUT As DateTime = #1/1/1850#
    Public ReadOnly DATEFIN_DEFAUT As DateTime = #12/31/2099#
    ''' <summary>
    ''' DATENULL lies before DATEDEBUDEFAUT, so it falls outside the default start-to-end range.
    ''' </summary>
    Public ReadOnly DATENULL As DateTime = #1/1/1000#

    ''' <summary>
    ''' These variables have no initializer and stay Nothing or 0 until assigned at run time, so
    ''' they must be set before any formatting reads them.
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

    Public Enum E_Button
        BTN_NAVIGATION
        BTN_GESTION
        BTN_VALIDATION
        BTN_FERMER
        BTN_LBLMODE
    End Enum

    Public Enum E_ModeService
        SERVICE_R
        SERVICE_D
        SERVICE_D2
    End Enum

    Public Enum E_ServiceVisu
        VISU_R
        VISU_LISTE
        VISU_RECHERCHE
    End Enum

    Public Enum E_IdxButtonGestion
        ''' <summary>
        ''' Starting at -1 makes IDX_CREER 0 and IDX_FERMER 12.
        ''' </summary>
        IDX_ALL_GESTION = -1
        IDX_CREER
        IDX_MODIFIER
        IDX_SUPPRIMER
        IDX_DUPLIQUER
        IDX_PREMIER
        IDX_PRECEDENT
        IDX_SUIVANT
        IDX_DERNIER
        IDX_LISTE
        IDX_SET_POS
        IDX_ENREGISTRER
        IDX_ANNULER
        IDX_FERMER
    End Enum

    Public Enum E_IdxButtonOnglet
        IDX_ONGLETAFFICHER
        IDX_ONGLETAJOUTER
        IDX_ONGLETPRECISER
        IDX_ONGLETRETIRER
        IDX_ONGLETMODIFIER
        IDX_ONGLETANNULER
    End Enum

    Public Enum E_CellType
        ''' <summary>
        ''' The values are not contiguous, and negative ones are mixed with positive ones. CT_EDIT
        ''' is 1 although it is listed after CT_DATETIME (2).
        ''' </summary>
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
        CT_CHECK = 10
        CT_POURCENT = 14
        CT_GENERAL = 16
    End Enum

    Public Const COMBOBOX_MAX_ITEMS As Integer = 20

    '-> Couleurs
    Public CHAMP_OBLIGATOIRE As Color = Color.LightCyan
    ''' <summary>
    ''' Computed once by ChangeColorBrightness when the module is first used. It is a variable, not
    ''' a constant, so it can be reassigned.
    ''' </summary>
    Public CHAMP_NON_OBLIGATOIRE As Color = ChangeColorBrightness(Color.GreenYellow, 0.8)
    Public CHAMP_NON_MODIFIABLE As Color = Color.LavenderBlush
    Public CHAMP_MODE_CONSULTATION As Color = SystemColors.Window '&H80000005

    '-> Types d'outils
    Public Const TS_TABL As Integer = 0
    Public Const TS_LIEN As Integer = 1
    Public Const TS_SEQU As Integer = 2

    '-> Tailles des fenêtres
    Public Const BTN_TOP As Integer = 75
    Public Const BTN_HEIGHT As Integer = 375
    Public Const BTN_WIDTH As Integer = 1035
    Public Const BTN_WIDTH_NAV As Integer = 495

    '-> Types de sprdEtats
    Public Const ETAT_MODE_FEN As Integer = 0
    Public Const ETAT_MENU As Integer = 1
    Public Const ETAT_VERROU_IN As Integer = 2
    Public Const ETAT_VERROU_OUT As Integer = 3
    Public Const ETAT_EDITION_IN As Integer = 4
    Public Const ETAT_EDITION_OUT As Integer = 5

    Public Enum E_QuickBox
        QB_AUCUNE
        QB_NON_OBLI
        QB_OBLI
    End Enum

    '----> MODE COPIE DES SPREADS
    Public Const TYPE_EDIT_SPRD As String = "S"
    Public Const TYPE_EDIT_COPY As String = "C"

    '----> DROITS
    Public Const CODE_OUTI_FENETRE As String = "F"
    Public Const CODE_OUTI_TOUT As String = "T"

    '----> TYPE DROITS
    Public Const CODE_DROI_AUTO As String = "A"
    Public Const CODE_DROI_PROP As String = "P"
    Public Const CODE_DROI_COMP As String = "C"

    '----> MASQUE DES DROITS
    Public Const DRT_AUTO As Integer = 1
    Public Const DRT_PROP As Integer = 2
    Public Const DRT_COMP As Integer = 4
    Public Const DRT_TOUS As Integer = 7

    '----> TIMERS
    Public Const TMR_DATESYST As Integer = 1
    Public Const TMR_ACTLOG As Integer = 2
    Public Const TMR_TEST As Integer = 999

    ''********************************************************************************************************************
    ''*******************************   FIN ZONE  DE MODIFICATION     ***************************************************** 
    ''********************************************************************************************************************

End Module
