' Keeps a person's JOUCLU rows consistent when the form edits them, builds and paints a Code 128
' set B barcode, and handles several form events. When a record is modified, Z_Action passes a
' before step and an after step to CreeNewJOUCLU. CreateJOUCLU copies the edited row and the same
' ID_JOUE's other open rows into closed copies, and UpdateJOUCLU writes the edited screen values
' onto those other open rows. Code128B_Init fills three parallel tables, Code128B reads them to
' turn text into a run of b/w modules, and Code128Malen paints that run. Z_FormLoad chooses the
' mode from NOM_MODULE, which the constructor sets, and fills the barcode tables only in two of
' the modes.
Option Compare Text
Imports BoulesNet.mdlDBTools
Imports BoulesNet.mdlFenetres
Imports BoulesNet.mdlMiniGene
Imports BoulesNet.mdlConstantes
Imports BoulesNet.mdlErreur
Imports BoulesNet.mdlStrings
Imports BoulesNet.mdlStruct
Imports BoulesNet.mdlTraductions

Partial Class FJOUEU01
    Inherits FBASE001

    ''' <summary>
    ''' Z_FormLoad gives this box its image and zoom mode and, later, a white background.
    ''' </summary>
    Friend WithEvents imgCALVEREX As PictureBox

    ''' <summary>
    ''' Copies the row selected by the first secondary table's link, and every other open row with
    ''' the same ID_JOUE, as new rows whose end date is the day before gdDateSyst. It also moves the
    ''' screen's start date to gdDateSyst. If any step fails, the screen start date goes back to its
    ''' saved value.
    ''' </summary>
    Private Sub CreateJOUCLU()
        Dim sDateSave As String
        Try
            ' ValeurBase already holds a SQL-ready literal, because it is set through db_Format,
            ' so it is inserted unformatted in the first pass.
            sDateSave = ChampsEcran("lblDateValiDebu").ValeurBase

            Dim L0() As String
            Dim L1(,) As String

            ' The condition is never true, so this query returns no rows and serves only to fill
            ' L0 with JOUCLU's column names.
            db_Select(Branche, "select * from JOUCLU where 1=2", L1, L0)
            Dim sChaineChmp As String = Join(L0, ",")
            ' The leading comma in each pattern means these two columns are removed only when they
            ' are not the first column. W_SplitVirg then rebuilds L0 from the reduced list and
            ' returns its last index, so columns 0 to vi line up with the SELECT list below.
            sChaineChmp = sChaineChmp.Replace(",DATECREA", "").Replace(",ACTRCREA", "")
            Dim vi As Integer = W_SplitVirg(sChaineChmp, L0)

            Dim sCmd As String
            For n = 1 To 2
                If n = 1 Then
                    sCmd = String.Format("select {0} from JOUCLU where {1}",
                                         sChaineChmp,
                                         DescG.TablesSecond(0).Lien)
                Else
                    ' The second pass picks the rows with the same ID_JOUE, other than the edited
                    ' row, whose end date is still the open-ended value in the query.
                    sCmd = String.Format("select {0} from JOUCLU where ID_JOUE=(select ID_JOUE from JOUCLU where {1}) and ID<>(select ID from JOUCLU where {2})
                        and datevalifin=DateSerial(2299,12,31)",
                                         sChaineChmp,
                                         DescG.TablesSecond(0).Lien,
                                         DescG.TablesSecond(0).Lien)
                End If
                ' The For bound is evaluated once, so db_Select fills L1 before sCmd is reused for
                ' the INSERT. L1 is indexed as (column, row).
                For i = 0 To db_Select(Branche, sCmd, L1) - 1
                    sCmd = "insert into JOUCLU(" & sChaineChmp & ") values ("
                    For j = 0 To vi
                        ' Option Compare Text makes these Case matches ignore case.
                        Select Case L0(j)
                            Case "ID"
                                ' Each copy gets a new key, so the source row keeps its own ID.
                                sCmd = sCmd & db_NextID()
                            Case "DATEVALIDEBU"
                                If n = 1 Then
                                    sCmd = sCmd & sDateSave
                                Else
                                    sCmd = sCmd & db_Format(L1(j, i))
                                End If
                            Case "DATEVALIFIN"
                                ' For a system date D, every copy ends on D minus one day. In the
                                ' first pass, the screen start date then becomes D, so the row
                                ' saved afterwards starts the day after the copy ends.
                                sCmd = sCmd & db_Format(DateAdd(DateInterval.Day, -1, DateValue(gdDateSyst)).ToString)
                                If n = 1 Then
                                    ChampsEcran("lblDateValiDebu").ValeurBase = db_Format(gdDateSyst)
                                End If
                            ' These columns were already removed from the list, so nothing is
                            ' written for them here.
                            Case "ACTRCREA", "DATECREA"
                            Case Else
                                sCmd = sCmd & db_Format(L1(j, i))
                        End Select
                        ' A closing parenthesis follows the last column and a comma follows every
                        ' other column, which matches the column list in the INSERT.
                        sCmd = sCmd & If(j = vi, ")", ",")
                    Next j
                    db_Exec(Branche, sCmd)
                Next i
            Next n
        Catch ex As Exception
            ChampsEcran("lblDateValiDebu").ValeurBase = sDateSave
            ErrEmpile(NOM_MODULE, "CreeNewJOUCLU_", ex)
        End Try
    End Sub
    ''' <summary>
    ''' For each other open row with the same ID_JOUE, builds an UPDATE from the edited screen
    ''' fields of the first secondary table. ID_CLUB, NUME and DATEENTR are written back with that
    ''' row's own values, DATEVALIDEBU becomes gdDateSyst, and every other edited field takes the
    ''' screen's ValeurBase.
    ''' </summary>
    Private Sub UpdateJOUCLU()
        Try
            Dim L0() As String
            Dim L1(,) As String
            Dim sID_CLUB As String
            Dim sNume As String
            Dim sDateEntr As String

            db_Select(Branche, "select * from JOUCLU where 1=2", L1, L0)
            Dim sChaineChmp As String = Join(L0, ",")
            sChaineChmp = sChaineChmp.Replace(",DATECREA", "").Replace(",ACTRCREA", "")
            Dim vi As Integer = W_SplitVirg(sChaineChmp, L0)

            Dim sCmd As String
            sCmd = String.Format("select {0} from JOUCLU where ID_JOUE=(select ID_JOUE from JOUCLU where {1}) and ID<>(select ID from JOUCLU where {2})
                      and datevalifin=DateSerial(2299,12,31)",
                                 sChaineChmp,
                                 DescG.TablesSecond(0).Lien,
                                 DescG.TablesSecond(0).Lien)
            ' Columns are read by name from L0, so the row's own club, number and entry date are
            ' kept before the screen values are applied.
            For i = 0 To db_Select(Branche, sCmd, L1) - 1
                For j = 0 To vi
                    Select Case L0(j)
                        Case "ID_CLUB"
                            sID_CLUB = db_FormatID(L1(j, i))
                        Case "NUME"
                            sNume = L1(j, i)
                        Case "DATEENTR"
                            sDateEntr = db_Format(L1(j, i))
                    End Select
                Next j
                sCmd = String.Format("update {0} set ", DescG.TablesSecond(0).Nom)
                For Each cle In ChampsEcran
                    If cle.Value.EnModification AndAlso
                       (cle.Value.ChampBase.Length > 0 And
                       cle.Value.TableSecond = DescG.TablesSecond(0).Nom) Then
                        Select Case cle.Value.ChampBase
                            Case "ID_CLUB"
                                sCmd = sCmd & String.Format("{0}={1},", cle.Value.ChampBase, sID_CLUB)
                            Case "NUME"
                                ' NUME is inserted as read, with no db_Format call.
                                sCmd = sCmd & String.Format("{0}={1},", cle.Value.ChampBase, sNume)
                            Case "DATEENTR"
                                sCmd = sCmd & String.Format("{0}={1},", cle.Value.ChampBase, sDateEntr)
                            Case "DATEVALIDEBU"
                                sCmd = sCmd & String.Format("{0}={1},", cle.Value.ChampBase, db_Format(gdDateSyst))
                            Case Else
                                sCmd = sCmd & String.Format("{0}={1},", cle.Value.ChampBase, cle.Value.ValeurBase)
                        End Select
                    End If
                Next
                ' The trailing comma is replaced by the where clause. The ID is read from column 0,
                ' so ID must be the first column of JOUCLU.
                sCmd = sCmd.Substring(0, sCmd.Length - 1) & String.Format(" where ID={0}", db_FormatID(L1(0, i)))
                db_Exec(Branche, sCmd)
            Next i
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "UpdateNewJOUCLU", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Makes the three boxes mutually exclusive. The other two are cleared whether the sender was
    ''' checked or unchecked.
    ''' </summary>
    Private Sub chk_CheckedChanged(sender As Object, e As EventArgs) Handles chkImpr.CheckedChanged, chkTrans.CheckedChanged, chkNouvLice.CheckedChanged
        ' Clearing the other boxes raises this handler again, and those nested calls reach this
        ' check before W_TerminerAction runs.
        If W_ActionEnCours() Then Exit Sub
        Select Case CType(sender, CheckBox).Name
            Case "chkNouvLice"
                chkTrans.Checked =
                    False
                chkImpr.Checked = False
            Case "chkTrans"
                chkNouvLice.Checked =
                    False
                chkImpr.Checked = False
            Case "chkImpr"
                chkTrans.Checked = False
                chkNouvLice.Checked =
                    False
        End Select
        W_TerminerAction()
    End Sub
    ''' <summary>
    ''' C, B and S are parallel tables indexed by Code 128 value. B holds the set B character or
    ''' label, C holds the value as text, and S holds the module pattern. In S, "b" is a bar module,
    ''' "w" is a space module, and blanks are only separators.
    ''' </summary>
    Private C(107) As String
    Private B(107) As String
    Private S(107) As String

    ''' <summary>
    ''' Fills indexes 0 to 106. C(103) to C(106) hold labels, not numbers, so Code128B writes "104"
    ''' and "106" directly instead of reading them from C.
    ''' </summary>
    Private Sub Code128B_Init()
        B(0) = " "
        C(0) = "00"
        S(0) = "bb w bb ww bb ww"
        B(1) = "!"
        C(1) = "01"
        S(1) = "bb ww bb w bb ww"
        B(2) = """"
        C(2) = "02"
        S(2) = "bb ww bb ww bb w"
        B(3) = "#"
        C(3) = "03"
        S(3) = "b ww b ww bb www"
        B(4) = "$"
        C(4) = "04"
        S(4) = "b ww b www bb ww"
        B(5) = "%"
        C(5) = "05"
        S(5) = "b www b ww bb ww"
        B(6) = "&"
        C(6) = "06"
        S(6) = "b ww bb ww b www"
        B(7) = "'"
        C(7) = "07"
        S(7) = "b ww bb www b ww"
        B(8) = "("
        C(8) = "08"
        S(8) = "b www bb ww b ww"
        B(9) = ")"
        C(9) = "09"
        S(9) = "bb ww b ww b www"
        B(10) = "*"
        C(10) = "10"
        S(10) = "bb ww b www b ww"
        B(11) = "+"
        C(11) = "11"
        S(11) = "bb www b ww b ww"
        B(12) = ","
        C(12) = "12"
        S(12) = "b w bb ww bbb ww"
        B(13) = "-"
        C(13) = "13"
        S(13) = "b ww bb w bbb ww"
        B(14) = "."
        C(14) = "14"
        S(14) = "b ww bb ww bbb w"
        B(15) = "/"
        C(15) = "15"
        S(15) = "b w bbb ww bb ww"
        B(16) = "0"
        C(16) = "16"
        S(16) = "b ww bbb w bb ww"
        B(17) = "1"
        C(17) = "17"
        S(17) = "b ww bbb ww bb w"
        B(18) = "2"
        C(18) = "18"
        S(18) = "bb ww bbb ww b w"
        B(19) = "3"
        C(19) = "19"
        S(19) = "bb ww b w bbb ww"
        B(20) = "4"
        C(20) = "20"
        S(20) = "bb ww b ww bbb w"
        B(21) = "5"
        C(21) = "21"
        S(21) = "bb w bbb ww b ww"
        B(22) = "6"
        C(22) = "22"
        S(22) = "bb ww bbb w b ww"
        B(23) = "7"
        C(23) = "23"
        S(23) = "bbb w bb w bbb w"
        B(24) = "8"
        C(24) = "24"
        S(24) = "bbb w b ww bb ww"
        B(25) = "9"
        C(25) = "25"
        S(25) = "bbb ww b w bb ww"
        B(26) = ":"
        C(26) = "26"
        S(26) = "bbb ww b ww bb w"
        B(27) = ";"
        C(27) = "27"
        S(27) = "bbb w bb ww b ww"
        B(28) = "<"
        C(28) = "28"
        S(28) = "bbb ww bb w b ww"
        B(29) = "="
        C(29) = "29"
        S(29) = "bbb ww bb ww b w"
        B(30) = ">"
        C(30) = "30"
        S(30) = "bb w bb w bb www"
        B(31) = "?"
        C(31) = "31"
        S(31) = "bb w bb www bb w"
        B(32) = "@"
        C(32) = "32"
        S(32) = "bb www bb w bb w"
        B(33) = "A"
        C(33) = "33"
        S(33) = "b w b www bb www"
        B(34) = "B"
        C(34) = "34"
        S(34) = "b www b w bb www"
        B(35) = "C"
        C(35) = "35"
        S(35) = "b www b www bb w"
        B(36) = "D"
        C(36) = "36"
        S(36) = "b w bb www b www"
        B(37) = "E"
        C(37) = "37"
        S(37) = "b www bb w b www"
        B(38) = "F"
        C(38) = "38"
        S(38) = "b www bb www b w"
        B(39) = "G"
        C(39) = "39"
        S(39) = "bb w b www b www"
        B(40) = "H"
        C(40) = "40"
        S(40) = "bb www b w b www"
        B(41) = "I"
        C(41) = "41"
        S(41) = "bb www b www b w"
        B(42) = "J"
        C(42) = "42"
        S(42) = "b w bb w bbb www"
        B(43) = "K"
        C(43) = "43"
        S(43) = "b w bb www bbb w"
        B(44) = "L"
        C(44) = "44"
        S(44) = "b www bb w bbb w"
        B(45) = "M"
        C(45) = "45"
        S(45) = "b w bbb w bb www"
        B(46) = "N"
        C(46) = "46"
        S(46) = "b w bbb www bb w"
        B(47) = "O"
        C(47) = "47"
        S(47) = "b www bbb w bb w"
        B(48) = "P"
        C(48) = "48"
        S(48) = "bbb w bbb w bb w"
        B(49) = "Q"
        C(49) = "49"
        S(49) = "bb w b www bbb w"
        B(50) = "R"
        C(50) = "50"
        S(50) = "bb www b w bbb w"
        B(51) = "S"
        C(51) = "51"
        S(51) = "bb w bbb w b www"
        B(52) = "T"
        C(52) = "52"
        S(52) = "bb w bbb www b w"
        B(53) = "U"
        C(53) = "53"
        S(53) = "bb w bbb w bbb w"
        B(54) = "V"
        C(54) = "54"
        S(54) = "bbb w b w bb www"
        B(55) = "W"
        C(55) = "55"
        S(55) = "bbb w b www bb w"
        B(56) = "X"
        C(56) = "56"
        S(56) = "bbb www b w bb w"
        B(57) = "Y"
        C(57) = "57"
        S(57) = "bbb w bb w b www"
        B(58) = "Z"
        C(58) = "58"
        S(58) = "bbb w bb www b w"
        B(59) = "["
        C(59) = "59"
        S(59) = "bbb www bb w b w"
        B(60) = "\"
        C(60) = "60"
        S(60) = "bbb w bbbb w b w"
        B(61) = "]"
        C(61) = "61"
        S(61) = "bb ww b wwww b w"
        B(62) = "^"
        C(62) = "62"
        S(62) = "bbbb www b w b w"
        B(63) = "_"
        C(63) = "63"
        S(63) = "b w b ww bb wwww"
        B(64) = "`"
        C(64) = "64"
        S(64) = "b w b wwww bb ww"
        B(65) = "a"
        C(65) = "65"
        S(65) = "b ww b w bb wwww"
        B(66) = "b"
        C(66) = "66"
        S(66) = "b ww b wwww bb w"
        B(67) = "c"
        C(67) = "67"
        S(67) = "b wwww b w bb ww"
        B(68) = "d"
        C(68) = "68"
        S(68) = "b wwww b ww bb w"
        B(69) = "e"
        C(69) = "69"
        S(69) = "b w bb ww b wwww"
        B(70) = "f"
        C(70) = "70"
        S(70) = "b w bb wwww b ww"
        B(71) = "g"
        C(71) = "71"
        S(71) = "b ww bb w b wwww"
        B(72) = "h"
        C(72) = "72"
        S(72) = "b ww bb wwww b w"
        B(73) = "i"
        C(73) = "73"
        S(73) = "b wwww bb w b ww"
        B(74) = "j"
        C(74) = "74"
        S(74) = "b wwww bb ww b w"
        B(75) = "k"
        C(75) = "75"
        S(75) = "bb wwww b ww b w"
        B(76) = "l"
        C(76) = "76"
        S(76) = "bb ww b w b wwww"
        B(77) = "m"
        C(77) = "77"
        S(77) = "bbbb w bbb w b w"
        B(78) = "n"
        C(78) = "78"
        S(78) = "bb wwww b w b ww"
        B(79) = "o"
        C(79) = "79"
        S(79) = "b www bbbb w b w"
        B(80) = "p"
        C(80) = "80"
        S(80) = "b w b ww bbbb ww"
        B(81) = "q"
        C(81) = "81"
        S(81) = "b ww b w bbbb ww"
        B(82) = "r"
        C(82) = "82"
        S(82) = "b ww b ww bbbb w"
        B(83) = "s"
        C(83) = "83"
        S(83) = "b w bbbb ww b ww"
        B(84) = "t"
        C(84) = "84"
        S(84) = "b ww bbbb w b ww"
        B(85) = "u"
        C(85) = "85"
        S(85) = "b ww bbbb ww b w"
        B(86) = "v"
        C(86) = "86"
        S(86) = "bbbb w b ww b ww"
        B(87) = "w"
        C(87) = "87"
        S(87) = "bbbb ww b w b ww"
        B(88) = "x"
        C(88) = "88"
        S(88) = "bbbb ww b ww b w"
        B(89) = "y"
        C(89) = "89"
        S(89) = "bb w bb w bbbb w"
        B(90) = "z"
        C(90) = "90"
        S(90) = "bb w bbbb w bb w"
        B(91) = "{"
        C(91) = "91"
        S(91) = "bbbb w bb w bb w"
        B(92) = "|"
        C(92) = "92"
        S(92) = "b w b w bbbb www"
        B(93) = "}"
        C(93) = "93"
        S(93) = "b w b www bbbb w"
        B(94) = "~"
        C(94) = "94"
        S(94) = "b www b w bbbb w"
        B(95) = "del"
        C(95) = "95"
        S(95) = "b w bbbb w b www"
        B(96) = "func3"
        C(96) = "96"
        S(96) = "b w bbbb www b w"
        B(97) = "func2"
        C(97) = "97"
        S(97) = "bbbb w b w b www"
        B(98) = "Shift"
        C(98) = "98"
        S(98) = "bbbb w b www b w"
        B(99) = "Code C"
        C(99) = "99"
        S(99) = "b w bbb w bbbb w"
        B(100) = "func4"
        C(100) = "100"
        S(100) = "b w bbbb w bbb w"
        B(101) = "Code A"
        C(101) = "101"
        S(101) = "bbb w b w bbbb w"
        B(102) = "func1"
        C(102) = "102"
        S(102) = "bbbb w b w bbb w"
        B(103) = "Start A"
        C(103) = "Start A"
        S(103) = "bb w b wwww b ww"
        B(104) = "Start B"
        C(104) = "Start B"
        S(104) = "bb w b ww b wwww"
        B(105) = "Start C"
        C(105) = "Start C"
        S(105) = "bb w b ww bbb ww"
        B(106) = "Stop"
        C(106) = "Stop"
        S(106) = "bb www bbb w b w bb"
    End Sub
    ''' <summary>
    ''' Returns the module pattern for sTexte in code set B: start B (104), the data, a checksum and
    ''' stop (106). The checksum is 104 plus each value times its 1-based position, mod 103. For
    ''' "A1": 104 + 33×1 + 17×2 = 171, and 171 mod 103 = 68. The result has 11×(length+3)+2 modules,
    ''' 57 for "A1". On any failure it returns "b", a single bar module.
    ''' </summary>
    Private Function Code128B(sTexte As String) As String

        Try
            Dim a(255) As String
            Dim checksum As Integer = 0
            Dim x As Integer
            Dim y As Integer
            Dim sum As Integer = 0
            Code128B = ""
            a(0) = "104"

            sum = 104

            ' checksum first holds the text length and then becomes the index of the last entry in
            ' a. Because a has 256 slots, text longer than 253 characters overruns it and falls
            ' through to the Catch.
            checksum = sTexte.Length
            For x = 1 To checksum
                y = 0
                ' Only indexes 0 to 94 are searched, so only printable set B characters are
                ' matched, and the search is linear in that range.
                While y <= 94
                    ' Equals compares ordinally, so case is kept despite Option Compare Text.
                    If sTexte.Substring(x - 1, 1).Equals(B(y)) Then
                        a(x) = C(y)
                        Exit While
                    End If
                    y += 1
                End While
                ' Position x is 1-based, which gives the weighting used in the checksum.
                sum += x * CInt(a(x))
            Next

            checksum += 1
            ' sum Mod 103 is always between 0 and 102, so C always yields a numeric value here.
            a(checksum) = C(sum Mod 103)

            checksum += 1
            a(checksum) = "106"

            Dim aa As String = ""
            For x = 0 To checksum
                aa += a(x) & " "
            Next

            For x = 0 To checksum
                ' CInt turns each value back into an index, and S supplies that value's pattern.
                Code128B += S(CInt(a(x))) & " "
            Next

            ' Removing the blanks leaves exactly one character per module, which is the form
            ' Code128Malen expects.
            Code128B = Code128B.Replace(" ", "")
        Catch
            Code128B = "b"
        End Try

    End Function
    ''' <summary>
    ''' Draws each module as a column 2 pixels wide and 80 pixels high. A 57-module string gives a
    ''' bitmap 114 pixels wide. Only "b" modules are filled, so the other columns stay at the
    ''' bitmap's default transparent pixels.
    ''' </summary>
    Private Function Code128Malen(c As String) As Drawing.Image

        Dim vl As Integer = c.Length

        Dim barr As Drawing.Bitmap = New Drawing.Bitmap(vl * 2, 80)
        Using barrainbow As Drawing.Graphics = Drawing.Graphics.FromImage(barr)

            Dim i As Integer
            For i = 0 To vl - 1
                If c.Substring(i, 1) = "b" Then barrainbow.FillRectangle(Brushes.Black, i * 2, 0, 2, 80)
            Next
        End Using

        Return barr

    End Function
    ''' <summary>
    ''' Shows, in four columns, the distinct PREN values of JOUEUR ranked by how many substrings of
    ''' the typed first name they contain. The columns are trigrams, trigrams with wrap-around,
    ''' four-character groups, and four-character groups with wrap-around.
    ''' </summary>
    Private Sub btnRechTriplet_Click() Handles btnRechTriplet.Click
        Dim nb As Integer
        Dim sCmd As String
        Dim sTmp As String
        Dim M(,) As String
        Dim sNP1 As String = txtPrenom.Text
        Dim sHt As String = "<table border=1><tr><td>"

        Try
            ' Appending the first two or three letters lets groups that span the end and the start
            ' of the name count. For MARIE, the trigrams of MARIEMA include IEM and EMA. A name
            ' shorter than three characters makes Substring throw, and the Catch shows the error.
            Dim sNP2 As String = txtPrenom.Text & txtPrenom.Text.Substring(0, 2)
            Dim sNP3 As String = txtPrenom.Text & txtPrenom.Text.Substring(0, 3)
            sCmd = "select distinct PREN,"
            For i = 0 To sNP1.Length - 3
                ' Each term adds 1 when PREN contains that substring. For typed MARIE, the
                ' trigrams are MAR, ARI and RIE, so MARIA scores 2. Quotes are doubled so the text
                ' stays a valid SQL literal.
                sCmd += String.Format("iif(J.PREN like '%{0}%',1,0)+", sNP1.Substring(i, 3).Replace("'", "''"))
            Next
            ' The trailing 0 closes the chain of + signs. Rows are sorted by score, highest first,
            ' then by name.
            sCmd += "0 from JOUEUR J order by 2 desc,1"
            nb = db_Select(Branche, sCmd, M)
            sTmp = ""
            nb = 0
            ' Column 1 holds the score as text. Rows are listed until the first score of 1 or 0,
            ' so only names with two or more matches appear.
            While Not (M(1, nb) = "1" Or M(1, nb) = "0")
                sTmp += String.Format("{0} : {1}<br>", M(1, nb), M(0, nb))
                nb += 1
            End While
            sHt += sTmp

            sCmd = "select distinct PREN,"
            For i = 0 To sNP2.Length - 3
                sCmd += String.Format("iif(j.pren&left(J.PREN,2) like '%{0}%',1,0)+", sNP2.Substring(i, 3).Replace("'", "''"))
            Next
            sCmd += "0 from JOUEUR J order by 2 desc,1"
            M = Nothing
            nb = db_Select(Branche, sCmd, M)
            sTmp = ""
            nb = 0
            ' The loop stops at the first score of exactly "1".
            While M(1, nb) <> "1"
                sTmp += String.Format("{0} : {1}<br>", M(1, nb), M(0, nb))
                nb += 1
            End While
            sHt += "</td><td>" & sTmp

            sCmd = "select distinct PREN,"
            For i = 0 To sNP1.Length - 4
                sCmd += String.Format("iif(J.PREN like '%{0}%',1,0)+", sNP1.Substring(i, 4).Replace("'", "''"))
            Next
            sCmd += "0 from JOUEUR J order by 2 desc,1"
            nb = db_Select(Branche, sCmd, M)
            sTmp = ""
            nb = 0
            ' The four-character columns list every row up to the first score of "0", so a single
            ' match is enough to appear.
            While M(1, nb) <> "0"
                sTmp += String.Format("{0} : {1}<br>", M(1, nb), M(0, nb))
                nb += 1
            End While
            sHt += "</td><td>" & sTmp

            sCmd = "select distinct PREN,"
            For i = 0 To sNP3.Length - 4
                ' Here the PREN side is extended by three letters, to match the three letters
                ' appended to sNP3.
                sCmd += String.Format("iif(J.PREN&left(j.PREN,3) like '%{0}%',1,0)+", sNP3.Substring(i, 4).Replace("'", "''"))
            Next
            sCmd += "0 from JOUEUR J order by 2 desc,1"
            M = Nothing
            nb = db_Select(Branche, sCmd, M)
            sTmp = ""
            nb = 0
            While M(1, nb) <> "0"
                sTmp += String.Format("{0} : {1}<br>", M(1, nb), M(0, nb))
                nb += 1
            End While
            sHt += "</td><td>" & sTmp
            sHt += "</td></tr></table>"

            ' The HTML table is passed to ErrBox as its message.
            ErrBox(sHt, E_IconErreur.ICON_VU, 150)

        Catch ex As Exception
            ErrAffiche(NOM_MODULE, "btnRechTriplet_Click", ex)
        End Try
    End Sub

    Private Sub picSpecimen_Paint(sender As Object, e As PaintEventArgs) Handles picSpecimen.Paint
        e.Graphics.DrawString("S P E C I M E N", picSpecimen.Font, Brushes.CornflowerBlue, New Point(0, 10))
    End Sub

    Private Sub lnkQRCode_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkQRCode.LinkClicked
        Try
            ' Process.Start passes the link data to the shell, which opens it with the default
            ' handler for that kind of target. Any failure is reported with the link data
            ' included.
            Process.Start(e.Link.LinkData.ToString())
        Catch ex As Exception
            ErrAffiche(NOM_MODULE, $"lnkQRCode_LinkClicked({e.Link.LinkData})", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the descriptors for tree DGTree. NOM_MODULE comes from DescG.CodeOuti, and Z_FormLoad
    ''' later tests it to choose the form's mode.
    ''' </summary>
    Friend Sub New(DGTree As Integer)
        InitializeComponent()
        Branche = DGTree
        DescG = fDescG(DGTree)
        DescS = fDescS(DGTree)
        NOM_MODULE = DescG.CodeOuti
        ONGLET_DEFAUT = 0
        TABLE_ONGLET = ""
        TYPE_ONGLET = ""
        CHAMP_DEFAUT = "txtNom"
    End Sub

    ''' <summary>
    ''' Sends the before-modify and after-modify actions to CreeNewJOUCLU with steps 1 and 2, and
    ''' passes every other action to the base form. If an exception occurs, DescG.Etat is set to
    ''' False and the error is stacked.
    ''' </summary>
    Friend Overrides Sub Z_Action(Action As E_Action, ID As String)
        Try
            Select Case Action
                Case E_Action.ACTI_MODIFIER_AVANT
                    CreeNewJOUCLU(1)
                Case E_Action.ACTI_MODIFIER_APRES
                    CreeNewJOUCLU(2)
                Case Else
                    MyBase.Z_Action(Action, ID)
            End Select
        Catch ex As Exception
            DescG.Etat = False
            ErrEmpile(NOM_MODULE, "Z_Action", ex)
        End Try
    End Sub

    Protected Overrides Sub Z_FormLoad()
        Try
            ' The birth year cannot go past the year of the system date.
            txtAnneNais.Maximum = CDate(gdDateSyst).Year
            ' mbAffiLice is set only for FJOUEUL1. mbGestSuis is set for FJOUEUL1 and FJOUEU01,
            ' which are the only modes that fill the barcode tables.
            mbAffiLice = NOM_MODULE = "FJOUEUL1"
            mbGestSuis = mbAffiLice OrElse NOM_MODULE = "FJOUEU01"
            If mbGestSuis Then
                Code128B_Init()
                imgCALVEREX.Image = My.Resources.FJOUEU01_CALVEREX
                imgCALVEREX.SizeMode = PictureBoxSizeMode.Zoom
                ' The minimum licence number is 2 in these modes and 0 in the other mode.
                txtNumeLice.Minimum = 2
                If mbAffiLice Then
                    Text = Trad("Afficher les licences d'un joueur")
                End If
            Else
                Text = Trad("Gérer un joueur étranger")
                txtNumeLice.Minimum = 0
            End If
            ChemPhotLice()
            ' If K_Form_Load fails, the method exits before mbUnloaded is reset.
            If Not K_Form_Load(Branche) Then Exit Sub
            If Not DescG.UnloadMe Then
                txtNom.CharacterCasing = CharacterCasing.Upper
                txtLoca.CharacterCasing = CharacterCasing.Upper
                EtatCtl()
                picLicence.BackColor = Color.White
                imgCALVEREX.BackColor = Color.White
                picCodeBarr.BackColor = Color.White
                picSpecimen.BackColor = Color.Cornsilk
                picSpecimen.BringToFront()
                ' The triplet search button is shown only to these two user codes.
                If mdlStruct.User.Code = "DEVU" Or mdlStruct.User.Code = "DEVU_SUPERV" Then
                    btnRechTriplet.Visible = True
                End If
            End If
            mbUnloaded = False
        Catch ex As Exception
            ErrEmpile(NOM_MODULE, "Z_FormLoad", ex)
        End Try
    End Sub
End Class
