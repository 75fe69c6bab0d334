' Loads daily work reports month by month for the span set in two date pickers, totals them in one
' of four groupings, and prints a per-employee attendance sheet. On load, the form fills the
' employee and supplier lists, sets the dates and fetches the reports into _dtNIPPO; after load,
' each date change fetches again unless the start and end months stay the same. The Start button
' filters _dtNIPPO to the chosen days, merges rows into a detail table and a totals table keyed by
' the chosen mode, and SetDG binds both grids. Printing loads the standard work hours, then
' BeginPrint reads a layout file and resets the employee cursor, and PrintPage draws the layout
' plus five employee columns per page, moving TantoCnt forward until every employee is printed.
Imports PTSClass2005.PTSClass
Imports System.Drawing.Printing
Imports System.IO


Public Class frmSHUKIN
    ''' <summary>
    ''' Rows from every monthly report table between the start and end months; GetNIPPODATA fills
    ''' it, and both the Start totals and the attendance print read it.
    ''' </summary>
    Private _dtNIPPO As New DataTable
    Private _dtKENMEI As New DataTable

    Private isD As Boolean = False

    ''' <summary>
    ''' True while frm_Load runs, so the change handlers fired by InitOriginal's own assignments
    ''' return early. This keeps setting dtpSTART from fetching before dtpEND is set, and keeps
    ''' setting the combo index from checking a radio button.
    ''' </summary>
    Private _IsOpen As Boolean

    ''' <summary>
    ''' Called from frm_Load before InitOriginal; it repeats the buffering and maximize settings
    ''' that frm_Load has already applied.
    ''' </summary>
    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        '変更をＯＫにする
        pubNew(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Shows a wait dialog during the first load. Because the Try catches every exception, the
    ''' dialog always closes and _IsOpen is always cleared, even when loading fails.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        ' Must be set before InitOriginal, whose control assignments raise ValueChanged and
        ' SelectedIndexChanged.
        _IsOpen = True
        Dim WTDialog As New Waitdialog
        WTDialog.Show()
        WTDialog.Refresh()
        Try
            Call Init()

            Call InitOriginal()

        Catch ex As Exception
            ' Load errors are only logged; the form stays open with whatever was filled before the
            ' failure.
            PTS.SaveLog(ex.ToString)
        End Try
        WTDialog.Close()
        ' From here on, date changes fetch reports and combo choices switch the grouping mode.
        _IsOpen = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both combos start with a "-:" entry at index 0, followed by "IID:NAMAE" items; the
    ''' SelectedIndex &gt; 0 tests in btnSTART_Click and SetDG treat index 0 as no filter. Employees
    ''' come from _dtSHAIN in table order, and suppliers from _dtTSAKIM rows with SHIIRE='1', sorted
    ''' by IID. The method then sets the dates, loads the reports and selects day grouping.
    ''' </summary>
    Private Sub InitOriginal()
        Me.Text = "～日報情報確認～"
        '項目の設定
        Dim SQL As String = ""
        Dim dtTMP As DataTable
        Dim dtRow() As DataRow

        Dim ERRNO As String = ""
        Dim I As Integer
        SQL = "SELECT KENMEIM WHERE IID<>'' ORDER BY IID"
        _dtKENMEI = QueryDTData(SQL, ERRNO)
        dtTMP = New DataTable
        cmbShain.Items.Clear()
        cmbShain.Items.Add("-:指定無し")
        ' Items have the form IID & ":" & NAMAE, for example "003" and a name give "003:name".
        ' PrintPage builds the same form to match the TANTO column, and employee mode searches
        ' TANTO for the selected item text.
        For I = 0 To _dtSHAIN.Rows.Count - 1
            Dim CNT As Integer = 0
            Dim NAMAE As String = ""
            Dim IID As String = ""
            IID = _dtSHAIN.Rows(I).Item("IID").ToString
            NAMAE = _dtSHAIN.Rows(I).Item("NAMAE").ToString
            cmbShain.Items.Add(IID & ":" & NAMAE)
        Next
        ' This raises SelectedIndexChanged, but _IsOpen makes the handler return before it checks
        ' rbSHAIN.
        cmbShain.SelectedIndex = 0
        cmbSHIIRE.Items.Clear()
        cmbSHIIRE.Items.Add("-:指定無し")
        dtRow = _dtTSAKIM.Select("SHIIRE='1'", "IID")
        For I = 0 To dtRow.Length - 1
            Dim CNT As Integer = 0
            Dim NAMAE As String = ""
            Dim IID As String = ""
            IID = dtRow(I).Item("IID").ToString
            NAMAE = dtRow(I).Item("NAMAE").ToString
            cmbSHIIRE.Items.Add(IID & ":" & NAMAE)
        Next
        cmbSHIIRE.SelectedIndex = 0
        ' The string is converted to a Date: the first day of the current month at 12:00. The
        ' change handler stores _SYM here but skips fetching because _IsOpen is still true.
        dtpSTART.Value = Now.ToString("yyyy/MM") & "/01 12:00:00"
        dtpEND.Value = Now
        ' The date handlers above have recorded the months in _SYM and _EYM while _IsOpen blocked
        ' fetching. The backups start empty, so this direct call does the first load.
        GetNIPPODATA()
        ' Checked last, so the first Start click groups by day unless the user picks another mode.
        rbDay.Checked = True

    End Sub

    ''' <summary>
    ''' Fetches only when the start or end month differs from the months last fetched. It queries
    ''' one NIPPO_yyMM table per month from the start month through the end month and collects the
    ''' rows in _dtNIPPO. It supplies a fixed column set when nothing came back, then shows all rows
    ''' sorted by YMD and TANTO in DataGridView1.
    ''' </summary>
    Private Sub GetNIPPODATA()
        ' Moving a picker within the same month leaves _SYM/_EYM unchanged, so the loaded rows are
        ' kept and nothing is queried.
        If _SYM = _bkSYM And _EYM = _bkEYM Then
            Exit Sub
        End If
        _bkSYM = _SYM
        _bkEYM = _EYM
        ' Starting on day 1 keeps AddMonths from drifting past short months. For example, a
        ' November start and a following-February end query four tables: Nov, Dec, Jan and Feb.
        Dim TDATE As Date = New Date(dtpSTART.Value.Year, dtpSTART.Value.Month, 1)
        _dtNIPPO.Clear()
        _dtNIPPO.Columns.Clear()
        ' yyyyMM strings have a fixed width, so comparing them as text orders them correctly
        ' across a year change. The table name uses yyMM only.
        Do While TDATE.ToString("yyyyMM") <= dtpEND.Value.ToString("yyyyMM")
            Dim ERRNO As String = ""
            Dim SQL As String = ""
            Dim dtTMP As New DataTable
            Dim YM As String = "NIPPO_" & TDATE.ToString("yyMM")
            SQL = "SELECT " & YM & " WHERE AUTONO>0 ORDER BY YMD"
            dtTMP = QueryDTData(SQL, ERRNO)
            ' While _dtNIPPO has no rows, each month's result replaces it by copy; once it holds
            ' rows, later months are merged into it.
            If _dtNIPPO.Rows.Count > 0 Then
                _dtNIPPO.Merge(dtTMP)
            Else
                _dtNIPPO = dtTMP.Copy
            End If

            TDATE = TDATE.AddMonths(1)
        Loop

        If _dtNIPPO Is Nothing Then Exit Sub
        ' When no query returned a proper table, these columns let the later Select calls on YMD,
        ' TANTO, KENMEI and similar columns work on an empty table instead of failing on missing
        ' columns.
        If _dtNIPPO.Columns.Count < 3 Then
            _dtNIPPO.Columns.Add("YMD")
            _dtNIPPO.Columns.Add("MODE")
            _dtNIPPO.Columns.Add("KENMEIID")
            _dtNIPPO.Columns.Add("KENMEIEDA")
            _dtNIPPO.Columns.Add("KENMEI")
            _dtNIPPO.Columns.Add("TANTO")
            _dtNIPPO.Columns.Add("ZID")
            _dtNIPPO.Columns.Add("NAMAE")
            _dtNIPPO.Columns.Add("KIKAKU")
            _dtNIPPO.Columns.Add("SURYO")
            _dtNIPPO.Columns.Add("TANI")
            _dtNIPPO.Columns.Add("TANKA")
            _dtNIPPO.Columns.Add("SAGYOS")
            _dtNIPPO.Columns.Add("SAGYOE")
            _dtNIPPO.Columns.Add("SAGYOT")
            _dtNIPPO.Columns.Add("SHIIRE")
            _dtNIPPO.Columns.Add("AUTONO")
        End If

        ' An empty filter selects every row; only the sort order is applied.
        Dim dtRow() As DataRow = _dtNIPPO.Select("", "YMD,TANTO")

        SetDG_NIPPO(dtRow, DataGridView1, False, False)
    End Sub

    ''' <summary>
    ''' _dtNIPPO holds whole months, and this filters it down to the exact days and groups the rows.
    ''' Detail rows in dt are keyed by day, employee and "(ID-branch)name", plus supplier in
    ''' supplier mode; a repeat key joins SAGYO with commas and adds TANKA and TIME. dtS keeps one
    ''' running total per mode key (TGAWA).
    ''' </summary>
    Private Sub btnSTART_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSTART.Click
        ' Compared with their times, so a same-day range passes: the start is at 12:00 and the end
        ' keeps the time it was given.
        If dtpSTART.Value > dtpEND.Value Then
            PTS.ShowMsg(MsgType.ERR, "日付の範囲を確認してください。", "集計エラー", "", "")
            Exit Sub
        End If
        Dim dt As New DataTable
        Dim dtS As New DataTable
        dt.Columns.Add("YMD")
        dt.Columns.Add("SHAIN")
        dt.Columns.Add("KENMEI")
        dt.Columns.Add("SAGYO")
        dt.Columns.Add("SHIIRE")
        dt.Columns.Add("TANKA")
        dt.Columns.Add("TIME")
        dtS.Columns.Add("KEY")
        dtS.Columns.Add("TOTAL")
        dtS.Columns.Add("TOTALTIME")
        ' YMD is compared as yyyyMMdd text, so the pickers' times play no part, and both ends of
        ' the range are inclusive. Rows are processed in AUTONO order, so joined SAGYO text
        ' follows that order.
        Dim dtRow() As DataRow = _dtNIPPO.Select("YMD>='" & dtpSTART.Value.ToString("yyyyMMdd") & "' AND YMD<='" & dtpEND.Value.ToString("yyyyMMdd") & "'", "AUTONO")
        Dim I As Integer
        For I = 0 To dtRow.Length - 1
            Dim nrow As DataRow = dt.NewRow
            Dim TKEY As String = ""
            Dim TTOTAL As Decimal = 0
            Dim TTIME As Decimal = 0
            Dim YMD As String = dtRow(I).Item("YMD").ToString
            Dim TANTO As String = dtRow(I).Item("TANTO").ToString
            Dim KENMEI As String = dtRow(I).Item("KENMEI").ToString
            Dim KENMEIID As String = dtRow(I).Item("KENMEIID").ToString
            Dim KENMEIEDA As String = dtRow(I).Item("KENMEIEDA").ToString

            Dim TKENMEI As String = ""
            ' For example, KENMEIID "12", KENMEIEDA "1" and KENMEI "A" give "(12-1)A". This is
            ' both part of the detail key and the total key in property mode.
            TKENMEI = "(" & KENMEIID & "-" & KENMEIEDA & ")" & KENMEI
            Dim SHIIRE As String = dtRow(I).Item("SHIIRE").ToString
            Dim SAGYO As String = dtRow(I).Item("NAMAE").ToString & " " & dtRow(I).Item("KIKAKU").ToString
            Dim TANKA As String = dtRow(I).Item("TANKA").ToString
            Dim TIME As String = dtRow(I).Item("SAGYOT").ToString
            Dim TGAWA As String = ""
            ' Exactly one branch runs per row. If no radio button is checked, no detail row is
            ' made and TGAWA stays "", so every row is totalled under an empty key.
            If rbDay.Checked = True Then
                ' Single quotes are doubled so names containing an apostrophe do not break the
                ' DataTable filter syntax.
                Dim FindStr As String = "YMD='" & YMD & "' AND SHAIN='" & TANTO.Replace("'", "''") & "' AND KENMEI='" & TKENMEI.Replace("'", "''") & "'"
                Dim farray() As DataRow = dt.Select(FindStr)
                If farray.Length > 0 Then
                    ' For example, an existing row with SAGYO "a", TANKA "100", TIME "2", plus a
                    ' new row with "b", "50", "1.5", becomes "a,b", 150, 3.5. A non-numeric stored
                    ' value counts as 0 through TTOTAL/TTIME, and a non-numeric new value is
                    ' replaced by 0.
                    SAGYO = farray(0).Item("SAGYO").ToString & "," & SAGYO
                    If IsNumeric(farray(0).Item("TANKA").ToString) = True Then
                        TTOTAL = farray(0).Item("TANKA").ToString
                    End If
                    If IsNumeric(farray(0).Item("TIME").ToString) = True Then
                        TTIME = farray(0).Item("TIME").ToString
                    End If
                    If IsNumeric(TANKA) = True Then
                    Else
                        TANKA = 0
                    End If
                    If IsNumeric(TIME) = True Then
                    Else
                        TIME = 0
                    End If
                    farray(0).Item("SAGYO") = SAGYO
                    ' The left operand is a String and the right a Double, so VB's + converts the
                    ' string and adds the numbers instead of joining text.
                    farray(0).Item("TANKA") = CStr(TANKA) + Convert.ToDouble(TTOTAL)
                    farray(0).Item("TIME") = CStr(TIME) + Convert.ToDouble(TTIME)
                Else
                    nrow.Item("YMD") = YMD
                    nrow.Item("SHAIN") = TANTO
                    nrow.Item("KENMEI") = TKENMEI
                    nrow.Item("SHIIRE") = SHIIRE
                    nrow.Item("SAGYO") = SAGYO
                    nrow.Item("TANKA") = TANKA
                    nrow.Item("TIME") = TIME
                    dt.Rows.Add(nrow)
                End If
                ' In day mode, the totals grid has one row per date.
                TGAWA = YMD
            ElseIf rbKENMEI.Checked = True Then
                ' With a property chosen, only rows whose ID and branch number equal the chosen
                ' ones are kept. With none chosen, all properties are totalled.
                If txtKENMEIID.Text <> "" Then
                    ' The branch number is matched as exact text, alongside the ID; both boxes are
                    ' filled by the selection dialog, and Button1 resets the branch to "1".
                    If KENMEIID = txtKENMEIID.Text AndAlso KENMEIEDA = txtEDA.Text Then
                    Else
                        Continue For
                    End If
                End If
                Dim FindStr As String = "YMD='" & YMD & "' AND SHAIN='" & TANTO.Replace("'", "''") & "' AND KENMEI='" & TKENMEI.Replace("'", "''") & "'"
                Dim farray() As DataRow = dt.Select(FindStr)
                If farray.Length > 0 Then
                    SAGYO = farray(0).Item("SAGYO").ToString & "," & SAGYO
                    If IsNumeric(farray(0).Item("TANKA").ToString) = True Then
                        TTOTAL = farray(0).Item("TANKA").ToString
                    End If
                    If IsNumeric(farray(0).Item("TIME").ToString) = True Then
                        TTIME = farray(0).Item("TIME").ToString
                    End If
                    If IsNumeric(TANKA) = True Then
                    Else
                        TANKA = 0
                    End If
                    If IsNumeric(TIME) = True Then
                    Else
                        TIME = 0
                    End If
                    farray(0).Item("SAGYO") = SAGYO
                    farray(0).Item("TANKA") = CStr(TANKA) + Convert.ToDouble(TTOTAL)
                    farray(0).Item("TIME") = CStr(TIME) + Convert.ToDouble(TTIME)
                Else
                    nrow.Item("YMD") = YMD
                    nrow.Item("SHAIN") = TANTO
                    nrow.Item("KENMEI") = TKENMEI
                    nrow.Item("SHIIRE") = SHIIRE
                    nrow.Item("SAGYO") = SAGYO
                    nrow.Item("TANKA") = TANKA
                    nrow.Item("TIME") = TIME
                    dt.Rows.Add(nrow)
                End If
                ' In property mode, totals are per "(ID-branch)name".
                TGAWA = TKENMEI
            ElseIf rbSHIIRE.Checked = True Then
                ' With a supplier chosen, a row is kept only when the selected "IID:NAMAE" text
                ' occurs anywhere in its SHIIRE value. Index 0 applies no filter.
                If cmbSHIIRE.SelectedIndex > 0 Then
                    If SHIIRE.IndexOf(Me.cmbSHIIRE.SelectedItem) >= 0 Then
                    Else
                        Continue For
                    End If
                End If
                ' Only this mode adds SHIIRE to the detail key, so the same day, employee and
                ' property with different suppliers stay separate. Other modes keep the supplier
                ' of the first row merged.
                Dim FindStr As String = "SHIIRE='" & SHIIRE.Replace("'", "''") & "' AND YMD='" & YMD & "' AND SHAIN='" & TANTO.Replace("'", "''") & "' AND KENMEI='" & TKENMEI.Replace("'", "''") & "'"
                Dim farray() As DataRow = dt.Select(FindStr)
                If farray.Length > 0 Then
                    SAGYO = farray(0).Item("SAGYO").ToString & "," & SAGYO
                    If IsNumeric(farray(0).Item("TANKA").ToString) = True Then
                        TTOTAL = farray(0).Item("TANKA").ToString
                    End If
                    If IsNumeric(farray(0).Item("TIME").ToString) = True Then
                        TTIME = farray(0).Item("TIME").ToString
                    End If
                    If IsNumeric(TANKA) = True Then
                    Else
                        TANKA = 0
                    End If
                    If IsNumeric(TIME) = True Then
                    Else
                        TIME = 0
                    End If
                    farray(0).Item("SAGYO") = SAGYO
                    farray(0).Item("TANKA") = CStr(TANKA) + Convert.ToDouble(TTOTAL)
                    farray(0).Item("TIME") = CStr(TIME) + Convert.ToDouble(TTIME)
                Else
                    nrow.Item("YMD") = YMD
                    nrow.Item("SHAIN") = TANTO
                    nrow.Item("KENMEI") = TKENMEI
                    nrow.Item("SHIIRE") = SHIIRE
                    nrow.Item("SAGYO") = SAGYO
                    nrow.Item("TANKA") = TANKA
                    nrow.Item("TIME") = TIME
                    dt.Rows.Add(nrow)
                End If
                TGAWA = SHIIRE
            ElseIf rbSHAIN.Checked = True Then
                ' The same substring test as supplier mode, applied to TANTO with the selected
                ' employee item.
                If cmbShain.SelectedIndex > 0 Then
                    If TANTO.IndexOf(Me.cmbShain.SelectedItem) >= 0 Then
                    Else
                        Continue For
                    End If
                End If
                Dim FindStr As String = "YMD='" & YMD & "' AND SHAIN='" & TANTO.Replace("'", "''") & "' AND KENMEI='" & TKENMEI.Replace("'", "''") & "'"
                Dim farray() As DataRow = dt.Select(FindStr)
                If farray.Length > 0 Then
                    SAGYO = farray(0).Item("SAGYO").ToString & "," & SAGYO
                    If IsNumeric(farray(0).Item("TANKA").ToString) = True Then
                        TTOTAL = farray(0).Item("TANKA").ToString
                    End If
                    If IsNumeric(farray(0).Item("TIME").ToString) = True Then
                        TTIME = farray(0).Item("TIME").ToString
                    End If
                    If IsNumeric(TANKA) = True Then
                    Else
                        TANKA = 0
                    End If
                    If IsNumeric(TIME) = True Then
                    Else
                        TIME = 0
                    End If
                    farray(0).Item("SAGYO") = SAGYO
                    farray(0).Item("TANKA") = CStr(TANKA) + Convert.ToDouble(TTOTAL)
                    farray(0).Item("TIME") = CStr(TIME) + Convert.ToDouble(TTIME)
                Else
                    nrow.Item("YMD") = YMD
                    nrow.Item("SHAIN") = TANTO
                    nrow.Item("KENMEI") = TKENMEI
                    nrow.Item("SHIIRE") = SHIIRE
                    nrow.Item("SAGYO") = SAGYO
                    nrow.Item("TANKA") = TANKA
                    nrow.Item("TIME") = TIME
                    dt.Rows.Add(nrow)
                End If
                TGAWA = TANTO
            End If
            ' Totals accumulate like the detail rows. TANKA and TIME may already have been
            ' replaced with "0" by the detail step above. A new key stores the raw text, which
            ' counts as 0 when later rows are added to it if it is not numeric.
            Dim nrowS As DataRow = dtS.NewRow
            Dim frow() As DataRow = dtS.Select("KEY='" & TGAWA.Replace("'", "''") & "'")
            If frow.Length > 0 Then
                If IsNumeric(frow(0).Item("TOTAL").ToString) = True Then
                    TTOTAL = frow(0).Item("TOTAL").ToString
                Else
                    TTOTAL = 0
                End If
                If IsNumeric(frow(0).Item("TOTALTIME").ToString) = True Then
                    TTIME = frow(0).Item("TOTALTIME").ToString
                Else
                    TTIME = 0
                End If
                If IsNumeric(TANKA) = True Then
                Else
                    TANKA = 0
                End If
                If IsNumeric(TIME) = True Then
                Else
                    TIME = 0
                End If
                frow(0).Item("TOTAL") = CStr(TANKA) + Convert.ToDouble(TTOTAL)
                frow(0).Item("TOTALTIME") = CStr(TIME) + Convert.ToDouble(TTIME)
            Else
                nrowS.Item("KEY") = TGAWA
                nrowS.Item("TOTAL") = TANKA
                nrowS.Item("TOTALTIME") = TIME
                dtS.Rows.Add(nrowS)
            End If
        Next
        ' The detail table is passed as SetDG's dtS parameter, and the totals table as its dtSS
        ' parameter.
        Call SetDG(dt, dtS)

    End Sub

    ''' <summary>
    ''' A confirmed dialog fills the ID, branch and name boxes and switches to property mode, so the
    ''' next Start click filters on that property.
    ''' </summary>
    Private Sub btnKENMEI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKENMEI.Click
        Dim ofrm As frmSelectKenmei = New frmSelectKenmei
        If ofrm.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtKENMEIID.Text = ofrm.KENMEIID '件名ID
            txtEDA.Text = ofrm.KENMEIEDA
            txtKENMEI.Text = ofrm.KENMEINAME  '件名名称
            rbKENMEI.Checked = True
        End If

    End Sub
    ''' <summary>
    ''' _SYM/_EYM hold the picker months as yyMM; the _bk pair holds the months last fetched, and
    ''' GetNIPPODATA compares the two pairs.
    ''' </summary>
    Private _SYM As String = ""
    Private _EYM As String = ""
    Private _bkSYM As String = ""
    Private _bkEYM As String = ""

    Private Sub dtpSTART_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpSTART.ValueChanged
        ' Stored before the _IsOpen check, so the month is known even when the change happens
        ' during load.
        _SYM = dtpSTART.Value.ToString("yyMM")
        If _IsOpen = True Then Exit Sub
        Call GetNIPPODATA()
    End Sub

    Private Sub dtpEND_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEND.ValueChanged
        _EYM = dtpEND.Value.ToString("yyMM")
        If _IsOpen = True Then Exit Sub
        Call GetNIPPODATA()

    End Sub

    ''' <summary>
    ''' Picking a supplier, including the index-0 entry, switches to supplier mode; it does not
    ''' recalculate until Start is pressed.
    ''' </summary>
    Private Sub cmbSHIIRE_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSHIIRE.SelectedIndexChanged
        If _IsOpen = True Then Exit Sub

        rbSHIIRE.Checked = True
    End Sub

    Private Sub cmbShain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbShain.SelectedIndexChanged
        If _IsOpen = True Then Exit Sub

        rbSHAIN.Checked = True
    End Sub

    ''' <summary>
    ''' Standard start and end hours from KINMUTIME or the defaults; PrintPage turns them into
    ''' integers for the early-arrival and overtime figures.
    ''' </summary>
    Private STIME As String = ""
    Private ETIME As String = ""
    Private KYUKEI As String = ""
    ''' <summary>
    ''' The confirm message names only the start picker's month, which is also the only month
    ''' PrintPage prints. The printer chosen in the dialog is saved under PRINTER/SHUKKIN even if
    ''' the dialog is cancelled.
    ''' </summary>
    Private Sub btnPRT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPRT.Click
        Dim msg As String = ""
        msg = dtpSTART.Value.Month.ToString & "月分の全社員の出勤リストを発行します。よろしいですか？"
        If MessageBox.Show(msg, "印刷確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
        Else
            Exit Sub
        End If
        Dim dt As DataTable
        Dim ERRNO As String = ""
        Dim SQL As String = ""
        dt = New DataTable
        SQL = "SELECT KINMUTIME WHERE IID='001'"
        dt = QueryDTData(SQL, ERRNO)
        ' When the query's error text contains ERR051, a CREATE KINMUTIME statement with the
        ' listed columns is sent.
        If ERRNO.IndexOf("ERR051") > -1 Then
            Dim fdt As DataTable
            fdt = New DataTable
            SQL = "CREATE KINMUTIME"
            SQL &= " IID,TIMES,TIMEE,TIMEK,BIKOU"
            SQL &= ",DELMARK,YOBI1,YOBI2,CHG,INDATE,UDATE"
            fdt = QueryDTData(SQL, ERRNO)

        End If

        ' Only the first row is read; with no row, the hours default to 8, 17 and 2.
        If dt.Rows.Count > 0 Then
            STIME = dt.Rows(0).Item("TIMES").ToString
            ETIME = dt.Rows(0).Item("TIMEE").ToString
            KYUKEI = dt.Rows(0).Item("TIMEK").ToString
        Else
            STIME = "8"
            ETIME = "17"
            KYUKEI = "2"
        End If
        Me.PrintDocument1.DefaultPageSettings.Margins.Bottom = 0
        Me.PrintDocument1.DefaultPageSettings.Margins.Left = 0
        Me.PrintDocument1.DefaultPageSettings.Margins.Right = 0
        Me.PrintDocument1.DefaultPageSettings.Margins.Top = 0
        Me.PrintDocument1.DefaultPageSettings.Landscape = True
        Me.PrintDocument1.PrinterSettings.DefaultPageSettings.Landscape = True

        ' If no attendance printer is stored, the stored cover-sheet printer name is used instead.
        If PrinterName_SHUKKIN = "" Then PrinterName_SHUKKIN = PrinterName_HYOUSHI
        Me.PrintDocument1.PrinterSettings.PrinterName = PrinterName_SHUKKIN
        PrintDialog1.PrinterSettings = PrintDocument1.PrinterSettings
        ' The preview runs BeginPrint and PrintPage to build its pages; printing from the preview
        ' runs them again, which is why BeginPrint resets TantoCnt.
        If PrintDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        End If
        PTS.SetPARAM("PRINTER", "SHUKKIN", PrintDocument1.PrinterSettings.PrinterName, "")
    End Sub
    ''' <summary>
    ''' Index in _dtSHAIN of the first employee for the next page; BeginPrint resets it, and
    ''' PrintPage moves it forward.
    ''' </summary>
    Private TantoCnt As Integer = 0
    ''' <summary>
    ''' Layout rows loaded from SHUKKIN.txt, each giving position, size, alignment, font and text
    ''' for one fixed element drawn on every page.
    ''' </summary>
    Private dtFILE As New DataTable

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument1.BeginPrint
        '印刷の前に必要設定データを取り出す
        TantoCnt = 0
        ' The layout file ships beside the exe.
        Dim LDFILE As String = Application.StartupPath & "\SHUKKIN.txt"

        ' Setting e.Cancel stops the whole job before any page is requested.
        If File.Exists(LDFILE) = False Then
            PTS.ShowMsg(MsgType.ERR, "出勤リスト印刷用情報ファイルが見つかりません。", "印刷エラー", "", "")
            e.Cancel = True
            Exit Sub
        End If
        dtFILE.Clear()
        dtFILE = LoadFile(LDFILE)
        If dtFILE.Rows.Count = 0 Then
            PTS.ShowMsg(MsgType.ERR, "出勤リスト印刷用情報ファイルががこわれています。", "印刷エラー", "", "")
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Draws every layout element on each page, then up to five employee columns, each 230 wide,
    ''' for the start picker's month. Each column shows one line per day at y = 70 + 22 × day index,
    ''' and totals at y 780. HasMorePages stays true until the last employee has been drawn.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim TDaysInm As Integer = DateTime.DaysInMonth(dtpSTART.Value.Year, dtpSTART.Value.Month)
        Dim I As Integer

        For I = 0 To dtFILE.Rows.Count - 1
            ' The "0" prefix turns an empty cell into 0; "12" becomes "012", which is 12.
            Dim X As Integer = CInt("0" & dtFILE.Rows(I).Item("colX").ToString)
            Dim Y As Integer = CInt("0" & dtFILE.Rows(I).Item("colY").ToString)
            Dim MOJI As String = dtFILE.Rows(I).Item("colMOJI").ToString
            MOJI = MOJI.Replace("[KENMEIID]", "(  )")
            ' Any other text leaves PX at its default value, Near; PY below works the same way.
            Dim PX As StringAlignment
            Select Case dtFILE.Rows(I).Item("colPX").ToString
                Case "Near"
                    PX = StringAlignment.Near
                Case "Far"
                    PX = StringAlignment.Far
                Case "Center"
                    PX = StringAlignment.Center
            End Select
            Dim PY As StringAlignment
            Select Case dtFILE.Rows(I).Item("colPY").ToString
                Case "Near"
                    PY = StringAlignment.Near
                Case "Far"
                    PY = StringAlignment.Far
                Case "Center"
                    PY = StringAlignment.Center
            End Select
            Dim W As Integer = CInt("0" & dtFILE.Rows(I).Item("colW").ToString)
            Dim H As Integer = CInt("0" & dtFILE.Rows(I).Item("colH").ToString)
            Dim FSIZE As Integer = CInt("0" & dtFILE.Rows(I).Item("colFontSize").ToString)
            Dim FSTYLE As FontStyle = System.Drawing.FontStyle.Regular
            Select Case dtFILE.Rows(I).Item("colType").ToString
                Case "通常"
                    FSTYLE = System.Drawing.FontStyle.Regular
                Case "斜体"
                    FSTYLE = System.Drawing.FontStyle.Italic
                Case "太字"
                    FSTYLE = System.Drawing.FontStyle.Bold
                Case "斜体＋太字"
                    FSTYLE = System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Bold
            End Select

            ' For LINE rows, W and H are the end point of the line, not a width and height.
            Select Case MOJI
                Case "LINE"
                    Using LPEN As New Pen(System.Drawing.Color.Black, 0.5)
                        e.Graphics.DrawLine(LPEN, X, Y, W, H)
                    End Using
                Case Else
                    ' Text such as "IMG/logo.png" loads the segment after the first slash as an
                    ' image file and stretches it into the X, Y, W, H box.
                    If MOJI.Length > 2 AndAlso MOJI.Substring(0, 3) = "IMG" Then
                        Using IMG As Image = Image.FromFile(MOJI.Split("/").GetValue(1))
                            e.Graphics.DrawImage(IMG, X, Y, W, H)
                        End Using
                    Else
                        PrintString(e, MOJI, PY, PX, X, Y, W, H, FSIZE, FSTYLE, False, "ＭＳ Ｐ明朝")
                    End If
            End Select
        Next

        Dim CNT As Integer = 0
        e.HasMorePages = True
        Dim ROW As Integer = 0
        Dim TY As Integer = 105
        Dim CP As Integer = 0
        Dim SUM As Integer = 0
        Dim TX As Integer = 0
        ' Only the start month is printed; the end picker is ignored here.
        Dim YM As String = dtpSTART.Value.ToString("yyyy") & dtpSTART.Value.ToString("MM")
        For I = TantoCnt To _dtSHAIN.Rows.Count - 1
            ' ROW 0 to 4 gives column x positions 10, 240, 470, 700 and 930.
            TX = 10 + ROW * 230
            PrintString(e, _dtSHAIN.Rows(I).Item("NAMAE").ToString, StringAlignment.Center, StringAlignment.Center, TX, 10, 230, 35, 11, System.Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            Dim TTOTAL As Decimal = 0.0
            Dim TANTO As String = _dtSHAIN.Rows(I).Item("IID").ToString & ":" & _dtSHAIN.Rows(I).Item("NAMAE").ToString
            Dim DAYCNT As Single = 0.0
            Dim TOTALIN As Decimal = 0.0
            Dim TOTALOUT As Decimal = 0.0
            For J As Integer = 0 To TDaysInm - 1
                TY = 70 + J * 22
                Dim TDIN As Decimal = 0.0
                Dim TDOUT As Decimal = 0.0
                Dim TMEMO As String = ""
                Dim TDIFF As Decimal = 0
                ' For example, J = 4 searches YMD ending in "05" for this employee. Only the first
                ' matching report row counts for that day.
                Dim FindStr As String = "YMD='" & YM & "" & (J + 1).ToString("00") & "' AND TANTO='" & TANTO.Replace("'", "''") & "'"
                Dim dtROW() As DataRow = _dtNIPPO.Select(FindStr)
                If dtROW.Length = 0 Then
                Else
                    Dim SJ As String = dtROW(0).Item("SAGYOS").ToString
                    Dim EJ As String = dtROW(0).Item("SAGYOE").ToString
                    Dim TJ As String = dtROW(0).Item("SAGYOT").ToString
                    TMEMO = dtROW(0).Item("KENMEI").ToString
                    ' Quarter-hour times become decimal hours: "8:30" gives 8.5 and "9:00" gives
                    ' "9". Other minutes, such as "8:10", stay unchanged, fail IsNumeric and are
                    ' skipped.
                    If SJ <> "" Then
                        Dim SL As String() = SJ.Split(":")
                        If SL.Length > 1 Then
                            Select Case SL(1)
                                Case "00"
                                    SJ = SL(0)
                                Case "15"
                                    SJ = CInt(SL(0)) + 0.25
                                Case "30"
                                    SJ = CInt(SL(0)) + 0.5
                                Case "45"
                                    SJ = CInt(SL(0)) + 0.75
                            End Select
                        End If
                    End If
                    If EJ <> "" Then
                        Dim EL As String() = EJ.Split(":")
                        If EL.Length > 1 Then
                            Select Case EL(1)
                                Case "00"
                                    EJ = EL(0)
                                Case "15"
                                    EJ = CInt(EL(0)) + 0.25
                                Case "30"
                                    EJ = CInt(EL(0)) + 0.5
                                Case "45"
                                    EJ = CInt(EL(0)) + 0.75
                            End Select
                        End If
                    End If
                    ' Early arrival is the standard start minus the actual start, for example 8 -
                    ' 7.5 = 0.5; a late start gives a negative value. Overtime works the same way,
                    ' for example an end of 18.25 against 17 gives 1.25.
                    If IsNumeric(SJ) Then
                        TDIN = CInt(STIME) - SJ
                        TOTALIN += TDIN
                    End If
                    If IsNumeric(EJ) Then
                        TDOUT = EJ - CInt(ETIME)
                        TOTALOUT += TDOUT
                    End If
                    If IsNumeric(TJ) Then
                        TDIFF = TJ
                    End If

                    ' A day with SAGYOT of 7 or more counts as one attendance, and one above 0 but
                    ' below 7 counts as half: 7.5 gives 1, and 4 gives 0.5. Days with no positive
                    ' SAGYOT print only the day number.
                    If TDIFF > 0 Then
                        If TDIFF >= 7 Then
                            DAYCNT += 1
                        Else
                            DAYCNT += 0.5
                        End If
                        PrintString(e, TMEMO, StringAlignment.Center, StringAlignment.Center, TX + 30, TY - 1, 120, 22, 9, System.Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, TDIN.ToString("0.0"), StringAlignment.Center, StringAlignment.Center, TX + 140, TY, 30, 22, 9, System.Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, TDOUT.ToString("0.0"), StringAlignment.Center, StringAlignment.Center, TX + 170, TY, 30, 22, 9, System.Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                        PrintString(e, TDIFF, StringAlignment.Center, StringAlignment.Center, TX + 200, TY, 30, 22, 9, System.Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                    End If
                End If
                PrintString(e, J + 1, StringAlignment.Center, StringAlignment.Center, TX, TY, 30, 22, 9, System.Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
                TTOTAL += TDIFF
            Next

            PrintString(e, "総出勤回数：" & DAYCNT.ToString("0.0"), StringAlignment.Far, StringAlignment.Near, TX + 33, 780, 120, 22, 9, System.Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            PrintString(e, TOTALIN.ToString("0.0"), StringAlignment.Far, StringAlignment.Far, TX + 138, 780, 30, 22, 10, System.Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            PrintString(e, TOTALOUT.ToString("0.0"), StringAlignment.Far, StringAlignment.Far, TX + 168, 780, 30, 22, 10, System.Drawing.FontStyle.Regular, False, "ＭＳ Ｐ明朝")
            ROW += 1
            If ROW >= 5 Then
                I += 1
                Exit For
            End If
        Next
        If I >= _dtSHAIN.Rows.Count Then
            e.HasMorePages = False
        Else
            TantoCnt = I
        End If
    End Sub

    ''' <summary>
    ''' Chooses grid columns for the active mode. The column for a chosen filter, such as the
    ''' property, the employee or the supplier, is left out because its value is the same on every
    ''' row. SAGYO, TANKA and TIME always follow. ImportRow copies values by column name, so detail
    ''' columns not chosen are dropped. The totals grid uses KEY, TOTAL and TOTALTIME, with KEY
    ''' narrower in day mode.
    ''' </summary>
    Private Sub SetDG(ByVal dtS As DataTable, ByVal dtSS As DataTable)
        Dim I As Integer = 0
        Dim ColS(99) As ColData
        If rbDay.Checked = True Then
            ColS(I).setProperty("YMD", "作業日", 70, ColData.TYPES.str, False, True, False)
            I = I + 1
            ColS(I).setProperty("KENMEI", "物件名称", 200, ColData.TYPES.str, False, True, False)
            I += 1
            ColS(I).setProperty("SHAIN", "作業担当者", 140, ColData.TYPES.str, False, True, False)
            I += 1
            ColS(I).setProperty("SHIIRE", "支払・仕入先", 130, ColData.TYPES.str, False, True, False)
            I += 1
        ElseIf rbKENMEI.Checked = True Then
            If txtKENMEIID.Text = "" Then
                ColS(I).setProperty("KENMEI", "物件名称", 200, ColData.TYPES.str, False, True, False)
                I += 1
            End If
            ColS(I).setProperty("YMD", "作業日", 70, ColData.TYPES.str, False, True, False)
            I = I + 1
            ColS(I).setProperty("SHAIN", "作業担当者", 140, ColData.TYPES.str, False, True, False)
            I += 1
            ColS(I).setProperty("SHIIRE", "支払・仕入先", 100, ColData.TYPES.str, False, True, False)
            I += 1
        ElseIf rbSHAIN.Checked = True Then
            If cmbShain.SelectedIndex <= 0 Then
                ColS(I).setProperty("SHAIN", "作業担当者", 140, ColData.TYPES.str, False, True, False)
                I += 1
            End If
            ColS(I).setProperty("YMD", "作業日", 70, ColData.TYPES.str, False, True, False)
            I = I + 1
            ColS(I).setProperty("KENMEI", "物件名称", 150, ColData.TYPES.str, False, True, False)
            I += 1
            ColS(I).setProperty("SHIIRE", "支払・仕入先", 100, ColData.TYPES.str, False, True, False)
            I += 1
        ElseIf rbSHIIRE.Checked = True Then
            If cmbSHIIRE.SelectedIndex <= 0 Then
                ColS(I).setProperty("SHIIRE", "支払・仕入先", 100, ColData.TYPES.str, False, True, False)
                I += 1
            End If
            ColS(I).setProperty("YMD", "作業日", 70, ColData.TYPES.str, False, True, False)
            I = I + 1
            ColS(I).setProperty("KENMEI", "物件名称", 150, ColData.TYPES.str, False, True, False)
            I += 1
            ColS(I).setProperty("SHAIN", "作業担当者", 140, ColData.TYPES.str, False, True, False)
            I += 1
        End If
        ColS(I).setProperty("SAGYO", "作業内容", 200, ColData.TYPES.str, False, True, False)
        I += 1
        ColS(I).setProperty("TANKA", "作業費用", 100, ColData.TYPES.str, False, True, False)
        I += 1
        ColS(I).setProperty("TIME", "作業時間", 100, ColData.TYPES.str, False, True, False)
        I += 1
        ReDim Preserve ColS(I - 1)
        Dim dt As New DataTable
        Try
            Dim tdt As New DataTable
            Dim colList(ColS.Length - 1) As String
            Dim colNames(ColS.Length - 1) As String

            For I = 0 To ColS.Length - 1
                tdt.Columns.Add(ColS(I).COLNAME)

                colList(I) = ColS(I).GetColText
                colNames(I) = ColS(I).COLNAME
            Next
            For I = 0 To dtS.Rows.Count - 1
                tdt.ImportRow(dtS.Rows(I))
            Next
            PTS.GridBind(tdt, dgSHUKEI, colList, False, True, colNames, False, False, True)
            ' The array is reused for the totals grid's column set.
            ReDim ColS(99)
            I = 0
            Dim WTM As Integer = 150
            If rbDay.Checked = True Then
                WTM = 100
            Else
            End If
            ColS(I).setProperty("KEY", "集計項目", WTM, ColData.TYPES.str, False, True, False)
            I += 1
            ColS(I).setProperty("TOTAL", "総作業費用", 100, ColData.TYPES.str, False, True, False)
            I += 1
            ColS(I).setProperty("TOTALTIME", "総作業時間", 100, ColData.TYPES.str, False, True, False)
            I += 1
            ReDim Preserve ColS(I - 1)

            Dim tdt2 As New DataTable
            Dim colList2(ColS.Length - 1) As String
            Dim cols2(ColS.Length - 1) As String

            For I = 0 To ColS.Length - 1
                tdt2.Columns.Add(ColS(I).COLNAME)

                colList2(I) = ColS(I).GetColText
                cols2(I) = ColS(I).COLNAME
            Next
            For I = 0 To dtSS.Rows.Count - 1
                tdt2.ImportRow(dtSS.Rows(I))
            Next
            PTS.GridBind(tdt2, dgSHUKEI2, colList2, False, True, cols2, False, False, True)
        Catch ex As Exception
            ' Binding errors are shown to the user as well as logged.
            PTS.ShowMsg(MsgType.ERR, ex.ToString, "日報データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Clears the chosen property and resets the branch to "1"; with an empty ID, property mode
    ''' totals every property, and the radio selection is not changed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        txtKENMEIID.Text = ""
        txtKENMEI.Text = ""
        txtEDA.Text = "1"
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

End Class
