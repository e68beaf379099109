' Declares the designer-managed controls of a form derived from FBASE001: combo boxes, radio
' buttons, check boxes, labels, numeric up-down inputs, a picture box and an HtmlRenderer
' HtmlPanel. Alongside them sit private state fields and integer and string constants. The
' controls are declared WithEvents so that Handles clauses can attach event handlers to them.
' Disposal releases the components container before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FBOULE01
    Inherits BoulesNet.FBASE001

    ''' <summary>
    ''' Holds designer-created components and stays Nothing when none were added, which is why
    ''' Dispose tests it before use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cboGenr As System.Windows.Forms.ComboBox
    Friend WithEvents cboNatu As System.Windows.Forms.ComboBox
    Friend WithEvents cboCate As System.Windows.Forms.ComboBox
    Friend WithEvents fraFiltPoul As System.Windows.Forms.GroupBox
    Friend WithEvents optFiltPoul0 As System.Windows.Forms.RadioButton
    Friend WithEvents chkRecupPerdants As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_TourFinaPoul As System.Windows.Forms.Label
    Friend WithEvents lbl_ElimTourCadr As System.Windows.Forms.Label
    Friend WithEvents lbl_GestTempMarg As System.Windows.Forms.Label
    Friend WithEvents lbl_GestTemp As System.Windows.Forms.Label
    Friend WithEvents lbl_TourSystSuis As System.Windows.Forms.Label
    Friend WithEvents lbl_Base As System.Windows.Forms.Label
    Friend WithEvents chkBuchHolz As System.Windows.Forms.CheckBox
    Friend WithEvents chkScor13 As System.Windows.Forms.CheckBox
    Friend WithEvents optFiltPoul1 As System.Windows.Forms.RadioButton
    Friend WithEvents Line1 As System.Windows.Forms.Label
    Friend WithEvents chkQualBase As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatPart As System.Windows.Forms.CheckBox
    Friend WithEvents lblFiltPoul As System.Windows.Forms.Label
    Friend WithEvents htmDonn As TheArtOfDev.HtmlRenderer.WinForms.HtmlPanel
    Friend WithEvents chkInfoTira As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_TiraAuto As System.Windows.Forms.Label
    Friend WithEvents cboTiraAuto As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_BaseTir As System.Windows.Forms.Label
    Friend WithEvents lbl_BaseT1 As System.Windows.Forms.Label
    Friend WithEvents txtNBP3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtNBP4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbl_BaseT2 As System.Windows.Forms.Label
    Friend WithEvents picSPT As System.Windows.Forms.PictureBox
    Friend WithEvents chkSPT As System.Windows.Forms.CheckBox

    Private msFenetreGestion As String
    Private msInfoTira As String
    Private mbCate As Boolean
    Private mbConcVali As Boolean
    Private mbConcBPerdants As Boolean
    Private mtID As NOMENC_ID
    Private Const miMAX_SIZE_GROUPE As Integer = 48
    Private Const miMAX_NBRE_GROUPE As Integer = 256
    Private Const miBREAKLINE As Integer = 33
    Private Const msMENUGROU As String = "GR·"
    Private Const msMENUEQUI As String = "EQ·"
    Private Const msMENUTIR As String = "TI·"
    ''' <summary>
    ''' Two-dimensional array declared without bounds, so it is Nothing until some code allocates
    ''' it.
    ''' </summary>
    Private miGrouStad(,) As Integer
    Private miNbGrouEqui As Integer
    Private mbAffiEqui As Boolean
    Private mbHabiAjou As Boolean
    Private mbTiraAvecCtrl As Boolean
    Private Const ID_ONGLPRIN As Integer = 0
    Private Const ID_ONGLEQUI As Integer = 1
    Private Const ID_ONGLPOUL As Integer = 2

    ''' <summary>
    ''' Only disposing = True (an explicit Dispose call) releases managed components; a finalizer
    ''' call passes False and skips them, since they may already have been collected.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally guarantees that the base form's disposal runs even if releasing the
        ' components throws.
        Try
            ' AndAlso short-circuits, so the Nothing check prevents a NullReferenceException when
            ' no container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
