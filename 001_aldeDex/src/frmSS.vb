' A search dialog that finds master records by words of name and specification, adds category
' names looked up in dtBUNRUI, and passes one picked row back through dtRET. The caller sets
' strEXpr, strEXprKIKAKU and dtBUNRUI before showing the form. Load copies the preset words into
' the text boxes and runs the search at once through Button1. Clicking a row's SEL button refills
' dtRET with that row, so the caller reads dtRET once the form has closed.
Imports PTSClass2005

Public Class frmSS
    ''' <summary>
    ''' Holds no rows until a SEL button is clicked.
    ''' </summary>
    Private _dtRET As New DataTable
    ''' <summary>
    ''' Must hold the columns ROOTNO, OYANAME, OYAID, BUNRUICD and NAMAE. With the default empty
    ''' table the Select filters throw, and the search ends in the error message.
    ''' </summary>
    Private _dtBUNRUI As New DataTable
    Public Property dtRET() As DataTable
        Set(ByVal value As DataTable)
            _dtRET = value
        End Set
        Get
            Return _dtRET
        End Get
    End Property
    Public Property dtBUNRUI() As DataTable
        Set(ByVal value As DataTable)
            _dtBUNRUI = value
        End Set
        Get
            Return _dtBUNRUI
        End Get
    End Property

    Private _pStrExpr As String
    ''' <summary>
    ''' Both write-only values are read only at Load. After that, every search overwrites them from
    ''' the text boxes.
    ''' </summary>
    Public WriteOnly Property strEXpr() As String
        Set(ByVal value As String)
            _pStrExpr = value
        End Set
    End Property

    Private _pstrKIKAKU As String
    Public WriteOnly Property strEXprKIKAKU() As String
        Set(ByVal value As String)
            _pstrKIKAKU = value
        End Set
    End Property
    Private Sub frmSS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtNAME.Text = _pStrExpr
        txtKIKAKU.Text = _pstrKIKAKU
        ' If strEXpr was never set, txtNAME is empty, so the "enter a search word" error shows as
        ' soon as the form opens.
        Button1.PerformClick()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Header clicks have RowIndex -1, and only button columns react.
        If TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso _
   e.RowIndex <> -1 Then

            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                Case "SEL"
                    'プログラムカナマスタ等へカーソル項目を転送する
                    dtRET.Rows.Clear()
                    dtRET.Columns.Clear()
                    dtRET.Columns.Add("IID")
                    dtRET.Columns.Add("NAMAE")
                    dtRET.Columns.Add("KIKAKU")
                    dtRET.Columns.Add("TANI")
                    dtRET.Columns.Add("TANKA")
                    dtRET.Columns.Add("ROOTNO")
                    dtRET.Columns.Add("BUNRUICD")
                    Dim dr As DataRow = dtRET.NewRow()
                    dr("IID") = DataGridView1.Rows(e.RowIndex).Cells("IID").Value
                    dr("NAMAE") = DataGridView1.Rows(e.RowIndex).Cells("NAMAE").Value
                    dr("KIKAKU") = DataGridView1.Rows(e.RowIndex).Cells("KIKAKU").Value
                    dr("TANI") = DataGridView1.Rows(e.RowIndex).Cells("TANI").Value
                    dr("TANKA") = DataGridView1.Rows(e.RowIndex).Cells("TANKA").Value
                    dr("ROOTNO") = DataGridView1.Rows(e.RowIndex).Cells("ROOTNO").Value
                    dr("BUNRUICD") = DataGridView1.Rows(e.RowIndex).Cells("BUNRUICD").Value
                    dtRET.Rows.Add(dr)
                    Dim ret As DialogResult = MessageBox.Show("検索ウインドウを閉じますか？", "確認", _
                                                              MessageBoxButtons.YesNo, _
                                                              MessageBoxIcon.Question, _
                                                              MessageBoxDefaultButton.Button1)

                    ' dtRET is already filled, so answering No keeps the form open, and a later
                    ' SEL click replaces the row.
                    If ret = DialogResult.Yes Then Me.Close()
                Case Else
                    '処理なし
            End Select

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Reading the boxes again means words the user has edited take effect.
        _pStrExpr = txtNAME.Text
        _pstrKIKAKU = txtKIKAKU.Text
        ' Only a name word is required; the specification may be left empty.
        If _pStrExpr = "" Then
            PTS.ShowMsg(PTSClass.MsgType.ERR_MSG, "検索語句を入力してください。", "検索処理エラー", "", "")
            Exit Sub
        End If
        Dim strSubSEL As String = ""
        Dim strMessage As String = ""
        Dim dt As New DataTable
        ' Full-width spaces are turned into half-width ones only for the name. A specification
        ' typed with full-width spaces stays one term.
        _pStrExpr = _pStrExpr.Replace("　", " ")
        Dim strWHERE As String = ""

        Dim strSubNAME As String = ""
        Dim strSubKIKAKU As String = ""
        ' Consecutive spaces produce empty pieces, which the loops skip.
        Dim strNAMAE() = _pStrExpr.Split(" ")
        Dim strKIKAKU() = _pstrKIKAKU.Split(" ")
        For i = 0 To strNAMAE.Length - 1
            If strNAMAE(i) = "" Then Continue For
            If strSubNAME <> "" Then strSubNAME &= " AND "
            ' Each word is widened and its quotes doubled, and the terms are joined by AND. For
            ' example, "ab c" gives NAMAE LIKE '%ａｂ%' AND NAMAE LIKE '%ｃ%'.
            strSubNAME &= "NAMAE LIKE '%" & StrConv(strNAMAE(i), vbWide).Replace("'", "''") & "%'"
        Next
        For i = 0 To strKIKAKU.Length - 1
            If strKIKAKU(i) = "" Then Continue For
            If strSubKIKAKU <> "" Then strSubKIKAKU &= " AND "
            strSubKIKAKU &= "KIKAKU LIKE '%" & StrConv(strKIKAKU(i), vbWide).Replace("'", "''") & "%'"
        Next
        strSubSEL = "SELECT " & _Master_DB & " WHERE "
        strSubSEL &= strSubNAME
        If strSubKIKAKU <> "" Then
            strSubSEL &= " AND " & strSubKIKAKU
        End If
        strSubSEL &= " ORDER BY IID"
        ' dt is first touched inside the Try below, so a Nothing result fails there and is
        ' reported through the catch.
        dt = QueryDTData(strSubSEL, strMessage)
        Dim dtDetail As New DataTable

        ' Has a fixed room of 100 entries; ipos starts at 0 and counts the entries filled.
        Dim ColDatas(0 To 99) As ColData
        Dim ipos As Integer
        Try
            ColDatas(ipos).setProperty("ROOTNO", "大分類ｺｰﾄﾞ", 50, ColData.TYPES.str, True, False, False)
            ipos += 1
            ColDatas(ipos).setProperty("ROOTNAME", "大分類名称", 50, ColData.TYPES.str, True, True, True)
            ipos += 1
            ColDatas(ipos).setProperty("BUNRUICD", "小分類ｺｰﾄﾞ", 50, ColData.TYPES.str, True, False, False)
            ipos += 1
            ColDatas(ipos).setProperty("BUNRUINAME", "小分類名称", 50, ColData.TYPES.str, True, True, True)
            ipos += 1
            ColDatas(ipos).setProperty("IID", "ID", 50, ColData.TYPES.str, True, False, False)
            ipos += 1
            ColDatas(ipos).setProperty("NAMAE", "名称", 170, ColData.TYPES.str, True, True, True)
            ipos += 1
            ColDatas(ipos).setProperty("KIKAKU", "規格", 170, ColData.TYPES.str, True, True, True)
            ipos += 1
            ColDatas(ipos).setProperty("TANI", "単位", 50, ColData.TYPES.str, True, True, False)
            ipos += 1
            ColDatas(ipos).setProperty("TANKA", "単価", 60, ColData.TYPES.str, True, True, False)
            ipos += 1
            ' After nine entries ipos is 9, so the array keeps indexes 0 to 8.
            ReDim Preserve ColDatas(0 To ipos - 1)

            Dim strHeaders(0 To ColDatas.Length - 1) As String
            Dim strNames(0 To ColDatas.Length - 1) As String
            Dim ipos2 As Integer = 0
            Dim fReadOnly As Boolean = False
            ' ipos2 moves in step with i2, so headers, names and dtDetail columns share one order.
            For i2 As Integer = 0 To ColDatas.Length - 1
                strHeaders(ipos2) = ColDatas(i2).GetColText()
                strNames(ipos2) = ColDatas(i2).COLNAME
                ipos2 += 1
                dtDetail.Columns.Add(ColDatas(i2).COLNAME)
            Next

            Dim strROOTNAME As String
            For i2 As Integer = 0 To dt.Rows.Count - 1
                Dim drDetail As DataRow = dtDetail.NewRow
                drDetail("ROOTNO") = dt.Rows(i2)("ROOTNO").ToString()
                drDetail("BUNRUICD") = dt.Rows(i2)("BUNRUICD").ToString()
                strROOTNAME = ""
                ' The first match supplies the top-level name. With no match the name stays blank.
                Dim dr() As DataRow = _dtBUNRUI.Select("ROOTNO='" & dt.Rows(i2)("ROOTNO").ToString() & "'")
                If dr.Length > 0 Then
                    strROOTNAME = dr(0)("OYANAME").ToString
                End If
                drDetail("ROOTNAME") = strROOTNAME
                Dim strNAME As String = ""
                ' The subcategory matches on OYAID equal to this row's ROOTNO together with
                ' BUNRUICD.
                dr = _dtBUNRUI.Select("OYAID='" & dt.Rows(i2)("ROOTNO").ToString() & _
                                       "' AND BUNRUICD='" & dt.Rows(i2)("BUNRUICD").ToString() & "'")
                If dr.Length > 0 Then
                    strNAME = dr(0)("NAMAE").ToString
                End If
                drDetail("BUNRUINAME") = strNAME
                ' Every value is stored as text, and DBNull becomes an empty string.
                drDetail("IID") = dt.Rows(i2)("IID").ToString()
                drDetail("NAMAE") = dt.Rows(i2)("NAMAE").ToString()
                drDetail("KIKAKU") = dt.Rows(i2)("KIKAKU").ToString()
                drDetail("TANI") = dt.Rows(i2)("TANI").ToString()
                drDetail("TANKA") = dt.Rows(i2)("TANKA").ToString()
                dtDetail.Rows.Add(drDetail)
            Next
            PTS.GridBind(dtDetail, Me.DataGridView1, strHeaders, _
                            True, True, strNames, _
                            False, False, True)
        Catch ex As Exception
            ' Any failure while filling or binding the grid is reported here instead of
            ' propagating.
            PTS.ShowMsg(PTSClass.MsgType.ERR_MSG, ex.Message, "検索処理エラー", "", "")
        End Try
    End Sub
End Class
