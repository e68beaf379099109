' Declares the shared vocabulary and process-wide state of the application. It holds two
' enumerations of action codes and log codes, value structures for colours, column info, button
' captions and the current user, and reference classes that hold per-window and per-tab context.
' These classes nest into one tree: a T_ContexteG holds a T_ContexteR, a string-keyed dictionary
' of T_ContexteD2 and an integer-keyed dictionary of T_ContexteOnglet; each tab owns a
' T_ContexteD, which in turn owns a T_ContexteQB, while T_ContexteG_Base indexes T_ContexteG and
' T_FenetreService by integer. Constructors only fill defaults, and any list or dictionary they
' leave as Nothing must be created by the caller before use. The module ends with the global
' instances InfoMG, BackColorFenetre, User and PopupM; InfoMG is built at module initialization,
' with InDesign taken from the executable path.
Option Compare Text

Imports System.IO
Imports System.Reflection

Imports BoulesNet.mdlConstantes

''' <summary>
''' Members of a module are shared and can be used anywhere in the project without naming the
''' module, so each field declared at the end holds one value for the whole process.
''' </summary>
Public Module mdlStruct

    ''' <summary>
    ''' Action codes are grouped into numeric bands. The first block has no explicit values and
    ''' takes 0 to 44 from its declaration order, so inserting a name in the middle shifts every
    ''' later value in that block. Up to 55 names can be appended before reaching the explicit 100
    ''' that starts the next band. Any of these values persisted as a number would change with such
    ''' an edit.
    ''' </summary>
    Public Enum E_Action
        FORM_LOAD
        FORM_ACTIVATE
        INIT_FORM
        INIT_FENETRE_R
        INIT_FENETRE_D2
        INIT_CHAMPS
        INIT_ONGLETS
        EFFACER_ECRAN
        CHARGER_ECRAN
        INIT_CONSULTATION
        INIT_MODIFICATION
        INIT_CREATION
        INIT_SUPPRESSION
        INIT_DUPLICATION
        CONTROLE_SAISIE
        FENETRE_CONTROLER
        OBJET_CREER
        OBJET_MODIFIER
        OBJET_SUPPRIMER
        OBJET_DUPLIQUER
        SERVICE_INITIALISER
        QUICK_INITIALISER
        QUICK_INITIALISER_2
        SERVICE_CONTROLER
        SERVICE_CREER
        QUICK_CREER
        SERVICE_RATTACHER
        SERVICE_MSAJ
        EDITION
        EDITION_NC
        EDITION_XDA
        SS_CONTROLE
        SS_INSERT
        SS_UPDATE
        SS_DELETE
        ONGLET_CHARGER
        RESIZE_INIT
        RESIZE_FORM
        RESIZE_CTRL
        POPUP_MENU
        QUESTIONBOX_BTN_D2
        QUESTIONBOX_BTN_D2_TEST
        ERR_GET_DGTREE
        LOAD_MENU
        UNLOAD_MENU

        '************************************************************************
        ' BOUTONS                                                               *
        '************************************************************************
        MAIN_INIT_MENU = 100
        ''' <summary>
        ''' Counting from 100, each name is one more than the previous, so this band runs to 113. It
        ''' stays below the explicit 120 of the next band as long as no more than six names are
        ''' added.
        ''' </summary>
        MAIN_MENU
        MAIN_INIT_FORM
        MAIN_VERR_IN
        MAIN_VERR_OUT
        MAIN_ETATBTN
        MAIN_BRANCHE
        MAIN_ACTIVE_G
        MAIN_EDITION
        MAIN_EXPORTEXCEL
        MAIN_FERMERTOUT
        MAIN_FERMERTOUTSAUF
        MAIN_FERMERBRANCHE
        MAIN_TOAD
        '************************************************************************
        ' Windows XP                                                            *
        '************************************************************************
        MAIN_WINDOWS_ADD = 120
        ''' <summary>
        ''' The band restarts at 120 and runs to 123 for MAIN_WINDOWS_REMOVE_BAR.
        ''' </summary>
        MAIN_WINDOWS_MODIFY
        MAIN_WINDOWS_REMOVE
        MAIN_WINDOWS_REMOVE_BAR

        '************************************************************************
        ' BRANCHES                                                              *
        '************************************************************************
        ' FONCTION DESCENDANTS DU BANDEAU
        BRANCHE_DESCG = 200
        ' Actions
        ACTI_CREER_AVANT
        ''' <summary>
        ''' After BRANCHE_DESCG at 200 the values count on without a gap, from 201 up to 217 for
        ''' ACTI_QUITTER_OCCU. Each AVANT and APRES pair therefore sits on consecutive numbers, for
        ''' example 203 and 204 for the MODIFIER pair.
        ''' </summary>
        ACTI_CREER_APRES
        ACTI_MODIFIER_AVANT
        ACTI_MODIFIER_APRES
        ACTI_SUPPRIMER_AVANT
        ACTI_SUPPRIMER_APRES
        ACTI_DUPLIQUER_AVANT
        ACTI_DUPLIQUER_APRES
        ACTI_SS_INSERT_APRES
        ACTI_SS_UPDATE_AVANT
        ACTI_SS_UPDATE_APRES
        ACTI_SS_DELETE_AVANT
        ACTI_FLX_LIER_APRES
        ACTI_FLX_PRECISER_AVANT
        ACTI_FLX_PRECISER_APRES
        ACTI_FLX_DETACHER_AVANT
        ACTI_QUITTER_OCCU


        '************************************************************************
        ' Customisation exceptionnelle                                          *
        '************************************************************************
        CUSTOM_1 = 500
        ''' <summary>
        ''' Counting from 500, the custom codes occupy 500 to 508, with CUSTOM_9 at 508.
        ''' </summary>
        CUSTOM_2
        CUSTOM_3
        CUSTOM_4
        CUSTOM_5
        CUSTOM_6
        CUSTOM_7
        CUSTOM_8
        CUSTOM_9


    End Enum

    ''' <summary>
    ''' Every log code has an explicit value, so declaration order does not matter, but values are
    ''' not unique. END_LIST_WITH_WARNING, ERR_RECOPIE_WARNING and ERR_SAVE_AS_PDF are all 902;
    ''' ERR_SPRD_FOR_LOOP and ERR_COPY_PATH_NOT_EXIST are both 940; ERR_SPRD_EXEC_REQU_SPRD and
    ''' ERR_FTP are both 950. A stored 902 cannot be mapped back to one name, and a Select Case
    ''' naming two of them reaches only the first branch that lists that value.
    ''' </summary>
    Public Enum E_XDA_Log
        START_XDA = 0
        START_LIST = 1
        EXECUTION_LIST = 10
        DATA = 20
        DATA_CRC = 25
        MAIL_TO = 30
        MAIL_CC = 31
        ZIP_MAIL = 35
        MAIL_DEVELOPMENT = 38
        MAIL_NO_RECIPIENT = 39
        COPY = 40
        ZIP_COPY = 45
        FTP = 50
        ZIP_FTP = 55
        END_LIST = 900
        END_LIST_WITH_WARNING = 902
        LIST_ALREADY_RUNNING = 901
        ERR_RECOPIE_WARNING = 902
        ERR_SAVE_AS_PDF = 902
        ERR_SAVE_AS_XLS = 903
        ERR_SAVE_AS_TXT = 904
        LIST_EMPTY = 909
        ERR_OUTDIR_NOT_EXIST = 910
        ERR_SPRD_EXEC_SQL = 930
        ERROR_LIST = 998
        ERR_RECOPIE_TRAITE_PARAM = 913
        ERR_RECOPIE_CREATE_SQL = 914
        ERR_RECOPIE_EXEC_SQL = 915
        ERR_RECOPIE_FOR_LOOP = 916
        ERR_RECOPIE_EXEC_REQU_SPRD = 917
        ERR_RECOPIE_TRAITE_FILE = 918
        ERR_RECOPIE_CANCEL = 912
        ERR_SPRD_TRAITE_PARAM = 911
        ERR_SPRD_CREATE_SQL = 919
        ERR_SPRD_FOR_LOOP = 940
        ERR_SPRD_EXEC_REQU_SPRD = 950
        ERR_SPRD_TRAITE_FILE = 960
        ''' <summary>
        ''' The 890 to 894 range holds the next-execution codes, kept apart from the 9xx ranges used
        ''' for errors and list ends.
        ''' </summary>
        NEXT_LAST_EXECUTION = 890
        ERR_GETNEXTDATE = 891
        ERR_GETNEXTDATE_ALLMONTHS = 892
        ERR_GETNEXTDATE_ALLXMONTHS = 893
        ERR_GETNEXTDATE_ALLYEARS = 894

        ' Mail
        ERR_MAIL_SEND = 920
        ''' <summary>
        ''' The mail codes share the 930s with ERR_SPRD_EXEC_SQL at 930 and XDA_DELETE_FILE at 931.
        ''' A range test from 930 to 939 would therefore not isolate mail failures.
        ''' </summary>
        ERR_MAIL_HOST = 932
        ERR_MAIL_EMAIL = 933
        ERR_MAIL_SQL_TO_CC = 934
        ERR_MAIL_GENERAL = 939
        ' Copy
        ERR_COPY_PATH_NOT_EXIST = 940
        ''' <summary>
        ''' Copy codes run from 940 to 949, and 940 is also the value of ERR_SPRD_FOR_LOOP.
        ''' </summary>
        ERR_COPY = 941
        ERR_COPY_PATH_NOT_SPECIFIED = 942
        ERR_COPY_GENERAL = 949
        ' FTP
        ERR_FTP = 950
        ''' <summary>
        ''' FTP codes run from 950 to 959, and 950 is also the value of ERR_SPRD_EXEC_REQU_SPRD.
        ''' </summary>
        ERR_FTP_2 = 951
        ERR_FTP_3 = 952
        ERR_FTP_GENERAL = 959
        ERR_GENERAL_FAILURE = 990
        XDA_DELETE_FILE = 931
        END_XDA = 999
    End Enum

    ''' <summary>
    ''' As a value type, assigning it copies all five colours plus the label colour and text, so
    ''' changing a copy does not affect BackColorFenetre. Fields that are never set stay Color.Empty
    ''' or Nothing.
    ''' </summary>
    Public Structure T_COULEUR_APPL
        'Array couleurs pour Degradé
        Public Color1 As System.Drawing.Color
        Public Color2 As System.Drawing.Color
        Public Color3 As System.Drawing.Color
        Public Color4 As System.Drawing.Color
        Public Color5 As System.Drawing.Color

        Public ColorLabel As System.Drawing.Color
        Public TextLabel As String
    End Structure

#Region "INFOTABLE"
    ''' <summary>
    ''' Describes one table column. As a structure it is copied whole on assignment, and an unset
    ''' instance has Nothing strings, zero sizes and IsLong False.
    ''' </summary>
    Public Structure T_INFOTABL
        Public ColumnName As String
        Public DataType As String
        Public ColumnSize As Integer
        Public NumericPrecision As Integer
        Public ProviderType As Integer
        Public IsLong As Boolean
    End Structure
#End Region

#Region "T_InfoMGBtn"
    ''' <summary>
    ''' Holds the caption strings for modes and buttons. T_InfoMG creates it with New, which for a
    ''' structure leaves every caption Nothing until it is filled in.
    ''' </summary>
    Public Structure T_TradBtnMG
        Public MODE_S_CONSULTATION As String
        Public MODE_S_CREATION As String
        Public MODE_S_MODIFICATION As String
        Public MODE_S_SUPPRESSION As String
        Public MODE_S_DUPLICATION As String
        Public BTN_CAP_MODIFIER_LISTE As String
        Public BTN_CAP_ANNULER As String
        Public BTN_CAP_ENREGISTRER As String
        Public BTN_CAP_AJOUTER_LIEN As String
        Public BTN_CAP_AJOUTER_FILS As String
        Public BTN_CAP_AFFICHER As String
        Public BTN_CAP_RETIRER As String
        Public BTN_CAP_PRECISER As String
        Public BTN_CAP_RECHERCHER As String
        Public BTN_CAP_SELECTIONNER As String
        Public BTN_CAP_RATTACHER As String
        Public BTN_CAP_FERMER As String
        Public BTN_CAP_CREER As String
        Public BTN_CAP_MODIFIER As String
        Public BTN_CAP_SUPPRIMER As String
        Public BTN_CAP_DUPLIQUER As String
        Public BTN_CAP_LISTE As String
    End Structure

#End Region

#Region "G_USER"
    ''' <summary>
    ''' Copying a T_User duplicates its strings and flags but not LockID: both copies point to the
    ''' same dictionary, so a lock added through one copy is seen through the other. The
    ''' module-level User starts with LockID set to Nothing, so a dictionary must be assigned before
    ''' locks are added.
    ''' </summary>
    Public Structure T_User
        Public ID As String
        Public Code As String
        Public Pren As String
        Public Nom As String
        Public CRC As Integer
        Public PROD_MG As String
        'chaine de nombre qui identifie les LOT lockés
        Public LockID As Dictionary(Of Integer, String)
        Public Historisation As Boolean
        Public IDPrfx As String
    End Structure
#End Region

#Region "Context D2"
    ''' <summary>
    ''' Describes one criterion column of a D2 context. Both constructors are Friend, so only this
    ''' assembly can create instances. Neither constructor sets RechercheExists, so it starts False.
    ''' The parameterless form gives an optional, non-uppercase CT_EDIT cell with list source VISU_R
    ''' and empty query, default and operator.
    ''' </summary>
    Public Class T_ContexteD2Champs
        Public ListCrit As E_ServiceVisu
        Public Requete As String
        Public TypeCellule As E_CellType
        Public ValeurDefaut As String
        Public OperateurDefaut As String
        Public Obligatoire As Boolean
        Public Majuscule As Boolean
        Public RechercheSimilitude As Boolean
        Public RechercheExists As Boolean

        ''' <summary>
        ''' Copies each argument into its field. RechercheSimilitude is forced to False, so a
        ''' similarity search must be switched on after construction.
        ''' </summary>
        Friend Sub New(eVisu As E_ServiceVisu, eTypeCellule As E_CellType, sRequete As String, sValeurDefaut As String, sOperateurDefaut As String, bObligatoire As Boolean, bMajuscule As Boolean)
            ListCrit = eVisu
            TypeCellule = eTypeCellule
            Requete = sRequete
            ValeurDefaut = sValeurDefaut
            OperateurDefaut = sOperateurDefaut
            Majuscule = bMajuscule
            Obligatoire = bObligatoire
            RechercheSimilitude = False
        End Sub

        Friend Sub New()
            ListCrit = E_ServiceVisu.VISU_R
            Majuscule = False
            Obligatoire = False
            OperateurDefaut = ""
            Requete = ""
            TypeCellule = E_CellType.CT_EDIT
            ValeurDefaut = ""
            RechercheSimilitude = False
        End Sub
    End Class

    ''' <summary>
    ''' DescChamps is left Nothing, so code adding column descriptions must first assign a new List.
    ''' Every clause, label and tag string starts empty rather than Nothing, so members such as
    ''' Length can be read on a fresh instance.
    ''' </summary>
    Public Class T_ContexteD2
        Public D2Tag As String
        Public Titre As String
        Public Libelles As String
        Public Tailles As String
        Public Champs As String
        Public FromClause As String
        Public WhereClause As String
        Public OrderClause As String
        Public ColoRame As String
        Public DescChamps As List(Of T_ContexteD2Champs)
        Public PreRecherche As Boolean
        Public DirectSearch As String

        Friend Sub New()
            Champs = ""
            ColoRame = ""
            D2Tag = ""
            DescChamps = Nothing
            FromClause = ""
            Libelles = ""
            OrderClause = ""
            PreRecherche = False
            Tailles = ""
            Titre = ""
            WhereClause = ""
            DirectSearch = ""
        End Sub
    End Class

#End Region

#Region "TradChampsEcran"
    ''' <summary>
    ''' Ties a tag and a control type to a form control. The constructor sets only Ctl, so CETag
    ''' stays Nothing and TypeControl keeps its zero default until assigned.
    ''' </summary>
    Public Class T_TradChampsEcran
        Public CETag As String
        Public TypeControl As E_TypeControle
        Public Ctl As System.Windows.Forms.Control

        Public Sub New(ctrl As System.Windows.Forms.Control)
            Ctl = ctrl
        End Sub
    End Class

#End Region

#Region "ChampsEcran"
    ''' <summary>
    ''' Describes one on-screen field and its database column. The constructor marks the field
    ''' active in selection, modification and creation alike, so a caller restricts it by clearing
    ''' flags rather than setting them. It starts with Longueur 0, TypeControl TC_TEXT and IDCombo
    ''' Nothing, so that list must be created before ids are added.
    ''' </summary>
    Public Class T_ChampsEcran
        Public CETag As String
        Public ChampBase As String
        Public TableSecond As String
        Public EnSelection As Boolean
        Public EnModification As Boolean
        Public EnCreation As Boolean
        Public ValeurBase As String
        Public TypeControl As E_TypeControle
        Public Obligatoire As Boolean
        Public Requete As String
        Public ListeValeurs As String
        Public ValeurDefaut As String
        Public Longueur As Integer
        Public NumOnglet As String
        Public Majuscule As Boolean
        Public IDCombo As List(Of String)
        Public Ctl As System.Windows.Forms.Control
        'Effacer
        Public DirectSearchD2OldText As String

        Friend Sub New()
            CETag = ""
            ChampBase = ""
            Ctl = Nothing
            DirectSearchD2OldText = ""
            EnCreation = True
            EnModification = True
            EnSelection = True
            IDCombo = Nothing
            ListeValeurs = ""
            Longueur = 0
            Majuscule = False
            NumOnglet = ""
            Obligatoire = False
            Requete = ""
            TableSecond = ""
            TypeControl = E_TypeControle.TC_TEXT
            ValeurBase = ""
            ValeurDefaut = ""
        End Sub
    End Class

#End Region

#Region "Context D et QB"
    ''' <summary>
    ''' Column description for a D context, with three Friend constructors. The eight-argument one
    ''' sets the search list explicitly. The six-argument one takes ChampBase but fixes ListCrit to
    ''' VISU_R, OperateurDefaut to empty and Majuscule to False. The parameterless one gives an
    ''' unlocked, optional CT_EDIT cell.
    ''' </summary>
    Public Class T_ContexteDChamps
        Public ListCrit As E_ServiceVisu
        Public Requete As String
        Public TypeCellule As E_CellType
        Public ValeurDefaut As String
        Public OperateurDefaut As String
        ''' <summary>
        ''' The initializer runs before any constructor body, so the eight-argument constructor,
        ''' which does not set ChampBase, still leaves it empty rather than Nothing.
        ''' </summary>
        Public ChampBase As String = ""
        Public Obligatoire As Boolean
        Public Majuscule As Boolean
        Public Locked As Boolean
        Public RechercheSimilitude As Boolean
        Public RechercheExists As Boolean

        ''' <summary>
        ''' RechercheExists is not set in any of the three constructors and stays False.
        ''' </summary>
        Friend Sub New(eVisu As E_ServiceVisu, eTypeCellule As E_CellType, sRequete As String, sValeurDefaut As String, sOperateurDefaut As String, bObligatoire As Boolean, bMajuscule As Boolean, bLocked As Boolean)
            ListCrit = eVisu
            TypeCellule = eTypeCellule
            Requete = sRequete
            ValeurDefaut = sValeurDefaut
            OperateurDefaut = sOperateurDefaut
            Majuscule = bMajuscule
            Obligatoire = bObligatoire
            Locked = bLocked
            RechercheSimilitude = False
        End Sub

        Friend Sub New(eTypeCellule As E_CellType, sRequete As String, sValeurDefaut As String, bObligatoire As Boolean, bLocked As Boolean, sChampBase As String)
            ChampBase = sChampBase
            ListCrit = E_ServiceVisu.VISU_R
            TypeCellule = eTypeCellule
            Requete = sRequete
            ValeurDefaut = sValeurDefaut
            OperateurDefaut = ""
            Majuscule = False
            Obligatoire = bObligatoire
            Locked = bLocked
            RechercheSimilitude = False
        End Sub

        Friend Sub New()
            ChampBase = ""
            ListCrit = E_ServiceVisu.VISU_R
            TypeCellule = E_CellType.CT_EDIT
            Requete = ""
            ValeurDefaut = ""
            OperateurDefaut = ""
            Majuscule = False
            Obligatoire = False
            Locked = False
            RechercheSimilitude = False
        End Sub
    End Class

    ''' <summary>
    ''' Minimal cell description for a quick box. The four-argument constructor copies its
    ''' arguments; the parameterless one gives an optional CT_EDIT cell with an empty query and
    ''' default.
    ''' </summary>
    Public Class T_ContexteQBChamps
        Public Requete As String
        Public TypeCellule As E_CellType
        Public ValeurDefaut As String
        Public Obligatoire As Boolean

        Friend Sub New(eTypeCellule As E_CellType, sRequete As String, sValeurDefaut As String, bObligatoire As Boolean)
            TypeCellule = eTypeCellule
            Requete = sRequete
            ValeurDefaut = sValeurDefaut
            Obligatoire = bObligatoire
        End Sub

        Friend Sub New()
            Requete = ""
            TypeCellule = E_CellType.CT_EDIT
            ValeurDefaut = ""
            Obligatoire = False
        End Sub
    End Class

    ''' <summary>
    ''' Affichee starts True, so a new quick box context counts as shown until it is cleared.
    ''' DescChamps and frm begin as Nothing and must be supplied before use.
    ''' </summary>
    Public Class T_ContexteQB
        Public Champs As String
        Public Libelles As String
        Public DescChamps As List(Of T_ContexteQBChamps)
        Public frm As FSERVIC2
        Public Affichee As Boolean
        Public DepuisOnglet As Boolean

        Friend Sub New()
            Affichee = True
            Champs = ""
            DepuisOnglet = False
            DescChamps = Nothing
            frm = Nothing
            Libelles = ""
        End Sub
    End Class

    ''' <summary>
    ''' DescChamps starts as Nothing, but QB is created at once, so a fresh instance's QB.Champs can
    ''' be read without a null check. QBObli starts at QB_AUCUNE and MultiRatt at False.
    ''' </summary>
    Public Class T_ContexteD
        Public Titre As String
        Public Libelles As String
        Public Tailles As String
        Public Champs As String
        Public FromClause As String
        Public WhereClause As String
        Public OrderClause As String
        Public ColoRame As String
        Public DescChamps As List(Of T_ContexteDChamps)
        Public QB As T_ContexteQB
        Public QBObli As E_QuickBox
        Public MultiRatt As Boolean
        Public ChampsObligatoires As String
        Public PreRecherche As Boolean

        Friend Sub New()
            Champs = ""
            ChampsObligatoires = ""
            ColoRame = ""
            DescChamps = Nothing
            FromClause = ""
            Libelles = ""
            MultiRatt = False
            OrderClause = ""
            PreRecherche = False
            QB = New T_ContexteQB
            QBObli = E_QuickBox.QB_AUCUNE
            Tailles = ""
            Titre = ""
            WhereClause = ""
        End Sub
    End Class

#End Region

#Region "Context Onglet"
    ''' <summary>
    ''' Per-tab context. The constructor creates D, and through D also D.QB, so every new tab
    ''' carries a ready nested context. The four EtatBoutOngl flags start True and the other flags
    ''' False; TabPage stays Nothing until a page is attached, and NbLignes starts at 0.
    ''' </summary>
    Public Class T_ContexteOnglet
        Public Libelles As String
        Public Libelles0 As String
        Public Champs As String
        Public Tailles As String
        Public TaillesVisu As String
        Public Visibles As String
        Public FromClause As String
        Public WhereClause As String
        Public GroupByClause As String
        Public OrderClause As String
        Public D As T_ContexteD
        Public EnCreation As Boolean
        Public EnConsultationSeule As Boolean
        Public TabToNextCtl As Boolean
        Public DontDoDesignButton As Boolean
        Public LibelleBoutonAjouter As String
        Public LibelleBoutonAfficher As String
        Public LibelleBoutonPreciser As String
        Public LibelleBoutonRetirer As String
        Public LibelleBoutonModifierListe As String
        Public LibelleMessageRetirer As String
        Public Resize As Boolean
        Public TableZ As String
        Public ID As String
        Public TabPage As System.Windows.Forms.TabPage
        Public Refresh As Boolean
        Public NbLignes As Integer
        Public EtatBoutOnglAjou As Boolean
        Public EtatBoutOnglSupp As Boolean
        Public EtatBoutOnglModi As Boolean
        Public EtatBoutOnglAffi As Boolean

        Friend Sub New()
            Champs = ""
            D = New T_ContexteD
            DontDoDesignButton = False
            EnConsultationSeule = False
            EnCreation = False
            EtatBoutOnglAffi = True
            EtatBoutOnglAjou = True
            EtatBoutOnglModi = True
            EtatBoutOnglSupp = True
            FromClause = ""
            GroupByClause = ""
            ID = ""
            LibelleBoutonAfficher = ""
            LibelleBoutonAjouter = ""
            LibelleBoutonModifierListe = ""
            LibelleBoutonPreciser = ""
            LibelleBoutonRetirer = ""
            LibelleMessageRetirer = ""
            Libelles = ""
            Libelles0 = ""
            NbLignes = 0
            OrderClause = ""
            Refresh = False
            Resize = False
            TableZ = ""
            TabPage = Nothing
            TabToNextCtl = False
            Tailles = ""
            TaillesVisu = ""
            Visibles = ""
            WhereClause = ""
        End Sub
    End Class
#End Region

#Region "CONTEXTE R"
    ''' <summary>
    ''' Like the D2 criterion class, but it also keeps what was entered. ValeurSaisie and
    ''' OperateurSaisi start empty in both constructors and are held apart from the default value
    ''' and operator. RechercheExists is set by neither constructor and starts False.
    ''' </summary>
    Public Class T_ContexteRChamps
        Public ListeCriteres As E_ServiceVisu
        Public Requete As String
        Public ValeurDefaut As String
        Public OperateurDefaut As String
        Public TypeCellule As E_CellType
        Public Obligatoire As Boolean
        Public Majuscule As Boolean
        Public RechercheSimilitude As Boolean
        Public RechercheExists As Boolean
        Public ValeurSaisie As String
        Public OperateurSaisi As String

        Friend Sub New(eVisu As E_ServiceVisu, eTypeCellule As E_CellType, sRequete As String, sValeurDefaut As String, sOperateurDefaut As String, bObligatoire As Boolean, bMajuscule As Boolean)
            ListeCriteres = eVisu
            TypeCellule = eTypeCellule
            Requete = sRequete
            ValeurDefaut = sValeurDefaut
            OperateurDefaut = sOperateurDefaut
            Majuscule = bMajuscule
            Obligatoire = bObligatoire
            RechercheSimilitude = False
            ValeurSaisie = ""
            OperateurSaisi = ""
        End Sub

        Friend Sub New()
            ListeCriteres = E_ServiceVisu.VISU_R
            Majuscule = False
            Obligatoire = False
            OperateurDefaut = ""
            OperateurSaisi = ""
            Requete = ""
            TypeCellule = E_CellType.CT_EDIT
            ValeurDefaut = ""
            ValeurSaisie = ""
            RechercheSimilitude = False
        End Sub
    End Class

    ''' <summary>
    ''' Creer starts False and DescChamps starts as Nothing, so the list must be assigned before
    ''' criteria are added.
    ''' </summary>
    Public Class T_ContexteR
        Public Titre As String
        Public Libelles As String
        Public Tailles As String
        Public Champs As String
        Public FromClause As String
        Public WhereClause As String
        Public OrderClause As String
        Public Creer As Boolean
        Public DescChamps As List(Of T_ContexteRChamps)
        Public PreRecherche As Boolean
        Public LibelleAucuneOccu As String

        Friend Sub New()
            Champs = ""
            Creer = False
            DescChamps = Nothing
            FromClause = ""
            LibelleAucuneOccu = ""
            Libelles = ""
            OrderClause = ""
            PreRecherche = False
            Tailles = ""
            Titre = ""
            WhereClause = ""
        End Sub
    End Class

#End Region

#Region "TABLES SECONDAIRES"
    ''' <summary>
    ''' A plain triple of strings, filled only through its three-argument Friend constructor.
    ''' </summary>
    Public Class T_TablesSecondaires
        Public Nom As String
        Public Lien As String
        Public Sequence As String

        Friend Sub New(sNom As String, sLien As String, sSequ As String)
            Nom = sNom
            Lien = sLien
            Sequence = sSequ
        End Sub
    End Class
#End Region

#Region "CONTEXTE G_Base"

    ''' <summary>
    ''' Holds a level and a DGTree number. The constructor leaves DG and DS as Nothing, so both
    ''' dictionaries must be assigned before contexts are stored in them under integer keys.
    ''' </summary>
    Public Class T_ContexteG_Base
        Public Niveau As Integer
        Public DGTree As Integer
        Public DG As Dictionary(Of Integer, T_ContexteG)
        Public DS As Dictionary(Of Integer, T_FenetreService)
        Friend Sub New(_Niveau As Integer, _DGTree As Integer)
            Niveau = _Niveau
            DGTree = _DGTree
        End Sub
    End Class

#End Region

#Region "CONTEXTE G"
    ''' <summary>
    ''' Per-window state. The constructor gives a window in consultation mode with a fresh
    ''' T_ContexteR, empty strings, zero counters and Etat True. It leaves D2, Onglets,
    ''' TablesSecond, SubSet and the tab save buffers as Nothing, so each must be created before
    ''' use. ModeBis and OngletSSaveSprdValueTag are not set at all and keep their type defaults.
    ''' </summary>
    Public Class T_ContexteG
        Public LibelleSuppression As String
        Public LibelleSubsetVide As String
        Public LibelleFenetreEdition As String
        Public Sequence As String
        Public Tag As String
        Public Frm As FBASE001
        Public ID As String
        Public CodeOuti As String 'code outil admin
        Public TableA As String
        Public Mode As E_Mode
        Public ModeBis As E_ModeBis 'Car EDIT étant le plus souvent ds le systeme
        Public OngletDefaut As Integer '1 si rien sélectionné
        Public OngletCourant As Integer
        Public NombreOnglets As Integer

        'Lancer une réinitialisation de l'ecran
        Public R As T_ContexteR

        Public D2 As Dictionary(Of String, T_ContexteD2)
        Public Onglets As Dictionary(Of Integer, T_ContexteOnglet)
        Public CurrOngletID As String

        ''' <summary>
        ''' A queue returns values in the order they were enqueued, so reads must mirror the order
        ''' of the writes. It starts as Nothing and has to be created first.
        ''' </summary>
        Public OngletSSaveBout As Queue(Of Boolean)
        ''' <summary>
        ''' Two-dimensional array that stays Nothing until it is dimensioned or assigned, so its
        ''' bounds cannot be read on a fresh context.
        ''' </summary>
        Public OngletSSaveSprd(,) As String
        Public OngletSSaveSprdValueTag(,) As Object

        Public TablesSecond As Dictionary(Of Integer, T_TablesSecondaires)
        Public hWnd As IntPtr
        Public OldID As String

        'les variables subset
        Public SubSet As List(Of String) 'un array avec les id de la fenetre recherche
        ''' <summary>
        ''' PosSubSet starts at 0 while SubSet is Nothing, so the list must exist before the entry
        ''' at this position is read.
        ''' </summary>
        Public PosSubSet As Integer 'position dans le subset
        Public SQLSubSet As String

        Public Etat As Boolean 'Avec la Valeur True (Ancien comportement), On Lance Le Message d'Avertissement
        '                       'Avec la Valeur false, on ferme les fenetres en cours avant de lancer la nouvelle procedure
        Public UnloadMe As Boolean 'Decharger la form ou la rendre invisible
        Public TypeOnglet As String
        Public ListeTableOnglet As String '".RC" ou ".OC" pour savoir si la liste des onglets ouverts est relative à des recurrences (Tache par exemple) ou des occurences (mission ou intervention par exemple)

        Public RequTitrMain As String
        Public D2Courante As String
        Public Empile As Boolean

        Public Droits As Integer

        Public FenetreEdition As String ' pour Edition pendant Process
        ' si =buttonsEditer cela signifie qu'on a appelé l'assistant Edition

        Public Size As System.Drawing.Size 'position de la fenetre avant Réduction dans task bar
        Public Location As System.Drawing.Point


        Friend Sub New()
            R = New T_ContexteR
            CodeOuti = ""
            CurrOngletID = ""
            D2 = Nothing
            D2Courante = ""
            Droits = 0
            Empile = False
            Etat = True
            FenetreEdition = ""
            Frm = Nothing
            hWnd = IntPtr.Zero
            ID = ""
            LibelleFenetreEdition = ""
            LibelleSubsetVide = ""
            LibelleSuppression = ""
            ListeTableOnglet = ""
            Location = New System.Drawing.Point
            Mode = E_Mode.MODE_CONSULTATION
            NombreOnglets = 0
            OldID = ""
            OngletCourant = 0
            OngletDefaut = 0
            Onglets = Nothing
            OngletSSaveBout = Nothing
            OngletSSaveSprd = Nothing
            PosSubSet = 0
            R = New T_ContexteR
            RequTitrMain = ""
            Sequence = ""
            Size = New System.Drawing.Size
            SQLSubSet = ""
            SubSet = Nothing
            TableA = ""
            TablesSecond = Nothing
            Tag = ""
            TypeOnglet = ""
            UnloadMe = False
        End Sub
    End Class


#End Region

#Region "Contexte de la Fenetre de Service"
    ''' <summary>
    ''' Service window state. TestsOK starts True, Mode starts SERVICE_R and the other flags start
    ''' False. SubSet is Nothing, and Pos, which no constructor sets, is an empty size.
    ''' </summary>
    Public Class T_FenetreService
        Public ID As String
        Public SubSet As List(Of String)
        Public TestsOK As Boolean
        Public Mode As E_ModeService

        Public Fermer As Boolean
        Public Creer As Boolean

        Public DepuisG As Boolean
        Public PreRecherche As Boolean

        Public Pos As System.Drawing.Size

        Friend Sub New()
            ID = ""
            SubSet = Nothing
            TestsOK = True
            Mode = E_ModeService.SERVICE_R
            Fermer = False
            Creer = False
            DepuisG = False
            PreRecherche = False
        End Sub
    End Class
#End Region

#Region "POPUP MENU"

    ''' <summary>
    ''' One popup menu entry. Each of the six constructors sets DGTree and fills the remaining
    ''' fields with the same defaults; they differ only in which fields come from arguments. Only
    ''' the seven-argument overload sets OrigActiveForm and Frm from its arguments.
    ''' </summary>
    Public Class T_PopupMenu
        Public Text As String
        Public Key As String
        Public KeyParent As String
        Public DGTree As Integer
        Public Disabled As Boolean
        Public Checked As Boolean
        Public Separation As Boolean
        Public Break As Boolean
        Public OrigActiveForm As Boolean 'Ajout 3-3-04 pour le mode inactif par rapport à la fenetre activée au départ
        Public Frm As clsFormMGBase

        Friend Sub New(iDGTree As Integer)
            DGTree = iDGTree
            Text = ""
            Key = ""
            KeyParent = ""
            Disabled = False
            Checked = False
            Separation = False
            Break = False
            OrigActiveForm = False 'Ajout 3-3-04 pour le mode inactif par rapport à la fenetre activée au départ
            Frm = Nothing 'Ajout 3-3-04 pour le mode inactif par rapport à la fenetre activée au départ
        End Sub

        ''' <summary>
        ''' With bSeparation True this builds a separator entry whose Text and Key stay empty.
        ''' </summary>
        Friend Sub New(iDGTree As Integer, bSeparation As Boolean)
            DGTree = iDGTree
            Text = ""
            Key = ""
            KeyParent = ""
            Disabled = False
            Checked = False
            Separation = bSeparation
            Break = False
            OrigActiveForm = False 'Ajout 3-3-04 pour le mode inactif par rapport à la fenetre activée au départ
            Frm = Nothing 'Ajout 3-3-04 pour le mode inactif par rapport à la fenetre activée au départ
        End Sub

        Friend Sub New(iDGTree As Integer, sText As String, sKey As String)
            DGTree = iDGTree
            Text = sText
            Key = sKey
            KeyParent = ""
            Disabled = False
            Checked = False
            Separation = False
            Break = False
            OrigActiveForm = False 'Ajout 3-3-04 pour le mode inactif par rapport à la fenetre activée au départ
            Frm = Nothing 'Ajout 3-3-04 pour le mode inactif par rapport à la fenetre activée au départ
        End Sub

        ''' <summary>
        ''' The only overload that sets KeyParent; every other overload leaves it empty.
        ''' </summary>
        Friend Sub New(iDGTree As Integer, sText As String, sKey As String, sKeyParent As String)
            DGTree = iDGTree
            Text = sText
            Key = sKey
            KeyParent = sKeyParent
            Disabled = False
            Checked = False
            Separation = False
            Break = False
            OrigActiveForm = False 'Ajout 3-3-04 pour le mode inactif par rapport à la fenetre activée au départ
            Frm = Nothing 'Ajout 3-3-04 pour le mode inactif par rapport à la fenetre activée au départ
        End Sub

        Friend Sub New(iDGTree As Integer, sText As String, sKey As String, bDisabled As Boolean, bChecked As Boolean)
            DGTree = iDGTree
            Text = sText
            Key = sKey
            KeyParent = ""
            Disabled = bDisabled
            Checked = bChecked
            Separation = False
            Break = False
            OrigActiveForm = False 'Ajout 3-3-04 pour le mode inactif par rapport à la fenetre activée au départ
            Frm = Nothing 'Ajout 3-3-04 pour le mode inactif par rapport à la fenetre activée au départ
        End Sub

        Friend Sub New(iDGTree As Integer, sText As String, sKey As String, bDisabled As Boolean, bChecked As Boolean, bOrigActiveForm As Boolean,
        fFrm As clsFormMGBase)
            DGTree = iDGTree
            Text = sText
            Key = sKey
            KeyParent = ""
            Disabled = bDisabled
            Checked = bChecked
            Separation = False
            Break = False
            OrigActiveForm = bOrigActiveForm
            Frm = fFrm
        End Sub

    End Class
#End Region

#Region "TAGMGR"

    ''' <summary>
    ''' Settings for one XDA list. Mail, Copy and FTP are created by their field initializers before
    ''' the constructor body runs, so none of them is Nothing on a new instance. The constructor
    ''' then sets Mode to False, and every other field keeps its type default.
    ''' </summary>
    Public Class T_InfoMGXDA
#Region " T_InfoMGXDA, needed in T_InfoMG"
        ' !!! Keep the below Public data unchanged, as it is needed for checksum
        Public Mode As Boolean    'Developpement: True ; Production: False
        Public Statut As Boolean  'Activated: IsAuthoriseForGroup(....;,n) 
        Public OutDir As String

        Public Libelle As String 'Description de la requete pour vérif par clients.
        Public ID As String 'ID msAccess,  4 chiffres du Module et Nomero de la Liste 
        Public ID_Execution As String 'Identifiant de la session MGA
        Public ID_COUR As String 'Identifiant Batch Multi Utilisateur
        Public ID_Run As String 'Identifiant du User qui a lancé le Batch
        Public TypeEdit As String 'Identifiant du Module (A, F, P)
        Public ID_Recopie As String

        Public Frequence As Integer 'planification
        Public HeureExecution As String 'planification
        Public Intervalle As Integer 'planification
        Public HeureNextExecution As String 'planification

        Public FichierType As String  'Edition ou Extraction
        Public FichierPrefixe As String
        Public FichierNom As String
        Public FichierNomTimeStamp As String
        Public FichierExtension As String
        Public ResultID As String
        Public Checksum As Boolean

        Public Mail As New T_XDAMail
        Public Copy As New T_XDACopy
        Public FTP As New T_XDAFTP

        Public Size2Zip As Integer
        Public Zipped As Boolean
#End Region
#Region "Class needed in T_InfoMGXDA"
        ''' <summary>
        ''' Mail options start disabled, with Host empty, Zip "D" and Zipped False. Port stays 0 and
        ''' the other strings stay Nothing until set.
        ''' </summary>
        Public Class T_XDAMail
            Public Mail As Boolean
            Public Body As String
            Public Subjet As String
            Public [To] As String
            Public CC As String
            Public From As String
            Public Name As String
            Public Host As String
            Public Port As Integer
            Public User As String
            Public PWD As String
            Public TimeStamp As Boolean
            Public Zip As String
            Public Zipped As Boolean

            Public Sub New()
                Mail = False
                Host = ""
                Zip = "D"
                Zipped = False
            End Sub
        End Class

        ''' <summary>
        ''' Copy options start disabled, with an empty Path, Zip "D" and Zipped False.
        ''' </summary>
        Public Class T_XDACopy
            Public Copy As Boolean
            Public Path As String
            Public TimeStamp As Boolean
            Public Zip As String
            Public Zipped As Boolean

            Public Sub New()
                Copy = False
                Path = ""
                Zip = "D"
                Zipped = False
            End Sub
        End Class

        ''' <summary>
        ''' FTP options start disabled with Zip "D". Unlike T_XDACopy, Path and Host are not set and
        ''' start as Nothing, and Port starts at 0.
        ''' </summary>
        Public Class T_XDAFTP
            Public FTP As Boolean
            Public Path As String
            Public Host As String
            Public Port As Integer
            Public User As String
            Public PWD As String
            Public TimeStamp As Boolean
            Public Zip As String
            Public Zipped As Boolean

            Public Sub New()
                FTP = False
                Zip = "D"
                Zipped = False
            End Sub
        End Class
#End Region
        Public Sub New()
            Mode = False
        End Sub
    End Class

#Region "T_InfoMGBtn"
    ''' <summary>
    ''' Toolbar button description with no constructor, so all three strings start as Nothing.
    ''' </summary>
    Public Class T_InfoMGBtnToolBar
        Public CodeOutil As String
        Public IconName As String
        Public Libl As String
    End Class
#End Region

    ''' <summary>
    ''' Process-wide configuration, built once into InfoMG. The constructor takes only the design
    ''' flag and sets almost every other field: strings empty, Environnement "PRD", flags False
    ''' except ImgToolbar_Exists True. ScrnSize, HistTabl, HistObjNoTabl and BtnToolBar are left
    ''' Nothing for callers to create.
    ''' </summary>
    Public Class T_InfoMG
#Region " T_InfoMG "
        Public Tag As String
        Public WinDir As String
        Public WinTempDir As String 'pour MGAutoSave
        Public ExeDir As String
        Public LogFile As String
        Public CleRegistre As String
        Public InDesign As Boolean
        Public CheminEditions As String

        Public VersProg As String
        Public NomProg As String
        Public VersDB As String
        Public CaptionMain As String

        Public DSN As String
        Public DBQ As String
        Public DBReadOnly As Boolean

        Public DebugSQL As Boolean
        Public NbOccuRech As Integer
        Public ScrnSize As Dictionary(Of Integer, System.Drawing.Rectangle)

        'Style bouton 
        Public btnStyle As Integer 'True 3D Flat False 3D

        ' Minuit moins X minutes
        Public MinutesAvantMinuit As Integer

        Public LastPrinterUsed As String
        Public LastDirUsed As String
        ' Pour la Traduction
        Public Traduction As Boolean
        Public LangueActu As String
        Public LangueDev As String
        Public TradBtnMG As T_TradBtnMG

        Public HistTabl As List(Of String)
        Public HistObjNoTabl As List(Of String)
        Public Environnement As String ' Pour savoir si on est dans le dossier 'DEV ou PRD_Dev ou PRD 
        Public AccesSuperV As Boolean ' Pour savoir si on a les droits nécessaires pour ajouter des user et corriger des fautes graves

        'Tablette en mode 'Sans Clavier
        Public TabletMode As Boolean

        ''' <summary>
        ''' The field initializer already creates a T_InfoMGXDA, and the constructor then assigns
        ''' another one, so the instance made in the constructor is the one kept.
        ''' </summary>
        Public XDA As New T_InfoMGXDA
#End Region
#Region "Struct for BtnToolBar"
        Public BtnToolBar As List(Of T_InfoMGBtnToolBar)

        ''' <summary>
        ''' The constructor runs after these initializers and sets the same two values again, so
        ''' changing only these defaults has no effect.
        ''' </summary>
        Public ImgToolbar_Exists As Boolean = True
        Public ImgToolbar_ResourceImage As Image = Nothing
#End Region

        Public Sub New(bInDesign As Boolean)
            InDesign = bInDesign
            AccesSuperV = False
            btnStyle = 0
            CaptionMain = ""
            CheminEditions = ""
            CleRegistre = ""
            DBQ = ""
            DBReadOnly = False
            DebugSQL = False
            DSN = ""
            Environnement = "PRD"
            ExeDir = ""
            HistTabl = Nothing
            HistObjNoTabl = Nothing
            LangueActu = ""
            LangueDev = ""
            LastDirUsed = ""
            LastPrinterUsed = ""
            LogFile = ""
            MinutesAvantMinuit = 0
            NbOccuRech = 0
            ScrnSize = Nothing
            Tag = ""
            ' T_TradBtnMG is a structure, so New yields a value whose captions are all Nothing.
            ' Copying TradBtnMG into a local and changing the copy does not update InfoMG.
            TradBtnMG = New T_TradBtnMG
            Traduction = False
            WinDir = ""
            WinTempDir = ""
            'Tablette en mode 'Sans Clavier
            TabletMode = False
            XDA = New T_InfoMGXDA
            BtnToolBar = Nothing
            ImgToolbar_Exists = True
            ImgToolbar_ResourceImage = Nothing
        End Sub
    End Class

#End Region

#Region "clsComboValue"

    ''' <summary>
    ''' Immutable id and label pair: both values are set once by the constructor and exposed through
    ''' read-only properties, which are Public because they carry no modifier.
    ''' </summary>
    Public Class clsComboValue

        Private _ID As String
        Private _LIBL As String

        ' Propriétés ID et LIBL
        ReadOnly Property ID As String
            Get
                Return _ID
            End Get
        End Property

        ReadOnly Property LIBL As String
            Get
                Return _LIBL
            End Get
        End Property

        Public Sub New(sID As String, sLIBL As String)
            _ID = sID
            _LIBL = sLIBL
        End Sub

    End Class
#End Region

    ''' <summary>
    ''' Built at module initialization. InDesign is True when the full path of the running
    ''' executable matches *\bin\Debug\*. Because of Option Compare Text the match ignores case, so
    ''' a path containing \BIN\DEBUG\ also gives True, while a path under \bin\Release\ gives False.
    ''' </summary>
    Public InfoMG As New T_InfoMG(Process.GetCurrentProcess().MainModule.FileName Like "*\bin\Debug\*")

    ''' <summary>
    ''' Until it is assigned, every colour here is Color.Empty and TextLabel is Nothing.
    ''' </summary>
    Public BackColorFenetre As T_COULEUR_APPL

    ''' <summary>
    ''' Current user record, reached as a module field; its LockID dictionary is Nothing until one
    ''' is assigned.
    ''' </summary>
    Public User As T_User
    ''' <summary>
    ''' Popup entries keyed by integer; this stays Nothing until a dictionary is assigned.
    ''' </summary>
    Public PopupM As Dictionary(Of Integer, T_PopupMenu)

End Module
