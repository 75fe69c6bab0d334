' Declares one part of a Windows Forms form class: the controls it holds, its private state, its
' disposal and its constructor. Option Strict On forbids implicit narrowing conversions and late
' binding throughout the file. Dispose releases the components container only on an explicit
' dispose, then always passes control to the base form. The string, flag, table and rounding
' fields are only declared and initialized here, and no code in this file reads them.
Option Strict On

Imports PTSClass2005

'    frmT_GENKA_ADD.Vb (成形込み）  98/04/09  Ver1.1


'プロジェクトへの参照の追加
'プロジェクト：参照→「Microsoft Excel 9.0 Object Library」をON

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHOJOGenkaAdd
    Inherits System.Windows.Forms.Form

    '96/04/11 frmT_GENKA_ADD_Designer.Vb
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container can be Nothing, and disposing is False on the finalizer path, where other
        ' managed objects must not be touched, so both checks guard the call.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whatever the value of disposing, so the base form's own cleanup is never skipped.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the partial class bind to these controls'
    ''' events. Friend access exposes them to other code in the same assembly.
    ''' </summary>
    Friend WithEvents cmbCATE As System.Windows.Forms.ComboBox
    Friend WithEvents btnRoumuTanka As System.Windows.Forms.Button
    Friend WithEvents lblZIDMain As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtTSUIKAKIKAKU As System.Windows.Forms.TextBox
    Friend WithEvents lblCALT As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents lblROUMUTANKA As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents lblAUTONO As System.Windows.Forms.Label
    Friend WithEvents lblDelete As System.Windows.Forms.Label
    Friend WithEvents dgFUKUGO As System.Windows.Forms.DataGridView
    Friend WithEvents ListViewRoumu As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents dgTUIKA As System.Windows.Forms.DataGridView
    Friend WithEvents lblUD As System.Windows.Forms.Label
    Friend WithEvents lblCHK As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents txtViewName As System.Windows.Forms.TextBox
    Friend WithEvents btnCLS As System.Windows.Forms.Button
    Friend WithEvents btnCLS2 As System.Windows.Forms.Button
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblTANKA As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtH3 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtH2 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtH1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label

    ''' <summary>画面の初期化処理が正常に終わったか否か</summary>
    ''' <remarks>False:パラメータ未設定状態
    '''          True:正常に初期化</remarks>
    Private _isInitEnd As Boolean = False

    ''' <summary>
    ''' These String fields start as Nothing until other code assigns them.
    ''' </summary>
    Private Z_AUTONO As String
    Private Z_IID As String
    Private Z_NAMAE As String
    Private Z_KIKAKU As String
    Private Z_TANKA As String
    Private Z_TANI As String
    Private Z_BUNRUICD As String
    Private Z_ROOTNO As String
    Private Z_BUNRUICDNAME As String
    Private Z_ROOTNONAME As String
    ''' <summary>
    ''' This flag is separate from _isInitEnd, and both start False.
    ''' </summary>
    Private _isInit As Boolean = False

    ''' <summary>
    ''' Both tables are created with the form, so they are never Nothing after construction, but
    ''' they start with no columns or rows.
    ''' </summary>
    Private _dtFUKUGO As New DataTable
    Private _dtTUIKA As New DataTable

    ''' <summary>
    ''' These rounding settings default to the Comma, Comma1 and Comma3 members of
    ''' PTSClass.MARUMEKETA.
    ''' </summary>
    Private _KETA_View As PTSClass.MARUMEKETA = PTSClass.MARUMEKETA.Comma
    Private _KETA_S1 As PTSClass.MARUMEKETA = PTSClass.MARUMEKETA.Comma1
    Private _KETA_S3 As PTSClass.MARUMEKETA = PTSClass.MARUMEKETA.Comma3

    'フラグ追加 2015/09
    Private _isCancelRET0 As Boolean = False
    ''' <summary>
    ''' Like _isCancelRET0, these flags start False and nothing in this file changes them.
    ''' </summary>
    Private _isCancelRET1 As Boolean = False
    Private _isCancelRET2 As Boolean = False
    Private _isCancelRET3 As Boolean = False

    ''' <summary>
    ''' The constructor does nothing but call InitializeComponent, so _isInitEnd is still False when
    ''' construction finishes.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
