Option Strict Off
Option Explicit On

Imports MetaM.fonctions

Partial Class FBOULE06
    Inherits FBASE001

    Friend Sub New(ByVal DGTree As Integer)
        InitializeComponent()

        ' Kept for Z_FormLoad, which passes it to the rights check and the standard load.
        Branche = DGTree

        'DESCRIPTEURS

        'Pas descritpteur pour la feuille mais un header qui permettra lors du clic sur la feuille de selectionner l'item du Tree correspondant
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)

        NOM_MODULE = "FBOULE06"

        ONGLET_DEFAUT = 0

        ' Five entries, one per tab in order, matching the five letters of TYPE_ONGLET. The fourth
        ' tab is the only frame and the only one on CONRA2.
        TABLE_ONGLET = "MINGEN,MINGEN,MINGEN,CONRA2,MINGEN"

        TYPE_ONGLET = "PPPFP" 'P = PAGE et F = FRAME
        CHAMP_DEFAUT = ""
    End Sub

    Protected Overrides Sub Z_FormLoad()
        Try

            ' The date-and-hour right ("DH", modify mode) is read before the standard load and
            ' stays set even when K_Form_Load fails. It needs DescG from the constructor. If
            ' K_Form_Load returns False, mbUnloaded is left as it was.
            mbModiDateHeur = cHabili.GetDroit(Branche, DescG.CodeOuti, "DH", mdlConstantes.E_ModeHabil.modModifier)

            'Gestion standard de la feuille
            'utilise le nom de module, la table onglet, type onglet, charger les descripteurs CodeS de cette fiche, ouvir la table correspondante, remplir les combo et charger les controles non descripteur dans le code de la fiche
            If Not K_Form_Load(Branche) Then Exit Sub


            'Gestion des Boutons standard
            mbUnloaded = False

        Catch ex As Exception
            ' Errors are stacked with the module and method name and are not rethrown from here.
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub


End Class
