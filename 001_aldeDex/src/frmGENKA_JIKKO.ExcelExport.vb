' Exports data to a new Excel workbook through COM interop, then shuts the Excel instance down.
' To_Excel calls OpenExcel, which starts a hidden Excel and keeps the application, workbook
' collection, first workbook and its active sheet in shared fields. It then adds a second
' workbook, saves it under the given name, adds a named sheet and calls meisai. Next it deletes
' the default sheets and closes that workbook with saving. CloseExcel runs in every path to
' release the stored COM references and quit Excel.
Option Strict Off
Option Explicit On

Imports PTSClass2005.PTSClass
Imports System.Runtime.InteropServices.Marshal
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class frmGENKA_JIKKO
    Inherits System.Windows.Forms.Form

#Region " エクセル出力 "
    Public Sub To_Excel(ByVal fileName As String)

        ' The wait cursor and wait dialog stay up until the Finally block, which restores the
        ' cursor on success, failure or early exit.
        Me.Cursor = Cursors.WaitCursor
        Dim wait As New Waitdialog

        wait.Show()
        wait.Refresh()

        Dim i As Integer
        Dim WKMAX As Integer
        Dim WKARC(10) As Integer
        Dim WKHR() As Long
        Dim WKNM() As String


        ReDim WKHR(99)
        ReDim WKNM(99)

        Try

            '　エクセルオープン
            OpenExcel()

            WKMAX = i - 1

            'エクセルファイル作成
            With _ExcelApp
                Try
                    ' The seventh positional SaveAs argument is AccessMode, and 1 leaves the
                    ' access mode unchanged. Failure here is treated as a leftover Excel process.
                    .Workbooks.Add().SaveAs(fileName, , , , , , 1)

                Catch ex As Exception
                    PTS.ShowMsg(MsgType.Stop, "EXCELが正常に終了していない可能性があります。" & vbNewLine _
                           & "タスクマネージャーで残っているEXCELのプロセスを終了してください。", "EXCEL出力エラー", "", "")
                    Try
                        CloseExcel()
                    Catch ex2 As Exception
                    End Try
                    ' Exit Sub still runs the outer Finally, so CloseExcel is called a second time
                    ' and the cursor is reset.
                    Exit Sub
                End Try

                Dim MySheets As Object = .ActiveWorkbook.Worksheets.Add
                MySheets.Name = "実行予算書・完成工事原価計算書"
                .Worksheets("実行予算書・完成工事原価計算書").Select()

                wait.Refresh()

                '明細設定
                meisai()

                ' With alerts off, Excel does not ask for confirmation on each sheet deletion. If
                ' a default sheet named Sheet1 to Sheet3 is absent, the exception reaches the
                ' outer Catch.
                .Application.DisplayAlerts = False     'シート選択時「なし」の場合、こちらの行が必要。

                .Worksheets("Sheet1").Delete()
                .Worksheets("Sheet2").Delete()
                .Worksheets("Sheet3").Delete()
                .Application.DisplayAlerts = True     'シート選択時「なし」の場合、こちらの行が必要。

                wait.Refresh()
                ' Passing True saves changes into the file created by SaveAs above.
                .ActiveWorkbook.Close(True)

            End With

            wait.Close()
            wait = Nothing

            '　終了
            PTS.ShowMsg(MsgType.Infomation, "出力完了です ！", "", "エクスポート処理", "")
        Catch ex As Exception
            ' Setting wait to Nothing here and on the success path stops Finally from closing the
            ' dialog again.
            wait.Close()
            wait = Nothing
            PTS.ShowMsg(MsgType.Stop, "エラーが発生しました。" & vbNewLine & ex.Message, "エクスポート処理", "", "")
        Finally
            If wait IsNot Nothing Then
                wait.Close()
            End If

            '　エクセルを閉じる
            CloseExcel()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Public Sub FormatWrapText(ByVal RY As String, ByVal CX As String)
        Dim wk As String

        With _ExcelApp

            wk = ""
            ' The address is column letters followed by the row, e.g. CX "B" and RY "3" give "B3".
            wk = CX & RY

            .Range(wk).Select()
            With .Selection
                .WrapText = True
            End With

        End With

    End Sub

    ''' <summary>
    ''' Merges the whole range into one cell and applies the given Excel alignment constants, with
    ''' wrapping and shrinking turned off.
    ''' </summary>
    Public Sub FormatRange(ByVal strRange As String, ByVal intHorizon As Integer, ByVal intVertical As Integer)
        With _ExcelApp

            .Range(strRange).Select()
            With .Selection
                .HorizontalAlignment = intHorizon
                .VerticalAlignment = intVertical
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .ShrinkToFit = False
                .MergeCells = True
            End With

        End With

    End Sub
    Public Sub Font_making(ByVal Moji As String, ByVal Font_name As String, ByVal F_size As Integer, _
                           ByVal RY As Integer, ByVal CX As Integer, ByVal Bfont As Boolean, ByVal intHorizon As Integer, _
                           Optional ByVal intLine As Excel.XlUnderlineStyle = Excel.XlUnderlineStyle.xlUnderlineStyleNone)
        Try

            With _ExcelApp
                ' Cells on the application object address the active sheet, not necessarily
                ' _Sheet.
                .Cells(RY, CX).Value = Moji
                .Cells(RY, CX).Font.Name = Font_name
                .Cells(RY, CX).Font.Size = F_size
                .Cells(RY, CX).Font.Bold = Bfont

                .Cells(RY, CX).HorizontalAlignment = intHorizon

                .Cells(RY, CX).font.underline = intLine
            End With

        Catch ex As System.Runtime.InteropServices.COMException
            ' COM errors are shown as a message with the error code and are not rethrown.
            PTS.ShowMsg(MsgType.Stop, ex.ErrorCode & ex.Message, "", "", "")
        End Try

    End Sub
    '   罫線を描く関数
    '   罫線の範囲、ライン周り、太さを受け渡し
    Public Sub Draw_line(ByVal Range_select As String, ByVal Cell_line As XlBordersIndex, _
                         ByVal Senshu As XlLineStyle, ByVal Futosa As XlBorderWeight)

        With _ExcelApp

            .Range(Range_select).Select()
            ' Only the one border chosen by Cell_line on the current selection is changed.
            With .Selection.Borders(Cell_line)
                .Weight = Futosa
                .LineStyle = Senshu
            End With

        End With
    End Sub

    Public Overridable Sub OpenExcel()
        '"Excel Application"インスタンスの生成
        _ExcelApp = New Excel.ApplicationClass()
        _ExcelApp.Visible = False
        ' Alerts stay off for the whole session, so Excel prompts are suppressed.
        _ExcelApp.DisplayAlerts = False

        'ワークブック（Excelの１ファイル分）オブジェクトの取得
        _Books = _ExcelApp.Workbooks
        'ワークブックの追加.
        _Book = _Books.Add()
        'ワークシート（１つの表）の取得
        _Sheets = _Book.Sheets
        _Sheet = _ExcelApp.ActiveSheet

    End Sub

    Public Overridable Sub CloseExcel()

        ' Child objects are released before their parents, and the application is released last
        ' after Quit.
        ReleaseCom(_Range)
        ReleaseCom(_Range2)
        ReleaseCom(_Sheet)
        ReleaseCom(_Sheets)
        Try
            ' False discards unsaved changes to the workbook created in OpenExcel.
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
        ' Collecting and then waiting for finalizers lets leftover runtime wrappers drop their COM
        ' references, so the Excel process can exit.
        GC.Collect()
        GC.WaitForPendingFinalizers()
    End Sub

    Private Sub ReleaseCom(ByVal o As Object)
        If o Is Nothing Then Return
        Dim count As Integer
        Do
            Try
                ' ReleaseComObject returns the remaining reference count, so the loop repeats
                ' until it reaches zero, or stops on the first error.
                count = System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
            Catch ex As Exception
                Debug.WriteLine(ex.ToString())
                Exit Do
            Finally
            End Try
        Loop While count > 0
        ' o is passed ByVal, so this clears only the local copy and the caller's field keeps its
        ' value.
        o = Nothing
    End Sub

    Public Overridable Function GetRange(ByVal row As Integer, ByVal column As Integer) As Excel.Range
        ' Builds a single-cell range on _Sheet, the sheet captured by OpenExcel, by using the same
        ' cell for both corners.
        Return _Sheet.Range(_Sheet.Cells(row, column), _Sheet.Cells(row, column))
    End Function
    Public Overridable Function GetRange(ByVal row As Integer, ByVal column As Integer, ByVal row2 As Integer, ByVal column2 As Integer) As Excel.Range
        Return _Sheet.Range(_Sheet.Cells(row, column), _Sheet.Cells(row2, column2))
    End Function
    Public Overridable Sub Save()
        _Book.Save()
    End Sub

    Public Overridable Sub SaveAs(ByVal filePath As String)
        ' Uses the same AccessMode value of 1 as the save in To_Excel.
        _Book.SaveAs(filePath, , , , , , 1)
    End Sub

#End Region

End Class
