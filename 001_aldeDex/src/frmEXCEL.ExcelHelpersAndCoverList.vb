' Drives Excel through COM interop and fills a list grid of cover records. OpenExcel starts a
' hidden Excel instance with one new workbook and keeps the workbook, sheet collection and active
' sheet in the fields below. Font_making, Draw_line and GetRange then act on that instance, and
' Save or SaveAs write the book. CloseExcel must follow to release each COM reference, close the
' book without saving and quit Excel. BindData turns the rows of _dtHYOSHI, with partner names
' looked up in _dtTSAKIM, into a display table for DataGridView1, whose SEL button column copies
' the chosen cover number into txtHNO.
Imports System.Reflection
Imports PTSClass2005

Partial Public Class frmEXCEL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' COM references are held in fields so that CloseExcel can release each one; they stay Nothing
    ''' until assigned, and ReleaseCom skips Nothing.
    ''' </summary>
    Private _Books As Microsoft.Office.Interop.Excel.Workbooks
    Private _Book As Microsoft.Office.Interop.Excel.Workbook
    Private _Sheets As Microsoft.Office.Interop.Excel.Sheets
    Private _Sheet As Microsoft.Office.Interop.Excel.Worksheet
    Private _Range As Microsoft.Office.Interop.Excel.Range
    Private _Range2 As Microsoft.Office.Interop.Excel.Range

    '自社情報
    Private Structure Jisha_joho
        Dim Name1 As String '会社名称
        Dim tel As String   'TEL
        Dim Daihyou As String
        Dim yuubin As String
        Dim address As String
        Dim Sonota1 As String
        Dim Sonota2 As String
        Dim ginkou As String
        Dim kouza As String
        Dim Tanto As String
    End Structure

    Private Structure Mitu_joho
        Dim KENMEIID As String '案件ID
        Dim KENMEI As String '案件
        Dim KENMEIJUSHO As String '案件所在地
        Dim KENMEIBIKOU As String
        Dim TSAKI As String '提出先
        Dim TSAKITANTO As String '提出先担当
        Dim NEBIKI As String '値引き
        Dim SHOKEI As String
        Dim MITUDATE As String
        Dim JISHATANTO As String
        Dim YUKOKIGEN As String
        Dim ZEIUSE As String
    End Structure


    '線の太さ指定のための列挙型
    Public Enum XlBorderWeight
        ''' <summary>
        ''' These numbers match Excel's own border-weight constants, so Draw_line can pass them
        ''' straight to Border.Weight.
        ''' </summary>
        xlHairline = 1
        xlMedium = -4138
        xlThick = 4
        xlThin = 2
    End Enum

    '罫線設定場所のための列挙型
    Public Enum XlBordersIndex
        ''' <summary>
        ''' These values are Excel's border index constants and go straight to Borders(); 7 to 10
        ''' select the left, top, bottom and right outer edges of the whole range.
        ''' </summary>
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeBottom = 9
        xlEdgeLeft = 7
        xlEdgeRight = 10
        xlEdgeTop = 8
        xlInsideHorizontal = 12
        xlInsideVertical = 11
    End Enum

    ' セルの移動方向を表す際に利用される列挙型
    Public Enum XlDirection
        xlToLeft = -4159
        xlToRight = -4161
        xlUp = -4162
        xlDown = -4121
    End Enum

    ' 罫線の種類を表す列挙体
    Public Enum XlLineStyle
        ''' <summary>
        ''' These values are Excel's line-style constants and are assigned directly to
        ''' Border.LineStyle; xlLineStyleNone removes an existing line.
        ''' </summary>
        xlContinuous = 1 '実線
        xlDash = -4115
        xlDashDot = 4
        xlDashDotDot = 5
        xlDot = -4118
        xlDouble = -4119
        xlLineStyleNone = -4142
        xlSlantDashDot = 13
    End Enum

    ''' <summary>
    ''' フォントの設定
    ''' </summary>
    ''' <param name="Moji">文字列</param>
    ''' <param name="Font_name">フォント名</param>
    ''' <param name="F_size">フォントサイズ</param>
    ''' <param name="intHorizon">-4108(xlHAlignCenter),-4152(右寄せ)</param>
    Public Sub Font_making(ByVal Moji As String, ByVal Font_name As String, _
                           ByVal F_size As Integer, ByVal RY As Integer, _
                           ByVal CX As Integer, Optional ByVal Bfont As Boolean = False, Optional ByVal intHorizon As Integer = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignGeneral, Optional ByVal intLine As Microsoft.Office.Interop.Excel.XlUnderlineStyle = Microsoft.Office.Interop.Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        ' 取得した文字列をExcelへの書き出し
        Try
            With _ExcelApp
                ' RY is the row and CX the column, both 1-based as Excel cells are. Each setting
                ' goes through _ExcelApp.Cells, so it hits the active sheet, not necessarily
                ' _Sheet.
                .Cells(RY, CX).Value = Moji
                .Cells(RY, CX).Font.Name = Font_name
                .Cells(RY, CX).Font.Size = F_size
                .Cells(RY, CX).Font.Bold = Bfont
                .Cells(RY, CX).HorizontalAlignment = intHorizon
                .Cells(RY, CX).font.underline = intLine
            End With
        Catch eX As Runtime.InteropServices.COMException
            ' Only COM errors are caught here; any other exception reaches the caller. The error
            ' code is joined in front of the full exception text.
            PTS.ShowMsg(PTSClass.MsgType.ERR, eX.ErrorCode & eX.ToString, "", "", "")
        End Try

    End Sub


    ''' <summary>
    ''' 罫線の引く範囲.罫線場所,線の種類,線の太さを指定する
    ''' </summary>
    Public Sub Draw_line(ByVal Range_select As String, _
                          ByVal Cell_line As XlBordersIndex, _
                          ByVal Senshu As XlLineStyle, _
                          ByVal Futosa As XlBorderWeight)

        ' Range_select is an A1-style address such as "A1:D5". The range is selected and Borders
        ' is read from Selection, so the current selection changes and the address must lie on the
        ' active sheet. No handler is present, so COM errors reach the caller.
        With _ExcelApp

            '罫線の範囲を指定する
            .Range(Range_select).Select()

            '罫線場所指定

            'Cell_line=上下左右:(7/8/9/10)
            Dim border As Object
            With .Selection

                ' Only one edge is set per call: xlEdgeBottom (9) on "A1:D1" draws a single line
                ' under the whole range, with no lines between its cells.
                border = .Borders(Cell_line)
            End With

            'Futosa=xlHairline/xlThin/xlThick/xlMedium
            border.Weight = Futosa

            '罫線の種類指定
            'Senshu=xlDouble .. (2重線)
            '      =xlContinuous .. (実線)
            border.LineStyle = Senshu


        End With

    End Sub



    Public Overridable Sub OpenExcel()
        ' A new Application object starts its own Excel instance. Keeping it hidden with alerts
        ' off stops dialogs from blocking automation; for example, SaveAs then overwrites an
        ' existing file without asking.
        _ExcelApp = New Microsoft.Office.Interop.Excel.Application

        _ExcelApp.Visible = False
        _ExcelApp.DisplayAlerts = False
        _Books = _ExcelApp.Workbooks
        _Book = _Books.Add()
        _Sheets = _Book.Sheets
        ' _Sheet is the sheet that is active right after the workbook is added, and it is the
        ' sheet GetRange reads from.
        _Sheet = _ExcelApp.ActiveSheet
    End Sub

    Public Overridable Sub CloseExcel()
        ' References are released from child to parent: ranges, then sheets, then the workbook
        ' after it is closed, and the Excel application last.
        ReleaseCom(_Range)
        ReleaseCom(_Range2)
        ReleaseCom(_Sheet)
        ReleaseCom(_Sheets)
        Try
            '注意：ReleaseCom(_Book) のみではエクセルは終了できない。
            'Book.Close(Missing.Value, Missing.Value, Missing.Value) を入れないと、
            '最後のＥｘｃｅｌが残ってしまう。
            _Book.Close(False, Missing.Value, Missing.Value)
        Catch ex As Exception
            Debug.WriteLine(ex.ToString())
        End Try
        ReleaseCom(_Book)
        ReleaseCom(_Books)
        Try
            ' Quit is wrapped so that a failure here still lets the application reference be
            ' released below.
            _ExcelApp.Quit()
        Catch ex As Exception
            Debug.WriteLine(ex.ToString())
        End Try
        ReleaseCom(_ExcelApp)

        ' Collecting and waiting for finalizers frees runtime wrappers that were never stored,
        ' such as those made by .Cells calls, so the Excel process can exit.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    ''' <summary>
    ''' ReleaseComObject returns the wrapper's remaining reference count, so the loop repeats until
    ''' it reaches 0. If a call throws, for example because the object is not a COM object, the
    ''' error is logged and the loop stops.
    ''' </summary>
    Private Sub ReleaseCom(ByVal o As Object)
        If (o Is Nothing) Then
            Exit Sub
        End If
        Dim result As Integer
        Do
            Try
                result = System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
            Catch ex As Exception
                Debug.WriteLine(ex.ToString())
                Exit Do
            Finally
            End Try
        Loop While (result > 0)
        o = Nothing
    End Sub

    Public Overridable Function GetRange(ByVal row As Integer, ByVal column As Integer) As Microsoft.Office.Interop.Excel.Range
        ' Using the same cell for both corners gives a one-cell range; GetRange(2, 3) is C2.
        Return _Sheet.Range(_Sheet.Cells(row, column), _Sheet.Cells(row, column))
    End Function

    Public Overridable Function GetRange(ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer) As Microsoft.Office.Interop.Excel.Range
        ' The two cells are opposite corners, so GetRange(1, 1, 3, 2) covers A1:B3.
        Return _Sheet.Range(_Sheet.Cells(row, column), _Sheet.Cells(row2, column2))
    End Function

    Public Overridable Sub Save()
        _Book.Save()
    End Sub

    Public Overridable Sub SaveAs(ByVal filePath As String)
        _Book.SaveAs(filePath)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' グリッド一覧データ取得
    ''' </summary>
    Private Sub BindData()

        '表示項目設定
        Dim ColData() As ColData
        Dim icnt As Integer = 0
        ' The array is sized generously while icnt counts the columns that are actually defined.
        ' ReDim Preserve below trims it to those seven entries, indices 0 to 6.
        ReDim ColData(99)
        With ColData(icnt) : .setProperty("HYOUSHINO", "表紙No", 70, pubModule.ColData.TYPES.str, False, True, False) : End With
        icnt += 1
        With ColData(icnt) : .setProperty("MDATE", "見積り日", 90, pubModule.ColData.TYPES.str, False, True, False) : End With
        icnt += 1
        With ColData(icnt) : .setProperty("TSAKI", "提出先", 140, pubModule.ColData.TYPES.str, False, True, False) : End With
        icnt += 1
        With ColData(icnt) : .setProperty("KINGAKU", "金額", 90, pubModule.ColData.TYPES.str, False, True, False) : End With
        icnt += 1
        With ColData(icnt) : .setProperty("NEBIKI", "値引き", 90, pubModule.ColData.TYPES.str, False, True, False) : End With
        icnt += 1
        With ColData(icnt) : .setProperty("TOTAL", "合計", 90, pubModule.ColData.TYPES.str, False, True, False) : End With
        icnt += 1
        With ColData(icnt) : .setProperty("AUTONO", "ｼｽﾃﾑID", 60, pubModule.ColData.TYPES.str, False, True, False) : End With
        icnt += 1

        ReDim Preserve ColData(icnt - 1)

        Try
            '表示レイアウト作成
            Dim dt As New DataTable
            ' Headers and column names are built in the same order as the DataTable columns, and
            ' PTS.GridBind receives both arrays.
            Dim strColHead(ColData.Length - 1), strColName(ColData.Length - 1) As String
            For i As Integer = 0 To ColData.Length - 1
                dt.Columns.Add(ColData(i).COLNAME)
                strColHead(i) = ColData(i).GetColText
                strColName(i) = ColData(i).COLNAME
            Next
            Dim SYOUSAI_dr As DataRow

            For i As Integer = 0 To _dtHYOSHI.Rows.Count - 1

                SYOUSAI_dr = dt.NewRow

                SYOUSAI_dr("HYOUSHINO") = _dtHYOSHI.Rows(i).Item("HYOUSHINO").ToString
                SYOUSAI_dr("MDATE") = _dtHYOSHI.Rows(i).Item("MDATE").ToString
                '取引先を取得
                Dim DT_TRI() As DataRow
                ' Single quotes are doubled so that the value is a valid DataTable.Select string
                ' literal; O'Neil becomes 'O''Neil'. Only the first match is used. With no match,
                ' the TSAKI cell stays empty.
                DT_TRI = _dtTSAKIM.Select("IID='" & _dtHYOSHI.Rows(i).Item("TSAKI").ToString().Replace("'", "''") & "'")
                If (DT_TRI.Length > 0) Then
                    SYOUSAI_dr("TSAKI") = _dtHYOSHI.Rows(i).Item("TSAKI").ToString() & ":" & DT_TRI(0).Item("NAMAE").ToString()
                End If
                Dim intKINGAKU As Integer
                Dim intNEBIKI As Integer
                ' A non-numeric amount, including an empty one, is counted as 0 instead of raising
                ' an error.
                If (IsNumeric(_dtHYOSHI.Rows(i).Item("KINGAKU").ToString())) Then
                    intKINGAKU = PTS.CKanmaI(_dtHYOSHI.Rows(i).Item("KINGAKU").ToString())
                Else
                    intKINGAKU = 0
                End If
                If (IsNumeric(_dtHYOSHI.Rows(i).Item("NEBIKI").ToString())) Then
                    intNEBIKI = PTS.CKanmaI(_dtHYOSHI.Rows(i).Item("NEBIKI").ToString())
                Else
                    intNEBIKI = 0
                End If

                SYOUSAI_dr("KINGAKU") = intKINGAKU  '金額
                SYOUSAI_dr("NEBIKI") = intNEBIKI  '値引き
                ' TOTAL is the amount minus the discount; KINGAKU 10000 and NEBIKI 500 give 9500
                ' before it is passed to PTS.CKanmaI.
                SYOUSAI_dr("TOTAL") = PTS.CKanmaI(CStr(intKINGAKU - intNEBIKI))
                SYOUSAI_dr("AUTONO") = _dtHYOSHI.Rows(i).Item("AUTONO").ToString()

                dt.Rows.Add(SYOUSAI_dr)

            Next

            'グリッドに反映する
            PTS.GridBind(dt, DataGridView1, strColHead, True, True, strColName, False, False, True)
        Catch ex As Exception
            ' Any failure while building or binding is logged and shown to the user, and the grid
            ' keeps whatever it showed before.
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass.MsgType.ERR, ex.ToString, "表紙データ取得エラー", "", "")
        End Try
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, _
                                               ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' A RowIndex of -1 is the header row, so header clicks and clicks on non-button columns
        ' are ignored.
        If TypeOf DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1 Then

            Dim HYOUSHINO As String = ""
            Dim MITUMORIDATE As String = ""
            Dim KENMEI As String = ""   '案件名
            Dim SEIKYUUNO As String = ""
            Dim dt As New DataTable


            '選択されたデータを、データグリッドビューからを取得

            '-------------------------------------------------

            'データグリッドより表紙Noを取得
            HYOUSHINO = DataGridView1.Rows(e.RowIndex).Cells("HYOUSHINO").Value()

            ' Only the SEL button acts; it copies the row's cover number into txtHNO, and other
            ' button columns do nothing.
            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                Case "SEL"
                    txtHNO.Text = HYOUSHINO

            End Select


        End If
    End Sub

End Class
