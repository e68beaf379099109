' Builds, formats, logs and displays application messages and errors. A failing routine calls
' ErrEmpile, which queues its module, function and message and rethrows an ApplicationException,
' so each enclosing handler can add its own entry. A final handler then calls ErrAffiche, which
' drains the queue oldest first into ErrMsg.Desc, logs each entry and shows the dialog. ErrBox,
' ErrStopBox and ErrQuestionBox fill the shared ErrMsg directly, then call ErrGetDGTree and
' ErrAffiMess, and reset ErrMsg with ErrClearErrMsg in a Finally block. ErrApp reads message text
' from the MESERR table through a per-number cache that MessInitCache must create before anything
' can be added to it.
Option Compare Text

Imports MetaM
Friend Module mdlErreur

    Const NOM_MODULE As String = "mdlErreur"
    ''' <summary>
    ''' Public, and reset to -1 by ErrGetDGTree just before the ERR_GET_DGTREE action is launched.
    ''' </summary>
    Public glErreurDansAction As Integer = -1
    Public gsErreurDansAction As String
    Private frmError As Form
    Public ErrMsg As T_ErrMsg
    ''' <summary>
    ''' ErrEmpile and ErrAffiche enqueue, ErrAffiche dequeues every entry, and ErrClearQueue empties
    ''' the queue. The first entry comes from the innermost routine that called ErrEmpile.
    ''' </summary>
    Private ErrQueue As New Queue(Of T_ErrQueue)
    ''' <summary>
    ''' Branch number used for logging, for the owner of the dialog and for the link-error lookup.
    ''' It is -1 until ErrGetBranche sets it.
    ''' </summary>
    Private Branche As Integer = -1
    ''' <summary>
    ''' Nume value for an entry built from an OleDbException error that had a SQLState, so that
    ''' ErrGetLibelleODBC formats it as a database error.
    ''' </summary>
    Public Const ERR_ODBC = -100

    Private Class T_ErrQueue
        Public Property Modul As String
        Public Property Fonction As String
        Public Property Mess As String
        Public Property Nume As Integer
        Public Property SQLState As String
        Public Property NativeError As Integer

    End Class

    Friend Structure T_ErrMsg
        Dim BoxVisi As Boolean
        Dim TypeCtl As cMetaM.TypeOfControl
        Dim ValueBox As String
        Dim Etat As Boolean
        Dim Tag As String
        Dim Combo(,) As String
        Dim ErrReponse As DialogResult
        Dim MainCaption As String
        Dim Icone As E_IconErreur
        Dim Mode As String
        Dim MainMsg As String
        Dim LiblOui As String
        Dim LiblNon As String
        Dim LiblCancel As String
        Dim Desc(,) As String
    End Structure

    ''' <summary>
    ''' Raises a plain Exception carrying sMess, so the text reaches whichever handler catches it.
    ''' </summary>
    Public Sub ErrGenereText(sMess As String)

        Throw New Exception(sMess)
    End Sub


    ''' <summary>
    ''' These overloads pad the missing parameters with empty strings and defer to the
    ''' seven-argument version.
    ''' </summary>
    Public Function ErrApp(ByVal iErrNo As Integer) As String
        Return ErrApp(iErrNo, "", "", "", "", "", "")
    End Function

    Public Function ErrApp(ByVal iErrNo As Integer, ByVal sParam1 As String) As String
        Return ErrApp(iErrNo, sParam1, "", "", "", "", "")
    End Function

    Public Function ErrApp(ByVal iErrNo As Integer, ByVal sParam1 As String, ByVal sParam2 As String) As String
        Return ErrApp(iErrNo, sParam1, sParam2, "", "", "", "")
    End Function

    Public Function ErrApp(ByVal iErrNo As Integer, ByVal sParam1 As String, ByVal sParam2 As String, ByVal sParam3 As String) As String
        Return ErrApp(iErrNo, sParam1, sParam2, sParam3, "", "", "")
    End Function

    Public Function ErrApp(ByVal iErrNo As Integer, ByVal sParam1 As String, ByVal sParam2 As String, ByVal sParam3 As String, ByVal sParam4 As String) As String
        Return ErrApp(iErrNo, sParam1, sParam2, sParam3, sParam4, "", "")
    End Function

    Public Function ErrApp(ByVal iErrNo As Integer, ByVal sParam1 As String, ByVal sParam2 As String, ByVal sParam3 As String, ByVal sParam4 As String, ByVal sParam5 As String) As String
        Return ErrApp(iErrNo, sParam1, sParam2, sParam3, sParam4, sParam5, "")
    End Function

    ''' <summary>
    ''' Resolves a message number to text. If the adapted number is below zero, Err.Description is
    ''' returned. Otherwise the text comes from the cache or from the LIBL column of MESERR,
    ''' suffixed with the current language when translation is on. A missing row yields a red italic
    ''' placeholder, which is not cached.
    ''' </summary>
    Public Function ErrApp(ByVal iErrNo As Integer, ByVal sParam1 As String, ByVal sParam2 As String, ByVal sParam3 As String, ByVal sParam4 As String, ByVal sParam5 As String, ByVal sParam6 As String) As String
        Dim Mess As String
        ' For example, 150 becomes 350, 8050 becomes 8150 and -100 becomes 100. Only inputs below
        ' -200 stay negative and reach the .NET branch.
        iErrNo = AdaptNoDotNET(iErrNo)

        If iErrNo < 0 Then
            'Erreur .NET
            Mess = Err.Description
        Else
            If _MessCache(iErrNo) Then
                Mess = _MessGetCache(iErrNo)
            Else
                Mess = db_Select(0, $"select LIBL{If(InfoMG.Traduction, InfoMG.LangueActu, "")} from MESERR where MESS={iErrNo}")
                If Mess.Length = 0 Then
                    Mess = $"<i><c=RED>Error: Message {iErrNo} Not Found.</c></i>"
                Else
                    ' Include tags are expanded before caching, so the cache holds resolved text
                    ' with the %n placeholders still intact; parameters are substituted on every
                    ' call.
                    If Mess.IndexOf("#incl=", StringComparison.CurrentCultureIgnoreCase) >= 0 Then ErrInclMess(Mess)
                    _MessAddCache(iErrNo, Mess)
                End If
            End If

            'Substitution des paramètres
            If Mess.Contains("%1") Then
                ' Substitution is nested: %2 is replaced only when %1 was present, and so on, with
                ' %6 replaced only when %5 was. With the text "A %1 B %2", ErrApp(n, "x", "y")
                ' gives "A x B y", but a text holding "%2" without "%1" keeps it untouched.
                Mess = Mess.Replace("%1", sParam1)
                If Mess.Contains("%2") Then
                    Mess = Mess.Replace("%2", sParam2)
                    If Mess.Contains("%3") Then
                        Mess = Mess.Replace("%3", sParam3)
                        If Mess.Contains("%4") Then
                            Mess = Mess.Replace("%4", sParam4)
                            If Mess.Contains("%5") Then
                                Mess = Mess.Replace("%5", sParam5)
                                Mess = Mess.Replace("%6", sParam6)
                            End If
                        End If
                    End If
                End If
                ' A parameter value can bring its own include tag, so tags are expanded again
                ' after substitution.
                If Mess.IndexOf("#incl=", StringComparison.CurrentCultureIgnoreCase) >= 0 Then ErrInclMess(Mess)
            End If
            ' %R becomes an HTML line break in every MESERR message, whether or not the message
            ' had parameters.
            Mess = Mess.Replace("%R", "<br>")
        End If
        Return Mess
    End Function

    ''' <summary>
    ''' Discards any previous cache and creates an empty one; _MessAddCache needs this dictionary to
    ''' exist.
    ''' </summary>
    Public Sub MessInitCache()
        MessDestroyCache()
        cMessCache = New Dictionary(Of Integer, String)
    End Sub


    Public Sub MessDestroyCache()
        If Not cMessCache Is Nothing Then
            cMessCache.Clear()
            cMessCache = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Keyed by the adapted message number; Nothing until MessInitCache runs.
    ''' </summary>
    Private cMessCache As Dictionary(Of Integer, String)

    ''' <summary>
    ''' Any exception, including the one raised when the cache is Nothing, is read as "not cached",
    ''' so the lookup falls through to the database.
    ''' </summary>
    Private Function _MessCache(iErrNo As Integer) As Boolean
        Try
            Return cMessCache.ContainsKey(iErrNo)
        Catch
            Return False
        End Try

    End Function
    Private Function _MessGetCache(iErrNo As Integer) As String
        Return cMessCache(iErrNo)
    End Function

    Private Sub _MessAddCache(iErrNo As Integer, ByVal sMess As String)
        cMessCache.Add(iErrNo, sMess)
    End Sub
    ''' <summary>
    ''' Turns the message markup into HTML: &lt;c=X&gt; becomes a font colour tag, &lt;cb=X&gt; a
    ''' background span, &lt;b&gt; becomes &lt;strong&gt;, and line breaks become &lt;br&gt;.
    ''' </summary>
    Public Function CouleursHTML(ByVal sMess As String) As String
        Dim iPosDeb, iPosFin As Integer
        Dim sCouleur As String
        'Traitement des couleurs de texte
        iPosDeb = (sMess.IndexOf("<c=") + 3)
        iPosFin = -1
        Do While iPosDeb >= 3
            iPosFin = sMess.IndexOf(">", iPosDeb)
            sCouleur = sMess.Substring(iPosDeb, (iPosFin - iPosDeb))
            sMess = sMess.Replace($"<c={sCouleur}>", $"<font color=""{sCouleur}"">")
            iPosDeb = (sMess.IndexOf("<c=") + 3)
        Loop
        ' Closing </c> tags are converted only when at least one opening tag was found. iPosFin is
        ' then reset so that the background section decides independently.
        If iPosFin >= 0 Then
            sMess = sMess.Replace("</c>", "</font>")
            iPosFin = -1
        End If

        'Traitement des couleurs de fond
        iPosDeb = (sMess.IndexOf("<cb=") + 4)
        Do While iPosDeb >= 4
            iPosFin = sMess.IndexOf(">", iPosDeb)
            sCouleur = sMess.Substring(iPosDeb, (iPosFin - iPosDeb))
            sMess = sMess.Replace($"<cb={sCouleur}>", $"<span style=""background-color:{sCouleur};"">")
            iPosDeb = (sMess.IndexOf("<cb=") + 4)
        Loop
        If iPosFin >= 0 Then
            sMess = sMess.Replace("</cb>", "</span>")
        End If

        sMess = sMess.Replace("<b>", "<strong>")
        sMess = sMess.Replace("</b>", "</strong>")

        sMess = sMess.Replace(Environment.NewLine, "<br>")

        Return sMess
    End Function

#Region "Fonctions privées"
    ''' <summary>
    ''' Moves numbers into the MESERR range: below 200 adds 200, 200 to 7999 stays the same, 8000 to
    ''' 8099 adds 100, and 8100 and above stays the same.
    ''' </summary>
    Private Function AdaptNoDotNET(ByVal iErrNo As Integer) As Integer
        Select Case iErrNo
            Case Is < 200
                Return iErrNo + 200
            Case Is < 8000
                Return iErrNo
            Case Is < 8100
                Return iErrNo + 100
            Case Else
                Return iErrNo
        End Select
    End Function

    ''' <summary>
    ''' Records one level of error context with the HResult as Nume, then rethrows with the original
    ''' exception as InnerException. The message carried upward is the inner exception's message
    ''' when one exists.
    ''' </summary>
    Public Sub ErrEmpile(ByVal sNomModule As String, ByVal sNomFonction As String, ByVal ex As Exception)
        Dim Item As New T_ErrQueue

        With Item
            .Fonction = sNomFonction
            .Modul = sNomModule
            .Mess = ex.Message
            .Nume = ex.HResult
            .SQLState = ""
            .NativeError = 0
        End With
        ErrQueue.Enqueue(Item)
        Item = Nothing

        If ex.InnerException Is Nothing Then
            Throw New ApplicationException(ex.Message, ex)
        Else
            Throw New ApplicationException(ex.InnerException.Message, ex)
        End If


    End Sub


    ''' <summary>
    ''' The first entry in ex.Errors with a non-empty SQLState supplies the message, SQLState and
    ''' native code, and Nume becomes ERR_ODBC. If no entry has a SQLState, Mess stays Nothing and
    ''' Nume stays 0, so ErrGetLibelleODBC later shows "Error in module::function".
    ''' </summary>
    Public Sub ErrEmpile(ByVal sNomModule As String, ByVal sNomFonction As String, ByVal ex As OleDb.OleDbException)
        Dim Item As New T_ErrQueue
        Dim i As Integer
        With Item
            .Fonction = sNomFonction
            .Modul = sNomModule
            For i = 0 To ex.Errors.Count - 1
                If ex.Errors(i).SQLState.Length > 0 Then
                    .Mess = ex.Errors(i).Message
                    .Nume = ERR_ODBC
                    .SQLState = ex.Errors(i).SQLState
                    .NativeError = ex.Errors(i).NativeError
                    Exit For
                End If
            Next
        End With
        ErrQueue.Enqueue(Item)
        Item = Nothing
        If ex.InnerException Is Nothing Then
            Throw New ApplicationException(ex.Message, ex)
        Else
            Throw New ApplicationException(ex.InnerException.Message, ex)
        End If

    End Sub
    Public Sub ErrClearQueue()
        ErrQueue.Clear()
    End Sub


    ''' <summary>
    ''' Adds the current context as the last queue entry, so entry 0 is the innermost ErrEmpile
    ''' call, or this call when the queue was empty.
    ''' </summary>
    Public Sub ErrAffiche(ByVal sNomModule As String, ByVal sNomFonction As String, ByVal ex As Exception)
        Dim LCount As Integer
        Dim EContext As New T_ErrQueue

        With EContext
            .Fonction = sNomFonction
            .Modul = sNomModule
            .Mess = ex.Message
            .Nume = ex.HResult
            .SQLState = ""
            .NativeError = 0
        End With

        ErrQueue.Enqueue(EContext)
        EContext = Nothing
        ' Runs before the logging, which writes under Branche.
        ErrGetDGTree()

        db_WriteLog(Branche, $"----------------- Erreur survenue ({sNomModule}/{sNomFonction}/{ex}) :", True)

        ErrMsg.MainCaption = Trad("Erreur")

        ' Desc gets one row per queued entry, with three columns. Only row 0 goes through
        ' ErrGetLibelleODBC, and its text becomes MainMsg. With two entries from ErrEmpile plus
        ' this one, Desc has rows 0 to 2.
        ReDim ErrMsg.Desc(ErrQueue.Count - 1, 2)
        For LCount = 0 To ErrQueue.Count - 1
            EContext = ErrQueue.Dequeue
            If LCount = 0 Then
                EContext.Mess = ErrGetLibelleODBC(EContext)
            Else
                EContext.Mess = EContext.Mess
            End If
            db_WriteLog(Branche, $"[{EContext.Modul}::{EContext.Fonction}] -> {vbTab}{EContext.Mess}", True)
            ErrMsg.Desc(LCount, 0) = EContext.Modul
            ErrMsg.Desc(LCount, 1) = EContext.Fonction
            ErrMsg.Desc(LCount, 2) = EContext.Mess
            EContext = Nothing
        Next
        db_WriteLog(Branche, $"-----------------" & Environment.NewLine, True)
        ErrMsg.MainMsg = ErrMsg.Desc(0, 2)
        ErrMsg.Icone = E_IconErreur.ICON_CROIX
        ErrMsg.Mode = "E" ' Msg en erreur
        ErrClearQueue()
        ' If gbEnCours is set, the current action is ended before the modal dialog opens.
        If gbEnCours Then W_TerminerAction()
        ErrAffiMess(100)

        ErrClearErrMsg()
    End Sub
    ''' <summary>
    ''' Replaces each "#incl=N#" tag in place, through ByRef, with the MESERR text of message N.
    ''' SCode reuses the four characters after the first "#", so Replace matches the tag in its
    ''' original case and replaces every identical tag at once.
    ''' </summary>
    Friend Sub ErrInclMess(ByRef sMess As String)

        Dim SCode, sVal, sAff As String
        Dim PosDeb, IndexFin, iBoucle As Integer

        IndexFin = -2 : iBoucle = 0

        PosDeb = sMess.IndexOf("#incl=", StringComparison.CurrentCultureIgnoreCase)
        ' The loop ends when no tag remains, when a tag has no closing "#", or after 11
        ' resolutions. An included text can bring new tags, and this limit bounds that. IndexFin
        ' starts at -2 so that the first test passes.
        Do While Not (PosDeb = -1 Or IndexFin = -1 Or iBoucle > 10)
            IndexFin = sMess.IndexOf("#", PosDeb + 1)
            If IndexFin > 0 Then
                SCode = sMess.Substring(PosDeb + 1, 4)
                sVal = sMess.Substring(PosDeb + 6, (IndexFin - PosDeb - 6))
                sAff = db_Select(0, $"select LIBL{If(InfoMG.Traduction, InfoMG.LangueActu, "")} from MESERR where MESS={Val(sVal)}")
                sMess = sMess.Replace($"#{SCode}={sVal}#", sAff)
                PosDeb = sMess.IndexOf("#incl=", StringComparison.CurrentCultureIgnoreCase)
                iBoucle = iBoucle + 1
            End If
        Loop

        ' Tags still present after the limit are removed without being resolved; the loop stops
        ' when none remain or when one lacks its closing "#".
        If PosDeb >= 0 Then
            'tag inconnu => suppression
            Do
                IndexFin = sMess.IndexOf("#", PosDeb + 1)
                If IndexFin > 0 Then
                    SCode = sMess.Substring(PosDeb + 1, 4)
                    sVal = sMess.Substring(PosDeb + 6, (IndexFin - PosDeb - 6))
                    sMess = sMess.Replace($"#{SCode}={sVal}#", "")
                    PosDeb = sMess.IndexOf("#incl=", StringComparison.CurrentCultureIgnoreCase)
                End If
            Loop While Not (PosDeb = -1 Or IndexFin = -1)
        End If

    End Sub
#End Region

#Region "Affichage Erreurs"
    ''' <summary>
    ''' Sets the branch used for logging, for the dialog owner and for the link-error lookup.
    ''' </summary>
    Public Sub ErrGetBranche(ByVal DGTree As Integer)
        Branche = DGTree
    End Sub


    Public Sub ErrBox(ByVal sMess As String, ByVal IconErreur As E_IconErreur)
        ErrBox(sMess, IconErreur, 100)
    End Sub

    ''' <summary>
    ''' The icon chooses the caption and Mode, and the text passes through CouleursHTML. Mode is
    ''' saved and restored around the display, after which ErrClearErrMsg empties it in Finally. A
    ''' failure is queued by ErrEmpile and rethrown.
    ''' </summary>
    Public Sub ErrBox(ByVal sMess As String, ByVal IconErreur As E_IconErreur, ByVal iWidthPercent As Integer)
        Dim SaveMode As String
        Try
            ErrMsg.BoxVisi = False
            SaveMode = ErrMsg.Mode
            ErrMsg.Icone = IconErreur
            Select Case IconErreur
                Case E_IconErreur.ICON_INFORMATION
                    ErrMsg.MainCaption = Trad("Information")
                    ErrMsg.Mode = "I"
                Case E_IconErreur.ICON_VU
                    ErrMsg.MainCaption = Trad("Information")
                    ErrMsg.Mode = "V"
                Case Else
                    ErrMsg.MainCaption = Trad("Attention")
                    ErrMsg.Mode = "W"
            End Select

            sMess = CouleursHTML(sMess)
            ErrMsg.MainMsg = sMess
            ErrGetDGTree()
            ErrAffiMess(iWidthPercent)
            ErrMsg.Mode = SaveMode
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "ErrBox(String)", ex)
        Finally
            ErrClearErrMsg()
        End Try
    End Sub
    ''' <summary>
    ''' Shows a single error with one Desc row built from the arguments; sErr is shown as given,
    ''' without CouleursHTML.
    ''' </summary>
    Public Sub ErrStopBox(ByVal sNomModule As String, ByVal sNomFonction As String, ByVal sErr As String)
        Dim SaveMode As String
        Try
            ErrMsg.BoxVisi = False
            SaveMode = ErrMsg.Mode
            ErrMsg.MainCaption = Trad("Erreur")
            ReDim ErrMsg.Desc(0, 2)
            ErrMsg.Desc(0, 0) = sNomModule
            ErrMsg.Desc(0, 1) = sNomFonction
            ErrMsg.Desc(0, 2) = sErr
            ErrMsg.MainMsg = sErr
            ErrMsg.Icone = E_IconErreur.ICON_CROIX
            ErrMsg.Mode = "E"
            ErrGetDGTree()
            ErrAffiMess(100)
            ErrMsg.Mode = SaveMode
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, NameOf(ErrStopBox), ex)
        Finally
            ErrClearErrMsg()
        End Try
    End Sub

    ''' <summary>
    ''' The shorter overloads default to translated Oui/Non labels, no cancel label and a width of
    ''' 100.
    ''' </summary>
    Public Function ErrQuestionBox(ByVal sMess As String) As DialogResult
        Return ErrQuestionBox(sMess, Trad("Oui"), Trad("Non"), "")
    End Function

    Public Function ErrQuestionBox(ByVal sMess As String, ByVal iWidthPercent As Integer) As DialogResult
        Return ErrQuestionBox(sMess, Trad("Oui"), Trad("Non"), "", iWidthPercent)
    End Function

    Public Function ErrQuestionBox(ByVal sMess As String, ByVal sLiblOui As String, ByVal sLiblNon As String, ByVal sLiblCancel As String) As DialogResult
        Return ErrQuestionBox(sMess, sLiblOui, sLiblNon, sLiblCancel, 100)
    End Function

    ''' <summary>
    ''' Returns ErrMsg.ErrReponse as it stands once the modal dialog closes; ErrClearErrMsg does not
    ''' reset ErrReponse. On failure the result is set to No before ErrEmpile queues the error and
    ''' rethrows.
    ''' </summary>
    Public Function ErrQuestionBox(ByVal sMess As String, ByVal sLiblOui As String, ByVal sLiblNon As String, ByVal sLiblCancel As String, ByVal iWidthPercent As Integer) As DialogResult
        Dim SaveMode As String
        Try
            SaveMode = ErrMsg.Mode
            ErrMsg.MainCaption = Trad("Question")
            sMess = CouleursHTML(sMess)
            ErrMsg.MainMsg = sMess
            ErrMsg.Mode = "Q"
            ErrMsg.LiblOui = sLiblOui
            ErrMsg.LiblNon = sLiblNon
            ErrMsg.LiblCancel = sLiblCancel
            ErrMsg.Icone = E_IconErreur.ICON_INTERROGATION
            ErrGetDGTree()
            ErrAffiMess(iWidthPercent)
            ErrQuestionBox = ErrMsg.ErrReponse
            ErrMsg.Mode = SaveMode
        Catch ex As Exception
            ErrQuestionBox = DialogResult.No
            ErrEmpile(NOM_MODULE, NameOf(ErrQuestionBox), ex)
        Finally
            ErrClearErrMsg()
        End Try
    End Function

#End Region
    ''' <summary>
    ''' Chooses the text of the first entry shown by ErrAffiche. Database entries with SQLState 3200
    ''' go to ErrGetLibelleLien. Other database entries get a SQLState/NativeError prefix only when
    ''' InfoMG.InDesign is set. Non-database entries with no message get "Error in
    ''' module::function". Any exception falls back to the raw message.
    ''' </summary>
    Private Function ErrGetLibelleODBC(ByVal tErr As T_ErrQueue) As String
        Try
            If tErr.Nume = ERR_ODBC Then
                'Récupération du code erreur SQLState
                'Traitement erreur de lien
                If tErr.SQLState = "3200" Then Return ErrGetLibelleLien(tErr.Mess)
                If InfoMG.InDesign Then
                    Return $"(SQLState:{tErr.SQLState}/NativeError:{tErr.NativeError}) " & tErr.Mess
                Else
                    Return tErr.Mess
                End If
            Else
                If tErr.Mess Is Nothing Then
                    Return $"Error in {tErr.Modul}::{tErr.Fonction}"
                Else
                    Return tErr.Mess
                End If
            End If
        Catch ex As Exception
            Return tErr.Mess
        End Try
    End Function

    ''' <summary>
    ''' Extracts the table name found between " «" plus a non-breaking space and a non-breaking
    ''' space plus "» "; the +3 skips the three opening characters. For text containing «CLIENT»
    ''' padded with non-breaking spaces, sTableZ is CLIENT.
    ''' </summary>
    Private Function ErrGetLibelleLien(ByVal sMess As String) As String
        Dim sTableZ As String = ""
        Dim sSql As String
        Dim iPosDeb, iPosFin As Integer

        iPosDeb = sMess.IndexOf(" «" & ChrW(160)) + 3
        iPosFin = sMess.IndexOf(ChrW(160) & "» ", iPosDeb)
        sTableZ = sMess.Substring(iPosDeb, (iPosFin - iPosDeb))

        'Requete pour recherche libelle clé étrangère
        sSql = $"select LIBL{If(InfoMG.Traduction, InfoMG.LangueActu, "")} from MESERR where TYPE='DEL' and TABL_A='{fDescG(Branche).TableA.Replace("'", "''")}' and TABL_Z='{sTableZ.Replace("'", "''")}'"
        ' sSql first holds the query, then its result. The query matches TYPE 'DEL' against the
        ' current branch's TableA and the extracted table, with single quotes doubled. With no
        ' row, resource ID523 gets \A and \Z replaced by the two table names. Otherwise the row
        ' text is prefixed with resource ID537.
        sSql = db_Select(0, sSql)
        If sSql.Length = 0 Then
            sSql = My.Resources.ID523.Replace("\A", fDescG(Branche).TableA).Replace("\Z", sTableZ)
        Else
            sSql = $"{My.Resources.ID537} : {sSql}"
        End If
        Return sSql
    End Function


#Region "Fonction Privée"

    ''' <summary>
    ''' Every display path calls this before ErrAffiMess; it passes ERR_GET_DGTREE with argument 0
    ''' to K_LanceActionMain.
    ''' </summary>
    Private Sub ErrGetDGTree()
        glErreurDansAction = -1
        K_LanceActionMain(E_Action.ERR_GET_DGTREE, 0)
    End Sub

    Private Sub ErrAffiMess(iWidthPercent As Integer)
        Try

            ' A new FERROR01 receives the branch and the width percentage, and is shown modally.
            frmError = New FERROR01(Branche, iWidthPercent)

            'Gère le parent pour un blocage Modal qui soit propre
            If Branche > 0 AndAlso fDescGOpenTree(Branche) AndAlso Not (fDescG(Branche).Frm Is Nothing) Then
                frmError.ShowDialog(fDescG(Branche).Frm)
            Else
                frmError.ShowDialog()
            End If

        Catch ex As Exception
            ' Gérez toute erreur lors de l'affichage du message
            MessageBox.Show($"Erreur lors de l'affichage du message : {ex.ToString()}",
                            "Erreur d'affichage",
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error)
        Finally
            ' The form is disposed and the field cleared even when showing it failed, so each call
            ' creates a fresh dialog.
            If frmError IsNot Nothing Then frmError.Dispose()
            frmError = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Resets the fields the box routines set, ready for the next message; Icone, ValueBox and
    ''' ErrReponse keep their values.
    ''' </summary>
    Private Sub ErrClearErrMsg()

        With ErrMsg
            .BoxVisi = False
            .Combo = Nothing
            .Desc = Nothing
            .Etat = False
            .LiblCancel = ""
            .LiblNon = ""
            .LiblOui = ""
            .MainCaption = ""
            .MainMsg = ""
            .Mode = ""
            .Tag = ""
            .TypeCtl = 0
        End With

    End Sub

#End Region


End Module
