' Prints the budget cost sheet page by page, and lets the user save per-category free-entry values
' (JIKKO1, JIKKO2, ZOGEN and a note) for the current project. PrintPage first draws a fixed layout
' read from a file. It then walks the _ViewDR records with a state machine held in the fields
' _prtMode and _intK, so a page that runs out of rows resumes from the same record on the next
' call. Saving goes through ADD_Data, which writes JK_KIJI and reloads the cached _dtKIJI; the
' combo box, the free-entry text boxes and the grid all feed it. The isValueChg flag keeps grid
' writes made during or after a save from starting a second save, and an export button hands a
' chosen path to To_Excel.
Imports PTSClass2005
Imports System.IO
Imports System.Runtime.InteropServices

Partial Public Class frmGENKA_JIKKO
    Inherits System.Windows.Forms.Form

#Region " 印刷機能 "  '-3

    Private Sub PrintDocument_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim i As Integer
        Dim y As Integer = 0
        Dim dtFIX As DataTable
        Dim s As String
        Dim line As Integer
        Dim tmpK As Integer = 0
        Dim str As String = ""
        ' The layout file is read again on every page, so its fixed items are drawn on each
        ' printed page, not only the first.
        s = File_M_T

        If IO.File.Exists(s) = False Then
            PTS.ShowMsg(5, "印刷用情報ファイルが見つかりません。", "印刷エラー")
            Return
        End If

        dtFIX = New DataTable
        dtFIX = LoadFile(s)

        ' An empty layout table is treated as a damaged file, and printing stops without
        ' HasMorePages being set.
        If dtFIX.Rows.Count = 0 Then
            PTS.ShowMsg(5, "印刷用情報ファイルがこわれています。", "印刷エラー")
            Return
        End If

        '(1)単一項目

        For i = 0 To dtFIX.Rows.Count - 1
            Dim xx As Integer
            Dim yy As Integer
            Dim STR1 As String
            Dim PX As StringAlignment
            Dim PY As StringAlignment
            Dim WW As Integer
            Dim HH As Integer
            Dim SIZE As Integer
            Dim fs As FontStyle

            ' Prefixing "0" turns an empty cell into "0" before the implicit Integer conversion;
            ' "120" becomes "0120", which still converts to 120.
            xx = 0 & dtFIX.Rows(i).Item("colX").ToString
            yy = 0 & dtFIX.Rows(i).Item("colY").ToString
            STR1 = dtFIX.Rows(i).Item("colMOJI").ToString
            ' Placeholders in the layout text are filled from the form's text boxes; MITUDATE is
            ' always today's date, and KINGAKU is passed through PTS.CKanmaI first.
            STR1 = STR1.Replace("[KENMEIID]", "( " & txtKenmeiID.Text & "-" & txtKENMEIEDA.Text & " ) " & txtKENMEI.Text)
            STR1 = STR1.Replace("[TSAKI]", txtJSAKI.Text)
            STR1 = STR1.Replace("[MITUDATE]", Now.ToString("yyyy/MM/dd"))
            STR1 = STR1.Replace("[KOUKI]", txtKOUKIS.Text & " ～ " & txtKOUKIE.Text)
            STR1 = STR1.Replace("[KINGAKU]", PTS.CKanmaI(txtJKINGAKU.Text))

            ' A value other than Near, Far or Center leaves PX (and PY below) unchanged: VB locals
            ' declared inside a loop without an initializer keep the previous row's value, which
            ' starts as Near on the first row.
            Select Case dtFIX.Rows(i).Item("colPX").ToString
                Case "Near"
                    PX = StringAlignment.Near
                Case "Far"
                    PX = StringAlignment.Far
                Case "Center"
                    PX = StringAlignment.Center
            End Select
            Select Case dtFIX.Rows(i).Item("colPY").ToString
                Case "Near"
                    PY = StringAlignment.Near
                Case "Far"
                    PY = StringAlignment.Far
                Case "Center"
                    PY = StringAlignment.Center
            End Select
            WW = 0 & dtFIX.Rows(i).Item("colW").ToString
            HH = 0 & dtFIX.Rows(i).Item("colH").ToString
            SIZE = 0 & dtFIX.Rows(i).Item("colFontSize").ToString
            ' Unlike the alignments, the font style is reset to Regular for every row, so an
            ' unknown colType prints in the regular style.
            fs = FontStyle.Regular
            Select Case dtFIX.Rows(i).Item("colType").ToString
                Case "通常"
                    fs = FontStyle.Regular
                Case "斜体"
                    fs = FontStyle.Italic
                Case "太字"
                    fs = FontStyle.Bold
                Case "斜体＋太字"
                    fs = FontStyle.Italic Or FontStyle.Bold
            End Select

            Select Case STR1
                ' For a LINE row, colW and colH are the end point, not a size: X=10, Y=150, W=800,
                ' H=150 draws a horizontal rule from (10,150) to (800,150).
                Case "LINE"
                    '罫線で印刷
                    Using linePen As New Pen(Color.Black, 0.5)
                        e.Graphics.DrawLine(linePen, xx, yy, WW, HH)
                    End Using
                Case Else
                    ' The length check keeps Substring(0, 3) from throwing; texts of one or two
                    ' characters are printed as they are, without the "<>" to line-break
                    ' conversion.
                    If STR1.Length > 2 Then
                        ' An IMG item loads the path after the first slash, so "IMG/logo.jpg"
                        ' opens logo.jpg relative to the working directory and stretches it into
                        ' the W by H box.
                        If STR1.Substring(0, 3) = "IMG" Then
                            '画像系の出力
                            '"IMG/logo.jpg"
                            Using img As Image = Image.FromFile(STR1.Split("/"c).GetValue(1))
                                e.Graphics.DrawImage(img, xx, yy, WW, HH)
                            End Using
                        Else
                            '単一項目印刷
                            PrintString(e, STR1.Replace("<>", vbCrLf), PY, PX, xx, yy, WW, HH, SIZE, fs, False, "ＭＳ Ｐ明朝")
                        End If
                    Else
                        '単一項目印刷
                        PrintString(e, STR1, PY, PX, xx, yy, WW, HH, SIZE, fs, False, "ＭＳ Ｐ明朝")
                    End If

            End Select

        Next

        'ＥＮＤ１＿単一項目################################################################################

        '印刷データ用Columnを初期化
        Dim HON As String, KENRI As String
        Dim JI() As String
        Dim tmpCnt As Integer
        HON = ""
        KENRI = ""
        Dim j As Integer
        j = 0
        ' JI collects up to five distinct names for the footer. Because it is a local, it is
        ' rebuilt on each call, so the footer lists only names from records printed on this page.
        ReDim JI(4)
        tmpCnt = 0

        ' HasMorePages stays True unless the footer is reached, so running out of row slots before
        ' the footer makes the print engine call this handler again for another page.
        e.HasMorePages = True

        Dim LINE1 As Integer
        tmpK = 0
        '明細行スタート位置（最初に印刷するＹ座標位置）
        LINE1 = 170

        ' Each y is one 20-unit row slot starting at Y=170: slot 0 prints at 170 and slot 3 at
        ' 230. _prtMode and _intK are fields, so they carry over from the previous page and decide
        ' where this page resumes.
        For y = 0 To _MaxRowCnt

            line = (y * 20) + LINE1

            Select Case _prtMode
                Case PrtMode.START
                    ' START uses no slot: y is stepped back so that the loop's increment returns
                    ' to the same slot, and the first record prints on that row.
                    y = y - 1
                    _prtMode = PrtMode.DATA

                ' HEADER prints nothing but still uses up a row slot.
                Case PrtMode.HEADER

                Case PrtMode.DATA
                    '明細
                    Dim HK As Integer
                    HK = 0
                    Dim lj As Integer
                    Dim Cnt3 As Integer

                    lj = -1
                    Cnt3 = 9
                    Dim saki As String
                    Dim tem As String


                    'Line = 1 から順に
                    If _intK <= _ViewDR.Length - 1 Then

                        Dim NO As String = ""
                        Dim NAMAE As String = ""
                        Dim CHK As String = ""
                        Dim SU1 As String = ""
                        Dim TANKA1 As String = ""
                        Dim SU2 As String = ""
                        Dim KINGAKU As String = ""
                        Dim TANKA As String = ""
                        Dim BIKO As String = ""
                        Dim ZOGEN As String = ""

                        ' In the stored text "<>" marks a line break, the same form that ADD_Data
                        ' writes.
                        NO = _ViewDR(_intK).Item("NO").ToString.Replace("<>", vbCrLf)               'NO
                        NAMAE = _ViewDR(_intK).Item("NAMAE").ToString.Replace("<>", vbCrLf)         '名前
                        '材料費（見積）
                        CHK = _ViewDR(_intK).Item("GENKA").ToString.Replace("<>", vbCrLf)
                        ' The local names do not follow the columns: SU1 holds JIKKO1, TANKA1
                        ' holds GAICHUKINGAKU, KINGAKU holds SA and TANKA holds NIPPO.
                        SU1 = _ViewDR(_intK).Item("JIKKO1").ToString.Replace("<>", vbCrLf)
                        TANKA1 = _ViewDR(_intK).Item("GAICHUKINGAKU").ToString.Replace("<>", vbCrLf)
                        SU2 = _ViewDR(_intK).Item("JIKKO2").ToString.Replace("<>", vbCrLf)
                        KINGAKU = _ViewDR(_intK).Item("SA").ToString.Replace("<>", vbCrLf)
                        TANKA = _ViewDR(_intK).Item("NIPPO").ToString.Replace("<>", vbCrLf)
                        BIKO = _ViewDR(_intK).Item("BIKOU").ToString.Replace("<>", vbCrLf)
                        ZOGEN = _ViewDR(_intK).Item("ZOGEN").ToString.Replace("<>", vbCrLf)

                        ' A name over 30 characters moves every cell of this row up 3 units.
                        If NAMAE.Length > 30 Then
                            HK = -3
                        End If

                        '分類　実行予算計算書項目
                        '決定する
                        For Each tem In _ViewDR(_intK).Item("GAICHU").ToString.Split(","c)
                            If tem.Split(":"c).Length > 1 Then

                                Dim tmp As Boolean = False
                                Dim Cnt4 As Integer = 0
                                saki = tem.Split(":"c).GetValue(1)

                                Do
                                    ' A name counts as already listed if it occurs anywhere inside
                                    ' any slot, so a name that is part of a listed one is not
                                    ' added; empty slots never match.
                                    If InStr(JI(Cnt4), saki) > 0 Then
                                        tmp = True
                                        Exit Do
                                    End If
                                    Cnt4 = Cnt4 + 1
                                Loop While Cnt4 <= 4

                                If tmp = False Then
                                    ' The first five names fill JI(0) to JI(4). From the sixth on,
                                    ' tmpCnt is pinned at 4 and names are appended to JI(4) with
                                    ' commas: with names A to F, JI(4) ends as "E,F" and tmpCnt
                                    ' stays 5.
                                    If tmpCnt > 4 Then
                                        tmpCnt = 4
                                        JI(tmpCnt) += "," & saki
                                    Else
                                        JI(tmpCnt) = saki
                                    End If
                                    tmpCnt += 1
                                End If
                            End If
                        Next

                        ' The columns sit side by side, each X being the previous X plus its width
                        ' (10+40=50, 50+160=210, up to 710 for the note), so changing one width
                        ' means shifting every later X.
                        PrintString(e, NO, StringAlignment.Center, StringAlignment.Far, 10, line + HK, 40, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")                      'NO
                        PrintString(e, NAMAE, StringAlignment.Center, StringAlignment.Near, 50, line + HK, 160, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")                 '名前
                        '材料費（見積）
                        PrintString(e, CHK, StringAlignment.Center, StringAlignment.Far, 210, line + HK, 80, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, SU1, StringAlignment.Center, StringAlignment.Far, 290, line + HK, 70, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, TANKA1, StringAlignment.Center, StringAlignment.Far, 360, line + HK, 70, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, SU2, StringAlignment.Center, StringAlignment.Far, 430, line + HK, 70, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, ZOGEN, StringAlignment.Center, StringAlignment.Far, 500, line + HK, 70, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, TANKA, StringAlignment.Center, StringAlignment.Far, 570, line + HK, 70, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, KINGAKU, StringAlignment.Center, StringAlignment.Far, 640, line + HK, 70, 25, 9, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, BIKO, StringAlignment.Center, StringAlignment.Near, 710, line + HK, 100, 25, 8, FontStyle.Regular, False, "ＭＳ Ｐ明朝")

                        ' _intK advances only after a record is printed; it is the only record
                        ' cursor and it persists across pages.
                        _intK = _intK + 1
                    End If

                    ' The switch happens in the same slot as the last record, so the next slot
                    ' runs FOOTER. If that record was in the page's last slot, the footer goes to
                    ' a new page.
                    If _intK > _ViewDR.Length - 1 Then

                        _prtMode = PrtMode.FOOTER
                    End If

                Case PrtMode.FOOTER
                    Dim y1 As Integer, y2 As Integer
                    For y1 = 0 To 4
                        ' Footer names go at fixed positions, not row slots: Y=1042, 1062 and so
                        ' on up to 1122 for the five JI entries, whatever slot the loop is on.
                        y2 = 1042 + (20 * y1)
                        PrintString(e, JI(y1), StringAlignment.Near, StringAlignment.Near, 25, y2, 240, 25, 10, FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                    Next
                    ' Printing ends only here; the Return stops the loop, so later slots stay
                    ' blank.
                    e.HasMorePages = False
                    Return
            End Select

        Next

    End Sub
#End Region

#Region " 単価登録機能 "

    ''' <summary>
    ''' SQL文字列リテラル用に単一引用符をエスケープ
    ''' </summary>
    Private Shared Function EscapeSql(ByVal value As String) As String
        ' Nothing becomes an empty string, so callers can embed the result directly. Doubling
        ' quotes also suits DataTable.Select filters, which use single-quoted literals too: "a'b"
        ' becomes "a''b".
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' 単価情報をテーブルに登録
    ''' </summary>
    ''' <param name="IDX">一覧選択インデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ADD_Data(IDX As Integer, KIJI As String, JIKKO1 As String, JIKKO2 As String, ZOGEN As String) As Boolean
        Dim dr As DataRow
        Dim sErr As String
        Dim ROOTNO As String
        Dim BUNRUICD As String
        Dim NAMAE As String
        Dim cmd As String
        Dim WHERE As String
        Dim dt As DataTable
        Dim FLG_INS As Boolean
        Dim drK() As DataRow
        Dim INDATE As String
        Dim UDATE As String

        ' isKIJIADD is set on every call, whether or not the save succeeds, and is not cleared
        ' here.
        isKIJIADD = True

        Try
            ' Line breaks are stored as "<>"; the print routine and the grid's SEL button turn
            ' them back into line breaks.
            KIJI = KIJI.Replace(vbCrLf, "<>")
            cmd = ""
            sErr = ""
            dt = New DataTable
            WHERE = ""
            ' IDX must be a valid row of _dtKIJIKEY; an out-of-range index throws, lands in the
            ' Catch and returns False.
            dr = _dtKIJIKEY.Rows(IDX)
            ROOTNO = ""
            BUNRUICD = ""
            NAMAE = ""
            ROOTNO = dr.Item("ROOTNO").ToString
            ' BUNRUICD and NAMAE join the key only when the grid has the ROOT and BUNRUI columns
            ' respectively; otherwise they stay empty strings, both in the lookup and in the saved
            ' row.
            If (Not DataGridView1.Columns("ROOT") Is Nothing) Then
                BUNRUICD = dr.Item("BUNRUICD").ToString
            End If
            If (Not DataGridView1.Columns("BUNRUI") Is Nothing) Then
                NAMAE = dr.Item("NAMAE").ToString
            End If

            WHERE = "ROOTNO='" & EscapeSql(ROOTNO) & "' AND BUNRUICD='" & EscapeSql(BUNRUICD) & "' AND NAMAE='" & EscapeSql(NAMAE) & "'"
            FLG_INS = False
            ' The lookup runs against the cached _dtKIJI, not the database, so it depends on the
            ' reload at the end of the previous save.
            drK = _dtKIJI.Select(WHERE)
            If drK.Length > 0 Then
                FLG_INS = True
            End If

            INDATE = ""
            UDATE = ""
            ' An existing row keeps its INDATE and gets UDATE set to now; a new row gets INDATE
            ' set to now and an empty UDATE. Both dates use the machine's current culture format.
            If FLG_INS = True Then
                cmd = "UPDATE"
                INDATE = drK(0).Item("INDATE").ToString
                UDATE = Now.ToString()
            Else
                cmd = "INSERT"
                INDATE = Now.ToString()
            End If
            '更新処理
            cmd &= " JK_KIJI"

            ' Both commands share this column list and VALUES form; the four columns from DELMARK
            ' to CHG are always written empty.
            cmd &= " (KENMEIID,KENMEIEDA,ROOTNO,BUNRUICD,NAMAE,KIJI,JIKKO1,JIKKO2,ZOGEN,DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE) VALUES ("
            cmd &= "'" & EscapeSql(_KENMEIID) & "',"
            cmd &= "'" & EscapeSql(_KENMEIEDA) & "',"
            cmd &= "'" & EscapeSql(ROOTNO) & "',"
            cmd &= "'" & EscapeSql(BUNRUICD) & "',"
            cmd &= "'" & EscapeSql(NAMAE) & "',"
            cmd &= "'" & EscapeSql(KIJI) & "',"
            cmd &= "'" & EscapeSql(JIKKO1) & "',"
            cmd &= "'" & EscapeSql(JIKKO2) & "',"
            cmd &= "'" & EscapeSql(ZOGEN) & "',"
            cmd &= "'',"
            cmd &= "'',"
            cmd &= "'',"
            cmd &= "'',"
            cmd &= "'" & INDATE & "',"
            cmd &= "'" & UDATE & "')"

            ' Only the UPDATE is narrowed, by project (KENMEIID, KENMEIEDA) plus the same key used
            ' for the lookup.
            If FLG_INS = True Then
                cmd &= " WHERE KENMEIID='" & EscapeSql(_KENMEIID) & "' AND KENMEIEDA='" & EscapeSql(_KENMEIEDA) & "'"
                cmd &= " AND " & WHERE
            End If

            '追加処理
            dt = QueryDTData(cmd, sErr)
            ' QueryDTData reports success by setting sErr to "OK"; any other text is shown to the
            ' user as the error.
            If sErr <> "OK" Then
                PTS.ShowMsg(5, sErr, Me.Text)
                Return False
            End If

            '再読込み

            cmd = "SELECT JK_KIJI"
            ' The cache is reloaded for the current project only, so the next lookup sees this
            ' save; True is returned once the reload call comes back.
            cmd &= " WHERE KENMEIID='" & EscapeSql(_KENMEIID) & "' AND KENMEIEDA='" & EscapeSql(_KENMEIEDA) & "'"

            _dtKIJI = QueryDTData(cmd, sErr)

            Return True

        Catch ex As Exception
            ' Any exception is logged with its stack trace, shown to the user, and turned into a
            ' False return.
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(5, ex.Message, Me.Text)
        Finally
        End Try
        Return False

    End Function

    Private Sub btnKIJI_ADD_Click(sender As Object, e As EventArgs) Handles btnKIJI_ADD.Click

        Dim IDX As Integer
        Dim msg As String
        Dim ret As DialogResult

        ' Saving needs a category selected in the combo box, because its index picks the key row
        ' in ADD_Data.
        If cmbBUNRUI2.SelectedIndex < 0 Then
            PTS.ShowMsg(5, "登録する分類を選択してください。", "登録処理エラー")
            Return
        End If

        msg = ""
        msg = "登録分類データにフリー入力のデータを登録します。よろしいですか？" & vbCrLf
        msg &= "（入力済みの場合は「上書き」になります）" & vbCrLf
        ret = MessageBox.Show(msg, "登録確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If ret <> DialogResult.Yes Then
            Return
        End If

        IDX = cmbBUNRUI2.SelectedIndex

        ' The combo index is also the grid's row index: the combo items follow the grid's row order.
        If ADD_Data(IDX, txtKIJI.Text, txtYGAIF.Text, txtYGAIB.Text, txtZOGEN.Text) = True Then
            '登録成功！
            isValueChg = True
            ' isValueChg is raised around these writes so that DataGridView1_CellValueChanged
            ' returns at once instead of saving the row again; the note is written in its stored
            ' "<>" form.
            DataGridView1.Rows(IDX).Cells("JIKKO1").Value = txtYGAIF.Text
            DataGridView1.Rows(IDX).Cells("JIKKO2").Value = txtYGAIB.Text
            DataGridView1.Rows(IDX).Cells("ZOGEN").Value = txtZOGEN.Text
            DataGridView1.Rows(IDX).Cells("BIKOU").Value = txtKIJI.Text.Replace(vbCrLf, "<>")
            isValueChg = False
            PTS.ShowMsg(6, "登録しました。", "データ処理")
        End If

    End Sub

    Private Sub cmbBUNRUI2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBUNRUI2.SelectedIndexChanged

        Dim drK() As DataRow
        Dim WHERE As String
        Dim cmbtxt As String
        Dim bunrui As String()

        If cmbBUNRUI2.SelectedIndex < 0 Then
            Return
        End If

        ' The item text is colon-separated, and its segment count decides which key columns are
        ' matched: "R1:X" (2 parts) matches ROOTNO only, 3 parts add BUNRUICD and 4 parts add
        ' NAMAE. Any other count leaves the text boxes untouched.
        cmbtxt = cmbBUNRUI2.SelectedItem

        WHERE = ""

        bunrui = cmbtxt.Split(":"c)

        If bunrui.Length = 2 Then
            WHERE = "ROOTNO='" & EscapeSql(bunrui(0)) & "'"
        ElseIf bunrui.Length = 3 Then
            WHERE = "ROOTNO='" & EscapeSql(bunrui(0)) & "' AND BUNRUICD='" & EscapeSql(bunrui(1)) & "'"
        ElseIf bunrui.Length = 4 Then
            WHERE = "ROOTNO='" & EscapeSql(bunrui(0)) & "' AND BUNRUICD='" & EscapeSql(bunrui(1)) & "' AND NAMAE='" & EscapeSql(bunrui(2)) & "'"
        Else
            Return
        End If


        ' Only the first matching row is used.
        drK = _dtKIJI.Select(WHERE)

        If drK.Length > 0 Then
            '該当データあり
            txtKIJI.Text = drK(0).Item("KIJI").ToString
            txtYGAIF.Text = drK(0).Item("JIKKO1").ToString
            txtYGAIB.Text = drK(0).Item("JIKKO2").ToString
            txtZOGEN.Text = drK(0).Item("ZOGEN").ToString
        Else
            '該当データなし
            txtKIJI.Text = ""
            txtYGAIF.Text = ""
            txtYGAIB.Text = ""
            txtZOGEN.Text = ""
        End If

        Dim drY() As DataRow
        Dim dt As New DataTable

        ' The grid's data source must be a DataTable. txtKAN, txtMITU and txtGAI take NIPPO, GENKA
        ' and GAICHUKINGAKU from the grid row whose NAMAE equals the item's second segment; for
        ' "R1:X" that is NAMAE='X'.
        dt = CType(DataGridView1.DataSource, DataTable)

        If bunrui.Length > 1 Then

            drY = dt.Select("NAMAE='" & EscapeSql(bunrui(1)) & "'")

            If drY.Length > 0 Then
                '該当データあり
                txtKAN.Text = drY(0).Item("NIPPO").ToString
                txtMITU.Text = drY(0).Item("GENKA").ToString
                txtGAI.Text = drY(0).Item("GAICHUKINGAKU").ToString
            Else
                '該当データなし
                txtKAN.Text = ""
                txtMITU.Text = ""
                txtGAI.Text = ""
            End If

        End If

    End Sub

#End Region

#Region " Excel出力機能 "  '-3

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        ' Only clicks on button columns in data rows act; RowIndex -1 is the header row.
        If TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1 Then

            Dim WHERE As String = ""
            Dim ROOTNO As String = ""
            Dim tmpWHERE As String = ""
            Dim dt As DataTable
            Dim vkey As String
            Dim j As Integer
            Dim cmbtxt As String = ""

            dt = New DataTable

            vkey = DataGridView1.Columns(e.ColumnIndex).Name

            Select Case vkey

                Case "SEL"
                    ' Selecting the matching combo item fires cmbBUNRUI2_SelectedIndexChanged,
                    ' which fills the boxes from _dtKIJI. The lines after the loop then overwrite
                    ' them with this grid row's values, so the grid's values win. If no item text
                    ' equals the row's NAMAE, the previous selection stays.
                    For j = 0 To cmbBUNRUI2.Items.Count - 1 Step 1

                        If DataGridView1.Rows(e.RowIndex).Cells("NAMAE").Value.ToString = cmbBUNRUI2.Items(j).ToString Then
                            cmbBUNRUI2.SelectedIndex = j
                            Exit For
                        End If

                    Next

                    txtYGAIF.Text = DataGridView1.Rows(e.RowIndex).Cells("JIKKO1").Value.ToString
                    txtYGAIB.Text = DataGridView1.Rows(e.RowIndex).Cells("JIKKO2").Value.ToString
                    txtZOGEN.Text = DataGridView1.Rows(e.RowIndex).Cells("ZOGEN").Value.ToString
                    ' The note is shown with real line breaks, reversing the "<>" storage form.
                    txtKIJI.Text = DataGridView1.Rows(e.RowIndex).Cells("BIKOU").Value.ToString.Replace("<>", vbCrLf)
                    txtGAI.Text = DataGridView1.Rows(e.RowIndex).Cells("GAICHUKINGAKU").Value.ToString
                    txtMITU.Text = DataGridView1.Rows(e.RowIndex).Cells("GENKA").Value.ToString
                    txtKAN.Text = DataGridView1.Rows(e.RowIndex).Cells("NIPPO").Value.ToString

            End Select

        End If

    End Sub

    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged

        ' The flag is set while this handler saves and while btnKIJI_ADD_Click writes saved values
        ' back, so changes made at those times are not saved a second time.
        If isValueChg = True Then
            Return
        End If

        isValueChg = True

        Dim JK1 As String
        Dim JK2 As String
        Dim ZG As String
        Dim BK As String

        Dim i As Integer = e.RowIndex

        JK1 = DataGridView1.Rows(e.RowIndex).Cells("JIKKO1").Value.ToString
        JK2 = DataGridView1.Rows(e.RowIndex).Cells("JIKKO2").Value.ToString
        ZG = DataGridView1.Rows(e.RowIndex).Cells("ZOGEN").Value.ToString
        BK = DataGridView1.Rows(e.RowIndex).Cells("BIKOU").Value.ToString

        ' Editing any cell saves all four values of the row, under the key of the combo item with
        ' the grid row's index.
        Call ADD_Data(i, BK, JK1, JK2, ZG)

        isValueChg = False

    End Sub

    Private Sub DataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        ' Handling DataError shows this message in place of the grid's default error dialog.
        PTS.ShowMsg(5, "入力データエラーです。登録できない形式での入力の可能性があります。", "登録エラー")
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        SaveFileDialog1.Filter = "xlsファイル|*.xls|すべてのファイル|*.*"
        ' The suggested file name includes the project name text; cancelling the dialog exports
        ' nothing.
        SaveFileDialog1.FileName = "実行予算完成工事原価_" & txtKENMEI.Text & ".xls"
        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If

        To_Excel(SaveFileDialog1.FileName)

    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ' Setting SelectedIndex to -1 fires the combo handler, which returns at once, so the boxes
        ' are cleared here explicitly.
        cmbBUNRUI2.SelectedIndex = -1
        txtMITU.Text = ""
        txtKAN.Text = ""
        txtGAI.Text = ""
        txtYGAIB.Text = ""
        txtYGAIF.Text = ""
        txtZOGEN.Text = ""
        txtKIJI.Text = ""

    End Sub

#End Region

End Class
