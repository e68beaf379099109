' Runs the scheduled export lists that are due, produces each list's document, and sends the
' output file by mail, to a folder, and to an FTP site. XDA_Execute selects the due lists and
' loads each one into the shared InfoMG.XDA state. It then either dispatches a menu or runs
' XDA_Execute_Recopie, which loops over query rows and calls XDA_TraiteFile for each document.
' XDA_TraiteFile fans the output file out to XDA_Mail, XDA_Copy and XDA_FTP. Any step that fails
' clears InfoMG.XDA.Statut, and only lists that end with Statut still True get a next run written
' to XDAEXE. Every step logs to XDALOG with an ETAP code: 1 marks a start and 900 or above marks
' an end, warning or error, which is the split XDA_TestListeActive depends on.
Option Compare Text
Option Explicit On
Option Strict On
Imports FarPoint.Win.Spread
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Net.Mime
Imports System.Security.Cryptography

Module mdlXDA
  ''' <summary>
  ''' Entry point for one scheduler pass. A per-list Try lets one failing list be logged with 998
  ''' while the remaining lists still run; the outer Try only catches failures of the selection
  ''' itself.
  ''' </summary>
  Public Sub XDA_Execute(ByVal DGTree As Integer)
    Try
      ' ID_Execution must be set before the first log, because XDA_Log writes it into every XDALOG
      ' row and XDA_TestListeActive uses it to tell this pass from others.
      InfoMG.XDA.ID_Execution = db_NextID("COURRI") : XDA_Log("", "", 0, "Démarrage XDA", "")

      Dim sSQL As String, i As Integer
      Dim vXDA(,) As String, iNbXDACOUR As Integer
      ' Combines the system business date gdDateSyst with the current clock time, so "now" in the
      ' queries is that date at today's wall time.
      Dim dDateSyst As String = db_Format(String.Format("{0} {1:HH:mm:ss}", gdDateSyst, TimeOfDay))

      ' On récupère toutes les listes en cours de validité pour les produits actifs
      sSQL = String.Format("select * from (
                  select X.ID,C.ID,C.TYPE,X.LIBL,iif(X.FICH is NULL,X.LIBL,X.FICH)
                        ,X.FICHTYPE,X.TIMESTMP,X.TIMESTMPCOPY,X.TIMESTMPFTP,X.MAIL,X.FTP,X.COPY,X.FREQ,X.HEUREXEC,X.INTRVALL,X.ZIP_MAIL,X.ZIP_COPY,X.ZIP_FTP,
                        (select format(max(NEXTEXEC),'HH:MM') from
                               (select x2.ID_XDA,max(x2.NEXTEXEC) as NEXTEXEC from XDAEXE x2 where x2.NEXTEXEC<{0} group by ID_XDA
                                union
                                select x2.ID_XDA,min(x2.NEXTEXEC) as NEXTEXEC from XDAEXE x2 where x2.NEXTEXEC>{1} group by ID_XDA
                               ) where ID_XDA=X.ID) as HEURNEXTEXEC,X.CRC
                 from COURRI C,MINGEN M,XDA X where C.ID=X.ID_COUR
                  and ((M.PROD_MG ='MG') or (M.PROD_MG<>'MG' and X.CODEBASE=(select CODEBASE from MINGEN where PROD_MG='MG')))
                  and X.PROD_MG=M.PROD_MG and M.PRODACTF='O'
                  and (datediff('d',X.DATEDEBU,{2})>=0 and datediff('d',iif(X.DATEFIN is null,{3},X.DATEFIN), {4})<=0)
                  and {5}>=(select max(NEXTEXEC) from
                               (select x2.ID_XDA,max(x2.NEXTEXEC) as NEXTEXEC from XDAEXE x2 where x2.NEXTEXEC<{6} group by ID_XDA
                                union
                                select x2.ID_XDA,min(x2.NEXTEXEC) as NEXTEXEC from XDAEXE x2 where x2.NEXTEXEC>{7} group by ID_XDA
                               ) where ID_XDA=X.ID)
                  ) order by HEURNEXTEXEC", dDateSyst, dDateSyst, dDateSyst, db_Format(MAX_DATE), dDateSyst, dDateSyst, dDateSyst, dDateSyst)
      iNbXDACOUR = db_Select(DGTree, sSQL, vXDA)

      If iNbXDACOUR > 0 Then
        ' Size2Zip is a byte threshold that XDA_PrepareFileToSend compares to the file length when
        ' Zip is "D". CInt throws if the parameter is not numeric, which lands in the outer catch
        ' and stops the whole pass.
        InfoMG.XDA.OutDir = W_GetParGen(DGTree, "XDA", "OUT")
        InfoMG.XDA.Size2Zip = CInt(W_GetParGen(DGTree, "XDA", "SIZE2ZIP"))
        ' A missing output folder falls back to the Windows temp folder and is logged as 910, but
        ' it does not clear Statut.
        If Not My.Computer.FileSystem.DirectoryExists(InfoMG.XDA.OutDir) Then
          XDA_Log("", "", 910, "OutDir inexistant", String.Format("{0} > {1}", InfoMG.XDA.OutDir, InfoMG.WinTempDir))
          InfoMG.XDA.OutDir = InfoMG.WinTempDir
        End If

        For i = 0 To iNbXDACOUR - 1
          Try
            ' Mappage des données dans Minigene Monde
            For j As Integer = 0 To 19
              Select Case j
                Case 0 : InfoMG.XDA.ID = db_FormatID(vXDA(j, i))
                Case 1 : InfoMG.XDA.ID_COUR = db_FormatID(vXDA(j, i))
                Case 2 : InfoMG.XDA.TypeEdit = vXDA(j, i)
                Case 3 : InfoMG.XDA.Libelle = vXDA(j, i)
                Case 4 : InfoMG.XDA.FichierPrefixe = vXDA(j, i)
                Case 5 : InfoMG.XDA.FichierType = vXDA(j, i)
                Case 6 : InfoMG.XDA.Mail.TimeStamp = db_FmtCheck(vXDA(j, i))
                Case 7 : InfoMG.XDA.Copy.TimeStamp = db_FmtCheck(vXDA(j, i))
                Case 8 : InfoMG.XDA.FTP.TimeStamp = db_FmtCheck(vXDA(j, i))
                Case 9 : InfoMG.XDA.Mail.Mail = db_FmtCheck(vXDA(j, i))
                Case 10 : InfoMG.XDA.FTP.FTP = db_FmtCheck(vXDA(j, i))
                Case 11 : InfoMG.XDA.Copy.Copy = db_FmtCheck(vXDA(j, i))
                Case 12 : InfoMG.XDA.Frequence = CInt(vXDA(j, i))
                Case 13 : InfoMG.XDA.HeureExecution = vXDA(j, i)
                Case 14 : InfoMG.XDA.Intervalle = CInt(vXDA(j, i))
                Case 15 : InfoMG.XDA.Mail.Zip = vXDA(j, i)
                Case 16 : InfoMG.XDA.Copy.Zip = vXDA(j, i)
                Case 17 : InfoMG.XDA.FTP.Zip = vXDA(j, i)
                Case 18 : InfoMG.XDA.HeureNextExecution = vXDA(j, i)
                Case 19 : InfoMG.XDA.Checksum = db_FmtCheck(vXDA(j, i))
              End Select
            Next j

            XDA_Log(InfoMG.XDA.ID, "", 1, "Démarrage liste", InfoMG.XDA.Libelle)
            ' Statut is reset for each list. FTP.Host is cleared so that XDA_FTP reloads the FTP
            ' settings for this list instead of reusing the previous list's.
            InfoMG.XDA.Statut = True
            InfoMG.XDA.FTP.Host = Nothing

            ' A TypeEdit other than "S" or "C" produces nothing, but it still falls through to the
            ' Statut check and gets a next run scheduled.
            Select Case InfoMG.XDA.TypeEdit
              Case "S" ' Standard
                cMenuHeader.DispatchMenu("FEDIT005", InfoMG.XDA.ID)
              Case "C" ' Recopie
                XDA_Execute_Recopie(DGTree)
            End Select

            ' When Statut is False no XDAEXE row is added. The list's latest past NEXTEXEC
            ' therefore stays the maximum, and the list is selected again on the next pass.
            If InfoMG.XDA.Statut Then
              XDA_GetNextDate(DGTree)
              XDA_Log(InfoMG.XDA.ID, "", 900, "Fin liste", InfoMG.XDA.Libelle)
            Else
              XDA_Log(InfoMG.XDA.ID, "", 902, "Fin liste avec Warning", InfoMG.XDA.Libelle)
            End If

          Catch ex As Exception
            InfoMG.XDA.Statut = False
            XDA_Log(InfoMG.XDA.ID, "", 998, "Erreur liste", String.Format("{0} / {1}", ex.Message, ex.InnerException?.Message))
          End Try
        Next i
      End If
      XDA_Log("", "", 999, "Fin XDA", "")

    Catch excpt As Exception
      InfoMG.XDA.Statut = False
      XDA_Log("", "", 990, "Erreur générale XDA", String.Format("{0} / {1}", excpt.Message, excpt.InnerException?.Message))
    End Try
  End Sub

  ''' <summary>
  ''' Copy mode: builds a query from the list's stored SQL fragments and produces and distributes
  ''' one document per returned row. Etape records the current stage so the catch can choose the
  ''' error code.
  ''' </summary>
  Private Sub XDA_Execute_Recopie(ByVal DGTree As Integer)
    Dim Etape = 0
    Try
      ' A run of this list still open in another pass leaves Statut False, so XDA_Execute logs 902
      ' and does not reschedule.
      If XDA_TestListeActive() Then Exit Sub

      ' Exécution de la requête de récupération des données
      Etape = 10 : InfoMG.XDA.ID_Run = ""
      ' Returns five rows ordered by TRI: four column expressions and one FROM clause. In
      ' vXDACOUR, column 0 holds the tag, column 1 holds TRI and column 2 holds the SQL text. A
      ' null expression becomes the literal NULL, and a missing REQU becomes "from DUAL".
      Dim sSQL As String = String.Format("select '_ID_',      9995 as TRI,iif(X.LISTID   is null,'NULL',X.LISTID)    from XDA X where X.ID={0}
             union all select '_RESULTID_',9996 as TRI,X.FICHRESUID                               from XDA X where X.ID={1}
             union all select '_EMAIL_',   9997 as TRI,iif(X.MAILADRE is null,'NULL',X.MAILADRE)  from XDA X where X.ID={2}
             union all select '_EMAILCC_', 9998 as TRI,iif(X.MAILCC   is null,'NULL',X.MAILCC)    from XDA X where X.ID={3}
             union all select '_FROM_',    9999 as TRI,iif(X.REQU     is null,'from DUAL',X.REQU) from XDA X where X.ID={4}
                       order by TRI", InfoMG.XDA.ID, InfoMG.XDA.ID, InfoMG.XDA.ID, InfoMG.XDA.ID, InfoMG.XDA.ID)
      Dim vXDACOUR(,) As String ' Champs concernés
      db_Select(0, sSQL, vXDACOUR)

      ' Mappage des données dans Minigene Monde
      Etape = 20 : Dim k As Integer = 0
      ' Builds "select <LISTID> as _ID_,<FICHRESUID> as _RESULTID_,<MAILADRE> as _EMAIL_,<MAILCC>
      ' as _EMAILCC_ <REQU>". Example: with L.ID, L.NUM, null, null and "from LOTS L", this gives
      ' "select L.ID as _ID_,L.NUM as _RESULTID_,NULL as _EMAIL_,NULL as _EMAILCC_ from LOTS L".
      sSQL = "select "
      sSQL += String.Format("{0} as {1},", vXDACOUR(2, k), vXDACOUR(0, k)) : k += 1
      sSQL += String.Format("{0} as {1},", vXDACOUR(2, k), vXDACOUR(0, k)) : k += 1
      sSQL += String.Format("{0} as {1},", vXDACOUR(2, k), vXDACOUR(0, k)) : k += 1
      sSQL += String.Format("{0} as {1}", vXDACOUR(2, k), vXDACOUR(0, k)) : k += 1
      sSQL += String.Format(" {0}", vXDACOUR(2, k))

      ' On récupère la liste des fichiers à éditer
      Etape = 30
      Dim vFichiers(,) As String, iNbFicRecopie As Integer
      iNbFicRecopie = db_Select(0, sSQL, vFichiers)
      If iNbFicRecopie > 0 Then
        ' vFichiers is indexed (column, row); iNbCol is the number of generated columns.
        Dim iNbCol As Integer = vFichiers.GetLength(0)
        InfoMG.XDA.Copy.Path = ""

        For i As Integer = 0 To iNbFicRecopie - 1
          Etape = 40
          ' Once any document in this list has failed, the remaining rows are skipped.
          If Not InfoMG.XDA.Statut Then Exit For
          ' Clears the values left by the previous row, so a row whose column comes back empty
          ' does not inherit another row's recipients or result ID.
          InfoMG.XDA.ResultID = "" : InfoMG.XDA.Mail.To = "" : InfoMG.XDA.Mail.CC = ""
          ' Result column j is matched to the tag in row j of vXDACOUR, because the generated
          ' select kept the tags in TRI order.
          For j As Integer = 0 To iNbCol - 1
            Dim sField As String = vXDACOUR(0, j), sValue As String = vFichiers(j, i)
            Select Case sField
              Case "_ID_" : InfoMG.XDA.ID_Recopie = db_FormatID(sValue)
              Case "_RESULTID_" : InfoMG.XDA.ResultID = sValue
              Case "_EMAIL_" : InfoMG.XDA.Mail.To = sValue
              Case "_EMAILCC_" : InfoMG.XDA.Mail.CC = sValue
            End Select
          Next j

          ' Exécution de la requête de recopie du document
          InfoMG.XDA.ID_Run = db_NextID("COURRI")
          XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 10, "Exécution", InfoMG.XDA.ResultID)

          Etape = 50
          ' The dispatched menu runs with the InfoMG.XDA values set above; afterwards Statut
          ' decides whether the output is distributed.
          cMenuHeader.DispatchMenu("FGENES03", InfoMG.XDA.ID_COUR)

          Etape = 60
          If InfoMG.XDA.Statut Then
            XDA_TraiteFile(DGTree, False)
          End If
        Next i
      End If
    Catch ex As Exception
      InfoMG.XDA.Statut = False
      ' Etape 0 and 10 both map to 913; at Etape 0, ID_Run is not yet assigned, so that log row
      ' carries an empty run ID.
      Select Case Etape
        Case 0 : XDA_Log(InfoMG.XDA.ID, "", 913, "Exécution Erreur: Param", String.Format("{0} / {1}", ex.Message, ex.InnerException?.Message))
        Case 10 : XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 913, "Exécution Erreur: Param", String.Format("{0} / {1}", ex.Message, ex.InnerException?.Message))
        Case 20 : XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 914, "Exécution Erreur: Create SQL", String.Format("{0} / {1}", ex.Message, ex.InnerException?.Message))
        Case 30 : XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 915, "Exécution Erreur: Exec SQL", String.Format("{0} / {1}", ex.Message, ex.InnerException?.Message))
        Case 40 : XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 916, "Exécution Erreur: For loop", String.Format("{0} / {1}", ex.Message, ex.InnerException?.Message))
        Case 50 : XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 917, "Exécution Erreur: ExecRequSPRD()", String.Format("{0} / {1}", ex.Message, ex.InnerException?.Message))
        Case 60 : XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 918, "Exécution Erreur: XDA_TraiteFile()", String.Format("{0} / {1}", ex.Message, ex.InnerException?.Message))
      End Select
    End Try
  End Sub

  ''' <summary>
  ''' Returns True when another pass still holds this list open; it then clears Statut and logs 901,
  ''' and the caller must stop.
  ''' </summary>
  Public Function XDA_TestListeActive() As Boolean
    ' On vérifie que si la liste est déjà en cours d'exécution par une autre exécution (en cas de heures changeantes, heures d'été/hiver)
    Dim vXDALOG(,) As String, iNbXDALOG As Integer
    ' Looks for an ETAP 1 row for this list from another execution that has no row with ETAP 900
    ' or higher for the list. Every end, warning and error code is 900 or higher, including the
    ' 901 written below, so a blocked run never counts as active.
    Dim sSql As String = String.Format("select x.ID,x.DATECREA from XDALOG x where x.DATECREA=(
                       select max(x2.DATECREA) from XDALOG x2 where x2.ETAP=x.ETAP and x2.ID_XDA=x.ID_XDA
                       and x2.ID_EXEC<>{0}
                       and not exists(select 1 from XDALOG x3 where x3.ID_EXEC=x2.ID_EXEC and x3.ID_XDA=x2.ID_XDA and x3.ETAP>=900)
                    ) and x.ETAP=1 and x.ID_XDA={1}", InfoMG.XDA.ID_Execution, InfoMG.XDA.ID)
    ' The subquery ignores rows from this pass through ID_EXEC, so a list is never blocked by its
    ' own start row.
    iNbXDALOG = db_Select(0, sSql, vXDALOG)
    If iNbXDALOG > 0 Then
      InfoMG.XDA.Statut = False
      ' vXDALOG(1, 0) is the DATECREA and vXDALOG(0, 0) is the XDALOG ID of the blocking start
      ' row.
      XDA_Log(InfoMG.XDA.ID, "", 901, "Warning: Liste déjà en cours d'exécution", $"Heure={vXDALOG(1, 0)} / ID={vXDALOG(0, 0)}")
      Return True
    End If
    Return False
  End Function

  ''' <summary>
  ''' Computes the next run time and inserts it into XDAEXE, which the selection query in
  ''' XDA_Execute reads.
  ''' </summary>
  Private Sub XDA_GetNextDate(ByVal DGTree As Integer)
    Dim bHeureNextExec As Boolean = True, sHeureNextExec As String

    ' The interval applies only while it stays within today. Example: Intervalle 90 at 10:15 gives
    ' "dd.MM.yyyy 11:45:00", but at 23:00 it would reach 00:30 the next day, so the frequency rule
    ' is used instead.
    If InfoMG.XDA.Intervalle > 0 Then
      If DateAdd(DateInterval.Minute, InfoMG.XDA.Intervalle, Now).Day = Now.Day Then
        sHeureNextExec = $"{DateAdd(DateInterval.Minute, InfoMG.XDA.Intervalle, Now):dd.MM.yyyy HH:mm}:00"
        bHeureNextExec = False
      End If
    End If

    ' The frequency date from W_GetNextDate plus HeureExecution, with seconds set to 01.
    If bHeureNextExec Then sHeureNextExec = $"{W_GetNextDate(DGTree, InfoMG.XDA.Frequence, gdDateSyst)} {InfoMG.XDA.HeureExecution}:01"
    XDA_Log(InfoMG.XDA.ID, "", 890, "Next/Last Execution", $"{sHeureNextExec} / {gdDateSyst & " " & CStr(TimeOfDay)}")
    ' The variable is reused for the insert SQL; LASTEXEC is the system business date at the
    ' current clock time.
    sHeureNextExec = $"insert into XDAEXE(ID,ID_XDA,NEXTEXEC,LASTEXEC) values 
               ({db_NextID("COURRI")},{InfoMG.XDA.ID}
               ,{db_Format(sHeureNextExec)}
               ,{db_Format(String.Format("{0} {1:HH:mm:ss}", gdDateSyst, TimeOfDay))})"
    db_Exec(0, sHeureNextExec)
  End Sub

  ''' <summary>
  ''' Writes one XDALOG row under the current ID_Execution. IDs pass through db_FormatID and texts
  ''' through db_Format before they are placed in the SQL.
  ''' </summary>
  Public Sub XDA_Log(ByVal sID_XDA As String, ByVal sID_RUN As String, ByVal iEtap As Integer, ByVal sTEXTETAP As String, ByVal sLOG_TEXT As String)
    Try
      Dim sSql As String = String.Format("insert into XDALOG(ID,ID_EXEC,ID_XDA,ID_RUN,ETAP,TEXTETAP,LOG_TEXT) values (
                   {0},{1},{2},{3},{4},{5},{6})", db_NextID("COURRI"), InfoMG.XDA.ID_Execution, db_FormatID(sID_XDA), db_FormatID(sID_RUN), iEtap, db_Format(sTEXTETAP), db_Format(sLOG_TEXT))
      db_Exec(0, sSql)

    Catch excpt As Exception
      InfoMG.XDA.Statut = False
      Try
        Dim sSql As String = String.Format("insert into XDALOG(ID,ID_EXEC,ID_XDA,ID_RUN,ETAP,TEXTETAP,LOG_TEXT) values (
                   {0},{1},NULL,NULL,999,'ERREUR GENERALE',{2})", db_NextID("COURRI"), InfoMG.XDA.ID_Execution, db_Format($"{excpt.Message} / {excpt.InnerException?.Message}"))
        db_Exec(0, sSql)
      Catch
      End Try
    End Try
  End Sub

  ''' <summary>
  ''' Chooses between the timestamped base name and the plain base name, so each destination can
  ''' receive the file with or without the time suffix.
  ''' </summary>
  Private Function XDA_SetFileNameToUse(ByVal bTimeStamp As Boolean, ByVal sExtension As String) As String
    If bTimeStamp Then
      Return String.Format("{0}.{1}", InfoMG.XDA.FichierNomTimeStamp, sExtension)
    Else
      Return String.Format("{0}.{1}", InfoMG.XDA.FichierNom, sExtension)
    End If
  End Function

  ''' <summary>
  ''' Full path of the output file in OutDir. It only reads the names stored by the public overload,
  ''' which must run first.
  ''' </summary>
  Private Function XDA_SetFileNameOut() As String
    Return String.Format("{0}\{1}.{2}", InfoMG.XDA.OutDir, InfoMG.XDA.FichierNomTimeStamp, InfoMG.XDA.FichierExtension)
  End Function

  ''' <summary>
  ''' Sets the shared names that every distribution step uses. Example: prefix EXTR, ResultID 42 and
  ''' extension xlsx give FichierNom "EXTR_42" and the output path
  ''' OutDir\EXTR_42_yyyyMMdd_HHmmss.xlsx.
  ''' </summary>
  Public Function XDA_SetFileNameOut(ByVal sExtension As String) As String
    InfoMG.XDA.FichierNom = $"{InfoMG.XDA.FichierPrefixe}_{InfoMG.XDA.ResultID}"
    InfoMG.XDA.FichierNomTimeStamp = $"{InfoMG.XDA.FichierNom}_{Now:yyyyMMdd_HHmmss}"
    InfoMG.XDA.FichierExtension = sExtension
    Return XDA_SetFileNameOut()
  End Function

  ''' <summary>
  ''' Distributes the output file of the current document. An empty result is only logged as 909 and
  ''' leaves Statut unchanged.
  ''' </summary>
  Public Sub XDA_TraiteFile(ByVal DGTree As Integer, ByVal bXDAEmpty As Boolean)
    Try
      If bXDAEmpty Then
        XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 909, "Liste vide", "Aucune donnée retournée, document non traité")
      Else
        ' Traitement des types spécifiés dans Minigene Monde
        Select Case InfoMG.XDA.FichierType
          Case "X" : K_LanceAction(DGTree, E_Action.CUSTOM_2) ' XLS à partir d'un HTML exporté en MS Excel
          Case "T" : K_LanceAction(DGTree, E_Action.CUSTOM_4) ' XLS à partir d'un HTML avec séparateur ;
          Case "S" ' Fichier SQL produit directement par Minigene, ex: Detail Lot par Compte

          Case Else : K_LanceAction(DGTree, E_Action.CUSTOM_1) ' Fichier service (FileOut) ou XML/CSV (FileTemp)
        End Select
        XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 20, "Données", $"{InfoMG.XDA.FichierNomTimeStamp}.{InfoMG.XDA.FichierExtension}")

        Dim sFileOut As String = XDA_SetFileNameOut()
        ' A checksum file is produced only for type "S". For any other type, Checksum is set to
        ' False, and it stays False for the later rows of this list because it is only read from
        ' XDA in XDA_Execute.
        If InfoMG.XDA.Checksum And InfoMG.XDA.FichierType = "S" Then XDA_ChecksumSHA256(sFileOut) Else InfoMG.XDA.Checksum = False

        ' Préparer les copie et envois pour chaque destination
        XDA_Mail(DGTree, sFileOut)
        XDA_Copy(DGTree, sFileOut)
        XDA_FTP(DGTree, sFileOut)

        ' Suppression du fichier d'output cible (si présent) ainsi que de son checksum
        XDA_KillFile(sFileOut, True) : If InfoMG.XDA.Checksum Then XDA_KillFile(sFileOut & ".crc", True)
      End If

    Catch ex As Exception
      InfoMG.XDA.Statut = False
      XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 960, $"Exécution Erreur: XDA_TraiteFile(XDAEmtpy:{bXDAEmpty})", $"{ex.Message} / {ex.InnerException?.Message}")
    End Try
  End Sub

  ''' <summary>
  ''' Sends the file to FTP only when the list enables it. Zipped must be captured right away
  ''' because the next XDA_PrepareFileToSend call overwrites InfoMG.XDA.Zipped.
  ''' </summary>
  Private Sub XDA_FTP(ByVal DGTree As Integer, ByVal sFileOut As String)
    If InfoMG.XDA.FTP.FTP Then
      Dim sFileName As String = XDA_SetFileNameToUse(InfoMG.XDA.FTP.TimeStamp, InfoMG.XDA.FichierExtension)
      Dim sFilenameCrc As String = sFileName & ".crc"
      Dim sFileFTP As String = XDA_PrepareFileToSend(InfoMG.XDA.FTP.TimeStamp, sFileOut, sFileName, InfoMG.XDA.FTP.Zip, 55)
      InfoMG.XDA.FTP.Zipped = InfoMG.XDA.Zipped

      Try
        ' Récupération des credentials et path FTP si non préalablement définis
        If InfoMG.XDA.FTP.Host Is Nothing Then
          Dim sSQL As String = $"select FTP_SITE,FTP_PORT,FTP_USER,FTP_PWD,FTP_PATH from XDA where ID={InfoMG.XDA.ID} and ID_COUR={InfoMG.XDA.ID_COUR}"
          Dim iNbFTP As Integer, vInfoFTP(,) As String
          iNbFTP = db_Select(DGTree, sSQL, vInfoFTP)
          If iNbFTP > 0 Then
            InfoMG.XDA.FTP.Host = If(vInfoFTP(0, 0).Length = 0, W_GetParGen(DGTree, "XDA", "FTPHOST"), vInfoFTP(0, 0))
            InfoMG.XDA.FTP.Port = If(vInfoFTP(1, 0).Length = 0, CInt(W_GetParGen(DGTree, "XDA", "FTPPORT")), CInt(vInfoFTP(1, 0)))
            InfoMG.XDA.FTP.User = If(vInfoFTP(2, 0).Length = 0, W_GetParGen(DGTree, "XDA", "FTPUSER"), vInfoFTP(2, 0))
            InfoMG.XDA.FTP.PWD = If(vInfoFTP(3, 0).Length = 0, W_GetParGen(DGTree, "XDA", "FTPPWD"), vInfoFTP(3, 0))
            InfoMG.XDA.FTP.Path = vInfoFTP(4, 0)
          End If
        End If
        XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 50, "FTP", InfoMG.XDA.FTP.Host)

        ' Envoi des fichiers sur le FTP
        Try
          ' The .crc file is sent only after the main upload succeeds, and only when the file was
          ' not zipped, because a zip already holds the .crc entry.
          If UploadFTPFiles(InfoMG.XDA.FTP.Host & InfoMG.XDA.FTP.Path, cd(cd(InfoMG.XDA.FTP.User).Substring(2)), cd(cd(InfoMG.XDA.FTP.PWD).Substring(1)), sFileFTP, Path.GetFileName(sFileFTP), "", False) Then
            If InfoMG.XDA.Checksum And Not InfoMG.XDA.FTP.Zipped Then
              UploadFTPFiles(InfoMG.XDA.FTP.Host & InfoMG.XDA.FTP.Path, cd(cd(InfoMG.XDA.FTP.User).Substring(2)), cd(cd(InfoMG.XDA.FTP.PWD).Substring(1)), sFileFTP & ".crc", Path.GetFileName(sFileFTP) & ".crc", "", False)
            End If
          End If
        Catch ex As Exception
          InfoMG.XDA.Statut = False
          XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 950, "Erreur FTP", $"{ex.Message} / {ex.InnerException?.Message}")
        End Try

      Catch excpt As Exception
        InfoMG.XDA.Statut = False
        XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 959, "Erreur FTP: General", $"{excpt.Message} / {excpt.InnerException?.Message}")
      Finally
        ' With a timestamp and no zip, sFileFTP is sFileOut itself and is kept for XDA_TraiteFile
        ' to delete. A temp copy or a zip is removed here. The .crc is removed only when it was a
        ' separate temp copy, since zipping without a timestamp already deleted it.
        XDA_KillFile(sFileFTP, Not InfoMG.XDA.FTP.TimeStamp Or InfoMG.XDA.FTP.Zipped)
        If InfoMG.XDA.Checksum Then XDA_KillFile(sFileFTP & ".crc", (Not InfoMG.XDA.FTP.TimeStamp) And (Not InfoMG.XDA.FTP.Zipped))
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Uploads one file and returns True only after the server response is received. All errors are
  ''' logged (951 with the FTP status, 952 otherwise), clear Statut and return False instead of
  ''' throwing.
  ''' </summary>
  Private Function UploadFTPFiles(ftpAddress As String, ftpUser As String, ftpPassword As String, fileToUpload As String, targetFileName As String, proxy As String, deleteAfterUpload As Boolean) As Boolean
    Try
      Dim credential As NetworkCredential = New NetworkCredential(ftpUser, ftpPassword)
      If Not ftpAddress.StartsWith("FTP://", StringComparison.CurrentCultureIgnoreCase) Then ftpAddress = "FTP://" & ftpAddress
      If Not ftpAddress.EndsWith("/") Then ftpAddress = ftpAddress & "/"
      Dim request As FtpWebRequest = CType(FtpWebRequest.Create(ftpAddress & targetFileName), FtpWebRequest)
      request.KeepAlive = False
      request.Method = WebRequestMethods.Ftp.UploadFile
      request.Credentials = credential
      If proxy IsNot Nothing AndAlso proxy.Length > 0 Then request.Proxy = New WebProxy(proxy)
      request.UsePassive = True
      request.Timeout = 30000

      Using fs As FileStream = New FileStream(fileToUpload, FileMode.Open)
        ' The buffer holds the whole file; a zero-length file gives an empty array, so an empty
        ' upload is still sent.
        Dim buffer(Convert.ToInt32(fs.Length - 1)) As Byte
        fs.Read(buffer, 0, buffer.Length)
        fs.Close()
        request.ContentLength = buffer.Length

        Using requestStream As Stream = request.GetRequestStream()
          requestStream.Write(buffer, 0, buffer.Length)
          requestStream.Close()
        End Using
      End Using

      ' GetResponse completes the transfer; the local file is deleted only after this point, when
      ' asked.
      Using response As FtpWebResponse = CType(request.GetResponse(), FtpWebResponse)
        If deleteAfterUpload Then KillFile(fileToUpload)
        response.Close()
      End Using
      Return True

    Catch excpt As WebException
      Dim ftpResponse As FtpWebResponse = TryCast(excpt.Response, FtpWebResponse)
      Dim Exc As New WebException($"{excpt.Message} / Status:{excpt.Status} / StatusCode:{ftpResponse?.StatusCode} / StatusDescription:{ftpResponse?.StatusDescription}")
      InfoMG.XDA.Statut = False
      XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 951, "Erreur FTP", $"{Exc.Message}")

    Catch excpt As Exception
      InfoMG.XDA.Statut = False
      XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 952, "Erreur FTP", $"{excpt.Message} / {excpt.InnerException?.Message}")
    End Try
    Return False
  End Function

  ''' <summary>
  ''' Copies the file into a folder when the list enables copying. The folder is read once per
  ''' document loop, because Recopie clears Copy.Path before its rows.
  ''' </summary>
  Private Sub XDA_Copy(ByVal DGTree As Integer, ByVal sFileOut As String)
    If InfoMG.XDA.Copy.Copy Then
      Try
        ' Récupération du répertoire de copie si non préalablement défini
        If InfoMG.XDA.Copy.Path.Length = 0 Then
          InfoMG.XDA.Copy.Path = db_Select(DGTree, $"select COPYPATH from XDA where ID={InfoMG.XDA.ID} and ID_COUR={InfoMG.XDA.ID_COUR}")
          ' A missing COPYPATH is logged as 942 but does not clear Statut, so the list still ends
          ' normally.
          If InfoMG.XDA.Copy.Path.Length = 0 Then
            XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 942, "Erreur Copy: Path non précisé", "Liste non copiée")
            Exit Sub
          Else
            If Not InfoMG.XDA.Copy.Path.EndsWith("\") Then InfoMG.XDA.Copy.Path &= "\"
          End If
        End If
        ' The replaced value is written back into Copy.Path, so later rows of the same list reuse
        ' the first timestamped folder name.
        InfoMG.XDA.Copy.Path = InfoMG.XDA.Copy.Path.Replace("%DATETIME%", $"{Now:yyyyMMdd_HHmmss}")
        If Not IO.Directory.Exists(InfoMG.XDA.Copy.Path) Then IO.Directory.CreateDirectory(InfoMG.XDA.Copy.Path)
        XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 40, "Copy", InfoMG.XDA.Copy.Path)

        ' Copie des fichiers
        If IO.Directory.Exists(InfoMG.XDA.Copy.Path) Then
          Dim sFileName As String = XDA_SetFileNameToUse(InfoMG.XDA.Copy.TimeStamp, InfoMG.XDA.FichierExtension)
          Dim sFilenameCrc As String = sFileName & ".crc"
          Dim sFileCopy As String = XDA_PrepareFileToSend(InfoMG.XDA.Copy.TimeStamp, sFileOut, sFileName, InfoMG.XDA.Copy.Zip, 45)
          InfoMG.XDA.Copy.Zipped = InfoMG.XDA.Zipped

          Try
            Dim sNomFic As String = $"{InfoMG.XDA.Copy.Path}{IO.Path.GetFileName(sFileCopy)}"
            ' Any existing target is deleted before the overwrite copy.
            KillFile(sNomFic) : IO.File.Copy(sFileCopy, sNomFic, True)
            If InfoMG.XDA.Checksum And Not InfoMG.XDA.Copy.Zipped Then
              sNomFic &= ".crc" : KillFile(sNomFic) : IO.File.Copy(sFileCopy & ".crc", sNomFic, True)
            End If
          Catch ex As Exception
            InfoMG.XDA.Statut = False
            XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 941, "Erreur Copy", $"{ex.Message} / {ex.InnerException?.Message}")
          Finally
            XDA_KillFile(sFileCopy, Not InfoMG.XDA.Copy.TimeStamp Or InfoMG.XDA.Copy.Zipped)
            ' Same keep or delete rules as in XDA_FTP: files that are sFileOut itself are kept,
            ' while temp copies and zips are removed.
            If InfoMG.XDA.Checksum Then XDA_KillFile(sFileCopy & ".crc", (Not InfoMG.XDA.Copy.TimeStamp) And (Not InfoMG.XDA.Copy.Zipped))
          End Try
        Else
          InfoMG.XDA.Statut = False
          XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 940, "Erreur Copy: Path inexistant", InfoMG.XDA.Copy.Path)
        End If

      Catch excpt As Exception
        InfoMG.XDA.Statut = False
        XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 949, "Erreur Copy: General", $"{excpt.Message} / {excpt.InnerException?.Message}")
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Mails the file as an attachment when the list enables mail. The attachment is shown under its
  ''' plain or timestamped name, or the matching .zip name when the file was zipped.
  ''' </summary>
  Private Sub XDA_Mail(ByVal DGTree As Integer, ByVal sFileOut As String)
    If InfoMG.XDA.Mail.Mail Then
      Dim sFileName As String = XDA_SetFileNameToUse(InfoMG.XDA.Mail.TimeStamp, InfoMG.XDA.FichierExtension)
      Dim sFilenameCrc As String = sFileName & ".crc", sSql As String
      Dim sFileMail As String = XDA_PrepareFileToSend(InfoMG.XDA.Mail.TimeStamp, sFileOut, sFileName, InfoMG.XDA.Mail.Zip, 35)
      InfoMG.XDA.Mail.Zipped = InfoMG.XDA.Zipped
      Dim sFileMailOnly As String = If(InfoMG.XDA.Mail.Zipped, XDA_SetFileNameToUse(InfoMG.XDA.Mail.TimeStamp, "zip"), sFileName)

      Try
        ' Under Option Compare Text, Like is case-insensitive, so a recipient field holding a
        ' query in any letter case is resolved through SQL.
        If InfoMG.XDA.Mail.To Like "*select*from*" Or InfoMG.XDA.Mail.CC Like "*select*from*" Then
          XDA_Mail_To_SQL(DGTree)
        End If

        ' With no recipient, the mail is skipped without clearing Statut; the Finally block still
        ' runs on Exit Sub and removes the temp files.
        If InfoMG.XDA.Mail.To.Length = 0 Then
          XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 39, "Mail: pas de destinataire, pas d'envoi", "")
          Exit Sub
        Else
          XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 30, "Mail: destinataires", InfoMG.XDA.Mail.To)
          If InfoMG.XDA.Mail.CC.Length > 0 Then XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 31, "Mail: destinataires CC", InfoMG.XDA.Mail.CC)
        End If

        ' Server settings are loaded only while Host is empty. Nothing in this module clears Host,
        ' so once loaded they are reused for later lists.
        If InfoMG.XDA.Mail.Host.Length = 0 Then
          InfoMG.XDA.Mail.Host = W_GetParGen(DGTree, "XDA", "MAILHOST")
          InfoMG.XDA.Mail.User = W_GetParGen(DGTree, "XDA", "MAILUSER")
          InfoMG.XDA.Mail.PWD = W_GetParGen(DGTree, "XDA", "MAILPWD")
          InfoMG.XDA.Mail.Port = CInt(W_GetParGen(DGTree, "XDA", "MAILPORT"))
          InfoMG.XDA.Mail.Name = W_GetParGen(DGTree, "XDA", "MAILDISPLAY")
          InfoMG.XDA.Mail.From = W_GetParGen(DGTree, "XDA", "MAILSENDER")
        End If

        ' GetCorps
        sSql = $"select M.LIBL from MESERR M, XDA X where M.MESS=X.MAILBODY and X.ID={InfoMG.XDA.ID} and X.ID_COUR={InfoMG.XDA.ID_COUR}"
        sSql = db_Select(DGTree, sSql)
        If sSql.Length = 0 Then
          sSql = W_GetParGen(DGTree, "XDA", "MAILBODY")
          sSql = db_Select(DGTree, $"select M.LIBL from MESERR M where M.MESS={sSql}")
        End If
        ErrInclMess(sSql)
        InfoMG.XDA.Mail.Body = CouleursHTML(sSql)

        ' GetSubject
        sSql = $"Select MAILSUBJ from XDA where ID={InfoMG.XDA.ID} and ID_COUR={InfoMG.XDA.ID_COUR}"
        sSql = db_Select(DGTree, sSql)
        If sSql.Length = 0 Then sSql = W_GetParGen(DGTree, "XDA", "MAILSUBJECT")
        InfoMG.XDA.Mail.Subjet = sSql
        With InfoMG.XDA.Mail
          ' %XDA_FICHIER% uses the data file name even when a .zip is attached.
          .Subjet = .Subjet.Replace("%XDA_FICHIER%", sFileName)
          .Subjet = .Subjet.Replace("%XDA_DATE%", Now.ToShortDateString)
          .Subjet = .Subjet.Replace("%XDA_ENV%", InfoMG.Environnement)
          .Body = .Body.Replace("%XDA_FICHIER%", sFileName)
          .Body = .Body.Replace("%XDA_DATE%", Now.ToShortDateString)
          .Body = .Body.Replace("%XDA_ENV%", InfoMG.Environnement)
        End With

        Try
          Dim msg = New System.Net.Mail.MailMessage() With {
            .From = New System.Net.Mail.MailAddress(InfoMG.XDA.Mail.From, InfoMG.XDA.Mail.Name),
            .Subject = InfoMG.XDA.Mail.Subjet,
            .IsBodyHtml = True, .Body = InfoMG.XDA.Mail.Body}

          Using msg
            ' Both attachments are marked application/pdf for type "P" and
            ' application/octet-stream otherwise.
            msg.Attachments.Add(New System.Net.Mail.Attachment(sFileMail, New ContentType() With {.MediaType = If(InfoMG.XDA.FichierType = "P", "application/pdf", "application/octet-stream"), .Name = sFileMailOnly}))
            If InfoMG.XDA.Checksum And Not InfoMG.XDA.Mail.Zipped Then
              msg.Attachments.Add(New System.Net.Mail.Attachment(sFileMail & ".crc", New ContentType() With {.MediaType = If(InfoMG.XDA.FichierType = "P", "application/pdf", "application/octet-stream"), .Name = sFilenameCrc}))
            End If

            Try
              Using SmtpMail = New System.Net.Mail.SmtpClient()
                With SmtpMail
                  .UseDefaultCredentials = False
                  .Credentials = New System.Net.NetworkCredential(cd(cd(InfoMG.XDA.Mail.User).Substring(2)), cd(cd(InfoMG.XDA.Mail.PWD).Substring(1)))
                  .Host = InfoMG.XDA.Mail.Host : .Port = InfoMG.XDA.Mail.Port : .EnableSsl = True : .Timeout = 30000
                End With

                ' In design mode or the DEV and TST environments, the real recipients and CC are
                ' dropped: the mail goes only to MAILDEV with the environment prefixed to the
                ' subject.
                If InfoMG.InDesign OrElse InfoMG.Environnement = "DEV" OrElse InfoMG.Environnement = "TST" Then
                  msg.To.Add(W_GetParGen(DGTree, "XDA", "MAILDEV"))
                  msg.Subject = $"{InfoMG.Environnement} : {msg.Subject}"
                  XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 38, $"Mail: Environnement {InfoMG.Environnement} ou InDesign", $"Envoi uniquement à {msg.To(0)}")
                Else
                  ' Semicolons become commas because MailAddressCollection.Add accepts a
                  ' comma-separated list.
                  msg.To.Add(InfoMG.XDA.Mail.To.Replace(";", ","))
                  If InfoMG.XDA.Mail.CC.Length > 0 Then msg.CC.Add(InfoMG.XDA.Mail.CC.Replace(";", ","))
                End If

                ' The nested catches give distinct codes: 920 for the send itself, 932 for the
                ' client setup, 933 for building the message, and 939 for everything before that.
                Try
                  SmtpMail.Send(msg)
                Catch excpt As Exception
                  InfoMG.XDA.Statut = False
                  XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 920, "Erreur Mail: Envoi", $"{excpt.Message} / {excpt.InnerException?.Message}")
                End Try
              End Using
            Catch excpt As Exception
              InfoMG.XDA.Statut = False
              XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 932, "Erreur Mail: Host", $"{excpt.Message} / {excpt.InnerException?.Message}")
            End Try
          End Using

        Catch excpt As Exception
          InfoMG.XDA.Statut = False
          XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 933, "Erreur Mail: Email", $"{excpt.Message} / {excpt.InnerException?.Message}")
        End Try
      Catch excpt As Exception
        InfoMG.XDA.Statut = False
        XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 939, "Erreur Mail: General", $"{excpt.Message} / {excpt.InnerException?.Message}")
      Finally
        XDA_KillFile(sFileMail, Not InfoMG.XDA.Mail.TimeStamp Or InfoMG.XDA.Mail.Zipped)
        If InfoMG.XDA.Checksum Then XDA_KillFile(sFileMail & ".crc", (Not InfoMG.XDA.Mail.TimeStamp) And (Not InfoMG.XDA.Mail.Zipped))
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Replaces a query held in To or CC by the values it returns, joined with commas. Example: two
  ''' rows A and B give "A,B".
  ''' </summary>
  Private Sub XDA_Mail_To_SQL(ByVal DGTree As Integer)
    Dim iNumField As Integer, sSql As String, vResultSQL(,) As String
    Try
      ' Récupération des destinataires et ccs si non préalablement définis
      For iNumField = 1 To 2
        sSql = ""
        If iNumField = 1 Then
          If InfoMG.XDA.Mail.To Like "*select*from*" Then
            sSql = InfoMG.XDA.Mail.To
            ' The field is cleared before the query runs, so a query that returns no rows leaves
            ' it empty, and an empty To makes XDA_Mail skip sending.
            InfoMG.XDA.Mail.To = ""
          End If
        Else
          If InfoMG.XDA.Mail.CC Like "*select*from*" Then
            sSql = InfoMG.XDA.Mail.CC
            InfoMG.XDA.Mail.CC = ""
          End If
        End If

        If sSql.Length > 0 Then
          If db_Select(DGTree, sSql, vResultSQL) > 0 Then
            sSql = ""
            ' For Each walks every cell of the two-dimensional result, so all columns of all rows
            ' are joined.
            For Each column In vResultSQL
              sSql &= $"{If(sSql.Length > 0, ",", "")}{column}"
            Next
            If iNumField = 1 Then InfoMG.XDA.Mail.To = sSql Else InfoMG.XDA.Mail.CC = sSql
          End If
        End If
      Next iNumField
    Catch excpt As Exception
      ' iNumField shows whether To or CC failed. On any failure, To falls back to MAILDEV and
      ' Statut is cleared.
      XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 934, $"Erreur Mail: SQL pour {If(iNumField = 1, "To", "CC")}", $"{excpt.Message} / {excpt.InnerException?.Message}")
      InfoMG.XDA.Mail.To = W_GetParGen(DGTree, "XDA", "MAILDEV")
      InfoMG.XDA.Statut = False
    End Try
  End Sub

  ''' <summary>
  ''' Returns the file a destination should send and sets InfoMG.XDA.Zipped. With bTimeStamp,
  ''' sFileOut is used in place; otherwise it is copied to WinTempDir under the plain name, and
  ''' WinTempDir is concatenated without a separator.
  ''' </summary>
  Private Function XDA_PrepareFileToSend(ByVal bTimeStamp As Boolean, ByVal sFileOut As String, ByVal sFilenameOnly As String, ByVal sZip As String, ByVal iLog As Integer) As String
    Dim sFileName As String, sFilenameCrc As String

    If bTimeStamp Then
      sFileName = sFileOut : sFilenameCrc = sFileOut & ".crc"
    Else
      sFileName = $"{InfoMG.WinTempDir}{sFilenameOnly}"
      File.Copy(sFileOut, sFileName, True)
      If InfoMG.XDA.Checksum Then
        sFilenameCrc = sFileName & ".crc"
        File.Copy(sFileOut & ".crc", sFilenameCrc, True)
      End If
    End If

    ' Ajout du ZIP
    InfoMG.XDA.Zipped = False
    ' "T" always zips, and "D" zips when the file exceeds Size2Zip. Example: with Size2Zip
    ' 1000000, a 1500000-byte file is zipped and an 800000-byte file is not.
    If sZip = "T" OrElse (sZip = "D" AndAlso My.Computer.FileSystem.GetFileInfo(sFileName).Length > InfoMG.XDA.Size2Zip) Then
      InfoMG.XDA.Zipped = True
      Dim sZippedFile As String = InfoMG.WinTempDir & XDA_SetFileNameToUse(bTimeStamp, "zip")
      KillFile(sZippedFile)
      Using archive As ZipArchive = ZipFile.Open(sZippedFile, ZipArchiveMode.Create)
        ZipFileExtensions.CreateEntryFromFile(archive, sFileName, Path.GetFileName(sFileName), CompressionLevel.Optimal)
        ' The .crc entry is stored without compression alongside the data file.
        If InfoMG.XDA.Checksum Then ZipFileExtensions.CreateEntryFromFile(archive, sFilenameCrc, Path.GetFileName(sFilenameCrc), CompressionLevel.NoCompression)
      End Using
      ' iLog is 35, 45 or 55 depending on whether the caller is mail, copy or FTP.
      XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, iLog, "ZIP", $"Taille {My.Computer.FileSystem.GetFileInfo(sFileName).Length} > {If(sZip = "T", "(Toujours compresser)", InfoMG.XDA.Size2Zip.ToString)} > {My.Computer.FileSystem.GetFileInfo(sZippedFile).Length}")

      ' Suppression des fichiers sources si pas de timestamp
      If Not bTimeStamp Then KillFile(sFileName) : If InfoMG.XDA.Checksum Then KillFile(sFilenameCrc)
      Return sZippedFile
    Else
      Return sFileName
    End If
  End Function

  ''' <summary>
  ''' The caller passes its keep-or-delete decision in bDelete. A failure is logged as 931 and
  ''' clears Statut instead of throwing out of the caller's Finally block.
  ''' </summary>
  Private Sub XDA_KillFile(ByVal sFile As String, ByVal bDelete As Boolean)
    Try
      If bDelete Then KillFile(sFile)
    Catch ex As Exception
      InfoMG.XDA.Statut = False
      XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 931, "Erreur suppression fichier", $"{sFile} / {ex.Message} / {ex.InnerException?.Message}")
    End Try
  End Sub

  ''' <summary>
  ''' Writes the checksum of the output file to a sibling .crc file. AppendAllText creates that file
  ''' when it is missing and appends to it otherwise.
  ''' </summary>
  Private Sub XDA_ChecksumSHA256(ByVal sFileOut As String)
    Try
      Dim uResult As UInteger = ChecksumSHA256(sFileOut)
      IO.File.AppendAllText($"{sFileOut}.crc", cd(uResult.ToString))
      XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 25, "Checksum SHA256", uResult.ToString)
    Catch ex As Exception
      InfoMG.XDA.Statut = False
      XDA_Log(InfoMG.XDA.ID, InfoMG.XDA.ID_Run, 960, "Exécution Erreur: XDA_ChecksumSHA256", $"{ex.Message} / {ex.InnerException?.Message}")
    End Try
  End Sub

End Module
