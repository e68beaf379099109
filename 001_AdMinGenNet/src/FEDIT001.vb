' Declares the field state of a designer-generated partial form class derived from FBASE001: a
' FarPoint Spread grid reference, a T_Toolbar, two lookup tables of T_FormatPainter values, a
' stored path and a cell-type setting. It also defines two independent sets of integer constants,
' one running from 0 to 66 and one from 0 to 5. No methods appear here, so each reference field
' stays Nothing until other code assigns it.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FEDIT001

    Inherits FBASE001
#Region "Declaration"

    ''' <summary>
    ''' Holds the FarPoint Spread grid control; as a reference field it is Nothing until assigned,
    ''' so reading a member through it before then raises NullReferenceException.
    ''' </summary>
    Private sprd As FarPoint.Win.Spread.FpSpread
    Private mtToolBar As T_Toolbar
    ''' <summary>
    ''' Two-level table: the outer Integer key selects an inner dictionary, whose Integer key
    ''' selects one T_FormatPainter, so a lookup such as fprow(2)(5) needs both keys present or
    ''' KeyNotFoundException is raised.
    ''' </summary>
    Private fprow As Dictionary(Of Integer, Dictionary(Of Integer, T_FormatPainter))
    ''' <summary>
    ''' Single-level counterpart to fprow that maps one Integer key straight to a T_FormatPainter;
    ''' Add on an existing key throws, while assigning through the indexer overwrites.
    ''' </summary>
    Private fpcol As Dictionary(Of Integer, T_FormatPainter)
    ''' <summary>
    ''' These values run contiguously from 0 through 66 with no gaps or repeats, and ID_TB_PRINT is
    ''' the highest, so a new entry stays unique by taking 67.
    ''' </summary>
    Private Const ID_TB_CLEAR As Integer = 0
    Private Const ID_TB_CUT As Integer = 1
    Private Const ID_TB_COPY As Integer = 2
    Private Const ID_TB_PASTE As Integer = 3
    Private Const ID_TB_FORMATPAINTERIN As Integer = 4
    Private Const ID_TB_FORMATPAINTEROUT As Integer = 5
    Private Const ID_TB_GRID As Integer = 6
    Private Const ID_TB_GRIDVERT As Integer = 7
    Private Const ID_TB_GRIDHORIZ As Integer = 8
    Private Const ID_TB_CELLTYPE_GENERAL As Integer = 9
    Private Const ID_TB_CELLTYPE_EDIT As Integer = 10
    Private Const ID_TB_CELLTYPE_PICTURE As Integer = 11
    Private Const ID_TB_PICLOAD As Integer = 12
    Private Const ID_TB_CELLTYPE_DATE As Integer = 13
    Private Const ID_TB_CELLTYPE_NUMBER As Integer = 14
    Private Const ID_TB_ADDCOL As Integer = 15
    Private Const ID_TB_DELCOL As Integer = 16
    Private Const ID_TB_ADDROW As Integer = 17
    Private Const ID_TB_DELROW As Integer = 18
    Private Const ID_TB_SPAN As Integer = 19
    Private Const ID_TB_BORDERLEFT As Integer = 20
    Private Const ID_TB_BORDERRIGHT As Integer = 21
    Private Const ID_TB_BORDERTOP As Integer = 22
    Private Const ID_TB_BORDERBOTTOM As Integer = 23
    Private Const ID_TB_BORDEROUTER As Integer = 24
    Private Const ID_TB_BORDERINNER As Integer = 25
    Private Const ID_TB_BORDERNONE As Integer = 26
    Private Const ID_TB_BORDERCOLOR As Integer = 27
    Private Const ID_TB_ALIGNHLEFT As Integer = 28
    Private Const ID_TB_ALIGNHCENTER As Integer = 29
    Private Const ID_TB_ALIGNHRIGHT As Integer = 30
    Private Const ID_TB_ALIGNHJUSTIFY As Integer = 31
    Private Const ID_TB_ALIGNVTOP As Integer = 32
    Private Const ID_TB_ALIGNVCENTER As Integer = 33
    Private Const ID_TB_ALIGNVBOTTOM As Integer = 34
    Private Const ID_TB_ALIGNVJUSTIFY As Integer = 35
    Private Const ID_TB_WORDWRAP As Integer = 36
    Private Const ID_TB_MULTILINE As Integer = 37
    Private Const ID_TB_PAGEBREAK As Integer = 38
    Private Const ID_TB_FONTNAME As Integer = 39
    Private Const ID_TB_FONTSIZE As Integer = 40
    Private Const ID_TB_BOLD As Integer = 41
    Private Const ID_TB_ITALIC As Integer = 42
    Private Const ID_TB_UNDERLINE As Integer = 43
    Private Const ID_TB_STRIKETHRU As Integer = 44
    Private Const ID_TB_ORIENTATIONFONT As Integer = 45
    Private Const ID_TB_COLFONT As Integer = 46
    Private Const ID_TB_COLCELL As Integer = 47
    Private Const ID_TB_LARGEUR_MEM As Integer = 48
    Private Const ID_TB_LARGEUR_APP As Integer = 49
    Private Const ID_TB_HAUTEUR_MEM As Integer = 50
    Private Const ID_TB_HAUTEUR_APP As Integer = 51
    Private Const ID_TB_ORIENTATIONPORTRAIT As Integer = 52
    Private Const ID_TB_ORIENTATIONPAYSAGE As Integer = 53
    Private Const ID_TB_PAGEALIGN As Integer = 54
    Private Const ID_TB_PRINTALIGNTOPLEFT As Integer = 55
    Private Const ID_TB_PRINTALIGNTOPCENTER As Integer = 56
    Private Const ID_TB_PRINTALIGNTOPRIGHT As Integer = 57
    Private Const ID_TB_PRINTALIGNCENTERLEFT As Integer = 58
    Private Const ID_TB_PRINTALIGNCENTERCENTER As Integer = 59
    Private Const ID_TB_PRINTALIGNCENTERRIGHT As Integer = 60
    Private Const ID_TB_PRINTALIGNBOTTOMLEFT As Integer = 61
    Private Const ID_TB_PRINTALIGNBOTTOMCENTER As Integer = 62
    Private Const ID_TB_PRINTALIGNBOTTOMRIGHT As Integer = 63
    Private Const ID_TB_PAGESETUP As Integer = 64
    Private Const ID_TB_PREVIEW As Integer = 65
    Private Const ID_TB_PRINT As Integer = 66
    ''' <summary>
    ''' A separate numbering from 0 through 5 that reuses the values 0 to 5 of the ID_TB_ set, so a
    ''' value alone cannot tell the two sets apart and they must not be compared with each other.
    ''' </summary>
    Private Const ID_ONGLSQL As Integer = 0
    Private Const ID_ONGLSPRD As Integer = 1
    Private Const ID_ONGLJOKR As Integer = 2
    Private Const ID_ONGLFENE As Integer = 3
    Private Const ID_ONGLREST As Integer = 4
    Private Const ID_ONGLREPE As Integer = 5
    Private msPathOpen As String
    ''' <summary>
    ''' Starts at the enum's zero value, as any uninitialised enum field does.
    ''' </summary>
    Private miCellType As mdlConstantes.E_CellType

#End Region

    Private components As System.ComponentModel.IContainer

End Class
