' Wraps per-user registry access under HKEY_CURRENT_USER and INI-file reading and writing in small
' helpers that report their errors through ErrAffiche or swallow them, and do not throw. Each
' registry helper opens its own key handle and closes it in a Finally block. W_RegSetValue calls
' W_RegTestKey and then W_RegCreateKey, so the key path exists before it writes. The INI helpers
' rebuild the profile-string pair over a list of lines, using IniSection, IniSectionEnd and IniKey
' to find a section's range and a key inside it. W_RegToIni walks the application's registry tree
' depth first and renders it as INI text.
Option Compare Text

Imports Microsoft.Win32
Imports System.Text

Module mdlRegistry

    ''' <summary>
    ''' Module name passed to ErrAffiche so reported errors show where they came from.
    ''' </summary>
    Private Const NOM_MODULE As String = "mdlRegistry"


#Region "Registry Win32"

    'Retourne True si la clef de la clef de la base de Registre existe
    Public Function W_RegTestKey(KeyPath As String, KeyName As String) As Boolean

        Dim fileReader As RegistryKey

        ' KeyPath and KeyName are joined with no separator, so KeyPath must end with a backslash.
        ' The key is opened writable, so an existing key that cannot be opened for writing also
        ' ends in the Catch and yields False.
        Try
            'Rechercher la clef
            fileReader = Registry.CurrentUser.OpenSubKey(KeyPath & KeyName, True)

            If fileReader Is Nothing Then
                W_RegTestKey = False
            Else
                W_RegTestKey = True
            End If
        Catch ex As Exception
            W_RegTestKey = False
            ErrAffiche(NOM_MODULE, "W_RegTestKey", ex)

        Finally
            ' Closing in Finally releases the handle whether the lookup succeeded or threw.
            If Not fileReader Is Nothing Then
                fileReader.Close()
                fileReader = Nothing
            End If
        End Try
    End Function


    'Retourne la valeur d'une clef de la base de Registre
    Public Function W_RegGetValue(KeyPath As String, KeyName As String, SubKeyRef As String) As String
        Return W_RegGetValue(KeyPath, KeyName, SubKeyRef, "")
    End Function
    Public Function W_RegGetValue(KeyPath As String, KeyName As String, SubKeyRef As String, sDefault As String) As String

        Dim fileReader As RegistryKey

        Try
            'Rechercher la valeur
            fileReader = Registry.CurrentUser.OpenSubKey(KeyPath & KeyName, False)
            If Not fileReader Is Nothing Then
                ' GetValue hands back sDefault when the value name is absent, so a missing key and
                ' a missing value both give sDefault.
                W_RegGetValue = fileReader.GetValue(SubKeyRef, sDefault).ToString()
            Else
                W_RegGetValue = sDefault
            End If

        Catch ex As Exception
            ' Failures here return the default silently, with no ErrAffiche report.
            W_RegGetValue = sDefault
        Finally
            If Not fileReader Is Nothing Then
                fileReader.Close()
                fileReader = Nothing
            End If
        End Try
    End Function

    'Mettre à jour la valeur d'une clef de la base de Registre
    Public Sub W_RegSetValue(KeyPath As String, KeyName As String,
                             SubKeyRef As String, KeyValue As String)

        Dim fileReader As RegistryKey

        Try
            ' Builds any missing part of the path so the OpenSubKey below can find the key.
            If Not W_RegTestKey(KeyPath, KeyName) Then W_RegCreateKey(KeyPath, KeyName)

            'Mettre à jour la clie
            fileReader = Registry.CurrentUser.OpenSubKey(KeyPath & KeyName, True)
            ' If the key could not be created, fileReader is Nothing and this call throws, which
            ' the Catch reports. The value is always stored as a string.
            fileReader.SetValue(SubKeyRef, KeyValue)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "W_RegSetValue", ex)
        Finally
            If Not fileReader Is Nothing Then
                fileReader.Close()
                fileReader = Nothing
            End If
        End Try
    End Sub

    'Supprimer la valeur d'une clef de la base de Registre
    Public Sub W_RegDeleteValue(KeyPath As String, KeyName As String,
                             SubKeyRef As String)

        Dim fileReader As RegistryKey

        Try
            fileReader = Registry.CurrentUser.OpenSubKey(KeyPath & KeyName, True)
            If fileReader IsNot Nothing Then
                ' DeleteValue throws when the value name does not exist; that goes to the Catch
                ' and ErrAffiche, not to ErrGenereText.
                fileReader.DeleteValue(SubKeyRef)
            Else
                ErrGenereText(String.Format("La valeur ""HKEY_CURRENT_USER\{0}\{1}\{2}"" n'a pas pu être supprimée", KeyPath, KeyName, SubKeyRef))
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "W_RegDeleteValue", ex)
        Finally
            If Not fileReader Is Nothing Then
                fileReader.Close()
                fileReader = Nothing
            End If
        End Try
    End Sub

    'Créer une clef de la base de Registre
    Public Sub W_RegCreateKey(KeyPath As String, KeyName As String)

        Dim fileReader As RegistryKey
        Dim fileLast As RegistryKey

        Try
            Dim sCle As String = ""

            ' Walks the path one segment at a time, skipping the empty pieces left by a trailing
            ' or doubled backslash. For example, "SOFTWARE\A\" & "B" tests "SOFTWARE\", then
            ' "SOFTWARE\A\", then "SOFTWARE\A\B\".
            For Each sKey As String In Split(KeyPath & KeyName, "\")
                If sKey.Length > 0 Then
                    sCle = sCle & sKey & "\"

                    'Rechercher la clef
                    fileReader = Registry.CurrentUser.OpenSubKey(sCle, True)

                    ' A missing segment is created under the previous segment's open key, or under
                    ' HKEY_CURRENT_USER when it is the first segment.
                    If fileReader Is Nothing Then
                        'Créer la clef
                        If fileLast IsNot Nothing Then
                            fileReader = fileLast.CreateSubKey(sKey)
                        Else
                            fileReader = Registry.CurrentUser.CreateSubKey(sKey)
                        End If

                        'Garder la clef créée
                        If fileLast IsNot Nothing Then fileLast.Close()
                        ' Only one parent handle is kept open at a time; the previous one is
                        ' closed before it is replaced.
                        fileLast = fileReader
                        fileReader = Nothing

                    Else
                        'Sauver la Clef existante
                        If fileLast IsNot Nothing Then
                            fileLast.Close()
                            fileLast = Nothing
                        End If

                        fileLast = fileReader
                        fileReader = Nothing

                    End If
                End If
            Next

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "W_RegCreateKey", ex)
        Finally
            ' Releases whichever handle the loop left open, including after an exception partway
            ' down the path.
            If Not fileLast Is Nothing Then
                fileLast.Close()
                fileLast = Nothing
            End If
            If Not fileReader Is Nothing Then
                fileReader.Close()
                fileReader = Nothing
            End If
        End Try
    End Sub

    'Supprimer une clef de la base de Registre et ses sous-clefs et valuers associées
    Public Sub W_RegDeleteKey(KeyPath As String, KeyName As String)

        Dim fileReader As RegistryKey

        Try
            ' Here KeyPath alone is opened as the parent, and KeyName is the child removed with
            ' its whole subtree.
            fileReader = Registry.CurrentUser.OpenSubKey(KeyPath, True)
            If fileReader IsNot Nothing Then
                fileReader.DeleteSubKeyTree(KeyName)
            Else
                ErrGenereText(String.Format("La clé ""HKEY_CURRENT_USER\{0}\{1}"" n'a pas pu être supprimée", KeyPath, KeyName))
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "W_RegDeleteKey", ex)
        Finally
            If Not fileReader Is Nothing Then
                fileReader.Close()
                fileReader = Nothing
            End If
        End Try
    End Sub

#End Region

#Region "Ini Win32"

    ''' <summary>
    ''' The two profile functions of kernel32 done in managed code (no Windows DLL under Mono): "[Section]"
    ''' and "Key=Value" lines, names compared without case, the file in the machines' ANSI code page
    ''' (Encoding.Default, as FBOULE09 reads it back) and made when missing. A Nothing value deletes the key, a Nothing key the section.
    ''' </summary>
    Private Function WritePrivateProfileString(ByVal lpApplicationName As String,
                                               ByVal lpKeyName As String,
                                               ByVal lpString As String,
                                               ByVal lpFileName As String) As Int32
        Dim lines As New List(Of String)
        If IO.File.Exists(lpFileName) Then lines.AddRange(IO.File.ReadAllLines(lpFileName, Encoding.Default))
        Dim iSec As Integer = IniSection(lines, lpApplicationName)
        Dim iEnd As Integer = IniSectionEnd(lines, iSec)
        If lpKeyName Is Nothing Then
            ' Removes the header and every line up to the next header, blank lines and comments
            ' included.
            If iSec >= 0 Then lines.RemoveRange(iSec, iEnd - iSec)
        Else
            ' A missing section is appended as a new header at the end of the file.
            If iSec < 0 Then
                lines.Add($"[{lpApplicationName}]")
                iSec = lines.Count - 1
                iEnd = lines.Count
            End If
            Dim iKey As Integer = IniKey(lines, iSec, iEnd, lpKeyName)
            If lpString Is Nothing Then
                If iKey >= 0 Then lines.RemoveAt(iKey)
            ElseIf iKey >= 0 Then
                lines(iKey) = $"{lpKeyName}={lpString}"
            Else
                ' After the section's last line that is not blank.
                Do While iEnd - 1 > iSec AndAlso lines(iEnd - 1).Trim().Length = 0
                    iEnd -= 1
                Loop
                ' For example, with ["[S]","a=1","","[T]"], adding b=2 gives
                ' ["[S]","a=1","b=2","","[T]"], so the blank line before the next section is kept.
                lines.Insert(iEnd, $"{lpKeyName}={lpString}")
            End If
        End If
        ' The whole file is rewritten on every call, including a deletion that found nothing to
        ' remove.
        IO.File.WriteAllLines(lpFileName, lines, Encoding.Default)
        Return 1
    End Function

    Private Function GetPrivateProfileString(ByVal lpAppName As String,
                                             ByVal lpKeyName As String,
                                             ByVal lpDefault As String,
                                             ByVal lpReturnedString As StringBuilder,
                                             ByVal nSize As Int32,
                                             ByVal lpFileName As String) As Int32
        Dim sValue As String = lpDefault
        If IO.File.Exists(lpFileName) Then
            Dim lines As New List(Of String)(IO.File.ReadAllLines(lpFileName, Encoding.Default))
            Dim iSec As Integer = IniSection(lines, lpAppName)
            ' A missing section skips the key search, so the default is used.
            Dim iKey As Integer = If(iSec < 0, -1, IniKey(lines, iSec, IniSectionEnd(lines, iSec), lpKeyName))
            If iKey >= 0 Then
                ' The value is everything after the first "=", trimmed. For example, "Port =
                ' ""80""" gives 80 once the quotes below are removed, and "A=B=C" gives "B=C" for
                ' key A.
                sValue = lines(iKey).Substring(lines(iKey).IndexOf("="c) + 1).Trim()
                ' As the API does, one pair of enclosing quotes is taken off.
                If sValue.Length > 1 AndAlso sValue.StartsWith("""") AndAlso sValue.EndsWith("""") Then sValue = sValue.Substring(1, sValue.Length - 2)
            End If
        End If
        ' A Nothing default with no key found becomes an empty string of length 0.
        If sValue Is Nothing Then sValue = ""
        ' Keeps room for the terminator that nSize counts. With the 512 capacity that
        ' W_INIGetValue passes, at most 511 characters come back.
        If sValue.Length > nSize - 1 Then sValue = sValue.Substring(0, nSize - 1)
        lpReturnedString.Clear().Append(sValue)
        Return sValue.Length
    End Function

    Private Function IniSection(lines As List(Of String), sSec As String) As Integer
        ' Matches the whole trimmed line without case; if a section appears twice, the first one
        ' wins.
        Return lines.FindIndex(Function(l) l.Trim().Equals($"[{sSec}]", StringComparison.OrdinalIgnoreCase))
    End Function

    Private Function IniSectionEnd(lines As List(Of String), iSec As Integer) As Integer
        If iSec < 0 Then Return lines.Count
        ' Any later line that starts with "[" after trimming ends the section, so the range is
        ' [iSec, iEnd).
        Dim iEnd As Integer = lines.FindIndex(iSec + 1, Function(l) l.TrimStart().StartsWith("["))
        Return If(iEnd < 0, lines.Count, iEnd)
    End Function

    Private Function IniKey(lines As List(Of String), iSec As Integer, iEnd As Integer, sKey As String) As Integer
        For i As Integer = iSec + 1 To iEnd - 1
            ' The key is the trimmed text before the first "=". Lines without "=" are skipped, and
            ' the first match in the range is returned.
            If lines(i).Contains("=") AndAlso lines(i).Substring(0, lines(i).IndexOf("="c)).Trim().Equals(sKey, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    Public Function W_INIGetValue(sINI As String, sSec As String, sKey As String, sDefault As String) As String
        'REM **** Lire un élément dans un fichier INI
        Dim nLg As Integer
        Dim sRet As StringBuilder

        sRet = New StringBuilder(512)

        nLg = GetPrivateProfileString(sSec, sKey, sDefault, sRet, sRet.Capacity, sINI)
        ' A key present with an empty value also returns sDefault, because the length is 0.
        If nLg > 0 Then
            W_INIGetValue = sRet.ToString()
        Else
            W_INIGetValue = sDefault
        End If

        'Libérer ressources
        sRet = Nothing
    End Function

    Public Sub W_INISetValue(sINI As String, sSec As String, sKey As String, sValue As String)
        WritePrivateProfileString(sSec, sKey, sValue, sINI)
    End Sub

#End Region

#Region "Registry versus Ini"

    Public Function W_RegToIni(KeyPath As String, KeyName As String) As String

        Dim fileReader As RegistryKey
        Dim sReg As String = ""

        Try

            'Rechercher la valeur
            fileReader = Registry.CurrentUser.OpenSubKey("SOFTWARE\TorteVex\" & gCLEF_REGISTRE, False)
            If fileReader IsNot Nothing Then
                ' Values go before subkeys, so the root's section comes first in the text.
                W_RegToIni_Values(fileReader, sReg)
                W_RegToIni_Keys(fileReader, sReg)
            End If

            W_RegToIni = sReg

        Catch
            W_RegToIni = sReg
        Finally
            If Not fileReader Is Nothing Then
                fileReader.Close()
                fileReader = Nothing
            End If
        End Try

    End Function

    Private Sub W_RegToIni_Keys(vRegKey As RegistryKey, ByRef lsReg As String)
        Dim objRegKey As RegistryKey
        ' Recurses depth first: each child's values, then that child's own children, before the
        ' next sibling.
        For Each sKey As String In vRegKey.GetSubKeyNames()
            Try
                objRegKey = vRegKey.OpenSubKey(sKey, False)
                If vRegKey IsNot Nothing Then
                    W_RegToIni_Values(objRegKey, lsReg)
                    W_RegToIni_Keys(objRegKey, lsReg)
                End If
            Finally
                ' Each child handle is closed in Finally, even when reading its subtree throws.
                If objRegKey IsNot Nothing Then objRegKey.Close()
                objRegKey = Nothing
            End Try
        Next
    End Sub

    Private Sub W_RegToIni_Values(ByVal vRegKey As RegistryKey, ByRef lsReg As String)
        Dim sValue As String
        Dim bTitre As Boolean = True

        For Each sKey As String In vRegKey.GetValueNames()
            ' The header is written only once, before the first value.
            If bTitre Then
                ' The header uses the full key name, starting with HKEY_CURRENT_USER, and is
                ' written only when the key holds at least one value. Mono's registry hands the
                ' name back in lower case: the key W_RegToIni opened keeps the spelling it was
                ' opened with, which FCONNX02.LoadReg takes off.
                Dim sRoot As String = String.Format("{0}\SOFTWARE\TorteVex\{1}", Registry.CurrentUser.Name, gCLEF_REGISTRE)
                ' The part of the key name past the root's length is appended to the root as
                ' spelled here. For a child key named Fenetres, the header is the root followed by
                ' "\Fenetres".
                lsReg = lsReg & String.Format("[{0}{1}]{2}", sRoot, vRegKey.Name.Substring(sRoot.Length), Environment.NewLine)
                bTitre = False
            End If

            Try
                ' A value that cannot be read is skipped without a line or a report.
                sValue = vRegKey.GetValue(sKey, "").ToString()
                lsReg = lsReg & String.Format("{0}={1}{2}", sKey, sValue, Environment.NewLine)
            Catch
            End Try
        Next
        ' A blank line follows every key visited, so a key with no values adds only an empty line.
        lsReg = lsReg & Environment.NewLine
    End Sub

#End Region

End Module
