Option Compare Text

''' <summary>
''' AdMinGenNet's screens for the MiniGene framework: mdlFenetres.Forms_Add hands every screen code it
''' does not know itself (FEDIT005, FGENES03, FGENES04) to Forms_Add here, and mdlMiniGene calls the
''' other members when the program starts, stops, closes a tree or exports a record's page.
''' </summary>
Module mdlMG

    Private Const NOM_MODULE As String = "mdlMG"

    ''' <summary>
    ''' Maps a screen code to a new form; an unknown code returns Nothing, so callers must check.
    ''' </summary>
    Friend Function Forms_Add(DGTree As Integer, frm As String) As FBASE001

        Select Case frm
            Case "FACTEUR1" : Return New FACTEUR1(DGTree)
            Case "FPROFIL1" : Return New FPROFIL1(DGTree)
            Case "FLOCK010" : Return New FLOCK010(DGTree)
            Case "FEDIT001" : Return New FEDIT001(DGTree)
            Case "FXDA0001" : Return New FXDA0001(DGTree)
            Case "FXDA0002" : Return New FXDA0002(DGTree)
            Case "FMESSA01" : Return New FMESSA01(DGTree)
            Case "FNOMENC1" : Return New FNOMENC1(DGTree)
            Case "FNOMENC2" : Return New FNOMENC2(DGTree)
            Case "FOUTILS1" : Return New FOUTILS1(DGTree)
            Case "FPARGEN1" : Return New FPARGEN1(DGTree)
            Case "FTABLE01" : Return New FTABLE01(DGTree)
            Case "FTRAD001" : Return New FTRAD001(DGTree)
            Case "FTRAD002" : Return New FTRAD002(DGTree)
            Case "FTRAD003" : Return New FTRAD003(DGTree)
            Case "FGENES02" : Return New FGENES02(DGTree)
            Case "FGENES05" : Return New FGENES05(DGTree)
            Case Else : Return Nothing
        End Select

    End Function

    ''' <summary>
    ''' The administration program keeps no variables of its own beside the framework's: nothing to set up.
    ''' </summary>
    Friend Sub InitVar()
    End Sub

    ''' <summary>
    ''' Nothing to clear (see InitVar).
    ''' </summary>
    Friend Sub ExitVar()
    End Sub

    ''' <summary>
    ''' No screen of the administration program keeps data per tree: nothing to clear.
    ''' </summary>
    Friend Sub Close_Tree_DescG(ByVal DGTree As Integer)
    End Sub

    ''' <summary>
    ''' Excel export (Shift-F5) of a "P" tab, a record's page: mdlSpread.SpreadExcelPage.
    ''' </summary>
    Friend Sub SpreadExcel(DGTree As Integer, DescG As T_ContexteG)
        SpreadExcelPage(DescG)
    End Sub

End Module
