Option Compare Text

Imports BoulesNet.mdlBoulesTerrains

Module mdlMG

    Private Const NOM_MODULE As String = "mdlMG"

    ''' <summary>
    ''' Maps a screen code to a new form. Several codes share one class, e.g. FBOULE16 opens
    ''' FBOULE14 and FJOUEUL1 opens FJOUEU01. An unknown code returns Nothing, so callers must check
    ''' before use.
    ''' </summary>
    Friend Function Forms_Add(DGTree As Integer, frm As String) As FBASE001

        ' frm : name de la fenetre

        '---------------------------------------------------------------------------------
        ' Description : Fonction de création d'une fiche d'écran
        '---------------------------------------------------------------------------------

        Select Case frm

            Case "FBOULE01"
                Forms_Add = New FBOULE01(DGTree)

            Case "FBOULE02"
                Forms_Add = New FBOULE02(DGTree)

            Case "FBOULE03"
                Forms_Add = New FBOULE03(DGTree)

            Case "FBOULE04"
                Forms_Add = New FBOULE04(DGTree)

            Case "FBOULE06"
                Forms_Add = New FBOULE06(DGTree)

            Case "FBOULE07"

                Forms_Add = New FBOULE07(DGTree)

            Case "FBOULE08"
                Forms_Add = New FBOULE08(DGTree)

            Case "FBOULE09"
                Forms_Add = New FBOULE09(DGTree)

            Case "FBOULE10"

                Forms_Add = New FBOULE10(DGTree)

            Case "FBOULE11"
                Forms_Add = New FBOULE11(DGTree)

            Case "FBOULE12", "FBOULE12B"
                Forms_Add = New FBOULE12(DGTree)

            Case "FBOULE13"

                Forms_Add = New FBOULE13(DGTree)

            Case "FBOULE14", "FBOULE16"
                Forms_Add = New FBOULE14(DGTree)

            Case "FBOULE15"
                Forms_Add = New FBOULE15(DGTree)

            Case "FBOULE17"

                Forms_Add = New FBOULE17(DGTree)

            Case "FTERRA01"

                Forms_Add = New FTERRA01(DGTree)

            Case "FTERRA04"

                Forms_Add = New FTERRA04(DGTree)

            Case "FASSCA01", "FASSCAE1"

                Forms_Add = New FASSCA01(DGTree)

            Case "FJOUEU01", "FJOUEUE1", "FJOUEUL1"

                Forms_Add = New FJOUEU01(DGTree)

            Case "FJOUEU02"
                Forms_Add = New FJOUEU02(DGTree)

            Case "FJOUEU05"
                Forms_Add = New FJOUEU05(DGTree)

            Case "FJOUEU06"
                Forms_Add = New FJOUEU06(DGTree)

            Case "FCLUBS01", "FCLUBS02", "FCLUBSE1"
                Forms_Add = New FCLUBS01(DGTree)

            Case "FFEDSP01", "FFEDSPE1"
                Forms_Add = New FFEDSP01(DGTree)

            Case Else

                Forms_Add = Nothing

        End Select

        If Forms_Add IsNot Nothing Then

            ' ------------------------------------------------------------------
            ' Les variables suivantes agissent sur l'appel à la mini-gene...
            ' ------------------------------------------------------------------
            Select Case frm
                ' Only FBOULE01 and FTERRA01 register a T_Concours with its terrain management in
                ' gtConcours, keyed by DGTree. An existing entry is kept, so a second screen of
                ' the same tree shares it.
                Case "FBOULE01", "FTERRA01"

                    ' *** m-a-j *** variables concernant les concours ***
                    '---------------------------------------------------

                    ' Instanciation si nécessaire du dictionnaire globale des concours
                    If gtConcours Is Nothing Then gtConcours = New Dictionary(Of Integer, T_Concours)

                    ' Ajout du concours avec son objet "Gestion Terrains"
                    If Not gtConcours.ContainsKey(DGTree) Then gtConcours.Add(DGTree, New T_Concours With {.tTerrains = New T_GestionTerrains})

            End Select

        End If

    End Function

    Friend Sub InitVar()

        ' -----------------------------------------------------------
        ' Description : Gestion de l'initialisation des variables 
        '                       du module mini-genes
        ' -----------------------------------------------------------

        InitVar_Timer()

    End Sub

    Friend Sub ExitVar()

        ' -----------------------------------------------------------
        ' Description : Gestion de la mise à zéro des variables
        '                     du module mini-genes
        ' -----------------------------------------------------------

        ExitVar_Timer()

    End Sub

    ''' <summary>
    ''' Removes the tree's competition entry and sets gtConcours to Nothing once empty, so Forms_Add
    ''' creates it again on next use. Does nothing when the tree has no entry.
    ''' </summary>
    Friend Sub Close_Tree_DescG(ByVal DGTree As Integer)

        ' -----------------------------------------------------
        ' Description : Nettoyage de( la treewiew)
        '                  de la variable globale
        ' -----------------------------------------------------

        If gtConcours IsNot Nothing Then

            If gtConcours.ContainsKey(DGTree) Then

                gtConcours.Remove(DGTree)

            End If

            If gtConcours.Count = 0 Then
                gtConcours = Nothing

            End If

        End If

    End Sub

    ''' <summary>
    ''' Excel export (Shift-F5) of a "P" tab, a record's page: mdlSpread.SpreadExcelPage.
    ''' </summary>
    Friend Sub SpreadExcel(DGTree As Integer, DescG As T_ContexteG)
        SpreadExcelPage(DescG)
    End Sub

End Module

''' <summary>
''' Pages4_2 takes 11, after Pages20 = 10, so a new mode needs an unused value rather than the next
''' one in the list.
''' </summary>
Friend Enum ZoomMode
    ActualSize = 0
    ' Custom - Zoomed by user to custom size set by ZoomPercent
    Custom = 1
    ' PageWidth - Width of one page
    PageWidth = 2
    ' FullPage - Height of one page 
    FullPage = 3
    ' x2 Columns(two pages) displayed
    Pages2 = 4
    ' x3 Columns(three pages) displayed
    Pages3 = 5
    ' x4 Columns(four pages) displayed
    Pages4 = 6
    ' x4 Columns(two pages) displayed
    Pages4_2 = 11
    ' x6 Columns(six pages) displayed
    Pages6 = 7
    ' x8 Columns(eight pages) displayed
    Pages8 = 8
    ' x12 Columns(twelve pages) displayed
    Pages12 = 9
    Pages20 = 10
End Enum
