' Holds the designer-managed half of a partial Windows Forms class: its constructor, its disposal,
' the controls declared WithEvents, and the private state the form keeps between calls. The
' constructor must call InitializeComponent before anything touches a control field, because those
' fields stay Nothing until then. Disposal releases the component container only when disposing is
' True, then always hands off to the base Form. The other fields are DataTables, row arrays,
' flags, counters and rounding settings shared across the form's members. Each keeps its initial
' value until other code changes it.
Option Strict Off
Option Explicit On
Imports PTSClass2005.PTSClass
Imports PTSClass2005.GLOBAL_FUNCTION
Imports System.IO.File
Imports System.Text.Encoding

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMITUMORI2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the designer setup, which creates every WithEvents control field and wires it before
    ''' the form is shown.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Nothing check covers a form that never created a container. Skipping this step when
        ' disposing is False keeps finalization from touching managed objects.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs in both cases, so the form's own window and resources are still
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls. Assigning a new control to one of
    ''' these fields moves its handlers to that new instance.
    ''' </summary>
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblTuikaTotal As System.Windows.Forms.Label
    Friend WithEvents lblRoumuTotal As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents rbROUMU As System.Windows.Forms.RadioButton
    Friend WithEvents rbFUKUGO As System.Windows.Forms.RadioButton
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmbBugakeHosei As System.Windows.Forms.ComboBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents lblSMode As System.Windows.Forms.Label
    Friend WithEvents rbNOT As System.Windows.Forms.RadioButton
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents cmbBesshi As System.Windows.Forms.ComboBox
    Friend WithEvents btnExpr As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox

    Private _DataUpdate As Boolean = False '画面データの更新があったかどうか

    Private _dtKOUJIKOUMOKU As New DataTable '工事項目のテーブル
    Private _dtMain As New DataTable '見積明細のテーブル

    Private _ColName() As String
    Private _KENMEIID As String = ""
    Private _KENMEIEDA As String = ""
    Private _IsInit As Boolean = False
    Private _IsOpen As Boolean
    Private _FUKUGO As Boolean = False
    Private _dtFUKUGO As New DataTable
    Private _dtTUIKA As New DataTable
    Private _dtROUMUHI As New DataTable '労務費内訳用


    ''' <summary>
    ''' The mode starts as HOJOMODE.MOTONE, and both the quantity and unit-price rounding settings
    ''' start at et_4.
    ''' </summary>
    Private _hMode As pubModule.HOJOMODE = pubModule.HOJOMODE.MOTONE
    Private _SURYOKETA As PTSClass2005.PTSClass.MARUMEKETA = PTSClass2005.PTSClass.MARUMEKETA.et_4
    Private _TANKAKETA As PTSClass2005.PTSClass.MARUMEKETA = PTSClass2005.PTSClass.MARUMEKETA.et_4

    Private isD As Boolean = False

    Private JUNJO As New ArrayList
    Private _isFUKUGO_CAL As Boolean = False

    Private _ViewDT As New DataTable '表示される画面ごとのデータ 
    Private _ViewDR() As DataRow '表示される画面ごとのデータ 
    Private _HViewDT As New DataTable '表示される画面ごとのデータ 
    Private _HViewDR() As DataRow '表示される画面ごとのデータ 
    ''' <summary>
    ''' The path is built from the executable's startup folder, so a program started from folder X
    ''' reads X\MITSUT.txt.
    ''' </summary>
    Private File_M_T As String = Application.StartupPath & "\MITSUT.txt"
    Private _KID As Integer
    Private _KGID_Back As String
    Private _KGID As String
    Private _KoumokuName As String = ""
    Private _IsShukei As Boolean
    Private _IsKEnd As Boolean
    Private _IsHEnd As Boolean
    Private _intK As Integer
    Private _intH As Integer
    Private _TotalTanka As Decimal
    Private _HTotalTanka As Decimal
    Private _ALLTotalTanka As Decimal
    ''' <summary>
    ''' The row limit starts at 24, while rowCnt, ItemCnt and MaxItemCnt start at zero.
    ''' </summary>
    Private _MaxRowCnt As Integer = 24
    Private rowCnt As Integer = 0
    Private ItemCnt As Integer = 0
    Private MaxItemCnt As Integer = 0
    Private isStart As Boolean = False
    Private KN1 As Integer = 0
    Private KN2 As Integer = 0
    Private _prtMode As PrtMode
    Private isValueChg As Boolean = False
    Private _isCalOK As Boolean = False
    ''' <summary>
    ''' frmD has no initializer, so it stays Nothing until it is assigned.
    ''' </summary>
    Private frmD As frmDG

    Private _isViewChg As Boolean = False

End Class
