' Holds the controls and working state of a print and export form; the declared parts are radio
' buttons, check boxes, print documents, print, preview, open and save dialogs, a status label and
' a progress bar. Field initializers create empty DataTables and build text file paths under the
' application's startup folder. Other fields hold paging counters, running totals, row arrays and
' Excel interop objects, all kept at form scope so they persist between calls. The constructor
' runs InitializeComponent, and Dispose releases the designer's component container before the
' base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees MyBase.Dispose still runs if disposing the container throws, so
        ' the form's own handle and controls are released either way.
        Try
            ' The container is disposed only on an explicit Dispose (disposing True), and only if
            ' the designer created it; on the finalizer path managed objects are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; each stays Nothing until
    ''' InitializeComponent assigns it, so no code may touch them before the constructor finishes.
    ''' </summary>
    Friend WithEvents rbNo As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKAGAMI As System.Windows.Forms.CheckBox
    Friend WithEvents chkKoujiPage As System.Windows.Forms.CheckBox
    Friend WithEvents chkSHOHIZEI As System.Windows.Forms.CheckBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmbKKNo As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbTeishutu As System.Windows.Forms.RadioButton
    Friend WithEvents rbNormal As System.Windows.Forms.RadioButton
    Friend WithEvents rbGenka As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents CHKSHOSAI As System.Windows.Forms.CheckBox
    Friend WithEvents CHKKOUJI As System.Windows.Forms.CheckBox
    Friend WithEvents chkHYOSHI As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rbEXCEL As System.Windows.Forms.RadioButton
    Friend WithEvents rbCSV As System.Windows.Forms.RadioButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lblSTATUS As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar

#Region "メンバー変数"
    ''' <summary>
    ''' These tables are created empty with each form instance, so code reading them gets zero rows,
    ''' not Nothing, until they are filled.
    ''' </summary>
    Private _dtShosai As New DataTable
    Private _dtHOJO As New DataTable            '補助科目データテーブル
    Private _dtHyoushi As New DataTable          '表紙データ
    Private _dtKoujiKoumoku As New DataTable '工事項目データ
    Private _TeishutuSaki As String = ""          '提出先
    Private _KENMEIID As String = ""
    Private _EDA As String = ""
    Private _KENMEINAME As String = ""
    Private _View_Mode As String = ""


    'DB関連
    Private _hMode As pubModule.HOJOMODE
    Private _SURYOKETA As PTSClass2005.PTSClass.MARUMEKETA
    Private _TANKAKETA As PTSClass2005.PTSClass.MARUMEKETA
    Private _ShukeiView As SHUKEIVIEW


    '印刷関連
    Dim AppPath As String = Application.StartupPath
    ''' <summary>
    ''' Field initializers run in declaration order, so AppPath must stay above this line; if moved
    ''' below, AppPath would still be Nothing here and the path would come out as "\KAGAMI.txt".
    ''' </summary>
    Dim File_KAGAMI As String = AppPath & "\KAGAMI.txt"        '鑑のデータテーブル
    Dim File_HYOUSHI As String = AppPath & "\HYOUSHI.txt"      '表紙のデータテーブルファイル名
    ''' <summary>
    ''' Calls Application.StartupPath directly rather than AppPath, but both give the same folder,
    ''' so these paths sit beside the ones above.
    ''' </summary>
    Dim File_KOUMOKU As String = System.Windows.Forms.Application.StartupPath & "\KOUMOKU.txt"    '工事項目データテーブル
    Dim File_M_K As String = System.Windows.Forms.Application.StartupPath & "\MITSUK.txt"
    Dim File_M_T As String = System.Windows.Forms.Application.StartupPath & "\MITSUT.txt"

    '内訳書の印刷関連
    Private _KID As Integer
    ''' <summary>
    ''' _KGID_Back sits next to _KGID, so a previous and a current value can be held and compared
    ''' across calls.
    ''' </summary>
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
    Private _ViewDT As New DataTable
    Private _ViewDR() As DataRow
    Private _HViewDT As New DataTable
    Private _HViewDR() As DataRow
    Private _MaxRowCnt As Integer = 24
    Private _init_End As Boolean = False

    Private rowCnt As Integer = 0   '印刷行数
    Private ItemCnt As Integer = 0  '施工品目
    Private MaxItemCnt As Integer = 0   '施工品目の最大数
    Private isStart As Boolean = False

    Private KN1 As Integer = 0
    Private KN2 As Integer = 0
    Private _prtMode As PrtMode
    Private TotalTanka As Decimal = 0

    '印刷情報
    Private ExcelRC_File As String = System.Windows.Forms.Application.StartupPath & "\excel_KK.txt"


    'EXCEL出力関連
    Private _dtRC As New DataTable
    ''' <summary>
    ''' Keeping the interop objects in fields means each COM reference lives as long as the form
    ''' holds it, not just for one method call.
    ''' </summary>
    Private _ExcelApp As Microsoft.Office.Interop.Excel.Application
    Private _Books As Microsoft.Office.Interop.Excel.Workbooks
    Private _Book As Microsoft.Office.Interop.Excel.Workbook
    Private _Sheets As Microsoft.Office.Interop.Excel.Sheets
    Private _Sheet As Microsoft.Office.Interop.Excel.Worksheet
    Private _Range As Microsoft.Office.Interop.Excel.Range
    Private _Range2 As Microsoft.Office.Interop.Excel.Range

    Private _HDT As New DataTable
    Private _KDT As New DataTable
    Private _SDT As New DataTable

    Private file_name As String
    Private Logo_File As String

    Private Logo_File2 As String
    Private date_mitsumori As String
    Private Kenmei As String
    Private Teishutsu As String
    Private AiteTanto As String
    Private ID As String
    Private Logo_flag As Boolean
    Private Page_No As Integer
    Private No_ID As Integer
    Private Kenmei_Jusho As String
    Dim jisha As Jisha_joho
    Dim MITU As Mitu_joho

    ''' <summary>
    ''' NowPage starts at 1, so page numbering is one-based for a new form instance.
    ''' </summary>
    Dim RowADD As Integer = 26
    Dim StartRow As Integer = 3
    Dim NowPage As Integer = 1

    Private _ForceGCWhenClosing As Boolean = True
#End Region

    ''' <summary>
    ''' VB runs the field initializers above before this body, so the paths and tables already exist
    ''' when InitializeComponent creates the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
