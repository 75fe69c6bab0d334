' Supports estimate screens: a two-level tree of work items, a subcontractor combo list, the
' construction-cost breakdown grid and table, print numbering labels, filtered detail rows and a
' labour unit-price lookup. BindTreeView calls SetTreeView twice, first for top-level rows and
' then for child rows, because children can only attach to parents already in the tree. It then
' writes the on-screen order back into each row's VIEWNO. The BindKK function orders the breakdown
' rows and fills in their amounts through Ret_KoujiTanka, while the BindKK sub turns a breakdown
' table into display rows for a DataGridView. The module tables _dtTSAKIM and _dtRoumu and the
' print dialog's cmbKKNo combo are read here as shared state.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports excel = Microsoft.Office.Interop.Excel
Imports PTSClass2005
Partial Module pubModule

#Region "科目ツリー"
    ''' <summary>
    ''' Marks one row by its ROWNO and can first reset every row. With isClear, each row gets CHK
    ''' "0" before the ROWNO test, so the target row still ends with chk. For example, IDX 3,
    ''' isClear True and chk "1" leave only ROWNO 3 at "1". Every row this touches gets CHG "2".
    ''' </summary>
    Public Sub DT_CHK_Check(ByVal dt As DataTable, ByVal IDX As Integer, ByVal isClear As Boolean, ByVal chk As String)

        Dim i As Integer = 0
        For i = 0 To dt.Rows.Count - 1
            If isClear Then
                dt.Rows(i)("CHK") = "0"
                dt.Rows(i)("CHG") = "2"
            End If
            '削除指定
            If dt.Rows(i)("ROWNO").ToString = IDX Then
                dt.Rows(i)("CHK") = chk
                dt.Rows(i)("CHG") = "2"
            End If
        Next

    End Sub
    '外注名の一覧を設定する
    Public Sub BindGAICHU(ByVal cmb As ComboBox)

        Dim dr() As DataRow
        ' Only rows flagged GAICHU='1' are subcontractors, and sorting by IID keeps the list in
        ' code order.
        dr = _dtTSAKIM.Select("GAICHU='1'", "IID")
        cmb.Items.Clear()
        ' The fixed first entry means "no subcontractor" and keeps the same "code:name" shape as
        ' the items built below.
        cmb.Items.Add("-:外注なし")
        Dim ToMATI As String = ""
        For i As Integer = 0 To dr.Length - 1
            ToMATI = dr(i)("IID").ToString & ":" & dr(i)("NAMAE").ToString
            ' The linear scan over the items already added drops a repeated "IID:NAMAE" text, so a
            ' pair that occurs twice in the table is listed once.
            Dim isExsist As Boolean = False
            For j As Integer = 0 To cmb.Items.Count - 1
                If cmb.Items(j).ToString = ToMATI Then
                    isExsist = True
                    Exit For
                End If
            Next
            If isExsist Then
                '同じのが存在する場合は、追加スキップ
            Else
                cmb.Items.Add(ToMATI)
            End If
        Next
    End Sub

    'ツリー表示
    Public Sub BindTreeView(ByVal TreeView1 As TreeView, ByVal dtKOUMOKU As DataTable)

        'ツリー表示クリア
        TreeView1.Nodes.Clear()
        '親を子表示
        '大項目検索
        Dim dr() As DataRow
        Dim GrDR() As DataRow
        ' Top-level rows have an empty or null OYAID, and rows with any DELMARK are left out. They
        ' are added first so that every child can find its parent node.
        dr = dtKOUMOKU.Select("(OYAID IS NULL OR OYAID ='') AND (DELMARK IS NULL OR DELMARK='')", "VIEWNO")
        SetTreeView(TreeView1, dr)
        '取得分（親子関係を設定する）
        GrDR = dtKOUMOKU.Select("OYAID<>'' AND (DELMARK IS NULL OR DELMARK='')", "VIEWNO")
        ' Child rows only search top-level nodes for their parent. The tree is therefore two
        ' levels deep, and a row whose OYAID matches no top-level IID is not shown.
        SetTreeView(TreeView1, GrDR)

        TreeView1.ExpandAll()

        '2009/6/10 科目コード再設定
        Dim aryIID() As String
        ' After display, VIEWNO is rebuilt from the tree order. The text before the tab and before
        ' the full-width colon is split off to get each node's IID back.
        Dim drch() As DataRow
        Dim cnt As Integer = 0
        Dim IID As String = ""
        '振り直し
        For rno As Integer = 0 To TreeView1.Nodes.Count - 1

            ' Node text starts with "IID：NAMAE" followed by tabs, so splitting on vbTab and then
            ' on "：" leaves the bare IID used to find the row.
            IID = (TreeView1.Nodes(rno).Text.Split(vbTab).GetValue(0)).ToString.TrimEnd
            aryIID = IID.Split("："c)
            IID = aryIID.GetValue(0)
            drch = dtKOUMOKU.Select("IID='" & IID & "'")
            ' Top-level nodes are numbered first as "00", "01" and so on, with two-digit padding.
            drch(0)("VIEWNO") = cnt.ToString("00")
            cnt = cnt + 1

        Next
        'ツリービューを再設定
        For Oyano As Integer = 0 To TreeView1.Nodes.Count - 1
            '配下調査
            If TreeView1.Nodes(Oyano).Nodes Is Nothing Then
            Else
                ' Children keep counting after the last top-level number. With three parents and
                ' two children under the first, the parents get 00 to 02 and those children get 03
                ' and 04.
                For rno As Integer = 0 To TreeView1.Nodes(Oyano).Nodes.Count - 1

                    IID = (TreeView1.Nodes(Oyano).Nodes(rno).Text.Split(vbTab).GetValue(0)).ToString.TrimEnd
                    aryIID = IID.Split("："c)
                    IID = aryIID.GetValue(0)
                    drch = dtKOUMOKU.Select("IID='" & IID & "'")
                    ' The new VIEWNO is written straight into dtKOUMOKU. Callers that save that
                    ' table keep the order shown in the tree.
                    drch(0)("VIEWNO") = cnt.ToString("00")
                    cnt = cnt + 1
                Next
            End If
        Next

    End Sub
    'ツリー表示
    Public Sub SetTreeView(ByVal TreeView1 As TreeView, ByVal ViewDR() As DataRow)

        ' Builds one node per row and either adds it at the root or places it under the top-level
        ' node whose text starts with its OYAID.
        Dim rno As Integer
        Dim tabSTR As String
        For rno = 0 To ViewDR.Length - 1
            '単価登録区分
            Dim cl As Color
            ' Node colour encodes MODE: A is dark green, B is blue, BETU is firebrick, and any
            ' other value stays black.
            cl = Color.Black
            '金額処理
            Dim KINGAKU As String = ""
            Dim HOJOKINGAKU As String = ""

            Dim intKINGAKU As Integer
            'MODE区分によりフォントと処理を分ける
            If ViewDR(rno)("MODE").ToString = "A" Then
                cl = Color.DarkGreen

            ElseIf ViewDR(rno)("MODE").ToString = "B" Then
                cl = Color.Blue
            ElseIf ViewDR(rno)("MODE").ToString = "BETU" Then
                cl = Color.Firebrick
            End If


            ' Only numeric amounts are shown, formatted with thousands separators; 1234567 becomes
            ' "1,234,567". A non-numeric or empty value leaves the text blank inside the label.
            If IsNumeric(ViewDR(rno)("KINGAKU").ToString) Then
                intKINGAKU = ViewDR(rno)("KINGAKU").ToString
                KINGAKU = intKINGAKU.ToString("#,##0")
            End If
            If IsNumeric(ViewDR(rno)("HOJOKINGAKU").ToString) Then
                intKINGAKU = ViewDR(rno)("HOJOKINGAKU").ToString
                HOJOKINGAKU = intKINGAKU.ToString("#,##0")
            End If

            Dim node As New TreeNode


            tabSTR = vbTab
            ' The tab count pads by name length so the amounts line up. Fewer than 10 characters
            ' gets three tabs, 10 to 19 gets two, and 20 or more gets one.
            If ViewDR(rno)("NAMAE").ToString.Length < 10 Then
                tabSTR = vbTab & vbTab & vbTab
            ElseIf ViewDR(rno)("NAMAE").ToString.Length < 20 Then
                tabSTR = vbTab & vbTab
            End If
            ' MODE区分ごとにフォントのスタイル、表示する前後のタグを分ける
            node.Text = ViewDR(rno)("IID").ToString & "：" & ViewDR(rno)("NAMAE").ToString & tabSTR & Header & KINGAKU & "(" & HOJOKINGAKU & ")＞"
            ' The label carries the IID, name, the module-level Header text, the amount and the
            ' auxiliary amount in parentheses. BindTreeView and this method's parent search both
            ' rely on the "IID：" prefix.
            node.ForeColor = cl


            Dim OYAID As String = ViewDR(rno)("OYAID").ToString
            If OYAID = "" Then
                TreeView1.Nodes.Add(node)
            Else
                Dim fno As Integer
                For fno = 0 To TreeView1.Nodes.Count - 1
                    ' Parent lookup compares OYAID with the text before the first "：" of each root
                    ' node. The first match wins, and child nodes are never searched.
                    If OYAID = TreeView1.Nodes(fno).Text.Split("：").GetValue(0) Then
                        TreeView1.Nodes(fno).Nodes.Add(node)
                        Exit For 'Find

                    End If
                Next

            End If

        Next
    End Sub
#End Region

#Region "工事費内訳"
    ''' <summary>
    ''' Reshapes a breakdown table into a five-column display table and hands it to PTS.GridBind.
    ''' isSEL, isDEL and isCHK are passed through to control grid selection, the delete column and
    ''' the check column.
    ''' </summary>
    Public Sub BindKK(ByVal dmyDT As DataTable, ByVal DG As DataGridView, ByVal isSEL As Boolean, ByVal isDEL As Boolean, ByVal isCHK As Boolean)


        Dim cnt As Integer
        Try
            ' The column definitions are built in a 100-slot array and then trimmed to the five
            ' filled entries. The ColText and ColNames arrays and the DataTable columns all follow
            ' this order.
            Dim CL(99) As ColData
            cnt = 0
            CL(cnt).setProperty("NAMAE", "登録名称", 170, ColData.TYPES.str, True, True, False)
            cnt += 1
            CL(cnt).setProperty("KINGAKU", "見積り金額(うち自動追加分)", 100, ColData.TYPES.strRight, True, True, True)
            cnt += 1
            CL(cnt).setProperty("SMODE", "集計ﾓｰﾄﾞ", 110, ColData.TYPES.str, True, True, False)
            cnt += 1
            CL(cnt).setProperty("IID", "ID", 50, ColData.TYPES.str, True, False, False)
            cnt += 1
            CL(cnt).setProperty("AUTONO", "ｼｽﾃﾑID", 70, ColData.TYPES.strRight, True, False, False)
            cnt += 1
            ReDim Preserve CL(cnt - 1)
            'グリッドに設定する情報を取得する
            Dim ColText() As String
            Dim ColNames() As String
            ReDim ColText(CL.Length - 1)
            ReDim ColNames(CL.Length - 1)
            Dim rowcnt As Integer = 0
            Dim IsCreate As Boolean = False
            Dim pTable As New DataTable
            For i As Integer = 0 To CL.Length - 1
                ColText(rowcnt) = CL(i).GetColText
                ColNames(rowcnt) = CL(i).COLNAME
                rowcnt += 1
                'DataTable作成
                pTable.Columns.Add(CL(i).COLNAME)
            Next
            '行データ作成
            Dim dr As DataRow
            Dim IID As String = ""
            Dim NAMAE As String = ""
            Dim SMODE As String = ""
            Dim KINGAKU As String = ""
            Dim AUTONO As String = ""
            Dim HOJYOKINGAKU As String = ""
            Dim OYAID As String = ""
            Dim NAIYOU1 As String = ""
            For rc As Integer = 0 To dmyDT.Rows.Count - 1

                '出力データ作成
                'データテーブルから取得
                Dim kingakuStr As String = ""
                IID = ""
                NAMAE = ""
                KINGAKU = ""
                HOJYOKINGAKU = ""
                SMODE = ""
                NAIYOU1 = ""
                AUTONO = ""
                OYAID = ""
                NAMAE = ""

                '取得
                IID = dmyDT.Rows(rc)("IID").ToString
                OYAID = dmyDT.Rows(rc)("OYAID").ToString
                NAMAE = dmyDT.Rows(rc)("NAMAE").ToString
                KINGAKU = dmyDT.Rows(rc)("KINGAKU").ToString
                HOJYOKINGAKU = dmyDT.Rows(rc)("HOJOKINGAKU").ToString
                SMODE = dmyDT.Rows(rc)("MODE").ToString
                AUTONO = dmyDT.Rows(rc)("AUTONO").ToString
                '集号等の処理

                '名称
                If OYAID <> "" Then
                    ' Child rows (non-empty OYAID) are indented with four spaces so the grid shows
                    ' the hierarchy.
                    NAMAE = "    " & NAMAE
                End If

                '集号内容
                If KINGAKU = "" Then
                    ' An empty amount gives the "unregistered" label. A MODE of A, B, C or BETU
                    ' checked below replaces that label, so a row with both keeps the mode label.
                    NAIYOU1 = "未登録"
                End If

                If SMODE = "A" Then
                    NAIYOU1 = "複合単価"
                End If
                If SMODE = "B" Then
                    NAIYOU1 = "労務費計算"

                End If

                If SMODE = "C" Then
                    NAIYOU1 = "追加無"

                End If

                If SMODE = "BETU" Then
                    NAIYOU1 = "別紙扱い"

                End If

                dr = pTable.NewRow
                dr("IID") = IID
                dr("NAMAE") = NAMAE
                ' The amount cell combines both figures as "amount (auxiliary amount)". It matches
                ' the column header, which names the estimate amount and the automatically added
                ' part.
                dr("KINGAKU") = PTS.CKanmaI(KINGAKU) & " (" & PTS.CKanmaI(HOJYOKINGAKU) & ")"
                dr("SMODE") = NAIYOU1
                dr("AUTONO") = AUTONO

                pTable.Rows.Add(dr)

            Next
            ' The grid is bound from pTable, not from dmyDT, so the source table's values are left
            ' as they were.
            PTS.GridBind(pTable, DG, ColText, isSEL, False, ColNames, isDEL, isCHK, True)
        Catch er As Exception
            ' Any failure is logged with its full exception text and shown as an error message.
            ' The grid then keeps whatever it held before.
            PTS.SaveLog(er.ToString)
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.ERRmsg, er.Message, "", "", "")
        End Try

    End Sub
    '内訳
    Public Function BindKK(ByVal dtMain As DataTable, _
                           ByVal KENMEIID As String, _
                           ByVal KENMEIEDA As String, _
                           Optional ByVal aryJUNJO As ArrayList = Nothing, _
                           Optional ByVal dtKK As DataTable = Nothing, _
                           Optional ByVal lHOJOMODE As HOJOMODE = HOJOMODE.MOTONE, _
                           Optional ByVal SURYOKETA As PTSClass2005.PTSClass.MARUMEKETA = PTSClass2005.PTSClass.MARUMEKETA.ROUND, _
                           Optional ByVal TANKAKETA As PTSClass2005.PTSClass.MARUMEKETA = PTSClass2005.PTSClass.MARUMEKETA.ROUND _
                           ) As DataTable


        ' Returns the breakdown rows in output order, with KINGAKU and HOJOKINGAKU filled in by
        ' Ret_KoujiTanka. The order comes from aryJUNJO when given. Otherwise it comes from the
        ' comma-separated NAMAE of the row with IID '999'. Otherwise table order is used.
        Dim Shukei() As String
        Dim dtWork1 As New DataTable
        Dim dtWork2 As New DataTable
        Dim dtWork3 As New DataTable
        Dim AUTONO As String = ""
        Dim IID As String = ""
        Dim dr() As DataRow
        Dim chkIID As String = ""
        Dim NAIYOU1 As String = ""
        Dim cnt As Integer

        Try


            '工事費内訳一覧を取得する
            If dtKK Is Nothing Then
                ' GetMainData loads the breakdown list for the given KENMEIID and KENMEIEDA, and
                ' dtKK is passed to it when the caller has one.
                dtKK = GetMainData(AddMode.KOUJI, KENMEIID, KENMEIEDA, Nothing)
            Else
                dtKK = GetMainData(AddMode.KOUJI, KENMEIID, KENMEIEDA, dtKK)
            End If
            ' With no breakdown rows, a copy of the empty table is returned so the caller still
            ' gets the schema.
            If dtKK.Rows.Count = 0 Then
                dtWork1 = dtKK.Copy
                Return (dtWork1)
            End If
            ' Clone copies only the schema. Rows reach dtWork1 one by one through ImportRow, in
            ' the order chosen below.
            dtWork1 = dtKK.Clone

            '集計順を取得する（PMSデータ取得時設定している）
            'String配列に変換する（顔出し順）
            ReDim Shukei(99)
            If Not (aryJUNJO Is Nothing) Then
                For cnt = 0 To aryJUNJO.Count - 1
                    Shukei(cnt) = aryJUNJO(cnt)
                Next
                ' After the loop cnt equals aryJUNJO.Count, so Shukei is trimmed to exactly those
                ' IDs. An empty list gives a zero-length array, and processing then falls through
                ' to table order.
                ReDim Preserve Shukei(cnt - 1)
            Else
                dr = dtKK.Select("IID='999'")
                'IIDが999(複合項目）であればその分解が必要.
                If dr.Length > 0 Then
                    Dim SHOUKEI As String = dr(0)("NAMAE").ToString
                    ' Splitting on "," turns a NAMAE such as "01,0101,02" into the IDs
                    ' {"01","0101","02"}, which are then used as the output order.
                    Shukei = SHOUKEI.Split(",")
                Else
                    Shukei = Nothing
                End If


            End If

            '------------------ 集号順で抽出（0は出力対象外）--------------
            If Not (Shukei Is Nothing) AndAlso Shukei.Length > 0 Then
                For lp As Integer = 0 To Shukei.Length - 1
                    IID = Shukei(lp)
                    '追加項目を取得（追加項目のみDBに次登録）
                    If (IID.Length = 2) OrElse ((IID.Length > 2) AndAlso (IID.Substring(0, 2) = "99")) Then
                        ' A head entry is a two-character ID, or a longer ID starting with "99".
                        ' Four-character entries that are not heads are only output after their
                        ' two-character head.
                        Dim Jyouken As String = ""
                        Jyouken = "IID='" & IID & "'"
                        dr = dtKK.Select(Jyouken & " AND (DELMARK IS NULL OR DELMARK='')")
                        If dr.Length > 0 Then
                            Dim hojyoKin As String = "0"
                            Dim KINGAKU As String = "0"
                            Dim SMODE_Local As String = dr(0)("MODE").ToString
                            Dim sModeVal As sMode

                            If SMODE_Local = "A" Then
                                sModeVal = sMode.FUKUGO
                            ElseIf SMODE_Local = "B" Then
                                sModeVal = sMode.ROUMU
                            Else
                                sModeVal = sMode.NOTUSE
                            End If

                            ' Ret_KoujiTanka receives hojyoKin as a variable, and its value
                            ' afterwards is stored as HOJOKINGAKU next to the returned amount.
                            KINGAKU = Ret_KoujiTanka(dtMain, dtKK, IID, hojyoKin, lHOJOMODE, SURYOKETA, TANKAKETA)
                            dr(0)("KINGAKU") = KINGAKU
                            dr(0)("HOJOKINGAKU") = hojyoKin
                            ' The dtKK row is updated in place before it is imported. The caller's
                            ' breakdown table therefore also holds the recalculated amounts.
                            dtWork1.ImportRow(dr(0))

                            '同じKID項目を取得
                            For lp2 As Integer = 0 To Shukei.Length - 1
                                ' A child is a four-character ID whose first two characters equal
                                ' the head. With the order "01,0101,0102,02", the output is 01,
                                ' 0101, 0102 and then 02. Children follow the list order, not
                                ' table order.
                                If (Shukei(lp2).Length = 4) AndAlso (IID = (Shukei(lp2)).Substring(0, 2)) Then

                                    Jyouken = "IID='" & Shukei(lp2) & "'"
                                    dr = dtKK.Select(Jyouken & " AND (DELMARK IS NULL OR DELMARK='')")
                                    If dr.Length > 0 Then

                                        SMODE_Local = dr(0)("MODE").ToString
                                        If SMODE_Local = "A" Then
                                            sModeVal = sMode.FUKUGO
                                        ElseIf SMODE_Local = "B" Then
                                            sModeVal = sMode.ROUMU
                                        Else
                                            sModeVal = sMode.NOTUSE
                                        End If

                                        KINGAKU = Ret_KoujiTanka(dtMain, dtKK, Shukei(lp2), hojyoKin, lHOJOMODE, SURYOKETA, TANKAKETA)
                                        dr(0)("KINGAKU") = KINGAKU
                                        dr(0)("HOJOKINGAKU") = hojyoKin
                                        dtWork1.ImportRow(dr(0))

                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            Else
                '内訳順設定なし場合
                For lp As Integer = 0 To dtKK.Rows.Count - 1

                    '上記

                    If dtKK.Rows(lp)("IID").ToString = "999" Then
                        ' The '999' row holds the ordering list, not a work item, so it is never
                        ' output in table-order mode.
                        Continue For
                    End If
                    Dim HOJYOKINGAKU_Local As String = "0"
                    Dim KINGAKU_Local As String = "0"

                    Dim SMODE_Local As String = dtKK.Rows(lp)("MODE").ToString
                    Dim sModeVal As sMode

                    If SMODE_Local = "A" Then
                        sModeVal = sMode.FUKUGO
                    ElseIf SMODE_Local = "B" Then
                        sModeVal = sMode.ROUMU
                    Else
                        sModeVal = sMode.NOTUSE
                    End If

                    ' Rows are output in table order with amounts recalculated. Rows with a
                    ' DELMARK are included here, unlike the ordered path, which filters them out.
                    KINGAKU_Local = Ret_KoujiTanka(dtMain, dtKK, dtKK.Rows(lp)("IID").ToString, HOJYOKINGAKU_Local, lHOJOMODE, SURYOKETA, TANKAKETA)
                    dtKK.Rows(lp)("KINGAKU") = KINGAKU_Local
                    dtKK.Rows(lp)("HOJOKINGAKU") = HOJYOKINGAKU_Local
                    dtWork1.ImportRow(dtKK.Rows(lp))

                Next
            End If
        Catch er As Exception
            PTS.SaveLog(er.ToString)
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.ERRmsg, er.Message, "", "", "")
        End Try
        ' On an exception the error is logged and shown, and the rows gathered so far are
        ' returned.
        Return dtWork1

    End Function

    '工事費内訳用採番関数
    Public Function GetNo(ByVal IdxNo As Integer, ByVal KOUMOKUNO As Integer) As String

        '戻り値
        Dim ToMATI As String = ""
        'その他の計算用変数
        Dim A As String = ""

        ' The numbering style comes from the print dialog's cmbKKNo selection. Index 1 gives Roman
        ' numerals for level-1 items, index 2 gives circled digits for level-2 items, and index 3
        ' gives kanji numerals for level-1 items.
        Select Case frmPrtDialog.cmbKKNo.SelectedIndex
            Case 1

                ' KOUMOKUNO is compared with a string under Option Strict Off. Any level other
                ' than the one the style targets gets plain digits, so style 1 with KOUMOKUNO 2
                ' and IdxNo 3 returns "3".
                If KOUMOKUNO = "1" Then
                    Select Case IdxNo
                        Case 1
                            ToMATI = "Ⅰ"
                        Case 2
                            ToMATI = "Ⅱ"
                        Case 3
                            ToMATI = "Ⅲ"
                        Case 4
                            ToMATI = "Ⅳ"
                        Case 5
                            ToMATI = "Ⅴ"
                        Case 6
                            ToMATI = "Ⅵ"
                        Case 7
                            ToMATI = "Ⅶ"
                        Case 8
                            ToMATI = "Ⅷ"
                        Case 9
                            ToMATI = "Ⅸ"
                        Case 10
                            ToMATI = "Ⅹ"
                        Case 11
                            ToMATI = "Ⅺ"
                        Case 12
                            ToMATI = "Ⅻ"
                        Case Else
                            ToMATI = IdxNo
                    End Select
                Else
                    ToMATI = IdxNo
                End If
            Case 2
                ' Circled numbers run up to 19. Style 2, level 2, IdxNo 5 gives "⑤", and IdxNo 20
                ' falls to Case Else and returns "20".
                If KOUMOKUNO = "2" Then
                    Select Case IdxNo
                        Case 1
                            ToMATI = "①"
                        Case 2
                            ToMATI = "②"
                        Case 3
                            ToMATI = "③"
                        Case 4
                            ToMATI = "④"
                        Case 5
                            ToMATI = "⑤"
                        Case 6
                            ToMATI = "⑥"
                        Case 7
                            ToMATI = "⑦"
                        Case 8
                            ToMATI = "⑧"
                        Case 9
                            ToMATI = "⑨"
                        Case 10
                            ToMATI = "⑩"
                        Case 11
                            ToMATI = "⑪"
                        Case 12
                            ToMATI = "⑫"
                        Case 13
                            ToMATI = "⑬"
                        Case 14
                            ToMATI = "⑭"
                        Case 15
                            ToMATI = "⑮"
                        Case 16
                            ToMATI = "⑯"
                        Case 17
                            ToMATI = "⑰"
                        Case 18
                            ToMATI = "⑱"
                        Case 19
                            ToMATI = "⑲"
                        Case Else
                            ToMATI = IdxNo
                    End Select
                Else
                    ToMATI = IdxNo
                End If
            Case 3
                ' Kanji numerals run up to ten. Style 3, level 1, IdxNo 11 falls back to "11".
                If KOUMOKUNO = "1" Then
                    Select Case IdxNo
                        Case 1
                            ToMATI = "一"
                        Case 2
                            ToMATI = "二"
                        Case 3
                            ToMATI = "三"
                        Case 4
                            ToMATI = "四"
                        Case 5
                            ToMATI = "五"
                        Case 6
                            ToMATI = "六"
                        Case 7
                            ToMATI = "七"
                        Case 8
                            ToMATI = "八"
                        Case 9
                            ToMATI = "九"
                        Case 10
                            ToMATI = "十"
                        Case Else
                            ToMATI = IdxNo
                    End Select
                Else
                    ToMATI = IdxNo
                End If
            ' Index 0 or any unlisted selection uses the plain number for every level.
            Case Else
                ToMATI = IdxNo
        End Select

        Return ToMATI
    End Function

#End Region

    '内訳用明細データの取得
    Public Function GetShosaiDT(ByVal dtShosai As DataTable, _
                                ByVal ShukeiMode As _ShuKeiMode, _
                                ByRef HOJODT As DataTable) As DataTable

        ' Picks the detail rows for a summary mode and returns them in a new table. In mode C, the
        ' auxiliary rows are also delivered through the ByRef HOJODT.
        Dim dr1() As DataRow = Nothing
        Dim IID As String = ""
        Dim AUTONO As String = ""
        Dim DDMM As String = ""
        Dim ShosaiDT As New DataTable
        Dim cnt As Integer
        '内訳明細（補助科目を含む）の取得をします

        HOJODT.Clear()

        ' HOJODT is cleared before this check, so the caller's auxiliary table is already emptied
        ' when dtShosai is Nothing.
        If dtShosai Is Nothing Then Return Nothing
        ShosaiDT.Clear()

        ' ShosaiDT is new here and has no columns, so it always takes dtShosai's schema.
        If ShosaiDT.Columns.Count > 0 Then
        Else
            ShosaiDT = dtShosai.Clone
        End If


        Select Case CInt(ShukeiMode)
            Case _ShuKeiMode.A
                ' Mode A keeps only item rows (HOJOMODE 'M'), ordered by KID and then VIEWNO.
                dr1 = dtShosai.Select("HOJOMODE='M'", "KID,VIEWNO") '項目のみ抽出
                For cnt = 0 To dr1.Length - 1
                    ShosaiDT.ImportRow(dr1(cnt))
                Next


            Case _ShuKeiMode.C
                dr1 = dtShosai.Select("HOJOMODE='M'", "KID,VIEWNO") '項目のみ抽出
                For cnt = 0 To dr1.Length - 1
                    ShosaiDT.ImportRow(dr1(cnt))
                Next
                ' Mode C returns the item rows and places every non-item row, in the same order,
                ' into HOJODT.
                dr1 = dtShosai.Select("HOJOMODE<>'M'", "KID,VIEWNO") '補助のみ抽出
                ' ImportRow fills only the columns HOJODT already has, so it takes the schema first.
                If HOJODT.Columns.Count = 0 Then HOJODT = dtShosai.Clone
                For cnt = 0 To dr1.Length - 1
                    HOJODT.ImportRow(dr1(cnt))
                Next
            Case _ShuKeiMode.D
                ' Mode D copies every detail row, item and auxiliary, in KID and VIEWNO order.
                dr1 = dtShosai.Select("", "KID,VIEWNO") '内訳明細
                For cnt = 0 To dr1.Length - 1
                    ShosaiDT.ImportRow(dr1(cnt))
                Next
            ' Case E has no body, and Select Case in Visual Basic does not fall through, so mode E
            ' returns the empty schema copy.
            Case _ShuKeiMode.E
            Case _ShuKeiMode.F
                Dim DDMM2 As String = ""
                Dim dr2() As DataRow
                Dim cnt2 As Integer
                Dim SUMKINGAKU As String
                '同じ項目名称の金額を集計する
                dr1 = dtShosai.Select("HOJOMODE='M'", "KID,VIEWNO") '項目のみ抽出

                ' Mode F outputs each item row and, once per KID, merges that KID's auxiliary rows
                ' by name.
                For cnt = 0 To dr1.Length - 1
                    ShosaiDT.ImportRow(dr1(cnt))
                    DDMM = dr1(cnt)("KID").ToString

                    cnt2 = 0
                    ' Item rows come sorted by KID, so DDMM2 stops the auxiliary rows of one KID
                    ' from being merged again for its next item row.
                    If Not (DDMM2 = DDMM) Then
                        '補助のみ抽出
                        dr2 = dtShosai.Select("HOJOMODE<>'M' AND KID='" & DDMM & "'", "KID,VIEWNO,AUTONO")


                        For cnt2 = 0 To dr2.Length - 1
                            Dim NAMAE As String = dr2(cnt2)("NAMAE").ToString
                            SUMKINGAKU = dr2(cnt2)("VIEWKINGAKU").ToString

                            Dim dr As DataRow()
                            ' A quote in the name is doubled so the Select filter text stays
                            ' valid. Only an auxiliary row already in ShosaiDT with the same name
                            ' and KID is merged.
                            dr = ShosaiDT.Select("NAMAE='" & NAMAE.Replace("'", "''") & "' AND HOJOMODE<>'M' AND KID='" & DDMM & "'")
                            If dr.Length > 0 Then
                                ' A repeated name becomes one lump-sum line. Rows "A" 3000 and "A"
                                ' 2000 under one KID end as VIEWKINGAKU 5000, VIEWTANKA 5000,
                                ' SURYO "1.0" and TANI "式". A name seen only once keeps its own
                                ' quantity and unit.
                                dr(0).BeginEdit()
                                '明細の合計を求める
                                dr(0)("VIEWKINGAKU") = CType(dr(0)("VIEWKINGAKU").ToString, Decimal) + CType(SUMKINGAKU, Decimal)
                                '単価を金額に置き換える
                                dr(0)("VIEWTANKA") = dr(0)("VIEWKINGAKU").ToString
                                '数量を１に置き換える
                                dr(0)("SURYO") = "1.0"
                                dr(0)("TANI") = "式"
                                dr(0).EndEdit()
                            Else
                                '新規
                                ShosaiDT.ImportRow(dr2(cnt2))
                            End If
                        Next
                        ' DDMM2 is updated only after that KID's auxiliary rows have been merged.
                        DDMM2 = DDMM
                    End If
                Next

        End Select
        ' The returned table holds item rows and merged auxiliary rows together, in the order they
        ' were imported.
        Return ShosaiDT


    End Function
    ''' <summary>
    ''' Returns a labour unit price for one employee. It first reads ROUMU from the project's
    ''' employee table and then falls back to the master table.
    ''' </summary>
    Public Function GetRoumuTanka(ByVal SHAINID As String, ByVal dtSHAIN As DataTable) As Decimal
        Dim dr() As DataRow
        Dim TANKA As String = ""
        Dim Jyouken As String = ""
        'まず、工事名の従業員名簿から検索をする
        Jyouken = "IID='" & SHAINID & "'"
        ' SHAINID is placed into the filter text as given, and the first matching row's ROUMU is
        ' used.
        dr = dtSHAIN.Select(Jyouken)
        If dr.Length > 0 Then
            TANKA = dr(0)("ROUMU").ToString
        End If
        If TANKA = "" Then
            'マスター従業員から検索
            dr = _dtRoumu.Select("", "IID")
            ' The fallback does not look up the employee. It takes TANKA from the master row with
            ' the lowest IID.
            TANKA = dr(0)("TANKA").ToString
        End If
        ' A non-numeric or empty price gives 0. A numeric string is converted to Decimal when it
        ' is returned.
        If IsNumeric(TANKA) Then
            Return TANKA
        Else
            Return 0
        End If
    End Function

End Module
