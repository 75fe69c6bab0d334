' Stand-in for Microsoft.Office.Interop.Excel.
' Excel is a host program and is not rebuilt: this plain class library carries only the members
' that aldeDex calls. It keeps the cell values of each sheet, and SaveAs (or Close(True) on a
' workbook that has a file name) writes them to the named file as tab-separated text, one block
' per sheet: the sheet name on its own line, then its rows. Formatting (fonts, borders, page
' setup, widths) is accepted and not kept. No COM: the client creates it with New.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text

Namespace Microsoft.Office.Interop.Excel

    Public Enum Constants
        xlBottom = -4107
        xlCenter = -4108
        xlContext = -5002
        xlDistributed = -4117
        xlGeneral = 1
        xlLeft = -4131
        xlRight = -4152
        xlSingle = 2
        xlSolid = 1
    End Enum

    Public Enum XlHAlign
        xlHAlignCenter = -4108
        xlHAlignDistributed = -4117
        xlHAlignGeneral = 1
        xlHAlignLeft = -4131
        xlHAlignRight = -4152
    End Enum

    Public Enum XlVAlign
        xlVAlignBottom = -4107
        xlVAlignCenter = -4108
    End Enum

    Public Enum XlUnderlineStyle
        xlUnderlineStyleNone = -4142
        xlUnderlineStyleSingle = 2
    End Enum

    Public Enum XlPageOrientation
        xlPortrait = 1
        xlLandscape = 2
    End Enum

    Public Enum XlPaperSize
        xlPaperA4 = 9
    End Enum

    Public Enum XlOrientation
        xlVertical = -4166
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

    Public Enum XlBorderWeight
        xlHairline = 1
        xlMedium = -4138
        xlThick = 4
        xlThin = 2
    End Enum

    ''' <summary>The Excel application: its open workbooks and the active workbook, sheet and selection.</summary>
    Public Class Application
        Private ReadOnly _workbooks As Workbooks
        Friend _selection As Range
        Friend _clipboard As Range

        Public Property Visible As Boolean
        Public Property DisplayAlerts As Boolean = True

        Public Sub New()
            _workbooks = New Workbooks(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return _workbooks.Active
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                If ActiveWorkbook Is Nothing Then Return Nothing
                Return ActiveWorkbook.ActiveSheet
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWorkbook.Worksheets
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return ActiveWorkbook.Sheets
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return ActiveSheet.Cells
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return ActiveSheet.Rows
            End Get
        End Property

        Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
            Get
                Return ActiveSheet.Range(Cell1, Cell2)
            End Get
        End Property

        ''' <summary>The range last selected on the active sheet (A1 when nothing was selected).</summary>
        Public ReadOnly Property Selection As Range
            Get
                If _selection Is Nothing OrElse _selection.Worksheet IsNot ActiveSheet Then
                    _selection = ActiveSheet.Range("A1")
                End If
                Return _selection
            End Get
        End Property

        ''' <summary>
        ''' Every open workbook is closed without saving and without a prompt, whatever
        ''' DisplayAlerts holds. Excel with DisplayAlerts True would ask about unsaved changes.
        ''' </summary>
        Public Sub Quit()
            For Each wb As Workbook In _workbooks.ToArray()
                wb.Close(False)
            Next
        End Sub
    End Class

    ''' <summary>Application created through its class name, as the interop assembly offers it.</summary>
    Public Class ApplicationClass
        Inherits Application
    End Class

    ''' <summary>The open workbooks of an application.</summary>
    Public Class Workbooks
        Private ReadOnly _app As Application
        Private ReadOnly _list As New List(Of Workbook)
        Friend Active As Workbook

        Friend Sub New(ByVal app As Application)
            _app = app
        End Sub

        ''' <summary>A new workbook with the three sheets Sheet1..Sheet3; it becomes the active workbook.</summary>
        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            ' Template is ignored, and the workbook always gets three empty sheets. Excel opens
            ' the given template or file instead.
            Dim wb As New Workbook(_app, "Book" & (_list.Count + 1).ToString)
            _list.Add(wb)
            Active = wb
            Return wb
        End Function

        Friend Function ToArray() As Workbook()
            Return _list.ToArray()
        End Function

        Friend Sub Remove(ByVal wb As Workbook)
            _list.Remove(wb)
            If Active Is wb Then Active = If(_list.Count > 0, _list(_list.Count - 1), Nothing)
        End Sub
    End Class

    ''' <summary>One workbook: its sheets, and the file it is saved to.</summary>
    Public Class Workbook
        Private ReadOnly _app As Application
        Private ReadOnly _sheets As Sheets
        Friend _active As Worksheet

        Friend Property Name As String
        Friend Property FullName As String = ""

        Friend Sub New(ByVal app As Application, ByVal name As String)
            _app = app
            Me.Name = name
            _sheets = New Sheets(Me)
            For i As Integer = 1 To 3
                _sheets.AddLast("Sheet" & i.ToString)
            Next
            _active = _sheets(1)
        End Sub

        Friend ReadOnly Property Application As Application
            Get
                Return _app
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        Friend ReadOnly Property ActiveSheet As Worksheet
            Get
                Return _active
            End Get
        End Property

        Friend Sub Activate()
            _app.Workbooks.Active = Me
        End Sub

        ''' <summary>Writes every sheet's values to the file as tab-separated text, a block per sheet.</summary>
        Public Sub SaveAs(Optional ByVal Filename As Object = Nothing, Optional ByVal FileFormat As Object = Nothing, _
                          Optional ByVal Password As Object = Nothing, Optional ByVal WriteResPassword As Object = Nothing, _
                          Optional ByVal ReadOnlyRecommended As Object = Nothing, Optional ByVal CreateBackup As Object = Nothing, _
                          Optional ByVal AccessMode As Object = Nothing)
            ' FileFormat, the passwords, ReadOnlyRecommended, CreateBackup and AccessMode are
            ' ignored. Whatever format is asked for, Save writes UTF-8 tab-separated text, where
            ' Excel would write a workbook in that format.
            If Filename IsNot Nothing AndAlso CStr(Filename) <> "" Then
                FullName = Path.GetFullPath(CStr(Filename))
                Name = Path.GetFileName(FullName)
            End If
            Save()
        End Sub

        Public Sub Save()
            ' Excel saves a workbook that was never named under its default name in the current
            ' folder, while this stub throws instead.
            If FullName = "" Then Throw New InvalidOperationException("The workbook has no file name: use SaveAs.")
            Dim sb As New StringBuilder
            For Each ws As Worksheet In _sheets._list
                If sb.Length > 0 Then sb.AppendLine()
                sb.AppendLine(ws.Name)
                ws.WriteText(sb)
            Next
            File.WriteAllText(FullName, sb.ToString, Encoding.UTF8)
        End Sub

        ''' <summary>Closes the workbook; with SaveChanges True it is saved to its file first.</summary>
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal Filename As Object = Nothing, _
                         Optional ByVal RouteWorkbook As Object = Nothing)
            ' Only an explicit True saves. When SaveChanges is omitted, the stub closes without
            ' saving, where Excel would ask about unsaved changes. It also closes without saving
            ' when SaveChanges is True but there is neither a Filename nor a file name, where
            ' Excel would ask for a file name.
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then
                If Filename IsNot Nothing Then
                    SaveAs(Filename)
                ElseIf FullName <> "" Then
                    Save()
                End If
            End If
            _app.Workbooks.Remove(Me)
        End Sub
    End Class

    ''' <summary>The sheets of a workbook, in tab order.</summary>
    Public Class Sheets
        Private ReadOnly _book As Workbook
        Friend ReadOnly _list As New List(Of Worksheet)
        Private _made As Integer

        Friend Sub New(ByVal book As Workbook)
            _book = book
        End Sub

        Friend Function AddLast(ByVal name As String) As Worksheet
            Dim ws As New Worksheet(_book, name)
            _list.Add(ws)
            _made += 1
            Return ws
        End Function

        ''' <summary>Like Excel: a new sheet before the active one (or before Before / after After), made active.</summary>
        Public Function Add(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing, _
                            Optional ByVal Count As Object = Nothing, Optional ByVal Type As Object = Nothing) As Worksheet
            ' Count and Type are ignored, so exactly one worksheet is added; Excel adds Count
            ' sheets of the given Type.
            _made += 1
            Dim ws As New Worksheet(_book, "Sheet" & _made.ToString)
            Dim at As Integer
            If After IsNot Nothing Then
                at = _list.IndexOf(CType(After, Worksheet)) + 1
            ElseIf Before IsNot Nothing Then
                at = _list.IndexOf(CType(Before, Worksheet))
            Else
                at = Math.Max(0, _list.IndexOf(_book.ActiveSheet))
            End If
            _list.Insert(at, ws)
            _book._active = ws
            Return ws
        End Function

        Public Function GetEnumerator() As IEnumerator
            Return _list.ToArray().GetEnumerator()
        End Function

        ''' <summary>A sheet by its 1-based position or by its name.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then
                    Dim ws As Worksheet = _list.Find(Function(s) String.Equals(s.Name, CStr(Index), StringComparison.OrdinalIgnoreCase))
                    If ws Is Nothing Then Throw New ArgumentException("No sheet named " & CStr(Index))
                    Return ws
                End If
                Return _list(CInt(Index) - 1)
            End Get
        End Property

        Friend Sub Remove(ByVal ws As Worksheet)
            Dim i As Integer = _list.IndexOf(ws)
            If i < 0 Then Exit Sub
            If _list.Count = 1 Then Throw New InvalidOperationException("A workbook must keep at least one sheet.")
            _list.RemoveAt(i)
            If _book._active Is ws Then _book._active = _list(Math.Min(i, _list.Count - 1))
        End Sub
    End Class

    ''' <summary>The sheet members; Worksheet is the class the code creates and casts to.</summary>
    Public Class _Worksheet
        Private ReadOnly _book As Workbook
        Friend ReadOnly _values As New Dictionary(Of Long, Object)
        Private ReadOnly _pageSetup As New PageSetup

        Public Property Name As String

        Friend Sub New(ByVal book As Workbook, ByVal name As String)
            _book = book
            Me.Name = name
        End Sub

        Friend ReadOnly Property Application As Application
            Get
                Return _book.Application
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return _pageSetup
            End Get
        End Property

        ''' <summary>All cells; Cells(row, column) is one cell.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, Global.Microsoft.Office.Interop.Excel.Range.MaxRow, Global.Microsoft.Office.Interop.Excel.Range.MaxCol)
            End Get
        End Property

        ''' <summary>All rows; Rows(n) is row n.</summary>
        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me, 1, 1, Global.Microsoft.Office.Interop.Excel.Range.MaxRow, Global.Microsoft.Office.Interop.Excel.Range.MaxCol, Global.Microsoft.Office.Interop.Excel.Range.Kinds.Rows)
            End Get
        End Property

        ''' <summary>All columns; Columns(n) is column n.</summary>
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, 1, 1, Global.Microsoft.Office.Interop.Excel.Range.MaxRow, Global.Microsoft.Office.Interop.Excel.Range.MaxCol, Global.Microsoft.Office.Interop.Excel.Range.Kinds.Columns)
            End Get
        End Property

        ''' <summary>A range in A1 notation ("A1", "$A$4:$B$4"), or the block between two cells.</summary>
        Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
            Get
                Dim a As Range = ToRange(Cell1)
                If Cell2 Is Nothing Then Return a
                Dim b As Range = ToRange(Cell2)
                Return New Range(Me, Math.Min(a.Row, b.Row), Math.Min(a.Column, b.Column), _
                                 Math.Max(a.LastRow, b.LastRow), Math.Max(a.LastColumn, b.LastColumn))
            End Get
        End Property

        Private Function ToRange(ByVal cell As Object) As Range
            If TypeOf cell Is Range Then Return CType(cell, Range)
            Return Global.Microsoft.Office.Interop.Excel.Range.Parse(Me, CStr(cell))
        End Function

        Public Sub [Select](Optional ByVal Replace As Object = Nothing)
            Activate()
        End Sub

        Friend Sub Activate()
            _book.Activate()
            _book._active = CType(Me, Worksheet)
        End Sub

        ''' <summary>
        ''' The sheet is removed at once, while Excel with DisplayAlerts True first asks for
        ''' confirmation.
        ''' </summary>
        Public Sub Delete()
            _book.Sheets.Remove(CType(Me, Worksheet))
        End Sub

        ''' <summary>Pastes the values of the range last copied at the top-left cell of the selection.</summary>
        Public Sub Paste(Optional ByVal Destination As Object = Nothing, Optional ByVal Link As Object = Nothing)
            ' Only cell values are pasted, and Link is ignored; Excel also pastes the formats of
            ' the copied cells.
            Dim src As Range = Application._clipboard
            If src Is Nothing Then Exit Sub
            Dim dest As Range = If(TypeOf Destination Is Range, CType(Destination, Range), Application.Selection)
            Dim copied As New List(Of KeyValuePair(Of Long, Object))
            For Each kv As KeyValuePair(Of Long, Object) In src.Worksheet._values
                Dim r As Integer = CInt(kv.Key \ 100000L), c As Integer = CInt(kv.Key Mod 100000L)
                If r >= src.Row AndAlso r <= src.LastRow AndAlso c >= src.Column AndAlso c <= src.LastColumn Then
                    copied.Add(New KeyValuePair(Of Long, Object)(Key(dest.Row + r - src.Row, dest.Column + c - src.Column), kv.Value))
                End If
            Next
            For Each kv As KeyValuePair(Of Long, Object) In copied
                _values(kv.Key) = kv.Value
            Next
        End Sub

        Friend Function GetValue(ByVal row As Integer, ByVal col As Integer) As Object
            Dim v As Object = Nothing
            _values.TryGetValue(Key(row, col), v)
            Return v
        End Function

        Friend Sub SetValue(ByVal row As Integer, ByVal col As Integer, ByVal value As Object)
            If value Is Nothing OrElse (TypeOf value Is String AndAlso CStr(value) = "") Then
                _values.Remove(Key(row, col))
            Else
                _values(Key(row, col)) = value
            End If
        End Sub

        Private Shared Function Key(ByVal row As Integer, ByVal col As Integer) As Long
            Return CLng(row) * 100000L + col
        End Function

        ''' <summary>Rows 1..last used row, columns 1..last used column, tab-separated.</summary>
        Friend Sub WriteText(ByVal sb As StringBuilder)
            Dim maxR As Integer = 0, maxC As Integer = 0
            For Each k As Long In _values.Keys
                maxR = Math.Max(maxR, CInt(k \ 100000L))
                maxC = Math.Max(maxC, CInt(k Mod 100000L))
            Next
            For r As Integer = 1 To maxR
                Dim cells(maxC - 1) As String
                For c As Integer = 1 To maxC
                    Dim v As Object = GetValue(r, c)
                    cells(c - 1) = If(v Is Nothing, "", Convert.ToString(v).Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbTab, " "))
                Next
                sb.AppendLine(String.Join(vbTab, cells))
            Next
        End Sub
    End Class

    Public Class Worksheet
        Inherits _Worksheet

        Friend Sub New(ByVal book As Workbook, ByVal name As String)
            MyBase.New(book, name)
        End Sub
    End Class

    ''' <summary>A block of cells of one sheet (1-based rows and columns).</summary>
    Public Class Range
        Friend Const MaxRow As Integer = 65536
        Friend Const MaxCol As Integer = 256
        Friend Enum Kinds
            Cells
            Rows
            Columns
        End Enum

        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _kind As Kinds
        Friend ReadOnly Property Row As Integer
        Friend ReadOnly Property Column As Integer
        Friend ReadOnly LastRow As Integer
        Friend ReadOnly LastColumn As Integer

        Private _font As Font
        Private _borders As Borders
        Private _interior As Interior

        Public Property HorizontalAlignment As Object
        Public Property VerticalAlignment As Object
        Public Property NumberFormatLocal As Object
        Public Property WrapText As Object
        Public Property ShrinkToFit As Object
        Public Property MergeCells As Object
        Public Property Orientation As Object
        Public Property AddIndent As Object
        Public Property IndentLevel As Object
        Public Property ReadingOrder As Object
        Public Property RowHeight As Object
        Public Property ColumnWidth As Object

        Friend Sub New(ByVal sheet As _Worksheet, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, _
                       Optional ByVal kind As Kinds = Kinds.Cells)
            _sheet = CType(sheet, Worksheet)
            Row = r1
            Column = c1
            LastRow = r2
            LastColumn = c2
            _kind = kind
        End Sub

        Friend ReadOnly Property Worksheet As Worksheet
            Get
                Return _sheet
            End Get
        End Property

        Friend ReadOnly Property Application As Application
            Get
                Return _sheet.Application
            End Get
        End Property

        ''' <summary>Cells(row, column) relative to this range; for Rows/Columns, Item(n) is the n-th row/column.</summary>
        Default Public ReadOnly Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Range
            Get
                If ColumnIndex Is Nothing AndAlso TypeOf RowIndex Is String AndAlso CStr(RowIndex).Contains(":") Then
                    'Rows("1:26") / Columns("A:C")
                    Dim p() As String = CStr(RowIndex).Split(":"c)
                    If _kind = Kinds.Columns Then Return New Range(_sheet, 1, ColumnIndexOf(p(0)), MaxRow, ColumnIndexOf(p(1)))
                    Return New Range(_sheet, CInt(p(0)), 1, CInt(p(1)), MaxCol)
                End If
                Dim n As Integer = If(_kind = Kinds.Columns, ColumnIndexOf(RowIndex), CInt(RowIndex))
                If ColumnIndex Is Nothing Then
                    Select Case _kind
                        Case Kinds.Rows
                            Return New Range(_sheet, Row + n - 1, 1, Row + n - 1, MaxCol)
                        Case Kinds.Columns
                            Return New Range(_sheet, 1, Column + n - 1, MaxRow, Column + n - 1)
                        Case Else
                            Dim width As Integer = LastColumn - Column + 1
                            Return New Range(_sheet, Row + (n - 1) \ width, Column + (n - 1) Mod width, _
                                             Row + (n - 1) \ width, Column + (n - 1) Mod width)
                    End Select
                End If
                Dim r As Integer = Row + n - 1
                Dim c As Integer = Column + ColumnIndexOf(ColumnIndex) - 1
                Return New Range(_sheet, r, c, r, c)
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(_sheet, Row, Column, LastRow, LastColumn)
            End Get
        End Property

        ''' <summary>The value of the top-left cell; setting it sets every cell of the range.</summary>
        Public Property Value(Optional ByVal RangeValueDataType As Object = Nothing) As Object
            Get
                Return _sheet.GetValue(Row, Column)
            End Get
            Set(ByVal v As Object)
                ' Setting Value on a range taller than 10,000 rows fills only its first 10,000
                ' rows, where Excel fills them all. An array value is stored whole in every cell,
                ' where Excel spreads its elements over the cells.
                For r As Integer = Row To Math.Min(LastRow, Row + 9999)
                    For c As Integer = Column To LastColumn
                        _sheet.SetValue(r, c, v)
                    Next
                Next
            End Set
        End Property

        ''' <summary>Absolute A1 address, such as "$A$4" or "$A$4:$B$4".</summary>
        Public ReadOnly Property Address(Optional ByVal RowAbsolute As Object = Nothing, Optional ByVal ColumnAbsolute As Object = Nothing, _
                                         Optional ByVal ReferenceStyle As Object = Nothing, Optional ByVal External As Object = Nothing, _
                                         Optional ByVal RelativeTo As Object = Nothing) As String
            Get
                ' The arguments are ignored and the address is always absolute A1. This matches
                ' Excel's defaults, but Excel gives relative or R1C1 forms when they are asked
                ' for.
                Dim a As String = "$" & ColumnName(Column) & "$" & Row.ToString
                If LastRow = Row AndAlso LastColumn = Column Then Return a
                Return a & ":$" & ColumnName(LastColumn) & "$" & LastRow.ToString
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                If _font Is Nothing Then _font = New Font
                Return _font
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                If _borders Is Nothing Then _borders = New Borders
                Return _borders
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                If _interior Is Nothing Then _interior = New Interior
                Return _interior
            End Get
        End Property

        Public Function [Select]() As Object
            _sheet.Activate()
            _sheet.Application._selection = Me
            Return True
        End Function

        ''' <summary>Keeps this range for the next Worksheet.Paste.</summary>
        Public Function Copy(Optional ByVal Destination As Object = Nothing) As Object
            ' The copied range is kept only on this Application object, not on the system
            ' clipboard as Excel does, so only Worksheet.Paste of the same application can paste
            ' it.
            If TypeOf Destination Is Range Then
                Application._clipboard = Me
                CType(Destination, Range).Worksheet.Paste(Destination)
            Else
                Application._clipboard = Me
            End If
            Return True
        End Function

        Friend Shared Function ColumnName(ByVal col As Integer) As String
            Dim s As String = ""
            Do While col > 0
                Dim m As Integer = (col - 1) Mod 26
                s = ChrW(AscW("A"c) + m) & s
                col = (col - m - 1) \ 26
            Loop
            Return s
        End Function

        Private Shared Function ColumnIndexOf(ByVal col As Object) As Integer
            If TypeOf col Is String AndAlso Not IsNumeric(col) Then
                Dim n As Integer = 0
                For Each ch As Char In CStr(col).ToUpperInvariant
                    n = n * 26 + (AscW(ch) - AscW("A"c) + 1)
                Next
                Return n
            End If
            Return CInt(col)
        End Function

        ''' <summary>Parses "A1", "$A$1", "A1:K1" or "$A$4:$B$4".</summary>
        Friend Shared Function Parse(ByVal sheet As _Worksheet, ByVal address As String) As Range
            Dim parts() As String = address.Replace("$", "").Split(":"c)
            Dim r1 As Integer, c1 As Integer
            ParseCell(parts(0), r1, c1)
            Dim r2 As Integer = r1, c2 As Integer = c1
            If parts.Length > 1 Then ParseCell(parts(1), r2, c2)
            Return New Range(sheet, Math.Min(r1, r2), Math.Min(c1, c2), Math.Max(r1, r2), Math.Max(c1, c2))
        End Function

        Private Shared Sub ParseCell(ByVal s As String, ByRef row As Integer, ByRef col As Integer)
            s = s.Trim.ToUpperInvariant
            Dim i As Integer = 0
            col = 0
            Do While i < s.Length AndAlso Char.IsLetter(s(i))
                col = col * 26 + (AscW(s(i)) - AscW("A"c) + 1)
                i += 1
            Loop
            If i = 0 OrElse i = s.Length Then Throw New ArgumentException("Not an A1 address: " & s)
            row = Integer.Parse(s.Substring(i))
        End Sub
    End Class

    Public Class Font
        Public Property Name As Object
        Public Property Size As Object
        Public Property Bold As Object
        Public Property Underline As Object
    End Class

    Public Class Interior
        Public Property ColorIndex As Object
        Public Property Pattern As Object
    End Class

    Public Class Border
        Public Property LineStyle As Object
        Public Property Weight As Object
    End Class

    ''' <summary>The borders of a range; Borders(index) is one edge.</summary>
    Public Class Borders
        Private ReadOnly _edges As New Dictionary(Of Integer, Border)

        Default Public ReadOnly Property Item(ByVal Index As XlBordersIndex) As Border
            Get
                Dim b As Border = Nothing
                If Not _edges.TryGetValue(CInt(Index), b) Then
                    b = New Border
                    _edges(CInt(Index)) = b
                End If
                Return b
            End Get
        End Property
    End Class

    Public Class PageSetup
        Public Property Orientation As XlPageOrientation = XlPageOrientation.xlPortrait
        Public Property PaperSize As XlPaperSize = XlPaperSize.xlPaperA4
        Public Property LeftMargin As Double
        Public Property RightMargin As Double
        Public Property TopMargin As Double
        Public Property BottomMargin As Double
        Public Property HeaderMargin As Double
        Public Property FooterMargin As Double
        Public Property CenterHorizontally As Boolean
    End Class

End Namespace
