Option Explicit On
Imports System.Data.OleDb
Imports System.Data
Imports PTSClass2005
Imports Excel = Microsoft.Office.Interop.Excel
Public Class frmAdd_OYA
    ''' <summary>
    ''' Root number handed in by the caller before the form is shown. Load uses it once to preselect
    ''' the matching root entry and then clears it.
    ''' </summary>
    Dim _pROOTNO As String
    ''' <summary>
    ''' Category code handed in by the caller. Load preselects the matching category entry and
    ''' clears this only when a match is found.
    ''' </summary>
    Dim _pBUNRUINO As String
    Dim _pSHOSAINO As String
    ''' <summary>
    ''' This is write-only and is read only during Load, so it must be set before the form is shown
    ''' to have any effect.
    ''' </summary>
    Public WriteOnly Property ROOTNO() As String
        Set(ByVal Value As String)
            _pROOTNO = Value
        End Set
    End Property
    Public WriteOnly Property BUNRUINO() As String
        Set(ByVal Value As String)
            _pBUNRUINO = Value
        End Set
    End Property
    Public WriteOnly Property SHOSAINO() As String
        Set(ByVal Value As String)
            _pSHOSAINO = Value
        End Set
    End Property
    ''' <summary>
    ''' The root list is rebuilt first because both preselect steps search its items. The category
    ''' step reads txtROOTNO and txtROOTNAME, which the root step fills, so the two blocks must run
    ''' in this order.
    ''' </summary>
    Private Sub frmAdd_OYA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        BindMasterData()
        Dim classNAME As String = ""
        Dim i As Integer
        Dim TMPID As String = ""
        If _pROOTNO <> "" Then
            Dim BUFROOTNO As String
            For i = 0 To lstROOT.Items.Count - 1
                BUFROOTNO = lstROOT.Items(i).ToString
                ' List items have the form "ROOTNO:OYANAME". Splitting "001:Parts" on ':' gives
                ' "001" at index 0, which is compared with the preset root number.
                If _pROOTNO = BUFROOTNO.Split(CChar(":")).GetValue(0) Then
                    lstROOT.SelectedIndex = i
                    txtROOTNO.Text = BUFROOTNO.Split(CChar(":")).GetValue(0).ToString
                    ' Only the text between the first and second colon is taken as the name. An
                    ' item "001:A:B" would show "A".
                    txtROOTNAME.Text = BUFROOTNO.Split(CChar(":")).GetValue(1).ToString
                    ' With isRefresh False the category list is filtered from the _dtBUNRUI cache
                    ' that BindMasterData has just filled, so no second query is made.
                    Call BindSBUNRUI(txtROOTNO.Text, txtROOTNAME.Text, False)
                    Exit For
                End If
            Next
            ' Cleared whether or not a match was found, so a later reload cannot reapply the
            ' preset.
            _pROOTNO = ""
        End If
        If _pBUNRUINO <> "" Then
            ' Rebinds the categories for whatever root the text box now holds. If no root matched
            ' above, the box is empty and the filter OYAID='' is used.
            Call BindSBUNRUI(txtROOTNO.Text, txtROOTNAME.Text, False)
            Dim BUNRUINO As String
            For i = 0 To lstBUNRUI.Items.Count - 1
                BUNRUINO = lstBUNRUI.Items(i).ToString
                If _pBUNRUINO = BUNRUINO.Split(CChar(":")).GetValue(0) Then
                    lstBUNRUI.SelectedIndex = i
                    txtBUNRUIID.Text = BUNRUINO.Split(CChar(":")).GetValue(0).ToString
                    txtBUNRUINAME.Text = BUNRUINO.Split(CChar(":")).GetValue(1).ToString
                    ' lblROOTNO was set by BindSBUNRUI just above, so the grid loads details for
                    ' this category under the preselected root. isRefre True asks GetMasterDATA
                    ' for fresh data.
                    Call BindMaster(txtBUNRUIID.Text, lblROOTNO.Text, True)
                    _pBUNRUINO = ""
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Saves one root entry. It validates the two text boxes, checks whether the root number
    ''' already exists, asks to overwrite or to add, runs the chosen statement, then reloads the
    ''' root list.
    ''' </summary>
    Private Sub btnROOTADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnROOTADD.Click
        ' Only emptiness is checked here; the three-digit length named in the message is not
        ' tested.
        If txtROOTNO.Text = "" Then
            Call PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Important, "IDを3桁で入力してください。", "入力エラー", "", "")
            txtROOTNO.Focus()
            Exit Sub
        End If
        If txtROOTNAME.Text = "" Then
            Call PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Important, "名称を入力してください。", "入力エラー", "", "")
            txtROOTNAME.Focus()
            Exit Sub
        End If
        Dim sqlstr As String = ""
        Dim errMsg As String = ""
        Dim ROOTNO As String = ""
        Dim ROOTNAME As String = ""
        Dim selMsg As String = ""
        Dim myTable As New DataTable
        ROOTNO = txtROOTNO.Text
        ROOTNAME = txtROOTNAME.Text


        ' The same _Bunrui_DB text follows SELECT, UPDATE, INSERT and DELETE in this class, so it
        ' supplies the target that follows each verb.
        sqlstr = "SELECT " & _Bunrui_DB
        sqlstr = sqlstr & " WHERE ROOTNO='" & QuoteSql(ROOTNO) & "'"
        myTable = QueryDTData(sqlstr, errMsg)
        ' A row with this ROOTNO already exists. The confirmation shows its stored OYANAME next to
        ' the new name.
        If myTable.Rows.Count > 0 Then
            selMsg = "登録済みデータの「" & ROOTNO & " " & myTable.Rows(0)("OYANAME").ToString & "」を" _
                    & "「" & ROOTNAME & "」で上書きします。よろしいですか？"
            Dim result As DialogResult = MessageBox.Show(selMsg, "データ更新確認", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Yes Then
                ' Root rows carry their number in ROOTNO and leave OYAID and BUNRUICD blank. This
                ' blank pair, together with the ROOTNO>'0' filter in BindMasterData, keeps root
                ' rows and category rows apart in the shared table.
                sqlstr = "UPDATE " & _Bunrui_DB & " (ROOTNO,OYAID,BUNRUICD,OYANAME,NAMAE,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
                sqlstr = sqlstr & "'" & ROOTNO & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & QuoteSql(ROOTNAME) & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                ' In this path the nine values map to the nine listed columns in order. The
                ' timestamp lands in UDATE and INDATE is written blank.
                sqlstr = sqlstr & "'" & Now.ToString & "')"
                sqlstr = sqlstr & " WHERE ROOTNO='" & QuoteSql(ROOTNO) & "'"
            Else
                ' Answering No leaves the database and both lists untouched.
                Exit Sub
            End If
        Else
            Dim result As DialogResult = MessageBox.Show("データ「" & ROOTNAME & "」を新規追加します。よろしいですか？", "データ更新確認", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Yes Then
                ' A new root row gets the current time in INDATE and an empty UDATE, the reverse
                ' of the overwrite path.
                sqlstr = "INSERT " & _Bunrui_DB & " (ROOTNO,OYAID,BUNRUICD,OYANAME,NAMAE,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
                sqlstr = sqlstr & "'" & ROOTNO & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & QuoteSql(ROOTNAME) & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & Now.ToString & "',"
                sqlstr = sqlstr & "'" & "" & "')"
            Else
                Exit Sub
            End If
        End If
        ' QueryDTData runs both queries and change statements. Its errMsg comes back as "OK" on
        ' success, and any other text is shown to the user as is.
        myTable = QueryDTData(sqlstr, errMsg)
        If errMsg <> "OK" Then
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Information, errMsg, "", "", "")
        End If
        ' Only the root list is rebuilt; the category list and grid keep what they showed before.
        Call BindMasterData()


    End Sub
    ''' <summary>
    ''' Reloads the whole classification table into the shared _dtBUNRUI cache and lists the root
    ''' rows. BindSBUNRUI reads that cache when isRefresh is False, so this must have run first.
    ''' </summary>
    Private Sub BindMasterData()
        Dim i As Integer
        Dim errMsg As String = ""
        Dim sqlstr As String = ""
        Dim rowsQ As DataRow()
        Dim setTABLE As New DataTable
        setTABLE.Columns.Add("IID")
        setTABLE.Columns.Add("NAMAE")
        lstROOT.Items.Clear()
        sqlstr = ""
        errMsg = ""
        sqlstr = "SELECT " & _Bunrui_DB & " WHERE AUTONO>0"
        _dtBUNRUI = QueryDTData(sqlstr, errMsg)
        ' The filter and sort compare strings. Category rows, whose ROOTNO is '', sort below '0'
        ' and are dropped. Roots sort by text, so "010" comes before "2".
        rowsQ = _dtBUNRUI.Select("ROOTNO>'0'", "ROOTNO")
        For i = 0 To rowsQ.Length - 1
            ' The "number:name" text built here is what every handler later splits on ':'.
            lstROOT.Items.Add(rowsQ(i).Item("ROOTNO").ToString & ":" & rowsQ(i).Item("OYANAME").ToString)
        Next
    End Sub
    ''' <summary>
    ''' Double-click loads the root into the edit boxes and into lblROOTMASTER, the root that detail
    ''' saves and deletes use. It then shows that root's categories and empties the grid so details
    ''' from a previously chosen category do not stay visible.
    ''' </summary>
    Private Sub lstROOT_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstROOT.DoubleClick
        If lstROOT.SelectedIndex > -1 Then
            Dim classNAME As String = lstROOT.SelectedItem.ToString
            txtROOTNO.Text = classNAME.Split(CChar(":")).GetValue(0).ToString
            txtROOTNAME.Text = classNAME.Split(CChar(":")).GetValue(1).ToString
            lblROOTMASTER.Text = classNAME.Split(CChar(":")).GetValue(0).ToString
            Call BindSBUNRUI(txtROOTNO.Text, txtROOTNAME.Text, False)
            dgLAST.DataSource = Nothing
            dgLAST.Refresh()
        End If
    End Sub
    ''' <summary>
    ''' The prompt shows a one-based position, so the first item reads as 1. The delete removes
    ''' every row whose ROOTNO equals the chosen number. Category rows, stored with ROOTNO '', are
    ''' not matched by that condition.
    ''' </summary>
    Private Sub lstROOT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstROOT.KeyDown
        If e.KeyCode = Keys.Delete Then
            If lstROOT.SelectedIndex > -1 Then
                Dim classNAME As String = lstROOT.SelectedItem.ToString
                Dim result As DialogResult = MessageBox.Show((lstROOT.SelectedIndex + 1).ToString & "行目のデータ「" & classNAME & "」を削除します。よろしいですか？", "削除確認", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = Windows.Forms.DialogResult.Yes Then
                    Dim sqlstr As String = ""
                    Dim errMsg As String = ""
                    sqlstr = "DELETE " & _Bunrui_DB & " WHERE ROOTNO='" & classNAME.Split(CChar(":")).GetValue(0) & "'"
                    Dim myTable As New DataTable
                    myTable = QueryDTData(sqlstr, errMsg)
                    If errMsg <> "OK" Then
                        PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Information, errMsg, "", "", "")
                    End If
                    ' Rebuilding reloads _dtBUNRUI, so the cache no longer holds the deleted root.
                    Call BindMasterData()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the category list for one root. lblROOTNO becomes the current root that category add
    ''' and delete read. The category edit boxes are cleared. With isRefresh True the cache is
    ''' re-queried; otherwise the existing _dtBUNRUI is filtered as it stands.
    ''' </summary>
    Private Sub BindSBUNRUI(ByVal KEYS As String, ByVal KEYNAME As String, ByVal isRefresh As Boolean)
        lblROOTNO.Text = KEYS
        txtBUNRUINAME.Text = ""
        txtBUNRUIID.Text = ""
        Dim i As Integer
        Dim setTABLE As New DataTable
        Dim rowsQ As DataRow()
        lstBUNRUI.Items.Clear()
        If isRefresh = True Then
            Dim sqlstr As String = ""
            Dim errMsg As String = ""
            sqlstr = "SELECT " & _Bunrui_DB & " WHERE AUTONO>0"
            _dtBUNRUI = QueryDTData(sqlstr, errMsg)
        End If
        ' Category rows point to their root through OYAID. The matches are ordered by BUNRUICD as
        ' text.
        rowsQ = _dtBUNRUI.Select(("OYAID='" & KEYS & "'"), "BUNRUICD")
        For i = 0 To rowsQ.Length - 1
            lstBUNRUI.Items.Add(rowsQ(i).Item("BUNRUICD").ToString & ":" & rowsQ(i).Item("NAMAE").ToString)
        Next
        ' The label shows KEYNAME, which is whatever name the caller passes, not a value read from
        ' the table.
        lblOYANAME.Text = KEYNAME
    End Sub
    ''' <summary>
    ''' Saves one category under the root in lblROOTNO. A category is identified by the pair OYAID
    ''' plus BUNRUICD, so the same code may exist under different roots.
    ''' </summary>
    Private Sub btnBUNRUIADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBUNRUIADD.Click
        If txtBUNRUIID.Text = "" Then
            Call PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Important, "分類IDを3桁で入力してください。", "入力エラー", "", "")
            txtBUNRUIID.Focus()
            Exit Sub
        End If
        If txtBUNRUINAME.Text = "" Then
            Call PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Important, "分類の名称を入力してください。", "入力エラー", "", "")
            txtBUNRUINAME.Focus()
            Exit Sub
        End If
        Dim sqlstr As String = ""
        Dim errMsg As String = ""
        Dim BUNRUIID As String = ""
        Dim BUNRUINAME As String = ""
        Dim selMsg As String = ""
        Dim myTable As New DataTable
        BUNRUIID = txtBUNRUIID.Text
        BUNRUINAME = txtBUNRUINAME.Text
        sqlstr = "SELECT " & _Bunrui_DB
        sqlstr = sqlstr & " WHERE OYAID='" & QuoteSql(lblROOTNO.Text) & "' AND BUNRUICD='" & QuoteSql(BUNRUIID) & "'"
        myTable = QueryDTData(sqlstr, errMsg)
        If myTable.Rows.Count > 0 Then
            selMsg = "登録済みデータの「" & BUNRUIID & " " & myTable.Rows(0)("NAMAE").ToString & "」を" _
                    & "「" & BUNRUINAME & "」で上書きします。よろしいですか？"
            Dim result As DialogResult = MessageBox.Show(selMsg, "データ更新確認", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Yes Then
                ' Category rows leave ROOTNO and OYANAME blank. The root number goes in OYAID and
                ' the name in NAMAE.
                sqlstr = "UPDATE " & _Bunrui_DB & " (ROOTNO,OYAID,BUNRUICD,OYANAME,NAMAE,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & lblROOTNO.Text & "',"
                sqlstr = sqlstr & "'" & BUNRUIID & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & QuoteSql(BUNRUINAME) & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & Now.ToString & "')"
                sqlstr = sqlstr & " WHERE OYAID='" & QuoteSql(lblROOTNO.Text) & "'"
                sqlstr = sqlstr & " AND BUNRUICD='" & QuoteSql(BUNRUIID) & "'"
            Else
                Exit Sub
            End If
        Else
            Dim result As DialogResult = MessageBox.Show("データ「" & BUNRUINAME & "」を新規追加します。よろしいですか？", "データ更新確認", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Yes Then
                ' As with roots, an insert stamps INDATE and leaves UDATE empty.
                sqlstr = "INSERT " & _Bunrui_DB & " (ROOTNO,OYAID,BUNRUICD,OYANAME,NAMAE,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & lblROOTNO.Text & "',"
                sqlstr = sqlstr & "'" & BUNRUIID & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & QuoteSql(BUNRUINAME) & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & Now.ToString & "',"
                sqlstr = sqlstr & "'" & "" & "')"
            Else
                Exit Sub
            End If
        End If
        If sqlstr = "" Then
            Exit Sub

        End If
        myTable = QueryDTData(sqlstr, errMsg)
        If errMsg <> "OK" Then
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Information, errMsg, "", "", "")
        End If
        ' isRefresh True is needed because _dtBUNRUI still holds the rows from before this change.
        ' The name label is taken from txtROOTNAME.
        Call BindSBUNRUI(lblROOTNO.Text, txtROOTNAME.Text, True)

    End Sub
    ''' <summary>
    ''' Double-click loads the category into the edit boxes and into lblBUNRUIMASTER, the category
    ''' that detail saves and deletes use. It then fills the grid without asking for a refresh.
    ''' </summary>
    Private Sub lstBUNRUI_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstBUNRUI.DoubleClick
        If lstBUNRUI.SelectedIndex > -1 Then
            Dim classNAME As String = lstBUNRUI.SelectedItem.ToString
            txtBUNRUIID.Text = classNAME.Split(CChar(":")).GetValue(0).ToString
            txtBUNRUINAME.Text = classNAME.Split(CChar(":")).GetValue(1).ToString
            lblBUNRUIMASTER.Text = classNAME.Split(CChar(":")).GetValue(0).ToString
            Call BindMaster(txtBUNRUIID.Text, lblROOTNO.Text, False)
        End If
    End Sub
    Private Sub lstBUNRUI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstBUNRUI.KeyDown
        If e.KeyCode = Keys.Delete Then
            If lstBUNRUI.SelectedIndex > -1 Then
                Dim classNAME As String = lstBUNRUI.SelectedItem.ToString

                Dim result As DialogResult = MessageBox.Show((lstBUNRUI.SelectedIndex + 1).ToString & "行目のデータ「" & classNAME & "」を削除します。よろしいですか？", "削除確認", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = Windows.Forms.DialogResult.Yes Then
                    Dim sqlstr As String = ""
                    Dim errMsg As String = ""
                    ' The delete is scoped to the current root in lblROOTNO, so the same code
                    ' under another root is kept.
                    sqlstr = "DELETE " & _Bunrui_DB & " WHERE OYAID='" & lblROOTNO.Text & "' AND BUNRUICD='" & classNAME.Split(CChar(":")).GetValue(0) & "'"
                    Dim myTable As New DataTable
                    myTable = QueryDTData(sqlstr, errMsg)
                    If errMsg <> "OK" Then
                        PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Information, errMsg, "", "", "")
                    End If
                    Call BindSBUNRUI(lblROOTNO.Text, txtROOTNAME.Text, True)
                End If
            End If
        End If
    End Sub

    Private Sub lstBUNRUI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstBUNRUI.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Copies the rows returned by GetMasterDATA into a fresh six-column table of strings and binds
    ''' the grid to it. The grid therefore always has an "IID" column, which the click handlers
    ''' read. Each call replaces the previous data source and clears the detail ID box.
    ''' </summary>
    Private Sub BindMaster(ByVal KEYS As String, ByVal OYAID As String, ByVal isRefre As Boolean)
        txtSHOSAIID.Text = ""
        Dim setTABLE As New DataTable
        setTABLE.Columns.Add("IID")
        setTABLE.Columns.Add("NAMAE")
        setTABLE.Columns.Add("KIKAKU")
        setTABLE.Columns.Add("TANI")
        setTABLE.Columns.Add("TANKA")
        setTABLE.Columns.Add("ROOTNO")
        setTABLE.Rows.Clear()
        Dim myTable As New DataTable
        myTable = GetMasterDATA(KEYS, OYAID, isRefre)
        Dim qB As DataRow
        Dim i As Integer
        For i = 0 To myTable.Rows.Count - 1
            qB = setTABLE.NewRow
            qB.Item(0) = myTable.Rows(i).Item("IID").ToString
            qB.Item(1) = myTable.Rows(i).Item("NAMAE").ToString
            qB.Item(2) = myTable.Rows(i).Item("KIKAKU").ToString
            qB.Item(3) = myTable.Rows(i).Item("TANI").ToString
            qB.Item(4) = myTable.Rows(i).Item("TANKA").ToString
            qB.Item(5) = myTable.Rows(i).Item("ROOTNO").ToString
            setTABLE.Rows.Add(qB)
        Next
        dgLAST.DataSource = setTABLE


    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()

    End Sub

    ''' <summary>
    ''' Clicking cell content or a row header loads that row's details into the editors via setCtrl,
    ''' keyed by the row's IID text.
    ''' </summary>
    Private Sub dgLAST_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLAST.CellContentClick
        If e.RowIndex > -1 Then
            Call setCtrl(CStr(dgLAST.Rows(e.RowIndex).Cells("IID").Value), lblROOTNO.Text)
        End If
    End Sub

    Private Sub dgLAST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgLAST.KeyDown

    End Sub
    Private Sub dgLAST_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgLAST.RowHeaderMouseClick
        If e.RowIndex > -1 Then
            Call setCtrl(CStr(dgLAST.Rows(e.RowIndex).Cells("IID").Value), lblROOTNO.Text)
        End If
    End Sub
    ''' <summary>
    ''' Looks up the first row with this IID in the _dtMASTER cache. If none exists the editors keep
    ''' their old values. The root and category labels are taken from the found row, so a save or
    ''' delete that follows targets that row's own root and category.
    ''' </summary>
    Private Sub setCtrl(ByVal MID As String, ByVal OYAID As String)

        Dim rowsQ As DataRow() = _dtMASTER.Select("IID='" & MID & "'")
        If rowsQ.Length > 0 Then
            lblROOTMASTER.Text = rowsQ(0).Item("ROOTNO").ToString
            lblBUNRUIMASTER.Text = rowsQ(0).Item("BUNRUICD").ToString
            txtSHOSAIID.Text = rowsQ(0).Item("IID").ToString
            txtSNAME.Text = rowsQ(0).Item("NAMAE").ToString
            txtSKIKAKU.Text = rowsQ(0).Item("KIKAKU").ToString
            txtSTANI.Text = rowsQ(0).Item("TANI").ToString
            txtSTANKA.Text = rowsQ(0).Item("TANKA").ToString
        End If

    End Sub

    ''' <summary>
    ''' Saves one detail row, keyed by the triple IID, ROOTNO and BUNRUICD. The root and category
    ''' come from lblROOTMASTER and lblBUNRUIMASTER, so they must have been set by a list
    ''' double-click or a grid click first.
    ''' </summary>
    Private Sub btnSADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSADD.Click
        If txtSHOSAIID.Text = "" Then
            Call PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Important, "固有の詳細データを7桁以上で入力してください。重複の場合は上書きします。", "入力エラー", "", "")
            txtSHOSAIID.Focus()
            Exit Sub
        End If
        ' An ID of at least seven characters also keeps the later Substring(Length - 4, 4) calls
        ' in range.
        If txtSHOSAIID.Text.Length < 7 Then
            Call PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Important, "詳細データIDを7桁以上で入力してください。", "入力エラー", "", "")
            txtSHOSAIID.Focus()
            Exit Sub
        End If

        If txtSNAME.Text = "" Then
            Call PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Important, "詳細データの名称を入力してください。", "入力エラー", "", "")
            txtSNAME.Focus()
            Exit Sub
        End If
        Dim sqlstr As String = ""
        Dim errMsg As String = ""
        Dim BUNRUIID As String = ""
        Dim BUNRUINAME As String = ""
        Dim selMsg As String = ""
        Dim myTable As New DataTable
        BUNRUIID = txtSHOSAIID.Text
        BUNRUINAME = txtSNAME.Text
        Dim ROOTNO As String = ""
        Dim BUNRUICD As String = ""
        ROOTNO = lblROOTMASTER.Text
        BUNRUICD = lblBUNRUIMASTER.Text
        sqlstr = "SELECT " & _Master_DB
        sqlstr = sqlstr & " WHERE IID='" & QuoteSql(BUNRUIID) & "' AND ROOTNO='" & QuoteSql(ROOTNO) & "' AND BUNRUICD='" & QuoteSql(BUNRUICD) & "'"
        myTable = QueryDTData(sqlstr, errMsg)
        If myTable.Rows.Count > 0 Then
            selMsg = "登録済みデータの「" & BUNRUIID & " " & myTable.Rows(0)("NAMAE").ToString & "」を" _
                    & "「" & BUNRUINAME & "」で上書きします。よろしいですか？"
            Dim result As DialogResult = MessageBox.Show(selMsg, "データ更新確認", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Yes Then
                sqlstr = "UPDATE " & _Master_DB & " (ROOTNO,OYANAME,BUNRUICD,IID,MID,NAMAE,KIKAKU,TANI,TANKA,YOBI1,YOBI2,UDATE) VALUES ("
                sqlstr = sqlstr & "'" & lblROOTMASTER.Text & "',"

                'ID name
                Dim OYANAME As String = ""
                ' OYANAME is copied from the root list entry whose number matches lblROOTMASTER.
                ' It stays empty if no entry matches.
                Dim i As Integer
                For i = 0 To lstROOT.Items.Count - 1
                    If lblROOTMASTER.Text = lstROOT.Items(i).ToString.Split(CChar(":")).GetValue(0) Then
                        OYANAME = lstROOT.Items(i).ToString.Split(CChar(":")).GetValue(1).ToString
                        Exit For
                    End If
                Next


                sqlstr = sqlstr & "'" & OYANAME & "',"

                sqlstr = sqlstr & "'" & lblBUNRUIMASTER.Text & "',"
                sqlstr = sqlstr & "'" & BUNRUIID & "',"
                ' MID holds the last four characters of the ID. For "0010023" that is "0023".
                sqlstr = sqlstr & "'" & BUNRUIID.Substring(BUNRUIID.Length - 4, 4) & "',"
                sqlstr = sqlstr & "'" & QuoteSql(BUNRUINAME) & "',"
                sqlstr = sqlstr & "'" & txtSKIKAKU.Text & "',"
                sqlstr = sqlstr & "'" & txtSTANI.Text & "',"
                sqlstr = sqlstr & "'" & txtSTANKA.Text & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & Now.ToString & "')"
                sqlstr = sqlstr & " WHERE IID='" & QuoteSql(BUNRUIID) & "' AND ROOTNO='" & QuoteSql(ROOTNO) & "' AND BUNRUICD='" & QuoteSql(BUNRUICD) & "'"
            Else
                Exit Sub
            End If
        Else
            Dim result As DialogResult = MessageBox.Show("データ「" & BUNRUINAME & "」を新規追加します。よろしいですか？", "データ更新確認", _
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Yes Then
                ' The insert lists thirteen columns, and the final values put the timestamp in
                ' INDATE and leave UDATE empty.
                sqlstr = "INSERT " & _Master_DB & " (ROOTNO,OYANAME,BUNRUICD,IID,MID,NAMAE,KIKAKU,TANI,TANKA,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
                sqlstr = sqlstr & "'" & lblROOTMASTER.Text & "',"

                'ID name
                Dim OYANAME As String = ""
                Dim i As Integer
                For i = 0 To lstROOT.Items.Count - 1
                    If lblROOTMASTER.Text = lstROOT.Items(i).ToString.Split(CChar(":")).GetValue(0) Then
                        OYANAME = lstROOT.Items(i).ToString.Split(CChar(":")).GetValue(1).ToString
                        Exit For
                    End If
                Next


                sqlstr = sqlstr & "'" & OYANAME & "',"

                sqlstr = sqlstr & "'" & lblBUNRUIMASTER.Text & "',"
                sqlstr = sqlstr & "'" & BUNRUIID & "',"
                sqlstr = sqlstr & "'" & BUNRUIID.Substring(BUNRUIID.Length - 4, 4) & "',"
                sqlstr = sqlstr & "'" & QuoteSql(BUNRUINAME) & "',"
                sqlstr = sqlstr & "'" & txtSKIKAKU.Text & "',"
                sqlstr = sqlstr & "'" & txtSTANI.Text & "',"
                sqlstr = sqlstr & "'" & txtSTANKA.Text & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & "" & "',"
                sqlstr = sqlstr & "'" & Now.ToString & "','')"
            Else
                Exit Sub
            End If
        End If
        If sqlstr = "" Then
            Exit Sub

        End If

        myTable = QueryDTData(sqlstr, errMsg)
        If errMsg <> "OK" Then
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Information, errMsg, "", "", "")
        End If

        ' The grid is reloaded with a refresh for the labels' category and root, which may differ
        ' from the list selections after a grid click.
        Call BindMaster(lblBUNRUIMASTER.Text, lblROOTMASTER.Text, True)
        ' With auto-numbering on, the ID's last four characters are read as a number and increased
        ' by one, keeping the prefix. "0010023" becomes "001" plus "0024". CInt throws if those
        ' four are not digits, and "9999" becomes "10000", which makes the ID one character
        ' longer.
        If chkAUTO.Checked = True Then
            Dim strNO As String = BUNRUIID.Substring(BUNRUIID.Length - 4, 4)
            Dim OYAID As String = BUNRUIID.Substring(0, BUNRUIID.Length - 4)

            txtSHOSAIID.Text = OYAID & (CInt(strNO) + 1).ToString("0000")
        End If

    End Sub

    Private Sub lstROOT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstROOT.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Deletes the detail row matching the triple IID, ROOTNO and BUNRUICD, after the same checks
    ''' as saving. The name is checked only because it appears in the confirmation text.
    ''' </summary>
    Private Sub btnDEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDEL.Click
        If txtSHOSAIID.Text = "" Then
            Call PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Important, "固有の詳細データを7桁以上で入力してください。重複の場合は上書きします。", "入力エラー", "", "")
            txtSHOSAIID.Focus()
            Exit Sub
        End If
        If txtSHOSAIID.Text.Length < 7 Then
            Call PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Important, "詳細データIDを7桁以上で入力してください。", "入力エラー", "", "")
            txtSHOSAIID.Focus()
            Exit Sub
        End If

        If txtSNAME.Text = "" Then
            Call PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Important, "詳細データの名称を入力してください。", "入力エラー", "", "")
            txtSNAME.Focus()
            Exit Sub
        End If
        Dim sqlstr As String = ""
        Dim errMsg As String = ""
        Dim BUNRUIID As String = ""
        Dim BUNRUINAME As String = ""
        Dim selMsg As String = ""
        Dim myTable As New DataTable
        BUNRUIID = txtSHOSAIID.Text
        BUNRUINAME = txtSNAME.Text
        Dim ROOTNO As String = ""
        Dim BUNRUICD As String = ""
        ROOTNO = lblROOTMASTER.Text
        BUNRUICD = lblBUNRUIMASTER.Text
        selMsg = "ID:" & BUNRUIID & "のデータ「" & BUNRUINAME & "」を削除します。よろしいですか？"
        Dim result As DialogResult = MessageBox.Show(selMsg, "削除確認", _
                         MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = Windows.Forms.DialogResult.Yes Then
            sqlstr = "DELETE " & _Master_DB
            sqlstr = sqlstr & " WHERE IID='" & QuoteSql(BUNRUIID) & "' AND ROOTNO='" & QuoteSql(ROOTNO) & "' AND BUNRUICD='" & QuoteSql(BUNRUICD) & "'"
            myTable = QueryDTData(sqlstr, errMsg)
            If errMsg <> "OK" Then
                PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Information, errMsg, "", "", "")
            End If
            ' The captured category and root are reused so the grid reloads the same list that was
            ' shown before the delete.
            Call BindMaster(BUNRUICD, ROOTNO, True)
        End If



    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value stays inside its '...' literal. For example, O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function QuoteSql(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function
End Class
