' Drives Excel through COM interop and also writes the estimate as a CSV text file. OpenExcel
' starts a hidden Excel instance and keeps the application, workbook collection, workbook, sheet
' collection and active sheet in the form's fields. Font_making, Draw_line, GetRange, Save and
' SaveAs act on those fields, so OpenExcel must run first and CloseExcel last; CloseExcel releases
' each COM reference from the sheet outward through ReleaseCom before quitting Excel. To_CSV does
' not touch Excel: three check boxes choose which sections it collects from the estimate header,
' the job item table and the detail view table, and it then appends all the lines to the chosen
' file in one pass.
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Data.oledb

Partial Public Class frmPrtDialog
    Inherits System.Windows.Forms.Form

    Private Enum PrtMode
        DATA
        FOOTER
        SPACE
        HEADER
        FINISH
        START
    End Enum

    Private Enum SHUKEIVIEW
        NotView
        ShosaiAdd
        ShosaiEndAdd
        ShukeiView
        KoujiLastAdd
    End Enum

    ''' <summary>
    ''' Like the three enums below, these values equal Excel's built-in constants, so Draw_line can
    ''' hand them straight to the Borders object with no conversion.
    ''' </summary>
    Public Enum XlBorderWeight
        xlHairline = 1
        xlMedium = -4138
        xlThick = 4
        xlThin = 2
    End Enum

    Public Enum XlBordersIndex
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeBottom = 9
        xlEdgeLeft = 7
        xlEdgeRight = 10
        xlEdgeTop = 8
        xlInsideHorizontal = 12
        xlInsideVertical = 11
    End Enum

    Public Enum XlDirection
        xlDown = -4121
        xlToLeft = -4159
        xlToRight = -4161
        xlUp = -4162
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
        xlDash = -4115
        xlDashDot = 4
        xlDashDotDot = 5
        xlDot = -4118
        xlDouble = -4119
        xlLineStyleNone = -4142
        xlSlantDashDot = 13
    End Enum

    ''' <summary>
    ''' To_CSV writes these fields unquoted, each on its own line of the cover section, and skips
    ''' only Tanto when it is empty.
    ''' </summary>
    Private Structure Jisha_joho
        Dim Name1 As String
        Dim tel As String
        Dim Daihyou As String
        Dim yuubin As String
        Dim address As String
        Dim Sonota1 As String
        Dim Sonota2 As String
        Dim ginkou As String
        Dim kouza As String
        Dim Tanto As String
    End Structure
    ''' <summary>
    ''' Every estimate value is kept as text; To_CSV converts SHOKEI and NEBIKI with CDec, so SHOKEI
    ''' must hold numeric text, and ZEIUSE selects tax-inclusive output only when it equals the
    ''' exact string "True".
    ''' </summary>
    Private Structure Mitu_joho
        Dim KENMEIID As String
        Dim KENMEI As String
        Dim KENMEIJUSHO As String
        Dim KENMEIBIKOU As String
        Dim TSAKI As String
        Dim TSAKITANTO As String
        Dim NEBIKI As String
        Dim SHOKEI As String
        Dim MITUDATE As String
        Dim JISHATANTO As String
        Dim YUKOKIGEN As String
        Dim ZEIUSE As String
    End Structure

    ''' <summary>
    ''' 表内-指定セル・フォント作成
    ''' </summary>
    ''' <param name="Moji">文字列</param>
    ''' <param name="Font_name">フォント名</param>
    ''' <param name="F_size">フォントサイズ</param>
    ''' <param name="RY">行位置</param>
    ''' <param name="CX">列位置</param>
    Public Sub Font_making(ByVal Moji As String, ByVal Font_name As String, ByVal F_size As Integer, ByVal RY As Integer, ByVal CX As Integer, ByVal Bfont As Boolean, ByVal intHorizon As Integer, Optional ByVal intLine As Excel.XlUnderlineStyle = Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        ' Writes to one cell of whatever sheet is active in _ExcelApp at call time, which can
        ' differ from _Sheet used by GetRange. intHorizon goes straight to HorizontalAlignment, so
        ' it must be an Excel alignment constant. A COM failure is reported through PTS.ShowMsg
        ' with its error code and is not rethrown, so the caller goes on to its next cell.
        Try
            With _ExcelApp
                .Cells(RY, CX).Value = Moji
                .Cells(RY, CX).Font.Name = Font_name
                .Cells(RY, CX).Font.Size = F_size
                .Cells(RY, CX).Font.Bold = Bfont
                .Cells(RY, CX).HorizontalAlignment = intHorizon
                .Cells(RY, CX).font.underline = intLine
            End With

        Catch ex As System.Runtime.InteropServices.COMException
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.ErrMsg, ex.ErrorCode & ex.ToString, "", "", "")
        End Try

    End Sub

    ''' <summary>
    ''' 表内-指定範囲・罫線作成
    ''' </summary>
    ''' <param name="Range_select">選択範囲 例"A1:K1"</param>
    ''' <param name="Cell_line">罫線位置</param>
    ''' <param name="Senshu">罫線種</param>
    ''' <param name="Futosa">罫線太さ</param>
    Public Sub Draw_line(ByVal Range_select As String, ByVal Cell_line As XlBordersIndex, ByVal Senshu As XlLineStyle, ByVal Futosa As XlBorderWeight)
        ' Selects the range first and then styles the Selection, so it moves the selection in the
        ' active sheet. It has no error handling, so a bad address such as an empty string raises
        ' a COMException to the caller.
        With _ExcelApp
            .Range(Range_select).Select()
            ' Each call changes only the one edge or inside line named by Cell_line, so boxing a
            ' range takes four calls with the four edge values.
            .Selection.Borders(Cell_line).weight = Futosa
            .Selection.Borders(Cell_line).LineStyle = Senshu
        End With
    End Sub

    ''' <summary>
    ''' 新しいブックを開く
    ''' </summary>
    Public Overridable Sub OpenExcel()
        ' Each call starts a separate Excel process; the fields assigned here are the only handles
        ' CloseExcel later releases.
        _ExcelApp = New Microsoft.Office.Interop.Excel.Application

        With _ExcelApp
            .Visible = False        '画面を表示しない
            .DisplayAlerts = False  '警告メッセージを非表示にする

            _Books = .Workbooks

            ' Add creates a blank workbook, and _Sheet then takes its active sheet, the first
            ' sheet of that new workbook.
            _Book = _Books.Add()
            _Sheets = _Book.Sheets
            _Sheet = .ActiveSheet
        End With
    End Sub

    ''' <summary>
    ''' 開いたファイルを閉じる
    ''' </summary>
    Public Overridable Sub CloseExcel()
        '開放漏れを防ぐためこのような記述を行う

        ReleaseCom(_Range)
        ReleaseCom(_Range2)
        ' Children go first: ranges and sheets are released before the workbook closes, and the
        ' workbook before Excel quits, since a live child reference keeps its parent alive.
        ReleaseCom(_Sheet)
        ReleaseCom(_Sheets)
        '終了
        Try
            ' False closes without saving, so unsaved edits are lost unless Save or SaveAs ran
            ' first. Failures here and in Quit go only to debug output, so the remaining releases
            ' still run.
            _Book.Close(False)
        Catch ex As Exception
            Debug.WriteLine(ex.ToString())
        End Try

        ReleaseCom(_Book)
        ReleaseCom(_Books)
        Try
            _ExcelApp.Quit()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString())
        End Try
        ReleaseCom(_ExcelApp)

        ' Collecting and waiting for finalizers frees COM wrappers made for temporaries that were
        ' never stored in a field, such as the Cells objects in Font_making; without this the
        ' Excel process can stay alive after Quit.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>
    ''' COMオブジェクトの参照カウンタを解放する
    ''' </summary>
    ''' <param name="o">COMオブジェクト</param>
    Private Sub ReleaseCom(ByVal o As Object)
        ' A field that was never assigned, such as _Range when only OpenExcel ran, arrives as
        ' Nothing and is skipped.
        If o Is Nothing Then
            Exit Sub
        End If

        Dim cnt As Integer
        ' ReleaseComObject returns the count left on the wrapper, so looping until it reaches 0
        ' drops every reference taken through it; a count of 3 takes three passes. Any exception,
        ' such as an object that is not a COM object, is logged and ends the loop.
        Do
            Try
                cnt = Runtime.InteropServices.Marshal.ReleaseComObject(o)
            Catch ex As Exception
                Debug.WriteLine(ex.ToString())
                Exit Do
            End Try
        Loop While cnt > 0

        o = Nothing
    End Sub

    ''' <summary>
    ''' 指定された単一のCellを示すRangeオブジェクトを取得します
    ''' </summary>
    ''' <param name="row">行番号(No.が1の場合は1)</param>
    ''' <param name="column">列番号(No.が1の場合は1)</param>
    ''' <returns>Rangeオブジェクト</returns>
    Public Overridable Function GetRange(ByVal row As Integer, ByVal column As Integer) As Microsoft.Office.Interop.Excel.Range
        ' Using the same cell as both corners yields a one-cell Range on the sheet captured by
        ' OpenExcel; indices are 1-based, so row 0 or column 0 raises an error.
        Return _Sheet.Range(_Sheet.Cells(row, column), _Sheet.Cells(row, column))
    End Function

    ''' <summary>
    ''' 指定された複数の範囲を示すRangeオブジェクトを取得します
    ''' </summary>
    ''' <param name="row">行番号(No.が1の場合は1)</param>
    ''' <param name="column">列番号(No.が1の場合は1)</param>
    ''' <param name="row2">行番号(No.が1の場合は1)</param>
    ''' <param name="column2">列番号(No.が1の場合は1)</param>
    ''' <returns>Rangeオブジェクト</returns>
    Public Overridable Function GetRange(ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer) As Microsoft.Office.Interop.Excel.Range
        ' The corners may come in either order and Excel forms the covering rectangle; (1,1,3,2)
        ' gives A1:B3.
        Return _Sheet.Range(_Sheet.Cells(row, column), _Sheet.Cells(row2, column2))
    End Function

    ''' <summary>
    ''' 開いているExcelファイルを同名で保存します
    ''' </summary>
    Public Overridable Sub Save()
        ' Needs OpenExcel first; before that _Book is Nothing and the call fails with a
        ' NullReferenceException.
        _Book.Save()
    End Sub

    ''' <summary>
    ''' 開いているExcelファイルを新しい名前で保存します
    ''' </summary>
    ''' <param name="filePath">保存するファイルの名前</param>
    Public Overridable Sub SaveAs(ByVal filePath As String)
        _Book.SaveAs(filePath)
    End Sub

    ''' <summary>Quotes a CSV field only when it holds a comma, a quote or a line break.</summary>
    Private Shared Function CsvField(ByVal value As String) As String
        ' Text holding none of the four characters passes through unchanged; a,b becomes "a,b",
        ' and say "hi" becomes "say ""hi""" with each inner quote doubled. The value must not be
        ' Nothing, because IndexOfAny is called on it.
        If value.IndexOfAny(New Char() {","c, Chr(34), ControlChars.Cr, ControlChars.Lf}) < 0 Then Return value
        Return Chr(34) & value.Replace(Chr(34), Chr(34) & Chr(34)) & Chr(34)
    End Function

    ''' <summary>
    ''' CSVファイルの出力処理（工事データー＋表紙データ情報）
    ''' </summary>
    ''' <param name="fileName">出力ファイル名</param>
    Public Sub To_CSV(ByVal fileName As String)
        ' Both counters start at 0; cntKouji numbers children within one parent and cntShosai
        ' numbers parents in the job item section.
        Dim cntKouji As Integer
        Dim cntShosai As Integer

        Me.Cursor = Cursors.WaitCursor

        ' Every output line is gathered here and written only at the end, so an exception while
        ' building the lines leaves the file untouched.
        Dim arr As New ArrayList
        Dim strPrt As String

        '印字処理================================
        lblSTATUS.Text = "CSV出力処理開始..."
        '------------------------------------------------
        'ヘッダー出力
        '-------------------------------------------------
        If chkHYOSHI.Checked Then
            lblSTATUS.Text = "表紙データ出力中..."
            ' Progress moves to 25, 60, 80 and 95 as each stage starts, and Refresh repaints the
            ' label and bar because the work runs inside this event-driven form method.
            ProgressBar1.Value = 25
            Me.Refresh()
            arr.Add("御見積書,No." & Me.MITU.KENMEIID)
            arr.Add(Me.MITU.MITUDATE)
            arr.Add(Me.MITU.TSAKI & " " & Me.MITU.TSAKITANTO & "様")
            arr.Add("御照会の件、下記の通り御見積申し上げます。")
            arr.Add("工事名称," & Me.MITU.KENMEI)
            arr.Add("工事場所," & Me.MITU.KENMEIJUSHO)
            arr.Add("備考など," & Me.MITU.KENMEIBIKOU)

            strPrt = ""
            ' A discount that is not a positive number counts as 0, as in the Excel export.
            ' Example: SHOKEI 100000 and NEBIKI 10000 give (100000 - 10000) * 0.05 = 4500.
            If Not (IsNumeric(Me.MITU.NEBIKI) AndAlso CDec(Me.MITU.NEBIKI) > 0) Then Me.MITU.NEBIKI = "0"
            Dim stShohi As String = PTS.CKanmaI((CDec(Me.MITU.SHOKEI) - CDec(Me.MITU.NEBIKI)) * 0.05)
            If Me.MITU.ZEIUSE = "True" Then
                ' The #,##0 format adds thousands separators, so the amount is wrapped in quotes
                ' to stay one CSV field; SHOKEI 100000 and NEBIKI 10000 without tax print
                ' "90,000"(税別).
                strPrt = Chr(34) & (CDec(Me.MITU.SHOKEI) - CDec(Me.MITU.NEBIKI) + CDec(stShohi)).ToString("#,##0") & Chr(34) & "(税込み)"
            Else
                strPrt = Chr(34) & (CDec(Me.MITU.SHOKEI) - CDec(Me.MITU.NEBIKI)).ToString("#,##0") & Chr(34) & "(税別)"
            End If
            arr.Add("金額," & strPrt)
            ' ZEIUSE is compared as text, so any value other than "True", including empty, takes
            ' the tax-excluded wording and omits the tax line.
            If Me.MITU.ZEIUSE = "True" Then
                arr.Add("※上記金額は消費税込みの金額です")
                arr.Add("消費税," & Chr(34) & stShohi & Chr(34))
            Else
                arr.Add("※上記金額には消費税は含まれておりません")
            End If

            arr.Add("見積り有効期限," & Me.MITU.YUKOKIGEN & "まで")
            arr.Add(Me.jisha.yuubin)
            arr.Add(Me.jisha.address)
            arr.Add(Me.jisha.Name1)
            arr.Add(Me.jisha.Daihyou)
            ' Only the person-in-charge line is conditional; the other company lines are written
            ' even when empty, leaving blank lines.
            If Me.jisha.Tanto <> "" Then
                arr.Add("担当者," & Me.jisha.Tanto)
            End If
            arr.Add("TEL:" & Me.jisha.tel)
            arr.Add(Me.jisha.Sonota2)
            arr.Add("内訳")
            arr.Add("名称,数量,単位,金額,")
            arr.Add("別紙内訳書通り,,," & Chr(34) & Me.MITU.SHOKEI & Chr(34))
            arr.Add("出精値引き,,,▲" & Chr(34) & Me.MITU.NEBIKI & Chr(34))
            ' The total repeats SHOKEI minus NEBIKI, using NEBIKI after any reset to "0" above.
            arr.Add("合計,,," & Chr(34) & PTS.CKanmaI(CDec(Me.MITU.SHOKEI) - CDec(Me.MITU.NEBIKI)) & Chr(34))
            arr.Add("")
        End If

        '-------------------------------------------------
        '工事項目のCSV処理
        '-------------------------------------------------
        Dim iPrt As Integer
        ' Rows must be in display order with each parent followed by its children, because
        ' numbering depends only on that order.
        If Me.CHKKOUJI.Checked Then

            lblSTATUS.Text = "工事項目データ出力中..."
            ProgressBar1.Value = 60
            Me.Refresh()

            Dim KingakuSum As Decimal = 0                   '小工事、　大工事で使用
            Dim koumokuIID As String
            Dim OyaID As String
            Dim NAMAE As String
            Dim KINGAKU As String
            Dim MODE As String
            Dim VIEWNO As String
            Dim AUTONO As String
            Dim PrtKoumoku As String

            arr.Add("工事項目内訳書,No.(" & Me.MITU.KENMEIID & ")")
            arr.Add("工事項目名,数量,単位,単価,金額,備考")

            For iPrt = 0 To Me._dtKoujiKoumoku.Rows.Count - 1
                OyaID = ""
                NAMAE = ""
                KINGAKU = ""
                MODE = ""       'データーセットタイプ  Mode=BETUの処理はここにいれる
                VIEWNO = ""
                AUTONO = ""
                koumokuIID = ""

                koumokuIID = Me._dtKoujiKoumoku.Rows(iPrt).Item("IID").ToString    'idx
                OyaID = Me._dtKoujiKoumoku.Rows(iPrt).Item("OYAID").ToString
                NAMAE = Me._dtKoujiKoumoku.Rows(iPrt).Item("NAMAE").ToString
                ' KINGAKU holds the text returned by PTS.CKanmaI and is converted to a number when
                ' added to KingakuSum below, so it must stay parseable as a number.
                KINGAKU = PTS.CKanmaI(Me._dtKoujiKoumoku.Rows(iPrt).Item("KINGAKU").ToString)
                MODE = Me._dtKoujiKoumoku.Rows(iPrt).Item("MODE").ToString
                VIEWNO = Me._dtKoujiKoumoku.Rows(iPrt).Item("VIEWNO").ToString
                AUTONO = Me._dtKoujiKoumoku.Rows(iPrt).Item("AUTONO").ToString

                PrtKoumoku = ""
                '　ここが表示の主ルーチン

                'OyaIDが""  ．小を大にする
                If MODE = "BETU" Then
                Else
                    KingakuSum = KingakuSum + KINGAKU

                    ' A row with a parent ID is a child: it takes the next child number and a
                    ' leading empty column to indent it. A parent resets that counter, so parent 1
                    ' has children 1 and 2, and parent 2 starts again at child 1.
                    If OyaID <> "" Then                '小
                        cntKouji = cntKouji + 1   '小工事番号
                        arr.Add("," & GetNo(cntKouji, 2) & "．," & NAMAE & PrtKoumoku & ",1,式," & Chr(34) & KINGAKU & Chr(34))
                    Else                                '大
                        '小工事番号を「０」クリアー
                        cntKouji = 0
                        cntShosai = cntShosai + 1
                        arr.Add(GetNo(cntShosai, 1) & "．," & NAMAE & PrtKoumoku & ",,1,式," & Chr(34) & KINGAKU & Chr(34))
                    End If

                End If

                '合計行
                If iPrt >= Me._dtKoujiKoumoku.Rows.Count - 1 Then
                    arr.Add("合計,,1,式," & Chr(34) & PTS.CKanmaI(KingakuSum) & Chr(34))
                End If
            Next
            arr.Add("")
        End If

        '-------------------------------------------------
        '詳細データーのCSV処理
        '-------------------------------------------------
        If Me.CHKSHOSAI.Checked Then
            lblSTATUS.Text = "詳細データ出力中..."
            ProgressBar1.Value = 80
            Me.Refresh()

            ' TotalKingakuCount sums the detail subtotals of all non-BETU items into the grand
            ' total.
            Dim TotalKingakuCount As Decimal = 0
            Dim shosaimeisaiNo As Integer = 0
            Dim settimeisaiNo As Integer = 0

            Dim koumokuIID As String
            Dim OyaID As String
            Dim NAMAE As String
            Dim KINGAKU As String
            Dim MODE As String
            Dim VIEWNO As String
            Dim AUTONO As String

            arr.Add("見積り明細,No.(" & Me.MITU.KENMEIID & ")")
            arr.Add("品名･規格,数量,単位,単価,金額,備考")

            ' 工事項目行表示ループ
            For iPrt = 0 To Me._dtKoujiKoumoku.Rows.Count - 1
                koumokuIID = ""
                OyaID = ""
                NAMAE = ""
                KINGAKU = ""
                MODE = ""       'データーセットタイプ  Mode=BETUの処理はここにいれる
                VIEWNO = ""
                AUTONO = ""

                koumokuIID = Me._dtKoujiKoumoku.Rows(iPrt).Item("IID").ToString
                OyaID = Me._dtKoujiKoumoku.Rows(iPrt).Item("OYAID").ToString
                NAMAE = Me._dtKoujiKoumoku.Rows(iPrt).Item("NAMAE").ToString
                KINGAKU = Me._dtKoujiKoumoku.Rows(iPrt).Item("KINGAKU").ToString
                MODE = Me._dtKoujiKoumoku.Rows(iPrt).Item("MODE").ToString
                VIEWNO = Me._dtKoujiKoumoku.Rows(iPrt).Item("VIEWNO").ToString
                AUTONO = Me._dtKoujiKoumoku.Rows(iPrt).Item("AUTONO").ToString

                If OyaID <> "" Then                '小
                    settimeisaiNo = settimeisaiNo + 1
                    arr.Add("," & GetNo(settimeisaiNo, 2) & "．," & NAMAE & ",1,式," & Chr(34) & KINGAKU & Chr(34))
                Else                                '大

                    '小工事明細番号を初期化
                    settimeisaiNo = 0
                    ' A BETU parent is labelled as a separate sheet instead of numbered, so the
                    ' parent numbering skips it.
                    If MODE = "BETU" Then
                        arr.Add("（別紙）．," & NAMAE & ",,1,式," & Chr(34) & KINGAKU & Chr(34))
                    Else
                        shosaimeisaiNo = shosaimeisaiNo + 1
                        arr.Add(GetNo(shosaimeisaiNo, 1) & "．," & NAMAE & ",,1,式," & Chr(34) & KINGAKU & Chr(34))
                    End If
                End If

                '明細データ出力
                Dim meisaiRows As DataRow() = Me._ViewDT.Select( _
                    "KID='" & koumokuIID.Replace("'", "''") & "' AND (DELMARK IS NULL OR DELMARK='')")

                ' The rows above match KID to this item's IID, with single quotes doubled so a
                ' quote in the ID cannot end the filter literal, and rows whose DELMARK is set are
                ' left out. dKingaku restarts at 0 for every item.
                Dim dKingaku As Decimal = 0                     '明細金額の集計用

                Dim HINMEI As String
                Dim KIKAKU As String
                Dim TANI As String
                Dim SURYOStr As String
                Dim TANKAStr As String
                Dim Memo As String
                Dim Dsuryo As Decimal = 1
                Dim DTANKA As Decimal = 1

                For j As Integer = 0 To meisaiRows.Length - 1
                    HINMEI = ""
                    KIKAKU = ""
                    TANI = ""
                    SURYOStr = ""
                    TANKAStr = ""
                    Memo = ""

                    ' "<>" in stored text marks a line break; once restored, CsvField quotes the
                    ' value so the break stays inside one field. TANI is written without quoting.
                    Memo = CsvField(meisaiRows(j).Item("BIKOU").ToString.Replace("<>", ControlChars.NewLine))
                    HINMEI = CsvField(meisaiRows(j).Item("NAMAE").ToString.Replace("<>", ControlChars.NewLine))
                    KIKAKU = CsvField(meisaiRows(j).Item("KIKAKU").ToString.Replace("<>", ControlChars.NewLine))
                    TANI = meisaiRows(j).Item("TANI").ToString
                    SURYOStr = PTS.CKanmaDEC(meisaiRows(j).Item("SURYO").ToString, Dsuryo, Me._SURYOKETA, PTSClass2005.PTSClass.MARUME.ROUNDDOWN)
                    TANKAStr = PTS.CKanmaDEC(meisaiRows(j).Item("VIEWTANKA").ToString, DTANKA, Me._TANKAKETA, PTSClass2005.PTSClass.MARUME.ROUNDDOWN)

                    ' The amount column is filled only when both formatted strings read as
                    ' numbers; otherwise it shows ----- and the line adds nothing to dKingaku.
                    If IsNumeric(SURYOStr) And IsNumeric(TANKAStr) Then
                        arr.Add(HINMEI & "," & KIKAKU & "," & Chr(34) & SURYOStr & Chr(34) & "," & Chr(34) & TANKAStr & Chr(34) & "," & Chr(34) & PTS.CKanmaDEC(SURYOStr, TANKAStr, PTSClass2005.PTSClass.MARUMEKETA.SHOSU1, PTSClass2005.PTSClass.MARUME.ROUNDDOWN) & Chr(34) & "," & Memo)
                        ' Each line amount is rounded to a whole number, with halves going to
                        ' even, so a line of 12.5 adds 12 and one of 13.5 adds 14.
                        dKingaku = dKingaku + Math.Round(CDec(PTS.CKanmaDEC(SURYOStr, TANKAStr, PTSClass2005.PTSClass.MARUMEKETA.SHOSU1, PTSClass2005.PTSClass.MARUME.ROUNDDOWN)))

                    Else
                        arr.Add(HINMEI & "," & KIKAKU & "," & Chr(34) & SURYOStr & Chr(34) & "," & Chr(34) & TANKAStr & Chr(34) & ",-----," & Memo)
                    End If
                Next
                ' A parent with no detail amount gets no subtotal line, while a child always gets
                ' one, even at 0.
                If OyaID = "" And dKingaku = 0 Then
                    Continue For
                End If

                ' BETU subtotals appear in parentheses and stay out of TotalKingakuCount, so the
                ' grand total covers only regular items.
                If MODE = "BETU" Then
                    arr.Add(NAMAE & ",合 計(別紙扱い)," & Chr(34) & "( " & PTS.CKanmaI(dKingaku) & " )" & Chr(34))
                Else
                    arr.Add(NAMAE & ",合 計," & Chr(34) & PTS.CKanmaI(dKingaku) & Chr(34))
                    TotalKingakuCount = TotalKingakuCount + dKingaku
                End If
            Next
            ' The grand total is written once after all items, even when it is 0.
            arr.Add("総合計," & Chr(34) & PTS.CKanmaI(TotalKingakuCount) & Chr(34))
        End If
        Me.Refresh()
        '------------------------------------------------
        'ファイル処理
        '-------------------------------------------------
        lblSTATUS.Text = "ファイル出力中です"
        ProgressBar1.Value = 95
        Me.Refresh()
        ' With no section checked the list is empty, nothing is written, and the completion
        ' message still appears.
        If arr.Count > 0 Then
            Dim sw As StreamWriter = Nothing
            Try
                ' True opens the file for appending, so exporting twice to the same name adds a
                ' second copy below the first; Encoding.Default writes in the system's ANSI code
                ' page.
                sw = New StreamWriter(fileName, True, System.Text.Encoding.Default)

                For i As Integer = 0 To arr.Count - 1
                    sw.WriteLine(arr(i))
                Next
            Catch ex As Exception
                ' Exit Sub still runs the Finally block, so the writer is closed after a write
                ' error, and the cursor is restored here first.
                PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.ErrMsg, "ファイル処理エラーです。" & ex.ToString, "エラー", "", "")
                Me.Cursor = Cursors.Default
                Exit Sub
            Finally
                If sw Is Nothing Then
                Else
                    sw.Close()
                End If
            End Try
        End If

        lblSTATUS.Text = "出力終了しました！"
        ProgressBar1.Value = 100
        PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Info, "出力完了です ！", "", "エクスポート処理", "")

        Me.Cursor = Cursors.Default

    End Sub

End Class
