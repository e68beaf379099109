Option Compare Text
''' <summary>
''' Holds the signed-in user's profile rights, loaded by HabiInitDroi, and answers screen and tab
''' lookups from them.
''' </summary>
Public Class clsHabili
    '+++++++++++++++++++++++++++ Variable de classe +++++++++++++++++++++++++
    Private mvHabi(,) As String
    Private miUbHabi As Integer
    Private miCnt, miOldCnt As Integer
    Private mbFound As Boolean
    Private Const MAX_DROIT As Integer = 2
    Private mvDroitToSearch(MAX_DROIT) As String
    '+++++++++++++++++++++++++++ Fin de Variable de classe +++++++++++++++++++++


    Public Sub HabiInitDroi()
        'Pour POO prise en compte des RO
        If Not InfoMG.DBReadOnly Then
            ' The sort order matters because GetDroitReel scans rows in sequence and stops when
            ' the window or tab code changes. Columns 0 and 1 are window and tab, and columns 2 to
            ' 8 are the rights, indexed by Mode.
            miUbHabi = db_Select(0, "select distinct O.CODEOUTI,O.ONGL,P.VISU,P.AFFI,P.CREE,P.MODI,P.SUPP,P.DUPL,P.EDIT from ACTPRO A,PROOUT P,OUTILS O where P.VISU&P.AFFI&P.CREE&P.MODI&P.SUPP&P.DUPL&P.EDIT<>'IIIIIII' and O.ID=P.ID_OUTI and P.ID_PROF=A.ID_PROF and A.ID_ACTR=" & User.ID & " order by O.CODEOUTI,O.ONGL", mvHabi)
        Else
            ' In a read-only database the create, modify, delete and duplicate rights are forced
            ' to I, so they never match.
            miUbHabi = db_Select(0, "select distinct O.CODEOUTI,O.ONGL,P.VISU,P.AFFI,'I','I','I','I',P.EDIT from ACTPRO A,PROOUT P,OUTILS O where P.VISU&P.AFFI&'IIII'&P.EDIT<>'IIIIIII' and O.ID=P.ID_OUTI and P.ID_PROF=A.ID_PROF and A.ID_ACTR=" & User.ID & " order by O.CODEOUTI,O.ONGL", mvHabi)
        End If
        ' Now the last row index. A value of -1 means no rows, and every lookup is refused.
        miUbHabi -= 1
        ' Search order is A, then P, then C. The first code present on the tab decides.
        mvDroitToSearch(0) = "A"
        mvDroitToSearch(1) = "P"
        mvDroitToSearch(2) = "C"
    End Sub


    '+++ Valeurs Possible pour MODE
    'A: Acces au Comp, au Propr, ou à la Fenetre
    'P: Acces seulement au Propriétaire 
    'C: Acces seulement au Competence 
    Public Function GetDroit(ByVal DGTree As Integer, ByVal sFene As String, ByVal sOngl As String, ByVal Mode As E_ModeHabil) As Boolean
        ' A refused numeric tab, or tab F, falls back to the window's T row. Other tab names get
        ' no fallback.
        GetDroit = GetDroitReel(DGTree, sFene, sOngl, Mode)
        If Not GetDroit Then
            If IsNumeric(sOngl) Then
                GetDroit = GetDroitReel(DGTree, sFene, "T", Mode)
            ElseIf sOngl = "F" Then
                GetDroit = GetDroitReel(DGTree, sFene, "T", Mode)
            End If
        End If
    End Function

    Private Function GetDroitReel(ByVal DGTree As Integer, ByVal sFene As String, ByVal sOngl As String, ByVal Mode As E_ModeHabil) As Boolean
        mbFound = False
        If miUbHabi > -1 Then
            miCnt = 0
            Do
                If mvHabi(0, miCnt) = sFene Then mbFound = True Else miCnt += 1
            Loop While (Not mbFound) And (miCnt <= miUbHabi)

            If mbFound Then
                mbFound = False
                Do
                    If mvHabi(1, miCnt) = sOngl Then mbFound = True Else miCnt += 1
                Loop While ((mvHabi(0, If(miCnt > miUbHabi, miUbHabi, miCnt)) = sFene) And (Not mbFound)) AndAlso (miCnt <= miUbHabi)

                'A ce stade on a trouvé ou pas un "nom" d'onglet correspondant à "sOngl"
                If mbFound Then
                    mbFound = False
                    ' Each right code is searched again from the tab's first row.
                    miOldCnt = miCnt
                    Dim i As Integer
                    For i = 0 To MAX_DROIT
                        Do
                            If mvHabi(Mode, miCnt) = mvDroitToSearch(i) Then mbFound = True Else miCnt += 1
                        Loop While ((mvHabi(0, If(miCnt > miUbHabi, miUbHabi, miCnt)) = sFene) AndAlso _
                                    (mvHabi(1, If(miCnt > miUbHabi, miUbHabi, miCnt)) = sOngl) AndAlso _
                                                   (Not mbFound)) And (miCnt <= miUbHabi)
                        'A ce stade on a trouvé ou pas un ou des droits pour un même onglet
                        'on boucle car on peut avoir plusieurs Droits pour un même onglet
                        If mbFound Then
                            ' A grants outright. P and C are checked further only when the
                            ' window's Droits has bit 2 or 4 set; otherwise the match stands.
                            Select Case mvDroitToSearch(i)
                                Case "P" 'Propriétaire
                                    'Cas du droit prop 
                                    If (fDescG(DGTree).Droits And 2) = 2 Then
                                        mbFound = TestHabiProp(DGTree)
                                    End If

                                Case "C" 'Competence
                                    'Cas du droit Comp
                                    If (fDescG(DGTree).Droits And 4) = 4 Then
                                        mbFound = TestHabiComp(DGTree)
                                    End If

                            End Select
                            ' Next then moves i to 3, which ends the loop.
                            i = 2 'pour sortir de la boucle For
                        Else
                            miCnt = miOldCnt
                        End If
                    Next
                End If
            End If
        End If
        Return mbFound
    End Function

    Private Function TestHabiProp(ByVal DGTree As Integer) As Boolean
        TestHabiProp = True
        ' In creation mode the parent record (index 1) is checked, and only when its tool has
        ' owner rights on tab F. Otherwise the result is true.
        If fDescG(DGTree).Mode = E_Mode.MODE_CREATION Then
            'Inutile de vérifier si le propriétaire existe en mode création
            'Car le système donnera les droits
            If IsNumeric(fDescG(DGTree, 1).ID) AndAlso db_SelectCount(DGTree, "OUTILS where DROIPROP='O' and ONGL='F' and CODEOUTI=" & db_Format(fDescG(DGTree, 1).CodeOuti)) > 0 Then
                TestHabiProp = db_SelectCount(DGTree, fDescG(DGTree, 1).TableA & " where ID_ACTRPROP=\U and ID=" & fDescG(DGTree, 1).ID) > 0
            End If

        Else
            If IsNumeric(fDescG(DGTree).ID) Then
                TestHabiProp = db_SelectCount(DGTree, "\A where ID_ACTRPROP=\U and ID=" & fDescG(DGTree).ID) > 0
            ElseIf IsNumeric(fDescG(DGTree).ID.Replace("'", "")) Then
                TestHabiProp = db_SelectCount(DGTree, "\A where ID_ACTRPROP=\U and ID=" & fDescG(DGTree).ID) > 0
            End If
        End If
    End Function

    ''' <summary>
    ''' Always true, so a matched C right is never narrowed further.
    ''' </summary>
    Private Function TestHabiComp(ByVal DGTree As Integer) As Boolean
        'Propriétaire a un droit implicite sur les donnés qui sont de sa proprieteé' Il n'a pas besoin d'un coreespondance dans PROACTR
        TestHabiComp = True
    End Function

End Class
