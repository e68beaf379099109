Option Compare Text
Option Explicit On
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports DGrid = FarPoint.Win.Spread
Imports MetaM

Module mdlStrings
Const NOM_MODULE As String = "mdlStrings"

    Dim msOldNPA As String
    '---------------------------------------------------------------------------------------
    ' Fonction  :L'un des problèmes du MiniGene est qu'il travaille avec des requêtes SQL
    '            contenant des paramètres issus de l'interface graphique.
    '            Même si je prévois une sécurité par nom d'utilisateur via MSF, ce n'est pas
    '            pour autant qu'il sera impossible pour un utilisateur un tant soit peu
    '            doué de générer des requêtes invalides ou malicieuses accédant à des
    '            informations auxquelles il n'aurait pas accès en utilisant le logiciel
    '            normalement.
    '            Pour éviter ceci on cryptera le fichier contenant les manipulations
    '            permettant d'accéder aux données.
    '---------------------------------------------------------------------------------------
    ' Procédure : CD
    ' DateTime  : 10-18-04 23:57
    '---------------------------------------------------------------------------------------
    Public Function cd(txt As String) As String
        Dim j As Integer
        cd = ""
        For j = 1 To txt.Length Step 1
            'Comme premier essai je crypte sans clé au niveau code
            cd &= ChrW(255 - AscW(txt.Substring(j - 1, 1)) Xor 9 * j Mod (j * 7 Mod (j * 5)) Mod 256)
        Next j
    End Function

    '---------------------------------------------------------------------------------------
    ' Procédure : CD2
    ' DateTime  : 10-20-04 17:45
    '---------------------------------------------------------------------------------------
    '
    Public Function cd2(txt As String, cle As String) As String
        Dim j As Integer
        Dim intLimC As Integer
        'définition des facteurs k
        Dim k1 As Integer = 7
        Dim k2 As Integer = 9
        Dim k3 As Integer = 5
        intLimC = cle.Length
        For j = 1 To intLimC Step 3
            If j Mod 2 = 0 Then k1 += AscW(cle.Substring(j - 1, 1)) \ 2
            If j Mod 2 <> 0 Then k1 += AscW(cle.Substring(j - 1, 1)) - 1
        Next j
        For j = 2 To intLimC Step 3
            If j Mod 2 = 0 Then k2 += CInt(Fix(AscW(cle.Substring(j - 1, 1)) * 1.5))
            If j Mod 2 <> 0 Then k2 += AscW(cle.Substring(j - 1, 1)) + (k1 Mod (3 * j))
        Next j
        For j = 3 To intLimC Step 3
            If j Mod 2 = 0 Then k3 += AscW(cle.Substring(j - 1, 1)) + (k1 Mod 7) \ 2
            If j Mod 2 <> 0 Then k3 += AscW(cle.Substring(j - 1, 1)) + (k2 Mod (5 * j)) - 5
        Next j
        'nouvelle boucle de cryptage
        cd2 = ""
        For j = 1 To txt.Length
            'Maintenant... je crypte avec cle ... ça devient sérieux !
            'ce n'est plus un simple XOR !!! de plus, les facteurs de cryptage/décryptage
            'sont dynamiques au niveau caractère
            cd2 &= ChrW(255 - AscW(txt.Substring(j - 1, 1)) Xor (k1 Mod 18) * j Mod (1 + j * (k2 Mod 19) Mod (1 + j * (k3 Mod 15))) Mod 255)
            'Nota : Comme le premier arg du XOR est une chaine de 8bits on limite les facteurs de
            'l'autre arg à 255 et le mod final sera forcément pas supérieur à 255
            'Le produit de XOR(key1) * 2^n (décalages) est borné à la taille de l'argument
        Next j
    End Function

    '---------------------------------------------------------------------------------------
    ' Procédure : CRC
    ' DateTime  : 03/03/2005 21:27
    '---------------------------------------------------------------------------------------
    '
    Public Function CRC(ByVal s As String) As Integer
        Dim sign As Integer
        Dim len As Integer

        Dim idx As Integer
        Dim CurName As String

        Dim checksum As Integer

        sign = -1
        len = s.Length
        checksum = 0

        For idx = 1 To len
            CurName = s.Substring(idx - 1, 1)
            checksum += ((AscW(CurName) * (len - idx + 1 + (checksum Mod (idx + len))) + AscW(CurName) * idx Mod Math.Abs(checksum - idx)) * sign)
            sign = sign * -1
        Next

        Return -checksum
    End Function

    '---------------------------------------------------------------------------------------
    ' Procédure : gdHeurSyst
    ' DateTime  : 17/06/03 22:12
    ' Objet     : Réception de l'heure système pour affichage
    '---------------------------------------------------------------------------------------
    '
    Public Function gdHeurSyst() As String
        gdHeurSyst = Format(Now, "HH:mm")
    End Function

    '---------------------------------------------------------------------------------------
    ' Procedure : InitCap
    ' DateTime  : 02/01/2002 22:08
    '---------------------------------------------------------------------------------------
    ' 23/04/03 : Correction Nom Composés
    '---------------------------------------------------------------------------------------
    Public Function InitCap(ByVal Mode As E_Mode, ByVal sText As String, Optional ByVal bForceInit As Boolean = False) As String

        If CBool(Mode) Or bForceInit Then                   ' Si x-word
            'On s'assure que les espaces sont bien placés
            sText = sText.Replace("-", "- ")
            sText = sText.Replace("'", "' ")

            sText = StrConv(sText, VbStrConv.ProperCase)

            sText = sText.Replace("De ", "de ")
            sText = sText.Replace("Des ", "des ")
            sText = sText.Replace("Les ", "les ")
            sText = sText.Replace("D' ", "d' ")
            sText = sText.Replace("L' ", "l' ")
            sText = sText.Replace("Le ", "le ")
            sText = sText.Replace("Du ", "du ")
            sText = sText.Replace("La ", "la ")
            sText = sText.Replace("Am ", "am ")
            sText = sText.Replace("Von ", "von ")

            'On remet les espaces bien placés
            sText = sText.Replace("- ", "-")
            sText = sText.Replace("' ", "'")
        End If
        InitCap = sText
    End Function

    '---------------------------------------------------------------------------------------
    ' Function  : TempFileName
    ' DateTime  : 30/03/02-15:01
    ' Objet     : Retourne un nom de fichier temporaire
    ' Remarques : Utilise la fonction Windows "GetTempFileName"
    '---------------------------------------------------------------------------------------
    Public Function TempFileName() As String
        TempFileName = System.IO.Path.GetTempFileName
    End Function
    '---------------------------------------------------------------------------------------
    ' Procédure : W_SplitVirg
    ' DateTime  : 11/06/03 23:09
    '---------------------------------------------------------------------------------------
    Public Function W_SplitVirg(ByVal sExpression As String, ByRef vExpression() As String) As Integer
        Return W_SplitVirg(sExpression, vExpression, ",", "")
    End Function

    '---------------------------------------------------------------------------------------
    ' Procédure : W_SplitVirg                                 [2ème surcharge]
    ' DateTime  : 27/09/2005-23:29
    '---------------------------------------------------------------------------------------
    ' MAJ 31/3/06    :On ajoute "'" en limitateur d'imbrication avec '(' et ')' dans le but    ' de dégrader moins vite les performances de recherchequand elles commencent à accu-
    ' muler de trop nombreux residus .tbc
    '                La variable l'flagCurseur indique si on homes2me dans une chaine de cara-
    '                ctères.
    '---------------------------------------------------------------------------------------
    Public Function W_SplitVirg(ByVal sExpression As String,
                                ByRef vExpression() As String,
                                ByVal Delimiter As String) As Integer
        Return W_SplitVirg(sExpression, vExpression, Delimiter, "")
    End Function
    Public Function W_SplitVirg(ByVal sExpression As String,
                                        ByRef vExpression() As String,
            ByVal Delimiter As String, ByVal Delimiter2 As String) As Integer
        Dim lNivImbric As Integer = 0
        Dim lRet As Integer = 0
        Dim sBuff As String
        Dim flagCurseur As Boolean = False    'Pas dans chaine de cara.
        Dim a As Integer
        Dim lStart As Integer = 0

        ReDim vExpression(W_CommaCount(sExpression, Delimiter, Delimiter2))            'init au nombre de mots.

        For a = 0 To sExpression.Length - 1     'car plus vite qu'avec Mid$
            sBuff = sExpression.Substring(a, 1)
            Select Case sBuff
                Case Delimiter, Delimiter2
                    Select Case sBuff
                        Case ")"
                            If Not flagCurseur Then lNivImbric -= 1
                        Case "'"
                            flagCurseur = Not flagCurseur
                    End Select

                    If lNivImbric = 0 And Not flagCurseur Then             ' pas dans chaine de car & pas imbriqué
                        'MODIF 26/05/01
                        vExpression(lRet) = sExpression.Substring(lStart, a - lStart)                 'On n'extrait pas les virgules
                        lStart = a + 1
                        lRet += 1
                    End If

                    Select Case sBuff
                        Case "("
                            If Not flagCurseur Then lNivImbric += 1
                        Case "'"
                            flagCurseur = Not flagCurseur
                    End Select

                Case "("
                    If flagCurseur = False Then lNivImbric += 1

                Case ")"
                    If flagCurseur = False Then lNivImbric -= 1

                Case "'"
                    flagCurseur = Not flagCurseur
            End Select
        Next
        vExpression(lRet) = sExpression.Substring(lStart)
        Return lRet          'Toujours +1 par rapport au Nbr de virgules
    End Function

    '---------------------------------------------------------------------------------------
    ' Function  : W_CommaCount
    ' DateTime  : 08/06/03 18:17
    ' Remarques :
    '   18/06/03 : Je conditionne le comptage des virgules à l'absence de solo ' imbriqué
    '      !!!bug : Avec la gestion de CurseurEnCours cela nécessite que les caractères '
    '               soient en nombre Pair dans chaine traitée
    '      !!!bug : ne pas passer de SQL avec apostrophe doublée !
    '---------------------------------------------------------------------------------------
    ' MAJ 30/03/06    :On ajoute "'" en limitateur d'imbrication avec '(' et ')' dans le but
    ' de dégrader moins vite les performances de recherchequand elles commencent à accu-
    ' muler de trop nombreux residus .tbc
    '                La variable l'flagCurseur indique si on homes2me dans une chaine de cara-
    '                ctères.
    '---------------------------------------------------------------------------------------
    Public Function W_CommaCount(ByVal Expression As String) As Integer
        Return W_CommaCount(Expression, ",", "")
    End Function
    Public Function W_CommaCount(ByVal Expression As String, ByVal Delimiter As String) As Integer
        Return W_CommaCount(Expression, Delimiter, "")
    End Function
    Public Function W_CommaCount(ByVal Expression As String, ByVal Delimiter As String, ByVal Delimiter2 As String) As Integer
        Dim sBuff As String
        Dim lNivImbric As Integer = 0
        Dim flagCurseur As Boolean = False
        Dim lRet As Integer = 0

        For i As Integer = 0 To Expression.Length - 1
            sBuff = Expression.Substring(i, 1)
            Select Case sBuff
                Case Delimiter, Delimiter2
                    Select Case sBuff
                        Case ")"
                            If Not flagCurseur Then lNivImbric -= 1
                        Case "'"
                            flagCurseur = Not flagCurseur
                    End Select

                    If lNivImbric = 0 And Not flagCurseur Then _
                        lRet += 1

                    Select Case sBuff
                        Case "("
                            If Not flagCurseur Then lNivImbric += 1
                        Case "'"
                            flagCurseur = Not flagCurseur
                    End Select

                Case "("
                    If Not flagCurseur Then lNivImbric += 1

                Case ")"
                    If Not flagCurseur Then lNivImbric -= 1

                Case "'"
                    flagCurseur = Not flagCurseur
            End Select
        Next i
        Return lRet
    End Function

     
    '---------------------------------------------------------------------------------------
    ' Fonction :     Analyse expression et retourne le nombre de caractères identiques trouvés
    '   07/03/03 :   Il y a perte si la recherche contient des caractères doubles
    '   30/01/01 : 19:17
    '---------------------------------------------------------------------------------------
    Public Function W_CharCount(ByVal Expression As String, ByVal Recherche As String) As Integer
        Dim lRet As Integer
        Dim NewStart As Integer
        If Recherche.Length > 0 Then
            NewStart = Expression.IndexOf(Recherche)
            While NewStart >= 0
                lRet += 1
                Expression = Expression.Substring(NewStart + Recherche.Length)
                NewStart = Expression.IndexOf(Recherche)
            End While
            W_CharCount = lRet

        Else
            W_CharCount = 0
        End If
    End Function

    '---------------------------------------------------------------------------------------
    ' Procédure : W_InStr                                 [1ère surcharge]
    ' DateTime  : 13/11/2003 22:18
    ' Objet     : Renvoie la position d'une chaine dans une autre, tenant compte d'éventuell
    '             chaines imbriquées.
    '             (cela évite de devoir parser toutes les chaines littérales comportant
    '             des parenthèses. ^^
    ' MAJ 26/03/06: On ajoute l'apostrophe ' dans la condition de test d'imbrication de
    ' chaines en vue de réduire la dégradation de performances constatée notamment dans
    ' les tris de champs.
    '---------------------------------------------------------------------------------------
    Public Function W_InStr(ByVal Expression As String, ByVal Recherche As String) As Integer
        Return W_InStr(Expression, Recherche, 0)
    End Function

    '---------------------------------------------------------------------------------------
    ' Procédure : W_InStr                                 [2ème surcharge]
    ' DateTime  : 13/11/2003 22:25
    ' MAJ 26/03/06: On ajoute l'apostrophe ' dans la condition de test d'imbrication de
    ' chaines en vue de réduire la dégradation de performances constatée notamment dans
    ' les tris de champs.
    '---------------------------------------------------------------------------------------
    Public Function W_InStr(ByVal Expression As String, ByVal Recherche As String, ByVal Start As Integer) As Integer
        Dim lRet As Integer
        Dim i As Integer
        Dim lNivImbric As Integer = 0
        Dim flagCurseur As Boolean = False
        Dim l As Integer = Recherche.Length
        Dim sCourant As String
        If Start > 0 Then               'MODIF 2003/09/04 W_InStr n`était pas indexée à partir de 1
            Expression = Expression.Substring(Start)
        Else
            Start = 0
        End If

        lRet = 0
        For i = 0 To Expression.Length - l
            sCourant = Expression.Substring(i, 1)
            Select Case sCourant
                Case "("
                    If Not flagCurseur Then lNivImbric += 1
                Case ")"
                    If Not flagCurseur Then lNivImbric -= 1
                Case "'"
                    flagCurseur = Not flagCurseur
                Case Else
                    If lNivImbric = 0 And Not flagCurseur Then
                        If Expression.Substring(i, l).ToLower = Recherche.ToLower Then
                            lRet = i + 1
                            Exit For
                        End If
                    End If
            End Select
        Next i
        If lRet > 0 Then lRet += Start
        W_InStr = lRet
    End Function

     
    '---------------------------------------------------------------------------------------
    ' Procédure : W_ExtraitJokers
    ' DateTime  : 03/06/2004 09:46
    ' Objet     : Remplace les codes Zx\ (ou Tx\ pour Trigrammes)
    '             et les codes de référence d'items µLibCode1µ par le contenu du champ
    '             associé.
    '             Zx\ est maintenu pour compatibilité avec une version prétended limited
    '---------------------------------------------------------------------------------------
    '
    Public Function W_ExtraitJokers(ByVal DGTree As Integer,
                                         ByVal Expression As String) As String
        Dim rMatch As Match
        Dim NewStart As Integer
        Dim s As String
        Dim l As Integer
        Dim sChamp As String
        Try
            'v2: simple reconnaissance des champs Tous tableaux A
            'MODIF 16/05/01 : élargissement à A|B|C & ~1|A,…
            '               : à la fois les codes et les index (tous tableaux confondus)
            'MODIF 22/11/02 : Implèm. appels fonct
            RE_MatchCollection = RE_JokerSQL.Matches(Expression)
            If RE_MatchCollection.Count > 0 Then
                NewStart = 0
                s = ""
                For Each rMatch In RE_MatchCollection
                    Select Case rMatch.Value.Substring(0, 1)          'MODIF 4/10/06 car plus rapide que Like
                        Case "'"          'Zone non remplacée car literal
                        Case "$"              'champs des tableaux
                            s &= Expression.Substring(NewStart, rMatch.Index - NewStart)         'Ajout
                            'on renvoie le champ table à partir de l'ID tableau de l'item
                            sChamp = fDescG(DGTree, rMatch.Length - 1).ID
                            s &= sChamp
                            NewStart = rMatch.Index + rMatch.Length
                        Case "§"              'champs des onglets           v2.4.0
                            s &= Expression.Substring(NewStart, rMatch.Index - NewStart)
                            If rMatch.Length = 1 Then       '§ ==> idOngletCourant.Table
                                s &= mdlMiniGene.W_GetCurrentOngletID(DGTree)
                            Else                            '§Id ==> Champs table onglet Id
                                s &= fDescG(DGTree, rMatch.Length - 1).CurrOngletID
                            End If
                            NewStart = rMatch.Index + rMatch.Length
                        Case "\"              'légendes sans % (jokers@[A/B/C]
                            s &= Expression.Substring(NewStart, rMatch.Index - NewStart)
                            Select Case rMatch.Value                      'remplacement des jokers par l'ID du tableau codifié
                                Case "\A"             'Tableau A courant
                                    s &= fDescG(DGTree).TableA              'ID previously set at generation
                                Case "\Z"             'Sur onglet courant
                                    'MODIF 2005-06-10:Z peut être nul sur un AssistTEC par exemple
                                    'sans onglets !
                                    If fDescG(DGTree).OngletCourant >= 0 Then
                                        s &= fDescG(DGTree).Onglets(fDescG(DGTree).OngletCourant).TableZ
                                    Else
                                        s &= "NULL"
                                    End If                              'ID previously set at generation
                                Case "\U"             'User connecté
                                    s &= User.ID
                            End Select
                            NewStart = rMatch.Index + 2
                    End Select
                Next
                If NewStart > Expression.Length Then NewStart = Expression.Length

                Expression = s & Expression.Substring(NewStart)
            End If
            'PROPOSITION DE REMPLACEMENT !!! µRef± -> On compare les éléments dyn.
            NewStart = Expression.IndexOf("µ")
            If NewStart >= 0 Then
                While NewStart >= 0
                    l = Expression.IndexOf("µ", NewStart + 1)                         'on recherche la fin de la chaine jokeur
                    If l > 0 Then
                        'On compose la chaine à extraire
                        Dim sNomCtl As String = Expression.Substring(NewStart + 1, l - NewStart - 1)
                        Dim sVal As String
                        Try
                            Dim ctl As Control = fDescG(DGTree).Frm.Controls.Find(sNomCtl, True)(0)
                            Select Case W_RetourneTypeControle(ctl)
                                Case E_TypeControle.TC_TEXT, E_TypeControle.TC_LABEL, E_TypeControle.TC_COMBO, E_TypeControle.TC_CODEMAX, E_TypeControle.TC_NUMERIC
                                    sVal = ctl.Text             '02.09.14 Ajout TC_CODEMAX,TC_NUMERIC
                                Case E_TypeControle.TC_CHECK
                                    sVal = db_FmtCheck(CType(ctl, CheckBox).Checked)
                                Case E_TypeControle.TC_DATE
                                    sVal = db_Format(CType(ctl, cMetaM).Text)

                                Case E_TypeControle.TC_GROUPBOX
                                    sVal = W_GetValeurRadio(CType(ctl, GroupBox))
                                Case E_TypeControle.TC_BUTTON
                                    sVal = db_Format(ctl.Text)
                                Case Else
                                    sVal = "NULL"
                            End Select
                            ctl = Nothing
                            Expression = Expression.Replace(String.Format("µ{0}µ", sNomCtl), sVal)

                        Catch ex As Exception
                            Expression = Expression.Replace(String.Format("µ{0}µ", sNomCtl), "NULL")
                        End Try
                        NewStart = Expression.IndexOf("µ")
                    Else
                        NewStart = -1
                    End If
                End While
            End If
            Return Expression
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "W_ExtraitJokers", ex)
            Return Expression
        Finally
            '04/03/07 : Regex are OK for reentrance but not garbage collected
            RE_MatchCollection = Nothing
        End Try
    End Function

    '---------------------------------------------------------------------------------------
    ' Procedure : W_ExtraitJokers2
    ' DateTime  : 31/05/2003 22:55
    ' Objet     : Surcharge de W_ExtraitJokers permettant de remplacer les jokers associés à
    '             un dictionnaire passé en argument. {ChampsEcran}. De cette façon on peut
    '             construire une requête de liste sur la base d'éventuellement n champs d'un
    '             Écran générique.
    '---------------------------------------------------------------------------------------
    '  MAJ . jokers de condition avant genese requete
    '---------------------------------------------------------------------------------------
    Public Function W_ExtraitJokers2(ByVal DGTree As Integer,
                        ByVal Expression As String,
                        ByVal ChampsEcran As Dictionary(Of String, T_ChampsEcran)) As String

        Dim l As Integer
        'd'abord les jokers Maillages  (fonction W_ExtraitJokers)
        Expression = W_ExtraitJokers(DGTree, Expression)

        l = Expression.IndexOf("¤") + 1
        'traitement des jokers ¤x¤ destinés aux clauses genese
        Dim NewStart As Integer
        While l > 0
            NewStart = Expression.IndexOf("¤", l + 1)
            If NewStart > 0 Then
                Dim sNomCtl As String = Expression.Substring(l, NewStart - l)
                If ChampsEcran.ContainsKey(sNomCtl) Then
                    Expression = Expression.Replace(String.Format("¤{0}¤", sNomCtl), ChampsEcran.Item(sNomCtl).ValeurBase)
                Else
                    Expression = Expression.Replace(String.Format("¤{0}¤", sNomCtl), "NULL")
                End If
            End If
            l = Expression.IndexOf("¤", l) + 1
        End While

        Return Expression
    End Function

    '---------------------------------------------------------------------------------------
    ' Procédure : W_SelAllOnFocus
    ' DateTime  : 18/07/03 22:45
    ' Objet     : Procédure de sélection du champ sur onFocus
    '---------------------------------------------------------------------------------------
    '
    Public Sub W_SelAllOnFocus(ByVal txt As TextBox)
        txt.SelectAll()           ' sélectionne tout le texte
    End Sub

    '---------------------------------------------------------------------------------------
    ' Procédure : SetNPAForLoca
    ' DateTime  : 11/08/2005-15:15
    ' Objet     : Fournit le NPA actuel visualisé dans txtNPA : à utiliser sur
    '             modif du txtNPA pour ne pas déclencher le TxtLoca_OnValidChange
    '---------------------------------------------------------------------------------------
    Public Sub SetNPAForLoca(ByVal OldNPA As String)
        msOldNPA = OldNPA
    End Sub

    '---------------------------------------------------------------------------------------
    ' Procedure : GetLocaFromNPA
    ' DateTime  : 07/08/2003-21:28
    ' Objet     : Procédure déclenchée par la validation de [LOCA] qui liste toutes les BP
    '             du NPA indiqué
    '---------------------------------------------------------------------------------------
    Public Sub GetLocaFromNPA(ByVal NewNPA As String, ByVal txtLoca As TextBox)
        Dim resLoca(,) As String
        Dim res As Integer

        'MODIF 11/08/05 v1.54 SELECT LOCA par défaut quand on change le NPA 
        If msOldNPA <> NewNPA And IsNumeric(NewNPA) Then
            res = db_Select(0, String.Format("Select LOCA, NPA&' '&BP&' '&LOCA from LOCALI where NPA={0} order by BP", NewNPA), resLoca)
            txtLoca.Text = ""           'Sélection de tout le NPA
            Select Case res
                Case 0
                Case 1          'si 1 localité pour le NPA saisi; on affecte son code LOCA á txtloca.text
                    txtLoca.Text = resLoca(0, 0)
                Case Else       'sinon on propose liste avec affichage code postale + BP
                    ErrMsg.TypeCtl = cMetaM.TypeOfControl.cpmComboBox
                    ErrMsg.Combo = resLoca
                    ErrMsg.ValueBox = resLoca(0, 1)
                    ErrMsg.BoxVisi = True
                    'MODIF 11/08/05 v1.54 txtLoca.text indique sélection q'sans reg d'Obj
                    If ErrQuestionBox(ErrApp(142).ToString, "OK", "Annuler", "") = DialogResult.Yes Then
                        txtLoca.Text = ErrMsg.ValueBox
                    End If
            End Select
        End If
    End Sub
    '---------------------------------------------------------------------------------------
    ' Function  : TransposeArray Newinc001
    ' DateTime  : 13/07/06-10:16
    ' Objet     : Transposition champs dims dans fonctions PROD (dims1To2)
    '---------------------------------------------------------------------------------------
    Public Function TransposeArray(ByVal vSource As String(,)) As String(,)
        Dim xLoop As Integer
        Dim yLoop As Integer
        Dim vRes(vSource.GetUpperBound(1), vSource.GetUpperBound(0)) As String

        For yLoop = vSource.GetLowerBound(1) To vSource.GetUpperBound(1)
            For xLoop = vSource.GetLowerBound(0) To vSource.GetUpperBound(0)
                vRes(yLoop, xLoop) = vSource(xLoop, yLoop)
            Next xLoop
        Next yLoop
        Return (vRes)
    End Function
    '---------------------------------------------------------------------------------------
    ' Function  : TransposeVecteur
    ' DateTime  : 09/09/06-06:49
    ' Objet     : Transposition vecteur en array
    '---------------------------------------------------------------------------------------
    Public Function TransposeVecteur(ByVal vSource As String()) As String(,)
        Dim xLoop As Integer
        Dim vRes(0, vSource.GetUpperBound(0)) As String

        For xLoop = vSource.GetLowerBound(0) To vSource.GetUpperBound(0)
            vRes(0, xLoop) = vSource(xLoop)
        Next xLoop
        Return vRes
    End Function

    '---------------------------------------------------------------------------------------
    ' Procédure : KillFile
    ' DateTime  : 14/08/03 20:56
    ' Objet     : Supprime un fichier
    ' MAJ 12/03/15 on ne soleveplus d'erreur si le fichier n'est pas trouvé.
    '---------------------------------------------------------------------------------------
    '
    Public Sub KillFile(ByVal sFile As String)
        Try

            If My.Computer.FileSystem.FileExists(sFile) Then
                Dim f As FileInfo = New FileInfo(sFile) With {
                    .IsReadOnly = False
                }
                f.Delete()
            End If
        Catch
            'En cas de fichier corrompu comme cause d'erreur le read-only est impossible et sensé bloquer
            'le Kill ! dans un bloc Try il n'y a plus de pb pour la suite v2.6 Arg!!
        End Try
    End Sub

    Dim msPassData As String = ""

    '---------------------------------------------------------------------------------------
    ' Procédure : W_GetPassData
    ' DateTime  : 02/09/2014
    ' Objet     : Fonction de récupéraration d'un tampon working storage centralisé auprès
    '             duquel on peut diffuser des données circulaires entre les objets
    '             transients.
    '             Le tampon peutêtre partagé par +sieurs targets et formulaires. pour autant
    '             il faut le vider après chaque utilisation !
    '---------------------------------------------------------------------------------------
    Public Function W_GetPassData() As String
        W_GetPassData = If(msPassData, "")
        msPassData = ""
    End Function

    '---------------------------------------------------------------------------------------
    ' Procédure : W_SetPassData
    ' DateTime  : 02/09/2014
    ' Objet     : Mo du tampon
    '---------------------------------------------------------------------------------------
    Public Sub W_SetPassData(ByVal sData As String)
        msPassData = sData

    End Sub

    '---------------------------------------------------------------------------------------
    ' Procédure : ChangeColorBrightness
    ' DateTime  : 21/05/2017
    ' Objet     : Fonction renvoyant une version plus ou moins lumineuse d'une couleur
    ' à un facteur donné )'
    '---------------------------------------------------------------------------------------
    Public Function ChangeColorBrightness(colour As Color, correctionFactor As Single) As Color
        Dim red As Single = CSng(colour.R)
        Dim green As Single = CSng(colour.G)
        Dim blue As Single = CSng(colour.B)

        If correctionFactor < 0 Then
            correctionFactor = 1 + correctionFactor
            red *= correctionFactor
            green *= correctionFactor
            blue *= correctionFactor
        Else
            red = (255 - red) * correctionFactor + red
            green = (255 - green) * correctionFactor + green
            blue = (255 - blue) * correctionFactor + blue
        End If

        Return Color.FromArgb(CInt(colour.A), CInt(red), CInt(green), CInt(blue))
    End Function

    '---------------------------------------------------------------------------------------
    ' Procédure : ChecksumSHA256
    ' DateTime  : 20/11/2018
    ' Objet     : Fonction renvoyant une clé d'intégrité sur base SHA256 en long
    '---------------------------------------------------------------------------------------
    Public Function ChecksumSHA256(sFile As String) As UInt32
        Try
            Using FS As FileStream = File.OpenRead(sFile)
                Using sha = SHA256.Create
                    Return System.BitConverter.ToUInt32(sha.ComputeHash(FS), 0)
                End Using
            End Using
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, $"ChecksumSHA256({sFile})", ex)
            Return Nothing
        End Try
    End Function

End Module
