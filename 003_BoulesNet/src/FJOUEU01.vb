' Designer half of a form derived from FBASE001. It declares the controls as WithEvents fields and
' the form-level state fields, and its Dispose override frees the designer container before the
' base form cleans up. The fields have no initializers, so the Strings start as Nothing and the
' Booleans as False.
Imports FarPoint.Win.Spread

Imports Aladdin.GOO.Metier

Imports MetaM
Imports System.ComponentModel
Imports BoulesNet.DocOfficeCommunsJavascr


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FJOUEU01
    Inherits BoulesNet.FBASE001

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even when disposing the container throws.
        Try
            ' When disposing is False, the call comes from finalization and other managed objects
            ' must not be touched, so the container is released only on an explicit Dispose.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, any Handles clause attaches to whatever object the
    ''' field holds, and assigning a new object moves those handlers to it.
    ''' </summary>
    Friend WithEvents datDebu As MetaM.cMetaM
    Friend WithEvents datFin As MetaM.cMetaM
    Friend WithEvents d2Pays As MetaM.cMetaM
    Friend WithEvents lblCant As Label
    Friend WithEvents lblClubLice As Label
    Friend WithEvents lblCantLice As Label
    Friend WithEvents chkHandicap As CheckBox
    Friend WithEvents chkHonneur As CheckBox
    Friend WithEvents chkTable As CheckBox
    Friend WithEvents chkCong As CheckBox
    Friend WithEvents chkPres As CheckBox
    Friend WithEvents optCateV As RadioButton
    Friend WithEvents optCateJ As RadioButton
    Friend WithEvents optCateS As RadioButton
    Friend WithEvents optCateC As RadioButton
    Friend WithEvents optSexeF As RadioButton
    Friend WithEvents optSexeM As RadioButton
    Friend WithEvents btnAfficherClub As Button
    Friend WithEvents btnListNume As Button
    Friend WithEvents lbl_Dive As Label
    Friend WithEvents btnPhotLice As Button
    ''' <summary>
    ''' A NumericUpDown keeps its Value as a Decimal clamped between Minimum and Maximum, so a whole
    ''' number read from it needs converting.
    ''' </summary>
    Friend WithEvents txtNumeLice As NumericUpDown
    Friend WithEvents txtDuplicata As NumericUpDown
    Friend WithEvents lblLicePren As Label
    Friend WithEvents chkImpr As CheckBox
    Friend WithEvents chkTrans As CheckBox
    Friend WithEvents chkNouvLice As CheckBox
    Friend WithEvents picCodeBarr As Panel
    Friend WithEvents lblLiceNume As Label
    Friend WithEvents imgFSP As PictureBox
    Friend WithEvents txtAnneNais As NumericUpDown
    Friend WithEvents lbl_ValiLice As Label
    Friend WithEvents lbl_LiceDu As Label
    Friend WithEvents lbl_LiceAu As Label
    Friend WithEvents btnAffiValiLice As Button
    Friend WithEvents lbl_NbreLice As Label
    Friend WithEvents lblNbreLice As Label
    Friend WithEvents btnRechTriplet As Button
    Friend WithEvents picSpecimen As ExtendedPanel
    Friend WithEvents lbl_Dece As Label
    Friend WithEvents txtAnneDece As TextBox
    Friend WithEvents lbl_Arbi As Label
    Friend WithEvents cboArbi As ComboBox
    Friend WithEvents txtDero As TextBox
    Friend WithEvents lbl_Dero As Label
    Friend WithEvents lbl_Dero2 As Label
    Friend WithEvents lnkQRCode As LinkLabel


    ''' <summary>
    ''' Starts False until code sets it.
    ''' </summary>
    Dim mbGestSuis As Boolean
    Dim mbAffiLice As Boolean

    Dim msIDClubAvanCrea As String  'utilisé si la création dynamique du club
    Dim msChemPhotoLice As String
    Dim msNumeLice As String

    ''' <summary>
    ''' The value ends with "licence=", so it forms a complete query only once a number is appended.
    ''' </summary>
    Private Const URL_CONTROLE_LICENCE As String = "http://petanque.example/controle.aspx?licence="


    ''' <summary>
    ''' These stay Nothing until assigned, so comparing them with String.Equals or = treats Nothing
    ''' like an empty string only under the VB = operator.
    ''' </summary>
    Dim msOldClub As String
    Dim msOldNume As String
    Dim msOldCong As String
    Dim msOldCate As String


End Class
