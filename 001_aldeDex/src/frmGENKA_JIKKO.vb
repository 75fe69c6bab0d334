' Holds the state for a Windows form: Excel interop object references, data tables, text file
' paths under the application's startup folder, period strings, flags, counters and decimal
' totals. The constructor builds the designer's controls, and Dispose frees the designer's
' component container before the base form is disposed.
Option Strict On
Option Explicit On
Imports PTSClass
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGENKA_JIKKO
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    '出力用　Excelアプリケーション
    Private ExcelRC_File As String = Application.StartupPath + "\excel_KK.txt"
    'データテーブル
    Private _dtRC As New DataTable
    ''' <summary>
    ''' These fields hold one Excel object chain (application, workbooks, one workbook, its sheets,
    ''' one worksheet, two ranges).
    ''' </summary>
    Private _ExcelApp As Excel.Application
    Private _Books As Excel.Workbooks
    Private _Book As Excel.Workbook
    Private _Sheets As Excel.Sheets
    Private _Sheet As Excel.Worksheet
    Private _Range As Excel.Range
    Private _Range2 As Excel.Range

    Private _KENMEIID As String = ""
    Private _KENMEIEDA As String = ""
    'メインデータテーブル
    Private _dtMain As New DataTable
    '摘要
    Private _dtKIJI As New DataTable
    '日報
    Private _dtNIPPO As New DataTable
    '見積書
    Private _dtMITU As New DataTable
    '大分類
    Dim dtL As New DataTable
    '小分類
    Dim dtS As New DataTable
    '中分類
    Dim dtM As New DataTable
    '工事項目
    Dim dtKK As New DataTable
    '開始年月
    Private _SYM As String = ""
    Private _EYM As String = ""
    'クリア時のダミー用
    Private _bkSYM As String = ""
    Private _bkEYM As String = ""
    '表示用
    Private _ViewDT As New DataTable
    '基幹工事・中分類
    Private File_M_T As String = Application.StartupPath + "\GSHUKEI.txt"
    'データバインドに使用
    Private _KID As Integer
    Private _KGID_Back As String
    Private _KGID As String
    Private _KoumokuName As String = ""  '工種名
    Private _IsShukei As Boolean
    Private _IsKEnd As Boolean
    Private _IsHEnd As Boolean
    Private _intK As Integer
    Private _intH As Integer
    Private _TotalTanka As Decimal
    Private _HTotalTanka As Decimal
    Private _ALLTotalTanka As Decimal

    Private _ViewDR() As DataRow
    Private _HViewDT As New DataTable
    Private _HViewDR() As DataRow


    Private _MaxRowCnt As Integer = 40  '1行に表示するレコード数
    Private rowCnt As Integer = 0  '表示件数
    Private ItemCnt As Integer = 0  'アイテム数
    Private MaxItemCnt As Integer = 0  '最大アイテム数;
    Private isStart As Boolean = False
    Private KN1 As Integer = 0
    Private KN2 As Integer = 0

    Private _prtMode As PrtMode
    'GetMituAndNippoData: which data is gathered (見積原価, 日報, 外注)
    Private Enum GETMODES
        MITUMORI
        NIPPO
        GAICHU
        MITU = MITUMORI
    End Enum
    '摘要追加の有無フラグ追加
    Private isKIJIADD As Boolean = False

    '値が変更されたかどうか
    Private isValueChg As Boolean = False
    Private _ForceGCWhenClosing As Boolean = True

    ''' <summary>
    ''' InitializeComponent has to run first so the designer's controls exist before anything uses
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the components throws. The
        ' components are disposed only on an explicit Dispose, not from the finalizer, and only
        ' when the container exists.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
