''' <summary>
''' Lets the user pick one item from the material master and hands it back, with quantity, unit
''' price, note and category codes, as a row in dtRET. On load, a two-level tree is built from
''' pubModule._dtBUNRUI. Selecting a tree node lists its subcategories in dgBUNRUI2, and clicking a
''' subcategory loads its master rows into dgLAST through pubModule.GetMasterDATA. The SEL button in
''' dgLAST then copies a row into the edit fields. lblZID holds "---" while nothing is picked, and
''' the add, unit-price and auxiliary-item actions refuse to run in that state. btnADD appends the
''' edited values to the public dtRET and closes the form.
''' </summary>
Public Class frmZairyoSelect
    ''' <summary>
    ''' Becomes True only at the end of Load, after the tree and cmbTANI have been filled.
    ''' </summary>
    Dim _isInitEnd As Boolean = False
    Dim _dtMain2 As New DataTable
    ''' <summary>
    ''' Result table, public so it can be read after the dialog closes; it has no columns until
    ''' btnADD adds them, and btnClose empties its rows when the user abandons unsent data.
    ''' </summary>
    Public Property dtRET As DataTable = New DataTable
    Public WriteOnly Property isNIPPO As Boolean
        Set(ByVal value As Boolean)
            ' Write-only; the value is only kept in _isNIPPO.
            _isNIPPO = value
        End Set
    End Property
    Public WriteOnly Property KoujiKoumokuID As String
        Set(ByVal value As String)
            ' Write-only; the value is only kept in _KID.
            _KID = value
        End Set
    End Property

    Dim _isNIPPO As Boolean
    Dim _KID As String
    Private Sub frmZairyoSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim S1 As String = ""
        Dim S2 As String = ""
        Try
            'グリッド定義

            '大分類リストボックス
            Dim dt As New DataTable
            dt.Columns.Add("IID")
            dt.Columns.Add("NAMAE")
            ' Keeps rows whose ROOTNO is greater than '0', ordered by ROOTNO; this order decides
            ' which parent each child row is attached to below.
            Dim DB() As DataRow = pubModule._dtBUNRUI.Select("ROOTNO>'0'", "ROOTNO")
            Dim i As Integer
            Dim j As Integer
            For i = 0 To DB.Length - 1
                ' The node text is "ROOTNO:OYANAME"; TreeView1_AfterSelect splits on ':' to
                ' recover the ROOTNO.
                Dim S As String = DB(i)("ROOTNO").ToString & ":" & _
            DB(i)("OYANAME").ToString
                ' A row with an empty YOBI1 becomes a new top-level node, and j restarts at 0 for
                ' that parent's children.
                If DB(i)("YOBI1").ToString = "" Then
                    Me.TreeView1.Nodes.Add(S)
                    j = 0
                Else
                    ' A row with YOBI1 set joins the most recently added top-level node at
                    ' position j, so children keep their sorted order. For example, rows A (YOBI1
                    ' empty), B and C (YOBI1 set) give A with B at 0 and C at 1. A child row that
                    ' comes before any top-level row finds no parent, and the indexer throws into
                    ' the Catch.
                    Me.TreeView1.Nodes(Me.TreeView1.Nodes.Count - 1).Nodes.Insert(j, S)
                    j += 1
                End If
            Next
            Me.TreeView1.ShowPlusMinus = True
            ' Selecting the top node raises AfterSelect, which fills dgBUNRUI2 for the first
            ' category before the user does anything; an empty tree leaves TopNode as Nothing and
            ' nothing is selected.
            Me.TreeView1.SelectedNode = Me.TreeView1.TopNode

            ' cmbTANI must be filled before clsClear runs, because clsClear sets SelectedIndex to
            ' 0, which needs at least one item.
            Tanni_Bind(Me.cmbTANI, False)

            _isInitEnd = True

            clsClear()

        Catch ex As Exception
            ' Any failure while building the tree or the unit list is logged and shown, and the
            ' form stays open in whatever state was reached.
            pubModule.PTS.SaveLog(ex.ToString)
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Critical, "エラーが発生しています。一旦閉じてください。" & vbCrLf & ex.ToString, Text, "", "")
        End Try

    End Sub


    Private Sub dgLAST_RowHeaderMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgLAST.RowHeaderMouseClick

    End Sub



    Private Sub btnSHOSAI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSHOSAI.Click

        Dim frm As New frmAdd_OYA

        ' A master row selected in dgLAST takes priority: its ROOTNO cell is used together with
        ' the category code in txtBUNRUINO. Otherwise the first subcategory row is used. If both
        ' grids are empty, frmAdd_OYA opens with its own defaults.
        If dgLAST.Rows.Count > 0 AndAlso dgLAST.SelectedRows.Count > 0 Then

            frm.BUNRUINO = Me.txtBUNRUINO.Text
            frm.ROOTNO = CStr(dgLAST.Rows(dgLAST.SelectedRows(0).Index).Cells("ROOTNO").Value)
            frm.SHOSAINO = ""

        ElseIf dgBUNRUI2.Rows.Count > 0 Then
            frm.BUNRUINO = CStr(dgBUNRUI2.Rows(0).Cells("SID").Value)
            frm.ROOTNO = CStr(dgBUNRUI2.Rows(0).Cells("OYAID").Value)
            frm.SHOSAINO = ""
        End If

        frm.ShowDialog()

    End Sub

    Private Sub btnBUNRUI2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBUNRUI2.Click

        Dim frm As New frmAdd_OYA
        ' Edits the selected subcategory if there is one; otherwise the form opens with blank
        ' codes.
        If dgBUNRUI2.SelectedRows.Count > 0 AndAlso dgBUNRUI2.SelectedRows.Count > 0 Then
            frm.BUNRUINO = CStr(dgBUNRUI2.Rows(dgBUNRUI2.SelectedRows(0).Index).Cells("SID").Value)
            frm.ROOTNO = CStr(dgBUNRUI2.Rows(dgBUNRUI2.SelectedRows(0).Index).Cells("OYAID").Value)
        Else
            frm.BUNRUINO = ""
            frm.ROOTNO = ""
        End If
        frm.SHOSAINO = ""
        frm.ShowDialog()

    End Sub

    'ROOTNOは親の分類ID
    Private Sub BindSBUNRUI(ByVal OYAID As String)
        ' Shows the parent ID so that btnADD and the helper forms can pick it up later.
        Me.txtROOTNO.Text = OYAID
        Dim DB() As DataRow
        Dim i As Integer
        Dim dt As New DataTable
        Dim dr As DataRow
        dt.Columns.Add("IID")
        dt.Columns.Add("NAMAE")
        dt.Columns.Add("OYAID")
        dt.Rows.Clear()
        ' Subcategories are the rows whose OYAID equals the given parent, ordered by BUNRUICD; the
        ' codes go into IID, the names into NAMAE, and the parent is repeated in OYAID on every
        ' row.
        DB = pubModule._dtBUNRUI.Select("OYAID='" & OYAID & "'", "BUNRUICD")
        For i = 0 To DB.Length - 1
            dr = dt.NewRow
            dr(0) = DB(i)("BUNRUICD").ToString
            dr(1) = DB(i)("NAMAE").ToString
            dr(2) = OYAID
            dt.Rows.Add(dr)
        Next

        ' Rebinding replaces the previous list, so a parent with no children leaves dgBUNRUI2
        ' empty.
        Me.dgBUNRUI2.DataSource = dt
    End Sub

    'ZMASTERテーブルでの分類での検索用関数・・・「その他」の分類用
    Private Sub getZMASTER(ByVal RowIndex As Integer)

        Dim cIDX As Integer = 0
        Dim dtRETZ As New DataTable
        ' Loads the master rows for the clicked subcategory (SID) under its parent (OYAID), then
        ' records both codes in the text boxes that btnADD copies into dtRET.
        dtRETZ = pubModule.GetMasterDATA(dgBUNRUI2.Rows(RowIndex).Cells("SID").Value, dgBUNRUI2.Rows(RowIndex).Cells("OYAID").Value, False)
        Me.txtROOTNO.Text = dgBUNRUI2.Rows(RowIndex).Cells("OYAID").Value
        Me.txtBUNRUINO.Text = dgBUNRUI2.Rows(RowIndex).Cells("SID").Value

        ' Sized for up to 100 column specs, then trimmed to the number actually filled.
        Dim VW(99) As pubModule.ColData

        VW(cIDX).setProperty("IID", "ID", 50, pubModule.ColData.TYPES.str, True, False, False)

        cIDX += 1
        VW(cIDX).setProperty("MID", "MID", 50, pubModule.ColData.TYPES.str, True, False, False)
        cIDX += 1
        VW(cIDX).setProperty("NAMAE", "名称", 170, pubModule.ColData.TYPES.str, False, True, False)
        cIDX += 1
        VW(cIDX).setProperty("KIKAKU", "規格", 170, pubModule.ColData.TYPES.str, False, True, False)
        cIDX += 1
        VW(cIDX).setProperty("TANI", "単位", 50, pubModule.ColData.TYPES.str, False, True, False)
        cIDX += 1
        VW(cIDX).setProperty("TANKA", "単価", 60, pubModule.ColData.TYPES.str, False, True, False)

        cIDX += 1

        ' cIDX ends one past the last filled spec; with six specs it is 6, so VW keeps indices 0
        ' to 5.
        ReDim Preserve VW(cIDX - 1)

        Try
            Dim dt As New DataTable
            Dim S() As String
            Dim K() As String

            'フォーマット設定
            ReDim S(VW.Length - 1)
            ReDim K(VW.Length - 1)

            ' Each table column is named after its spec. S and K are parallel arrays holding the
            ' header text and the column name for the same index, and both are handed to
            ' PTS.GridBind.
            For cIDX = 0 To VW.Length - 1
                dt.Columns.Add(VW(cIDX).COLNAME)

                'DATAGRIDVIEWのフォーマット変更
                S(cIDX) = VW(cIDX).GetColText
                K(cIDX) = VW(cIDX).COLNAME
            Next


            Dim dr As DataRow
            'データセット
            For j As Integer = 0 To dtRETZ.Rows.Count - 1
                dr = dt.NewRow
                For i As Integer = 0 To VW.Length - 1
                    Select Case VW(i).COLNAME
                        Case "###" 'TANKA×KOSU
                            Dim sTotal As Decimal = CDec(dtRETZ.Rows(j)("TANKA").ToString) * CDec(dtRETZ.Rows(j)("ZANSU").ToString)
                            dr(VW(i).COLNAME) = sTotal.ToString("#,##0.0")
                        Case "###"
                        Case Else
                            ' Copies the column of the same name from the master data as text, so
                            ' every spec COLNAME must exist in GetMasterDATA's result; a missing
                            ' column throws into the Catch below.
                            dr(VW(i).COLNAME) = dtRETZ.Rows(j)(VW(i).COLNAME).ToString

                    End Select

                Next
                dt.Rows.Add(dr)
            Next

            PTS.GridBind(dt, Me.dgLAST, S, True, True, K, False, False, True)

        Catch ex As Exception
            pubModule.PTS.SaveLog(ex.ToString)
            pubModule.PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Critical, ex.ToString, "材料マスターデータ取得エラー", "", "")
        End Try


    End Sub


    ''' <summary>
    ''' A RowIndex of -1 is the column header row and is ignored; any other content click loads that
    ''' subcategory's master list.
    ''' </summary>
    Private Sub dgBUNRUI2_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgBUNRUI2.CellContentClick
        Dim ii As Integer = e.RowIndex
        If ii > -1 Then
            getZMASTER(ii)
        End If
    End Sub

    ''' <summary>
    ''' Clicking the row header does the same as clicking the row's content.
    ''' </summary>
    Private Sub dgBUNRUI2_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgBUNRUI2.RowHeaderMouseClick
        Dim ii As Integer = e.RowIndex
        If ii > -1 Then
            getZMASTER(ii)
        End If

    End Sub

    Private Sub btnADDBUNRUI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADDBUNRUI.Click
        Dim frm As New frmAdd_OYA
        ' All three keys are left blank, so frmAdd_OYA receives no existing category.
        frm.BUNRUINO = ""
        frm.ROOTNO = ""
        frm.SHOSAINO = ""
        frm.ShowDialog()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        ' Only button-column clicks on data rows are handled; cell 1 of the clicked row supplies
        ' the data number used to find the matching row in dtRET.
        If TypeOf Me.DataGridView1.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1 Then


            Dim DATANO, USERNAME As String
            DATANO = "" : USERNAME = "" : Dim USERJID As String = ""
            Dim USERGRPID As String = "" : Dim USERROLE As String = ""
            Dim SUNO As String = "" : Dim ZID As String = "" : Dim KINGAKU As String = ""
            Dim S1 As String = ""
            Dim dt As New DataTable

            DATANO = Me.DataGridView1.Rows(e.RowIndex).Cells(1).Value

            Me.lblUpdateID.Text = DATANO

            Select Case Me.DataGridView1.Columns(e.ColumnIndex).Name
                Case "SEL"
                    ' The filter compares DATANO without quotes, so the value in cell 1 is used as
                    ' a number in the expression.
                    Dim DB1() As DataRow = dtRET.Select("DATANO=" & DATANO)
                    If DB1.Length > 0 Then
                        ZID = DB1(0)("ZID").ToString
                        USERNAME = DB1(0)("NAMAE").ToString
                        USERJID = DB1(0)("KIKAKU").ToString
                        USERGRPID = DB1(0)("TANI").ToString
                        USERROLE = DB1(0)("TANKA").ToString
                        SUNO = DB1(0)("SURYO").ToString
                        Me.txtBIKOU.Text = DB1(0)("BIKOU").ToString

                        Me.txtTanka.Text = USERROLE
                        Me.txtSURYO.Text = SUNO
                        ' Selects the first unit item equal to the stored unit; if none matches,
                        ' the current selection is kept.
                        For jj As Integer = 0 To Me.cmbTANI.Items.Count - 1
                            If Me.cmbTANI.Items(jj) = USERGRPID Then
                                Me.cmbTANI.SelectedIndex = jj
                                Exit For
                            End If
                        Next
                        Me.txtNAME.Text = USERNAME

                        Me.lblZID.Text = ZID
                        Me.txtKIKAKU.Text = USERJID

                        For jj As Integer = 0 To Me.cmbTANI.Items.Count - 1
                            If Me.cmbTANI.Items(jj) = USERGRPID Then
                                Me.cmbTANI.SelectedIndex = jj
                                Exit For
                            End If
                        Next

                        ' The caption shows which data number is being edited.
                        Me.btnListAdd.Text = "ﾃﾞｰﾀ" & DATANO & "修正"
                    End If
                Case "DEL"
                    USERNAME = Me.DataGridView1.Rows(e.RowIndex).Cells(1).Value
                    ' Only a Yes answer deletes; the grid row goes first, then the dtRET row with
                    ' the same DATANO.
                    If PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.YesNoQue, "", "", "システムID：" & DATANO, USERNAME) = Windows.Forms.DialogResult.Yes Then
                        DataGridView1.Rows.RemoveAt(e.RowIndex)
                        dtRET.Rows.Remove(dtRET.Select("DATANO=" & DATANO).GetValue(0))
                        PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Info, "削除しました。", Application.ProductName, "", "")
                    End If
            End Select

        End If
    End Sub

    Private Sub dgLAST_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLAST.CellContentClick

        ' The edit fields are reset on every click in dgLAST, including clicks on non-button
        ' cells.
        clsClear()
        If TypeOf Me.dgLAST.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1 Then
            Dim DATANO, USERNAME As String
            DATANO = "" : USERNAME = "" : Dim USERJID As String = ""
            Dim USERGRPID As String = "" : Dim USERROLE As String = ""
            Dim BIKOU As String = "" : Dim SUNO As String = "" : Dim KINGAKU As String = ""
            Dim S1 As String = ""
            Dim dt As New DataTable

            ' For dgLAST the IID cell holds the master ID, which ends up in lblZID and takes it
            ' out of the "---" state.
            DATANO = Me.dgLAST.Rows(e.RowIndex).Cells("IID").Value

            Select Case Me.dgLAST.Columns(e.ColumnIndex).Name
                Case "SEL"
                    USERNAME = Me.dgLAST.Rows(e.RowIndex).Cells("NAMAE").Value
                    USERJID = Me.dgLAST.Rows(e.RowIndex).Cells("KIKAKU").Value
                    USERGRPID = Me.dgLAST.Rows(e.RowIndex).Cells("TANI").Value
                    USERROLE = Me.dgLAST.Rows(e.RowIndex).Cells("TANKA").Value
                    ' Quantity starts at "0", and lblSKINGAKU stays at the "0" set by clsClear
                    ' until Enter triggers CalExec.
                    SUNO = "0"

                    Me.txtTanka.Text = USERROLE
                    Me.txtSURYO.Text = SUNO

                    For ii As Integer = 0 To Me.cmbTANI.Items.Count - 1
                        If Me.cmbTANI.Items(ii) = USERGRPID Then
                            Me.cmbTANI.SelectedIndex = ii
                            Exit For
                        End If
                    Next

                    Me.txtNAME.Text = USERNAME
                    Me.lblZID.Text = DATANO
                    Me.txtKIKAKU.Text = USERJID

                    ' Focus moves to the quantity box so the user can type a quantity and press
                    ' Enter to compute the amount.
                    Me.txtSURYO.Focus()

                Case "DEL"
                    USERNAME = Me.dgLAST.Rows(e.RowIndex).Cells(1).Value

            End Select

        End If

    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

        Dim SBUNNO As String = ""
        SBUNNO = e.Node.Text
        ' Takes the part of the node text before the first ':' as the parent ID; for example "3:X"
        ' gives "3". Top-level and child nodes both go through this.
        BindSBUNRUI(SBUNNO.Split(":").GetValue(0))


    End Sub

    Private Sub btnListAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListAdd.Click
        Dim ret As Boolean = False
        If ret Then
            _isDataNew = True
            clsClear()
        End If

    End Sub

    ''' <summary>
    ''' When True, btnClose asks for confirmation and, on Yes, empties dtRET so that no rows are
    ''' returned.
    ''' </summary>
    Dim _isDataNew As Boolean = False
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim ret As DialogResult
        If _isDataNew Then
            ' Asks whether to close without sending the list; only Yes proceeds.
            ret = MessageBox.Show("明細を追加後、リスト送信を行っていません。データを登録せずに、閉じてもよろしいですか？", "フォーム終了確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ret <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
            dtRET.Rows.Clear()
        End If
        Me.Close()
    End Sub

    Private Sub btnHOJOADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' "---" in lblZID means no master row is picked.
        If Me.lblZID.Text = "---" Then
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Critical, "補助項目を登録するマスターデータを選択後、「補助項目追加」をクリックしてください。", "補助項目追加エラー", "", "")
        Else
            Dim frm As New frmHOJOGenkaAdd
            ' Passes the picked master's ID, spec, name, both category codes and the shared
            ' auxiliary table; the form is disposed once its modal session ends.
            frm.ZMASTER_ID = Me.lblZID.Text
            frm.ZMASTER_KIKAKU = Me.txtKIKAKU.Text
            frm.ZMASTER_NAME = Me.txtNAME.Text
            frm.BUNRUI_CD = Me.txtBUNRUINO.Text
            frm.ROOT_NO = Me.txtROOTNO.Text
            frm.HOJOTBL = pubModule._dtHOJO
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub

    Private Sub txtSURYO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSURYO.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter recomputes the amount from the current unit price and quantity.
            CalExec()
        End If
    End Sub
    Private Sub CalExec()
        ' Both boxes must be numeric, otherwise the label keeps its previous value. For example, a
        ' price of 1200 and a quantity of 3 display "3,600.00".
        If IsNumeric(txtTanka.Text) And IsNumeric(txtSURYO.Text) Then
            Me.lblSKINGAKU.Text = (CDec(txtTanka.Text) * CDec(txtSURYO.Text)).ToString("#,##0.00")
        End If
    End Sub

    Private Sub txtTanka_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTanka.KeyDown
        If e.KeyCode = Keys.Enter Then
            CalExec()
        End If
    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        ' Sending is refused until a master row has been picked.
        If Me.lblZID.Text = "---" Then
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Critical, "未選択時は送信できません。", "選択エラーです。", "", "")
            Exit Sub
        End If

        ' dtRET gets its nine columns here, in the order the row below fills them.
        Me.dtRET.Columns.Add("IID")
        Me.dtRET.Columns.Add("NAMAE")
        Me.dtRET.Columns.Add("KIKAKU")
        Me.dtRET.Columns.Add("TANI")
        Me.dtRET.Columns.Add("SURYO")
        Me.dtRET.Columns.Add("TANKA")
        Me.dtRET.Columns.Add("BIKOU")
        Me.dtRET.Columns.Add("ROOTNO")
        Me.dtRET.Columns.Add("BUNRUICD")

        Dim dr As DataRow
        dr = Me.dtRET.NewRow
        dr("IID") = lblZID.Text
        dr("NAMAE") = Me.txtNAME.Text
        dr("KIKAKU") = Me.txtKIKAKU.Text
        ' The unit is stored as the selected combo item itself, not its index.
        dr("TANI") = cmbTANI.SelectedItem
        dr("SURYO") = txtSURYO.Text
        dr("TANKA") = txtTanka.Text
        dr("BIKOU") = txtBIKOU.Text
        ' The category codes come from the text boxes, which getZMASTER fills and CheckBox1 can
        ' make editable.
        dr("ROOTNO") = txtROOTNO.Text
        dr("BUNRUICD") = txtBUNRUINO.Text

        Me.dtRET.Rows.Add(dr)
        Me.Close()
        _isDataNew = False
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        clsClear()
    End Sub

    Private Sub clsClear()
        Me.lblUpdateID.Text = ""
        ' "---" is the no-selection marker checked by btnADD, btnTanka and btnHOJOADD_Click.
        Me.lblZID.Text = "---"
        Me.lblSKINGAKU.Text = "0"
        Me.txtSURYO.Text = "0"
        Me.txtNAME.Text = ""
        Me.txtKIKAKU.Text = ""
        Me.txtTanka.Text = "0"
        ' Requires cmbTANI to have at least one item.
        Me.cmbTANI.SelectedIndex = 0
        Me.txtBIKOU.Text = ""
        Me.btnListAdd.Text = "リストへ追加"
    End Sub

    Private Sub chklstHOJO_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' When checked, the user can overwrite the category codes that getZMASTER filled in before
        ' they are copied into dtRET.
        If CheckBox1.Checked Then
            txtBUNRUINO.ReadOnly = False
            txtROOTNO.ReadOnly = False
        Else
            txtBUNRUINO.ReadOnly = True
            txtROOTNO.ReadOnly = True
        End If
    End Sub

    Private Sub btnTanka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTanka.Click
        ' The unit-price form needs a picked master row.
        If Me.lblZID.Text = "---" Then
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Critical, "材料マスターデータを選択してから実行してください。", "エラーです！", "", "")
        Else
            '単価設定フォーム表示
            Dim frmT As New frmTanka
            frmT.ZID = lblZID.Text
            frmT.ZNAME = txtNAME.Text
            frmT.ZKIKAKU = txtKIKAKU.Text
            frmT.ZTANKA = txtTanka.Text
            frmT.ShowDialog()

            ' Name, spec and unit price are read back from frmTanka after the modal dialog closes,
            ' whatever button closed it. The amount label is not recomputed until Enter is pressed
            ' again.
            txtNAME.Text = frmT.ZNAME
            txtKIKAKU.Text = frmT.ZKIKAKU
            txtTanka.Text = frmT.ZTANKA

            frmT.Dispose()
        End If
    End Sub
End Class
