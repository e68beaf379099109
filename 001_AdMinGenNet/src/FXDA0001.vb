' Designer-generated part of a form that derives from FBASE001. It declares the controls the form
' uses: FTP host, port, user and password entry, a share path with its checkbox, a mail CC field,
' per-route ZIP combos and timestamp checkboxes, a FarPoint spread sheet, and the execution time
' and interval inputs. It also holds a string matrix and four integer constants, and releases the
' designer container on disposal.
Imports Microsoft.VisualBasic
Imports Microsoft.Win32
Imports MetaM
Imports StdFX
Imports FarPoint.Win.Spread

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FXDA0001
    Inherits FBASE001

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in the other partial part bind these controls' events, and
    ''' Friend exposes them within the assembly. The designer regenerates these declarations, so
    ''' hand edits here can be lost.
    ''' </summary>
    Friend WithEvents lbl_FTPPath As System.Windows.Forms.Label
    Friend WithEvents fraShare As System.Windows.Forms.GroupBox
    Friend WithEvents chkShare As System.Windows.Forms.CheckBox
    Friend WithEvents txtSharePath As System.Windows.Forms.TextBox
    Friend WithEvents lbl_SharePath As System.Windows.Forms.Label
    Friend WithEvents lbl_FTPPort As System.Windows.Forms.Label
    Friend WithEvents btnFTPPassword As System.Windows.Forms.Button
    Friend WithEvents btnFTPUser As System.Windows.Forms.Button
    Friend WithEvents txtFTPPort As System.Windows.Forms.TextBox
    Friend WithEvents txtFTPHost As System.Windows.Forms.TextBox
    Friend WithEvents lbl_FTPHost As System.Windows.Forms.Label
    Friend WithEvents lbl_RequFinale As System.Windows.Forms.Label
    Friend WithEvents lblFTPPW As System.Windows.Forms.Label
    Friend WithEvents lblFTPUser As System.Windows.Forms.Label
    Friend WithEvents lblTypeEdit As System.Windows.Forms.Label
    Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents sprdOnglet1 As FarPoint.Win.Spread.FpSpread
    ''' <summary>
    ''' The SheetView is the sheet shown inside sprdOnglet1, declared separately so code can address
    ''' its cells directly.
    ''' </summary>
    Friend WithEvents sprdOnglet1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents btnAffiEdit As System.Windows.Forms.Button
    Friend WithEvents lblNextExecTime As System.Windows.Forms.Label
    Friend WithEvents lbl_Intervalle As System.Windows.Forms.Label
    ''' <summary>
    ''' This is a NumericUpDown despite the txt prefix, so its Value is a Decimal rather than text.
    ''' </summary>
    Friend WithEvents txtIntervalle As System.Windows.Forms.NumericUpDown
    Friend WithEvents mskHeurExec As MetaM.cMetaM
    Friend WithEvents txtMailDestCC As System.Windows.Forms.TextBox
    Friend WithEvents lbl_MailDestCC As System.Windows.Forms.Label
    Friend WithEvents chkTimeStampFTP As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_ZIPFTP As System.Windows.Forms.Label
    Friend WithEvents cboZIPFTP As System.Windows.Forms.ComboBox
    Friend WithEvents chkTimeStampCopy As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_ZIPCopy As System.Windows.Forms.Label
    Friend WithEvents cboZIPCopy As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_ZIPMail As System.Windows.Forms.Label
    Friend WithEvents cboZIPMail As System.Windows.Forms.ComboBox
    Friend WithEvents txtRema As System.Windows.Forms.TextBox
    Friend WithEvents lbl_Rema As System.Windows.Forms.Label
    Friend WithEvents chkCRC As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' This two-dimensional array stays Nothing until other code assigns it.
    ''' </summary>
    Private mvXDAJokr(,) As String

    ''' <summary>
    ''' These constants take the consecutive values 0 to 3.
    ''' </summary>
    Private Const ID_ONGLXDA As Integer = 0
    Private Const ID_ONGLPAR As Integer = 1

    Private Const ID_ONGLEXE As Integer = 2
    Private Const ID_ONGLLOG As Integer = 3

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base Dispose runs even if disposing components throws.
        Try
            ' The components container is touched only on explicit disposal, never from a
            ' finalizer, and is skipped when it was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
