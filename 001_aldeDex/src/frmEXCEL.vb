Imports PTSClass2005
Imports System.IO
Imports System.Text.Encoding
 
Imports Microsoft.Office.Interop

Partial Public Class frmEXCEL
    Inherits System.Windows.Forms.Form

  Friend WithEvents txtKJUSHO As System.Windows.Forms.TextBox
  Friend WithEvents Label15 As System.Windows.Forms.Label
  Friend WithEvents txtEDA As System.Windows.Forms.TextBox
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents txtNAME As System.Windows.Forms.TextBox
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents txtID As System.Windows.Forms.TextBox
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents btnEXEC As System.Windows.Forms.Button
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents txtHNO As System.Windows.Forms.TextBox
  Friend WithEvents lblSTATUS As System.Windows.Forms.Label
  Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
  Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
  Friend WithEvents chkHYOSHI As System.Windows.Forms.CheckBox
  Friend WithEvents CHKKOUJI As System.Windows.Forms.CheckBox
  Friend WithEvents CHKSHOSAI As System.Windows.Forms.CheckBox

  Private ExcelRC_File As String 'EXCEL_RCテーブルファイル
  Private _KENMEIID As String ''現在選択中の案件ID
  Private _KENMEIEDA As String ''現在選択中の案件EDA
  Private _dtKOUJIKOUMOKU As DataTable
  Private _dtSHOSAI As DataTable
  Private _dtHYOSHI As DataTable
  Private _KENMEI_JUSHO As String
  Private _dtRC As DataTable
  Private _ExcelApp As Excel.Application

  Private jisha As Jisha_joho
  Private MITU As Mitu_joho

  Public Property dtKOUJIKOUMOKU As DataTable
    Get
      Return _dtKOUJIKOUMOKU
    End Get
    Set(ByVal value As DataTable)
      _dtKOUJIKOUMOKU = value
    End Set
  End Property

  Public Property dtSHOSAI As DataTable
    Get
      Return _dtSHOSAI
    End Get
    Set(ByVal value As DataTable)
      _dtSHOSAI = value
    End Set
  End Property

  Public Property dtHYOSHI As DataTable
    Get
      Return _dtHYOSHI
    End Get
    Set(ByVal value As DataTable)
      _dtHYOSHI = value
    End Set
  End Property
  ' JUSHO

  Public Property JUSHO As String
    Get
      Return _KENMEI_JUSHO
    End Get
    Set(ByVal value As String)
      _KENMEI_JUSHO = value
    End Set
  End Property

  Private Sub Init()

    ' 描画のチラツキを抑える
    Me.DoubleBuffered = True

    Me.WindowState = FormWindowState.Normal
    '' フォームの初期化処理

    Call pubNew(Me, Nothing)

    ' 作業案件名
    txtNAME.Text = pubModule._SagyoKenmei

    ' 作業案件名 住所
    txtKJUSHO.Text = Me._KENMEI_JUSHO

    ' 現在選択中の案件ID
    _KENMEIID = pubModule._SagyoKenmeiID

    ' 現在選択中の案件EDA
    _KENMEIEDA = pubModule._SagyoKenmeiEDA

    txtID.Text = _KENMEIID
    txtEDA.Text = _KENMEIEDA

    ' _DataGridView1 にデータテーブルをバインド
    BindData()

    Me._dtRC = LoadExcelRC(ExcelRC_File)


    ' Only the company row with IID '001' is used. If it is missing, every jisha field keeps its
    ' default value.
    Dim drJISHA() As DataRow = pubModule._dtJISHA.Select("IID='001'")

    If drJISHA.Length > 0 Then
      jisha.Sonota1 = drJISHA(0)("BIKOU1").ToString
      jisha.Name1 = drJISHA(0)("NAMAE").ToString
      jisha.Daihyou = drJISHA(0)("DAIHYO").ToString
      jisha.yuubin = drJISHA(0)("YUBIN").ToString
      jisha.address = drJISHA(0)("JUSHO").ToString
      jisha.tel = drJISHA(0)("TEL").ToString
      jisha.Sonota2 = drJISHA(0)("BIKOU2").ToString
      jisha.ginkou = drJISHA(0)("BIKOU2").ToString
    End If


  End Sub

  ''' <summary>
  ''' Reads the tab-separated layout file into rows of MODE, RC and CAL. A read error is reported,
  ''' and an unreadable or empty file gives an empty table that has no columns at all.
  ''' </summary>
  Function LoadExcelRC(ByVal FileName As String) As DataTable

    Dim ALItem As New ArrayList  '' アイテム
    Dim sr As StreamReader = Nothing
    Dim str As String
    Dim i As Integer = 0
    Try
      '読み込み
      sr = New StreamReader(FileName, System.Text.Encoding.Default)
      str = sr.ReadLine

      Do Until (str Is Nothing)

        ALItem.Add(str)
        str = sr.ReadLine

      Loop

    Catch e As Exception
      PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.ERR_SYSTEM, e.Message, "データ取得エラーです", , )
      PTS.SaveLog(e.ToString())
    Finally
      'ストリームを破棄
      If sr IsNot Nothing Then sr.Close()
    End Try


    Dim dt As New DataTable

    ' 読み込んだチップを全てデータテーブルに入れる
    If ALItem.Count > 0 Then

    
      dt.Columns.Add("MODE")
      dt.Columns.Add("RC")
      dt.Columns.Add("CAL")

      For i = 0 To ALItem.Count - 1

        ' The first field is MODE and the second is RC. Every further field becomes its own row,
        ' so "S<tab>1N<tab>A<tab>B" yields the rows (S,1N,A) and (S,1N,B), and a line with only
        ' two fields adds nothing.
        Dim pA() As String = ALItem(i).split(ControlChars.Tab)
        If pA.Length < 2 Then Continue For
      
        Dim pmode As String = pA(0)
        Dim pKOUJI As String = pA(1)


        Dim row As DataRow
        For ii = 2 To pA.Length - 1

          ' 列に行を追加します。
          row = dt.NewRow()
          ' 列に値を設定します。
      
          row("MODE") = pmode
          row("RC") = pKOUJI
          row("CAL") = pA(ii)
          dt.Rows.Add(row)
        Next

      Next

    End If
    ' データグリッドの列を作成し、列にフィールド値

    Return dt

'MODE	RC	CAL	STANDARD	CALNAME	UNIT	STANDARD2	PRICE	SAGYO	TIISAKI	ZAIRYO	KATACHI	MAKER	TANI	UNIT2	KONZATU	ZAIRYOU1	TANKA	UNIT3	KOSU	KIKI	ZAIRYOU2	TANKA2	UNIT4	KONZATU1	DATUGEN	ZAIRYOU3	TANKA3	UNIT5	KOSU1	KOZATU2	DATUGEN1	ZAIRYOU4	TANKA4	UNIT6	KOSU2	BOX	SHEET	TAISOKO	SEIKO	ENSHIN	SAKUGEN	ZOKINYORI	TEKYOYORI	NMAKE	HMAKE	SESSHUYORI	UNSOUYORI
'S	1N	土木　一般　掘削作業（機械掘削）	機械掘削 バックホウ水中式（クローラ型０．１５ｍ３） 平積		(%)A+B		(%)A	(カ)A		m3	(カ)A	(カ)A	(機)A		m3	(カ)A	(機)A	(フ)A									(カ)A	(機)A												(コ)A	(コ)A		(%)A							(%)A	
'S	1N	土木　一般　掘削作業（機械掘削）	機械掘削 バックホウ水中式（クローラ型０．１５ｍ３） 小数点以下２位		(%)A+B		(%)A	(カ)A		m3	(カ)A	(カ)A	(機)A		m3	(カ)A	(機)A	(フ)A									(カ)A	(機)A												(コ)A	(コ)A		(%)A							(%)A	
'S	1N	土木　一般　掘削作業（機械掘削）	連続土留	ーー						Ｍ2	(Ｍ)A	(Ｍ)A	(土)A								（機）A															(コ)A	(コ)A		(組)A								（フ）					
'S	1N	土木　一般　掘削作業（機械掘削）	連続土留		(%)A+B		(%)A	(カ)A	(％)												（機）A															(コ)A	(コ)A		(組)A						（フ）			（フ）					
'S	1N	土木　一般　掘削作業（機械掘削）	連続土留		(%)A+B		(%)A	(カ)A	(％)												（機）A															(コ)A	(コ)A		(組)A						(%)A			(%)A					
'S	1N	土木　一般　掘削作業（機械掘削）	適用設定								(%)A	(%)A																															(コ)A								（コ）A						
'B	01	舗装版切断カッター目地																									(カ)A																				(カ)A				（コ）A						
'B	01'	舗装版切断カッター目地																									(カ)A																				(カ)A				（コ）A						
'B	01`	舗装版切断カッター目地																									(カ)A																				(カ)A				（コ）A						

	End Function

#Region " 実行ボタン押下処理 "
  ''' <summary>
  ''' A cover export needs a cover number. The cover details are copied into MITU only when that
  ''' number matches a row in _dtHYOSHI, and otherwise MITU keeps whatever it held before.
  ''' </summary>
  Private Sub btnEXEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEXEC.Click
    '' 実行ボタン押下処理

    If chkHYOSHI.Checked = True And txtHNO.Text = "" Then

      PTS.ShowMsg(PTSClass.MsgType.ExcMsg, "出力する表紙データを選択してください。", "エクスポートエラー", "", "")
      Exit Sub

    End If

    ' Single quotes are doubled so that a quote typed in the number cannot break the Select filter
    ' expression.
    Dim dr() As DataRow = _dtHYOSHI.Select("HYOUSHINO='" & txtHNO.Text.Replace("'", "''") & "'")

    If dr.Length > 0 Then
      MITU.KENMEI = txtNAME.Text
      MITU.KENMEIJUSHO = txtKJUSHO.Text
      ' The job ID and branch are joined with a hyphen, so ID "123" with EDA "01" becomes
      ' "123-01".
      MITU.KENMEIID = txtID.Text & "-" & txtEDA.Text
      MITU.KENMEI = txtNAME.Text
      MITU.KENMEIJUSHO = txtKJUSHO.Text

      MITU.KENMEIBIKOU = dr(0)("BIKOU").ToString
      ' The customer name is set only when the customer ID is found, and otherwise the earlier
      ' value stays.
      Dim drTSAKI() As DataRow = pubModule._dtTSAKIM.Select("IID='" & dr(0)("TSAKI").ToString.Replace("'", "''") & "'")

      If drTSAKI.Length > 0 Then
        MITU.TSAKI = drTSAKI(0)("NAMAE").ToString
      End If

      MITU.TSAKITANTO = dr(0)("TSAKITANTO").ToString
      MITU.NEBIKI = dr(0)("NEBIKI").ToString
      MITU.SHOKEI = dr(0)("KINGAKU").ToString
      MITU.MITUDATE = dr(0)("MDATE").ToString
      MITU.JISHATANTO = dr(0)("MTANTO").ToString
      MITU.YUKOKIGEN = dr(0)("YUKOKGN").ToString
      MITU.ZEIUSE = dr(0)("ZEIUSE").ToString
    End If

    If RadioButton2.Checked Then
      SaveFileDialog1.Filter = "xlsファイル|*.xls|すべてのファイル|*.*"
      SaveFileDialog1.FileName = txtNAME.Text & ".xls"
      '' すでに存在するファイル名を指定しないようにする
      Dim dlgReturn As DialogResult = SaveFileDialog1.ShowDialog()
      ' A cancelled dialog ends here, before anything is written.
      If dlgReturn <> DialogResult.OK Then Return

      To_Excel(SaveFileDialog1.FileName)
    Else
      SaveFileDialog1.Filter = "csvファイル|*.csv|すべてのファイル|*.*"
      SaveFileDialog1.FileName = txtNAME.Text & ".csv"
      '' すでに存在するファイル名を指定しないようにする
      Dim dlgReturn As DialogResult = SaveFileDialog1.ShowDialog()
      If dlgReturn <> DialogResult.OK Then Return

      Dim Waitdlg As New Waitdialog
      Waitdlg.Show()

      Waitdlg.Close()
      Waitdlg.Dispose()
      PTS.ShowMsg(PTSClass.MsgType.InfMsg, "出力完了です ！", "", "エクスポート処理", "")

    End If


  End Sub
#End Region

#Region " フォームロード時処理 "
  Private Sub frmEXCEL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ''フォームロード時処理
    Call Init()
  End Sub
#End Region

  ''' <summary>
  ''' Builds a workbook with one sheet for each ticked section, then saves it and closes Excel. The
  ''' progress bar steps through 5, 10, 25, 40, 60, 80, 95 and 100.
  ''' </summary>
  Public Sub To_Excel(ByVal fileName As String)

    ' Excelに出力する項目
    Dim Arr(10) As Integer
    Dim ClmCount As Integer

    Me.Cursor = Cursors.WaitCursor

    Dim i As Integer
    Dim TimeData(99) As Long
    Dim MsgData(99) As String

    Try
    Catch ex As Exception
    Finally
      Me.Cursor = Cursors.Default
    End Try

    Me.Cursor = Cursors.WaitCursor

    Me.lblSTATUS.Text = "Excelオブジェクト作成開始..."
    Me.ProgressBar1.Value = 5

    Call OpenExcel()

    Me.Refresh()

    Me.lblSTATUS.Text = "Excelオブジェクト作成終了..."
    Me.ProgressBar1.Value = 10

    ClmCount = i - 1

    ' デフォルトアプリケーションオブジェクト変数を取得
    With _ExcelApp

      Try

        ' ファイルを作成。
        .Workbooks.Add().SaveAs(fileName)

      Catch ex As Exception
        PTS.ShowMsg(PTSClass.MsgType.ExcMsg, "EXCELが正常に終了していない可能性があります。" & vbCrLf & _
                                             "タスクマネージャーで残っているEXCELのプロセスを終了してください。", "EXCEL出力エラー", "", "")
        ' Errors from closing Excel are ignored so the message above stays the only report, and
        ' the export stops there.
        Try
          Call CloseExcel()
        Catch ex2 As Exception
        End Try
        Me.Cursor = Cursors.Default
        Exit Sub
      End Try

      If chkHYOSHI.Checked = True Then

        ''シート追加 表紙2
        Me.lblSTATUS.Text = "表紙データ出力中..."
        Me.ProgressBar1.Value = 25
        Refresh()
        ' Worksheets.Add puts the new sheet in front of the active one and makes it active. Adding
        ' 表紙2 first and 表紙 second therefore leaves 表紙 in front.
        .ActiveWorkbook.Worksheets.Add().Name = "表紙2"


        ''シート追加 表紙
        .ActiveWorkbook.Worksheets.Add().Name = "表紙"

        ' 表紙2 is made the active sheet before hyoushi2 is called, and each later section sheet is
        ' selected the same way before its writer runs.
        .Worksheets.Item("表紙2").Select()

        Call hyoushi2()

        Me.lblSTATUS.Text = "表紙かがみデータ出力中..."
        Me.ProgressBar1.Value = 40
        Refresh()
        .Worksheets.Item("表紙").Select()
        Call hyoushi()


      End If

      If CHKKOUJI.Checked = True Then

        ''シート追加 工事項目内訳
        Me.lblSTATUS.Text = "工事項目データ出力中..."
        Me.ProgressBar1.Value = 60
        Refresh()
        .ActiveWorkbook.Worksheets.Add().Name = "工事項目内訳"
        .Worksheets.Item("工事項目内訳").Select()
        Call Koumoku()
      End If


      If CHKSHOSAI.Checked = True Then

        ''シート追加 詳細書
        Me.lblSTATUS.Text = "詳細データ出力中..."
        Me.ProgressBar1.Value = 80
        Refresh()
        .ActiveWorkbook.Worksheets.Add().Name = "明細"
        .Worksheets.Item("明細").Select()
        Call meisai()
      End If

      ' Alerts are turned off so that deleting the sheets raises no confirmation prompt. They are
      ' turned back on right after.
      .Application.DisplayAlerts = False

      ''シート削除 
      .Worksheets.Item("Sheet1").Delete()

      ''シート削除 
      .Worksheets.Item("Sheet2").Delete()

      ''シート削除 
      .Worksheets.Item("Sheet3").Delete()

      .Application.DisplayAlerts = True
      ' True saves the changes into the file given to SaveAs before the workbook closes.
      .ActiveWorkbook.Close(True)
      Me.Refresh()
    End With


    Me.lblSTATUS.Text = "Excelオブジェクト解放中です..."
    Me.ProgressBar1.Value = 95
    Me.Refresh()
    ' Excel is released only after the workbook is closed, so nothing is still held open by the
    ' automation object.
    Call CloseExcel()

    Me.lblSTATUS.Text = "出力終了しました！"
    Me.ProgressBar1.Value = 100

    PTS.ShowMsg(PTSClass.MsgType.InfMsg, "出力完了です ！", "", "エクスポート処理", "")
    Me.Cursor = Cursors.Default
  End Sub

End Class
