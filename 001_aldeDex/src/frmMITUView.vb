' Shows the estimate detail rows of one work subject in a grid. The user can narrow them by
' construction item and by two classification levels, and the picked row is handed back through
' retDT. On load, Init and InitOriginal read the subject from shared values, fetch the estimate
' and item tables, build the three filter combos and rewrite each classified row's KID as
' "id:name". Only then is _isInit set and BindKFilter run. Every combo change goes through
' BindKFilter, which turns the selections into a filter on _MITU and passes the matching rows to
' BindData for display.
Imports PTSClass2005

Public Class frmMITUView

    ''' <summary>
    ''' Stays False until InitOriginal has finished, so combo change events raised while the combos
    ''' are being filled do not try to filter _MITU.
    ''' </summary>
    Private _isInit As Boolean = False   'リスト完全初期化済みフラグ
    Private _KENMEIID As String = "" '件名ID
    Private _KENMEIEDA As String = "" '枝番
    Private _KENMEI As String = "" '件名
    Private _dtKOUJIKOUMOKU As New DataTable    '工事項目テーブル
    ''' <summary>
    ''' After InitOriginal, the KID of each row that has a ROOTNO carries a ':name' suffix, and the
    ''' item filter in BindKFilter depends on that suffix.
    ''' </summary>
    Private _MITU As New DataTable    '見積りデータテーブル

    Private _retDT As New DataTable

    ''' <summary>
    ''' Result for the caller: after a SEL click it holds one row; otherwise it keeps the table it
    ''' had when the form opened, a new table with no columns by default.
    ''' </summary>
    Public Property retDT() As DataTable
        Get
            Return _retDT
        End Get
        Set(ByVal value As DataTable)
            _retDT = value
        End Set
    End Property

    ''' <summary>
    ''' 初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Init()
        Me.DoubleBuffered = True

        Me.WindowState = FormWindowState.Normal

        Call pubNew(Me, Nothing)

    End Sub

    ''' <summary>
    ''' フォームオリジナルの初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitOriginal()

        '作業件名の設定があればヘッダ情報を設定する
        Me.txtKENMEI.Text = _SagyoKenmei
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA

        Me.lblKENMEIID.Text = _KENMEIID
        Me.lblKENMEIEDA.Text = _KENMEIEDA

        'コンボを作成
        Dim dr As DataRow()
        Dim dtBK As DataTable
        Dim dtSK As DataTable
        Dim strText As String = ""
        Dim strFilter As String = ""
        ' These items are replaced later in this method, where the combo is cleared and refilled
        ' with only the classifications that estimate rows actually use.
        cmbBunrui1.Items.Clear()
        dr = _dtBUNRUI.Select("ROOTNO<>''", "ROOTNO")
        For i As Integer = 0 To dr.Length - 1
            cmbBunrui1.Items.Add(dr(i)!ROOTNO.ToString & ":" & dr(i)!OYANAME.ToString)
        Next

        ' Working lists of the parent (dtBK) and child (dtSK) classifications found in the
        ' estimate rows, keyed by code in IID so each code is added once.
        dtBK = New DataTable
        dtBK.Columns.Add("IID")
        dtBK.Columns.Add("NAMAE")
        dtSK = New DataTable
        dtSK.Columns.Add("IID")
        dtSK.Columns.Add("NAMAE")

        Dim dr_r As DataRow
        Dim dr_r2 As DataRow
        Dim dr_Bunrui As DataRow()
        Dim dr_Bunrui2 As DataRow()
        Dim dr_KK As DataRow()

        '工事項目コンボ作成
        ComboBox1.Items.Clear()
        ' Each entry is 'code:text'; BindKFilter keeps only the part before the first colon, and
        ' '-' means no item filter.
        ComboBox1.Items.Add("-:フィルター無し（全明細表示）")

        '見積データ取得
        _MITU = BindMitumori(_KENMEIID, _KENMEIEDA, Nothing, Nothing, Nothing, False)

        '工事項目取得
        Me._dtKOUJIKOUMOKU = BindKK(_MITU, _KENMEIID, Me._KENMEIEDA, Nothing, Nothing, HOJOMODE.URINE, PTSClass.MARUMEKETA.DECI0, PTSClass.MARUMEKETA.DECI0)

        For i As Integer = 0 To (_dtKOUJIKOUMOKU.Rows.Count - 1)
            If _dtKOUJIKOUMOKU.Rows(i)!OYAID.ToString <> "" Then
                ' A child item is listed as 'id:parent name ／ own name'; if its OYAID has no match
                ' in the table, the item gets no entry.
                dr = _dtKOUJIKOUMOKU.Select("IID='" & _dtKOUJIKOUMOKU.Rows(i)!OYAID.ToString & "'")
                If dr.Length > 0 Then
                    ComboBox1.Items.Add(_dtKOUJIKOUMOKU.Rows(i)!IID.ToString & ":" & dr(0)!NAMAE.ToString & " ／ " & _dtKOUJIKOUMOKU.Rows(i)!NAMAE.ToString)
                End If
            Else
                ComboBox1.Items.Add(_dtKOUJIKOUMOKU.Rows(i)!IID.ToString & ":" & _dtKOUJIKOUMOKU.Rows(i)!NAMAE.ToString)
            End If
        Next

        If ComboBox1.Items.Count > 0 Then
            ' This raises SelectedIndexChanged, but BindKFilter returns at once because _isInit is
            ' still False.
            ComboBox1.SelectedIndex = 0
        End If

        Dim strBA As String
        Dim strBC As String
        '必要な分類を作成しながら工事項目名称で再表示対応
        For i As Integer = 0 To (_MITU.Rows.Count - 1)
            strBA = _MITU.Rows(i)!ROOTNO.ToString
            strBC = _MITU.Rows(i)!BUNRUICD.ToString
            ' Rows with an empty ROOTNO add no classifications and keep their bare KID, so a KID
            ' LIKE 'x:%' filter never matches them; they appear only with the item filter off.
            If strBA = "" Then
                '項目名称＋分類コードCの期待でCO0の状態で空白の可能性あり
            Else
                dr = _dtBUNRUI.Select("ROOTNO='" & strBA & "'", "ROOTNO")
                '親
                If dr.Length > 0 Then
                    dr_Bunrui = dtBK.Select("IID='" & strBA & "'")
                    If dr_Bunrui.Length = 0 Then
                        dr_r = dtBK.NewRow
                        dr_r!IID = dr(0)!ROOTNO.ToString
                        dr_r!NAMAE = dr(0)!OYANAME.ToString
                        dtBK.Rows.Add(dr_r)
                    End If
                End If
                '子
                dr = _dtBUNRUI.Select("OYAID='" & strBA & "' AND BUNRUICD='" & strBC & "'", "BUNRUICD")
                If dr.Length > 0 Then
                    ' Child codes are de-duplicated by BUNRUICD alone, so the same code under two
                    ' parents gives one entry, named from the first row met.
                    dr_Bunrui2 = dtSK.Select("IID='" & strBC & "'")
                    If dr_Bunrui2.Length = 0 Then
                        dr_r2 = dtSK.NewRow
                        dr_r2!IID = dr(0)!BUNRUICD.ToString
                        dr_r2!NAMAE = dr(0)!NAMAE.ToString
                        dtSK.Rows.Add(dr_r2)
                    End If
                End If

                '鍵
                dr_KK = _dtKOUJIKOUMOKU.Select("IID='" & _MITU.Rows(i)!KID.ToString & "'")
                _MITU.Rows(i)!KID = _MITU.Rows(i)!KID & ":" & dr_KK(0)!NAMAE.ToString
            End If
        Next

        '分類コンボ1、2に入れる
        Me.cmbBunrui1.Items.Clear()
        Me.cmbBUNRUI2.Items.Clear()
        Me.cmbBunrui1.Items.Add("-:フィルター無し")
        Me.cmbBUNRUI2.Items.Add("-:フィルター無し")
        For i As Integer = 0 To (dtBK.Rows.Count - 1)
            strText = ""
            strText = dtBK.Rows(i)!IID.ToString & ":" & dtBK.Rows(i)!NAMAE.ToString
            Me.cmbBunrui1.Items.Add(strText)
        Next
        For i As Integer = 0 To (dtSK.Rows.Count - 1)
            strText = ""
            strText = dtSK.Rows(i)!IID.ToString & ":" & dtSK.Rows(i)!NAMAE.ToString
            Me.cmbBUNRUI2.Items.Add(strText)
        Next

        ' Both assignments fire the change handlers, which again exit early because _isInit is not
        ' yet set.
        Me.cmbBunrui1.SelectedIndex = 0
        Me.cmbBUNRUI2.SelectedIndex = 0


    End Sub


    ''' <summary>
    ''' データをグリッドに表示
    ''' </summary>
    ''' <param name="dr">表示する行の配列</param>
    ''' <remarks></remarks>
    Private Sub BindData(ByVal dr As DataRow())

        Dim RowIndex As Integer

        ' Column definitions for the grid; their order sets the column order of the working table
        ' and of the headers.
        Dim cData(99) As ColData '列データクラス
        '列定義の作成--------------------------------------------------------------
        RowIndex = 0

        cData(RowIndex).setProperty("NAMAE", "名称", 230, ColData.TYPES.str, True, True, True)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("KIKAKU", "規格", 150, ColData.TYPES.str, True, True, True)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("SURYO", "数量", 60, ColData.TYPES.singles, True, True, False)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("TANI", "単位", 50, ColData.TYPES.str, True, True, False)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("TANKA", "単価", 60, ColData.TYPES.str, True, True, False)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("KINGAKU", "金額", 60, ColData.TYPES.str, True, True, False)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("KID", "工事項目ID", 100, ColData.TYPES.str, True, True, True)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("ROOTNO", "親ｺｰﾄﾞ", 60, ColData.TYPES.str, True, False, False)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("BUNRUICD", "分類ｺｰﾄﾞ", 60, ColData.TYPES.str, True, False, False)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("BIKOU", "備考", 60, ColData.TYPES.str, False, True, False)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("ZID", "ﾏｽﾀID", 50, ColData.TYPES.str, True, False, False)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("GENKA", "原価", 60, ColData.TYPES.str, False, True, False)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("GENKAR", "原価率", 60, ColData.TYPES.str, False, True, False)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("URINE", "売値", 60, ColData.TYPES.str, False, True, False)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("URINER", "売値率", 60, ColData.TYPES.str, False, True, False)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("SSURYO", "見積数量", 60, ColData.TYPES.str, False, True, False)
        RowIndex = RowIndex + 1
        cData(RowIndex).setProperty("SURYOR", "数量割増", 60, ColData.TYPES.str, False, True, False)
        RowIndex = RowIndex + 1

        ' RowIndex ends one past the last definition, 17 after the 17 columns above, so ReDim to
        ' index 16 keeps exactly the filled entries and drops the unused rest of the 100.
        ReDim Preserve cData(RowIndex - 1)

        Dim DtMytable As New DataTable
        Try
            Dim dtwork As New DataTable
            Dim strColDef() As String   'データテーブル列定義用配列
            Dim strColText() As String  'カラムヘッダー名称配列
            ReDim strColText(cData.Length - 1)
            ReDim strColDef(cData.Length - 1)
            ' Column names and header texts are built in the same index order, so strColText(i)
            ' labels column strColDef(i).
            For RowIndex = 0 To cData.Length - 1
                dtwork.Columns.Add(cData(RowIndex).COLNAME)
                strColText(RowIndex) = cData(RowIndex).GetColText
                strColDef(RowIndex) = cData(RowIndex).COLNAME
            Next

            Dim buf As String = ""
            Dim strWork As String = ""
            For i As Integer = 0 To dr.Length - 1
                ' ImportRow copies values by column name, so only the 17 defined columns of each
                ' selected row reach the grid, and the rows themselves stay in _MITU.
                dtwork.ImportRow(dr(i))
            Next

            ''行の取得と追加-----------------------------------------------------------
            PTS.GridBind(dtwork, Me.DataGridView1, strColText, True, True, strColDef, False, False, True)

        Catch ex As Exception
            ' Errors are shown and logged here rather than passed on, so a failed rebind leaves
            ' the form open.
            PTS.ShowMsg(PTSClass.MsgType.ERR, ex.ToString, "見積りデータ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try

    End Sub

    '''　-----　イベント　-----
    Private Sub frmMITUView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '初期化処理
            Call Init()
            Call InitOriginal()

            ' Set only after InitOriginal succeeds; if it throws, the flag stays False and later
            ' combo changes do no filtering.
            _isInit = True

            '初期処理時の画面のフィルタ
            Call BindKFilter()
        Catch ex As Exception
            '内部エラーです。
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.ERR, ex.ToString, "フォーム初期化エラーです", "", "")
        End Try
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Only clicks on button columns in data rows act; RowIndex -1 is the header row.
        If TypeOf Me.DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso Not e.RowIndex = -1 Then

            Dim c As String = ""
            Dim a As String = ""
            Dim s As String = ""
            Dim m As String = ""
            Dim p As String = ""
            Dim v As String = ""
            Dim h As String = ""
            Dim r As String = ""
            Dim key As String = ""
            Dim dtGrid As New DataTable
            ' DirectCast requires the grid's DataSource to be a DataTable and throws if it is
            ' anything else.
            dtGrid = DirectCast(Me.DataGridView1.DataSource, DataTable)

            Select Case Me.DataGridView1.Columns(e.ColumnIndex).Name
                Case "SEL"
                    ' The clicked grid row is mapped back to its DataRow through the DataRowView
                    ' it is bound to.
                    Dim dr As DataRow = DirectCast(Me.DataGridView1.Rows(e.RowIndex).DataBoundItem, DataRowView).Row

                    ' The old table is emptied, then replaced by an empty copy of the grid table's
                    ' structure holding only the clicked row, so the caller sees the same columns
                    ' as the grid.
                    Me._retDT.Clear()
                    Me._retDT = dtGrid.Clone
                    Me._retDT.ImportRow(dr)
                    Me.Close()
                Case "DEL"

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Closing here leaves retDT as it was, so no new row is returned.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        'Windowを閉じます
        Me.Close()
    End Sub

    ''' <summary>
    ''' 明細を工事項目コンボでフィルタする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Call BindKFilter()
    End Sub

    ''' <summary>
    ''' 明細を工事項目コンボ、分類フィルタコンボでフィルタする
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BindKFilter()
        '初期完了していいない場合処理しない
        If Not _isInit Then
            Exit Sub
        End If

        'グリッド再設定
        Dim STR_SELECT As String = ""
        Dim STR_ORDER As String = ""
        Dim STR_KJTEXT As String = "-"
        Dim STR_BUNTEXT1 As String = "-"
        Dim STR_BUNTEXT2 As String = "-"
        Dim dr As DataRow()
        '条件としての工事項目をセット
        If ComboBox1.SelectedIndex >= 0 Then
            ' Split on ':' and GetValue(0) give the code: '12:A ／ B' yields '12', and the
            ' no-filter entry yields '-'.
            STR_KJTEXT = ComboBox1.SelectedItem.ToString.Split(CChar(":")).GetValue(0)
        End If
        '分類１
        If cmbBunrui1.SelectedIndex >= 0 Then
            STR_BUNTEXT1 = cmbBunrui1.SelectedItem.ToString.Split(CChar(":")).GetValue(0)
        End If
        '分類２
        If cmbBUNRUI2.SelectedIndex >= 0 Then
            STR_BUNTEXT2 = cmbBUNRUI2.SelectedItem.ToString.Split(CChar(":")).GetValue(0)
        End If

        '工事項目
        If STR_KJTEXT = "-" Then
            ' Rows with ROWNO '99999' are always left out; with no item filter, rows are ordered
            ' by KID then VIEWNO, which groups them by item.
            STR_SELECT = "ROWNO<>'99999'"
            STR_ORDER = "KID,VIEWNO"
        Else
            '小工事項目以下も表示対応
            STR_SELECT = "ROWNO<>'99999' AND KID LIKE '" & STR_KJTEXT & ":%'"
            '新見積開始行対応
            STR_ORDER = "VIEWNO"
        End If

        '分類
        If Not STR_BUNTEXT1 = "-" Then
            ' Classification conditions are ANDed onto the item condition, so a row appears only
            ' if it meets all three current selections.
            STR_SELECT = STR_SELECT & " AND ROOTNO='" & STR_BUNTEXT1 & "'"
            If STR_ORDER = "" Then
                STR_ORDER = "VIEWNO"
            End If
        End If
        If Not STR_BUNTEXT2 = "-" Then
            STR_SELECT = STR_SELECT & " AND BUNRUICD='" & STR_BUNTEXT2 & "'"
            If STR_ORDER = "" Then
                STR_ORDER = "VIEWNO"
            End If
        End If

        ' Select returns the matching rows in STR_ORDER order; if none match, BindData imports no
        ' rows.
        dr = Me._MITU.Select(STR_SELECT, STR_ORDER)

        'グリッド再表示
        Call BindData(dr)
    End Sub

    '　＊＊＊＊＊＊＊　分類コンボ　＊＊＊＊＊＊＊
    Private Sub cmbBunrui1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBunrui1.SelectedIndexChanged
        ' Either classification change reruns the full filter using all three current selections.
        Call BindKFilter()
    End Sub
    Private Sub cmbBUNRUI2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBUNRUI2.SelectedIndexChanged
        Call BindKFilter()
    End Sub

End Class
