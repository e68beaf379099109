' Shows the application's registry subtree (HKEY_CURRENT_USER\SOFTWARE\TorteVex\gCLEF_REGISTRE) as
' INI-style text that the user can edit, reset to a default text, and save back. Loading converts
' the subtree to text with W_RegToIni and shortens each section header. Saving removes the subtree
' with W_RegDeleteKey, parses the text, and rewrites each value. The form then reloads, so the box
' shows what was stored.
Option Compare Text

Imports System.Text
Imports System.Environment
Imports Microsoft.Win32

Public Class FCONNX02

    Private Const NOM_MODULE As String = "FCONNX02"

    Private Sub btnDefa_Click(sender As Object, e As EventArgs) Handles btnDefa.Click
        Try
            If MessageBox.Show("Voulez-vous créer une nouvelle configuration en remplacement de l'actuelle, avec les paramètres par défaut ?", "Question", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                ' Only the text box changes here, and nothing is written to the registry until
                ' Save is clicked.
                txtReg.Text = My.Resources.BASE_DE_REGISTRE_DEFAUT
            End If
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "btnDefa_Click", ex)
        End Try
    End Sub

    Private Sub btnEnd_Click(sender As Object, e As EventArgs) Handles btnEnd.Click
        Me.Close()
    End Sub

    Private Sub btnReLoad_Click(sender As Object, e As EventArgs) Handles btnReLoad.Click
        LoadReg()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        SaveReg()
        ' Reloading replaces the edited text with what the registry now holds.
        btnReLoad.PerformClick()
    End Sub

    Private Sub FCONNX02_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Height = 400
            Me.Width = 700
            Me.Icon = My.Resources.ICONAPPLICATION
            LoadReg()
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "FCONNX02_Load", ex)
        End Try
    End Sub

    Private Sub LoadReg()
        Try
            Dim StrReg As String
            StrReg = W_RegToIni("SOFTWARE\TorteVex", gCLEF_REGISTRE)
            ' For example, the header "[HKEY_CURRENT_USER\SOFTWARE\TorteVex\<key>\Options]"
            ' becomes "[Options]".
            txtReg.Text = StrReg.Replace(String.Format("[HKEY_CURRENT_USER\SOFTWARE\TorteVex\{0}\", gCLEF_REGISTRE), "[")
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "LoadReg", ex)
            ' The error is rethrown so the Load handler can display it.
            Throw
        End Try
    End Sub

    Private Sub SaveReg()
        ' Trims spaces and tabs at both ends of each line and drops everything from ";" to the end
        ' of the line, including a ";" inside a value.
        Dim RE_Suivants As New RegularExpressions.Regex("^[ \t]+|[ \t]+$|;.*$", RegularExpressions.RegexOptions.IgnoreCase Or RegularExpressions.RegexOptions.Multiline)
        ' Each match is either a "[section]" line or a "name=value" line, and any other line is
        ' ignored.
        Dim RE_Entrees As New RegularExpressions.Regex("^\[[^]\r\n]+]|^([^=\r\n]+)=(.*)$", RegularExpressions.RegexOptions.IgnoreCase Or RegularExpressions.RegexOptions.Multiline)
        Dim strReg As String
        Dim EntreeCle As String
        Dim EntreeValeur As String
        Dim CleActuelle As String

        Try
            ' Suppression des tabulations et espaces inutiles
            strReg = txtReg.Text
            strReg = RE_Suivants.Replace(strReg, "")

            ' Removing the subtree first means entries deleted from the text do not survive the
            ' save.
            Call W_RegDeleteKey("SOFTWARE\TorteVex", gCLEF_REGISTRE)

            RE_MatchCollection = RE_Entrees.Matches(strReg)
            If RE_MatchCollection.Count > 0 Then
                CleActuelle = ""
                For Each RE_Match As RegularExpressions.Match In RE_MatchCollection
                    EntreeCle = RE_Match.Value
                    If EntreeCle.Substring(0, 1) = "[" Then
                        ' For example, "[Options]" becomes "Options\".
                        CleActuelle = EntreeCle.Substring(1, Len(EntreeCle) - 2) & "\"
                    Else
                        ' The text is split at the first "=", so "A=b=c" gives the name "A" and
                        ' the value "b=c".
                        EntreeValeur = EntreeCle.Substring(EntreeCle.IndexOf("=") + 1).Trim
                        EntreeCle = EntreeCle.Substring(0, EntreeCle.IndexOf("=")).Trim
                        If EntreeValeur.EndsWith(vbCr) Then
                            EntreeValeur.TrimEnd(vbCr)
                        End If

                        ' Values that appear before any section header are written with an empty
                        ' subkey path.
                        Call W_RegSetValue(InfoMG.CleRegistre, CleActuelle, EntreeCle, EntreeValeur)
                    End If
                Next
            End If
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "SaveReg", ex)
        Finally
            RE_Suivants = Nothing
            RE_Entrees = Nothing

        End Try
    End Sub
End Class
