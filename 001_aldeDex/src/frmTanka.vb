Option Explicit On

Imports PTSClass2005

''' <summary>
''' Dialog for viewing and maintaining the TANKATBL rows of one material ID. Values come in through
''' the four properties, are shown in the editors on load, and btnADD writes the edited price, name
''' and spec back into the same backing fields, where they stay readable after the form closes.
''' </summary>
Public Class frmTanka
    Private _ZID As String
    Private _ZNAMAE As String
    Private _ZKIKAKU As String
    Private _ZTANKA As String
    Public Property ZID As String
        Get
            Return _ZID
        End Get
        Set(value As String)
            _ZID = value
        End Set
    End Property
    ''' <summary>
    ''' ZNAME reads and writes the field _ZNAMAE; the property and field names differ on
    ''' purpose-free spelling only, so search for both when renaming.
    ''' </summary>
    Public Property ZNAME As String
        Get
            Return _ZNAMAE
        End Get
        Set(value As String)
            _ZNAMAE = value
        End Set
    End Property
    Public Property ZKIKAKU As String
        Get
            Return _ZKIKAKU
        End Get
        Set(value As String)
            _ZKIKAKU = value
        End Set
    End Property
    Public Property ZTANKA As String
        Get
            Return _ZTANKA
        End Get
        Set(value As String)
            _ZTANKA = value
        End Set
    End Property
    ''' <summary>
    ''' Holds every TANKATBL row with AUTONO&gt;0 as returned by BindDataInit; BindData filters it
    ''' by ZID for display. Each call to BindDataInit replaces the whole table.
    ''' </summary>
    Private _dtMain As New DataTable

    ''' <summary>
    ''' The properties are copied into the controls before binding because BindData filters on
    ''' lblZID.Text, so ZID must be set before the form loads. BindDataInit must run before
    ''' BindData, which reads _dtMain.
    ''' </summary>
    Private Sub frmTanka_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        lblZID.Text = _ZID
        txtNAMAE.Text = _ZNAMAE
        txtKIKAKU.Text = _ZKIKAKU
        txtTanka.Text = _ZTANKA

        BindDataInit()
        BindData()

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Loads _dtMain through QueryDTData, which takes its own command syntax ("SELECT TANKATBL
    ''' WHERE ..."), not plain SQL. If the error text contains ERR051, it issues a CREATE command
    ''' with the column list, discards that result and runs the same select again.
    ''' </summary>
    Private Sub BindDataInit()
        Dim sFilter As String = ""
        Dim ErrMsg As String = ""
        Dim dt As New DataTable
        Dim SqlText As String

        sFilter = "SELECT TANKATBL"
        sFilter = sFilter & " WHERE AUTONO>0"
        sFilter = sFilter & " ORDER BY AUTONO"

        _dtMain = QueryDTData(sFilter, ErrMsg)
        ' IndexOf > -1 matches ERR051 anywhere in the message, not only at the start.
        If ErrMsg.IndexOf("ERR051") > -1 Then
            '単価テーブルが正常に作成されていない場合、テーブル作成を試みる
            '再度呼び出し確認

            sFilter = "CREATE TANKATBL"
            sFilter = sFilter & " ZID,NAMAE,KIKAKU,TANKA,SETUMEI,SHAIN,DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE"
            dt = QueryDTData(sFilter, ErrMsg)

            SqlText = "SELECT TANKATBL"
            SqlText = SqlText & " WHERE AUTONO>0"
            SqlText = SqlText & " ORDER BY AUTONO"
            _dtMain = QueryDTData(SqlText, ErrMsg)
        End If

        ' A result with no columns would make the ZID filter in BindData throw. Adding these five
        ' columns lets the filter run and return no rows, so the loop that reads AUTONO never
        ' executes.
        If _dtMain.Columns.Count = 0 Then
            _dtMain.Columns.Add("ZID")
            _dtMain.Columns.Add("NAMAE")
            _dtMain.Columns.Add("KIKAKU")
            _dtMain.Columns.Add("TANKA")
            _dtMain.Columns.Add("SETUMEI")
        End If

    End Sub
 
    Private Sub btnListAdd_Click(sender As Object, e As EventArgs) Handles btnListAdd.Click
        Call CallExec()
    End Sub
    ''' <summary>
    ''' Stores only price, name and spec in the backing fields; nothing is written to the database
    ''' here. ZID and SETUMEI are left unchanged, and closing the form is optional.
    ''' </summary>
    Private Sub btnADD_Click(sender As Object, e As EventArgs) Handles btnADD.Click
        _ZTANKA = txtTanka.Text
        _ZNAMAE = txtNAMAE.Text
        _ZKIKAKU = txtKIKAKU.Text

        Dim ret As DialogResult

        ret = MessageBox.Show("データを適用します。ウインドウを閉じますか？", "単価選択終了", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If ret = Windows.Forms.DialogResult.Yes Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Acts only on button columns and ignores the header row (RowIndex -1). The row's AUTONO is
    ''' taken first because both the SEL and DEL branches need it.
    ''' </summary>
    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If TypeOf DataGridView1.Columns.Item(e.ColumnIndex) Is DataGridViewButtonColumn _
            AndAlso e.RowIndex <> -1 Then

            Dim SqlText As String = ""
            Dim sName As String = ""
            Dim sKikaku As String = ""
            Dim sDelmark As String = ""
            Dim KENSIKI As String = ""
            Dim DELSQL As String = ""
            Dim ErrNAME As String = ""
            Dim dt As New DataTable
            Dim STR_AUTONO As String

            SqlText = ""
            sName = ""
            sKikaku = ""
            sDelmark = ""
            KENSIKI = ""
            DELSQL = ""
            ErrNAME = ""
            dt = New DataTable

            STR_AUTONO = DataGridView1.Item("AUTONO", e.RowIndex).Value

            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                ' SEL loads the row into the editors and puts its AUTONO in lblAUTONO. CallExec
                ' then treats that label as the target of an update.
                Case Is = "SEL"

                    txtNAMAE.Text = DataGridView1.Item("NAMAE", e.RowIndex).Value
                    txtKIKAKU.Text = DataGridView1.Item("KIKAKU", e.RowIndex).Value
                    txtSETUMEI.Text = DataGridView1.Item("SETUMEI", e.RowIndex).Value
                    txtTanka.Text = DataGridView1.Item("TANKA", e.RowIndex).Value
                    lblAUTONO.Text = STR_AUTONO

                Case Is = "DEL"


                    sName = DataGridView1.Item("NAMAE", e.RowIndex).Value
                    sKikaku = DataGridView1.Item("KIKAKU", e.RowIndex).Value

                    If pubModule.PTS.ShowMsg(PTSClass.MsgType.Del_Yes_No, "", "", "システムID：" & STR_AUTONO, sName & sKikaku) = DialogResult.Yes Then
                        ' An AUTONO of "-1" marks a row that exists only in the grid, so it is
                        ' removed from the list without issuing a DELETE.
                        If STR_AUTONO = "-1" Then
                            '自分で追加したデータの場合はリストから行ごと削除のみ
                            DataGridView1.Rows.RemoveAt(e.RowIndex)
                        Else
                            DELSQL = "DELETE TANKATBL WHERE AUTONO=" & STR_AUTONO
                            dt = pubModule.QueryDTData(DELSQL, ErrNAME)
                            ' QueryDTData reports success as the literal "OK"; any other text is
                            ' shown as the error.
                            If ErrNAME = "OK" Then
                                pubModule.PTS.ShowMsg(PTSClass.MsgType.ErrOnly, _
                                                "削除しました。", _
                                                Application.ProductName(), "", "")
                            Else
                                pubModule.PTS.ShowMsg(PTSClass.MsgType.NGErr, _
                                                "エラーが発生しました！ " & ErrNAME, _
                                                Application.ProductName(), "", "")
                            End If
                            '明細データの更新
                            BindDataInit()
                            ' The list is reloaded whether the delete succeeded or not, so the
                            ' grid reflects the table.
                            BindData()
                        End If
                    End If
            End Select
        End If

    End Sub


    ''' <summary>
    ''' Defines six display columns through ColData, trims the array to those entries, builds a
    ''' fresh table holding only the rows for the current ZID, and hands it to PTS.GridBind with the
    ''' field texts and column names.
    ''' </summary>
    Private Sub BindData()
        'セルデータの設定1,見出し
        Dim colItems(99) As ColData
        Dim colCnt As Integer = 0
        colItems(colCnt).setProperty("TANKA", "登録単価", 120, ColData.TYPES.str, False, True, False)
        colCnt = colCnt + 1
        colItems(colCnt).setProperty("SETUMEI", "登録データ説明", 150, ColData.TYPES.str, False, True, False)
        colCnt = colCnt + 1
        colItems(colCnt).setProperty("NAMAE", "登録名称", 200, ColData.TYPES.str, False, True, False)
        colCnt = colCnt + 1
        colItems(colCnt).setProperty("KIKAKU", "規格", 200, ColData.TYPES.str, False, True, False)
        colCnt = colCnt + 1
        colItems(colCnt).setProperty("ZID", "材料ｺｰﾄﾞ", 70, ColData.TYPES.str, False, True, False)
        colCnt = colCnt + 1
        colItems(colCnt).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, False, True, False)
        colCnt = colCnt + 1

        ' With six columns set, colCnt is 6, so the array is cut to colItems(0..5) and the 94
        ' unused slots are dropped.
        ReDim Preserve colItems(colCnt - 1)

        Dim dtCheck As DataTable

        Dim strFields() As String
        Dim strHead() As String
        Dim filterString As String
        Dim ftdata() As DataRow
        Dim row As DataRow
        Try
            dtCheck = New DataTable

            ReDim strFields(colItems.Length - 1)
            ReDim strHead(colItems.Length - 1)

            For ptr As Integer = 0 To colItems.Length - 1
                dtCheck.Columns.Add(colItems(ptr).COLNAME)
                strFields(ptr) = colItems(ptr).GetColText
                strHead(ptr) = colItems(ptr).COLNAME
            Next

            filterString = ""
            ' Single quotes are doubled for the filter expression. For example, a ZID of A'1
            ' becomes the filter ZID='A''1'.
            filterString = "ZID='" & lblZID.Text.Replace("'", "''") & "'"
            ftdata = _dtMain.Select(filterString, "")

            ' Each value is copied with ToString, so DBNull cells arrive as empty strings in
            ' dtCheck.
            For i As Integer = 0 To ftdata.Length - 1
                row = dtCheck.NewRow

                row("NAMAE") = ftdata(i)("NAMAE").ToString
                row("KIKAKU") = ftdata(i)("KIKAKU").ToString
                row("SETUMEI") = ftdata(i)("SETUMEI").ToString
                row("TANKA") = ftdata(i)("TANKA").ToString
                row("ZID") = ftdata(i)("ZID").ToString
                row("AUTONO") = ftdata(i)("AUTONO").ToString

                dtCheck.Rows.Add(row)
            Next

            PTS.GridBind(dtCheck, DataGridView1, strFields, True, True, strHead, True, False, True)

        Catch ex As Exception
            pubmodule.PTS.ShowMsg(PTSClass.MsgType.NGErr, ex.ToString, "表紙データ取得エラー", "", "")
            pubmodule.PTS.SaveLog(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the editor contents. An empty lblAUTONO counts as 0 and produces an INSERT; a positive
    ''' AUTONO asks before an UPDATE. Refusing the update offers an INSERT instead, and refusing
    ''' that too exits without reloading.
    ''' </summary>
    Private Sub CallExec()
        Dim STR_AUTONO As String = lblAUTONO.Text
        Dim SqlText As String = ""
        Dim sNAMAE As String = ""
        Dim sKIKAKU As String = ""
        Dim sSETUMEI As String = ""
        Dim ErrNAME As String = ""
        Dim sTANKA As String = ""
        Dim dt As New DataTable
        Dim ZID As String = ""

        Try
            If STR_AUTONO = "" Then
                STR_AUTONO = "0"
            End If

            sNAMAE = txtNAMAE.Text
            sKIKAKU = txtKIKAKU.Text
            sSETUMEI = txtSETUMEI.Text
            sTANKA = txtTanka.Text
            ZID = _ZID
            ' CDbl throws on a non-numeric label. The Catch shows and logs the error, and the
            ' reload after End Try still runs.
            If CDbl(STR_AUTONO) > 0 Then
                '上書き時、上書きするかひとことたずね確定する
                If PTS.ShowMsg(PTSClass.MsgType.Yes_No, "", _
"", "システムID:" & STR_AUTONO, sNAMAE) <> Windows.Forms.DialogResult.Yes Then
                    If MessageBox.Show("新規追加を実行しますか？", "データ処理確認", _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        '新規追加に切り替え（下書き時にAUTONOの値は実際と異なることがある為）
                        STR_AUTONO = 0
                        SqlText = "INSERT"
                    Else
                        Exit Sub
                    End If
                Else
                    SqlText = "UPDATE"
                End If
            Else
                SqlText = "INSERT"
            End If

            ' INSERT and UPDATE share this column/VALUES form; QueryDTData interprets it. For
            ' example, with AUTONO 12 and the update confirmed, the result is UPDATE TANKATBL
            ' (ZID,...) VALUES ('...',...) WHERE AUTONO=12.
            SqlText = SqlText & " TANKATBL (ZID,NAMAE,KIKAKU,TANKA,SETUMEI) VALUES ("

            SqlText = SqlText & "'" & ZID & "',"     '材料ｺｰﾄﾞ
            SqlText = SqlText & "'" & sNAMAE.Replace("'", "''") & "',"     '名称
            SqlText = SqlText & "'" & sKIKAKU.Replace("'", "''") & "',"     '規格
            SqlText = SqlText & "'" & sTANKA & "',"     '単価
            SqlText = SqlText & "'" & sSETUMEI.Replace("'", "''") & "')"     '説明

            If CDbl(STR_AUTONO) > 0 Then
                SqlText = SqlText & " WHERE AUTONO=" & STR_AUTONO
            End If

            dt = pubModule.QueryDTData(SqlText, ErrNAME)
            If ErrNAME <> "OK" Then
                pubModule.PTS.ShowMsg(PTSClass.MsgType.NGErr, ErrNAME, _
                      Me.Text, "", "")
            End If
            ' Clearing the label means the next save defaults to an insert unless a row is chosen
            ' again with SEL. It is cleared even after an error.
            lblAUTONO.Text = ""

        Catch ex As Exception
            pubModule.PTS.ShowMsg(PTSClass.MsgType.NGErr, ex.ToString, _
                Me.Text, "", "")
            pubModule.PTS.SaveLog(ex.ToString)
        End Try
        ' The list is reloaded after every save attempt, including ones that threw.
        BindDataInit()
        BindData()
    End Sub


End Class
