''' <summary>
''' Maintains records in the TSAKIM table through a grid listing and an edit panel. On load, Init
''' sizes the window from FormView and clears the editor, then InitOriginal fills the grid through
''' BindData, which also keeps the loaded rows in _dtTSAKIM for the TEST-mode check in btnADD_Click.
''' A SEL button in the grid copies one record into the editor and puts its AUTONO in lblAUTONO.
''' CallExec then issues an UPDATE when lblAUTONO is non-empty and an INSERT otherwise, clears
''' lblAUTONO and rebinds the grid. A DEL button deletes by AUTONO after confirmation, and
''' multi-line address and remark text is stored with "&lt;&gt;" in place of line breaks.
''' </summary>
Public Class FrmTsakiM

    ''' <summary>
    ''' When True the form opens in a normal window, otherwise maximized. Set it through FormView
    ''' before the form loads, because Init reads it once during Load.
    ''' </summary>
    Private _IsAddFormView As Boolean
    ''' <summary>
    ''' Default state of chkSHIIRE, applied by clsCtrl on every clear and again by InitOriginal at
    ''' load. Set it through the write-only SHIIRE property before the form is shown.
    ''' </summary>
    Private _IsSHIIREView As Boolean = False

    Private _KENMEIID As String = ""

    Public Property FormView() As Boolean
        Get
            Return Me._IsAddFormView
        End Get
        Set(ByVal value As Boolean)
            Me._IsAddFormView = value
        End Set
    End Property


    Public WriteOnly Property SHIIRE() As Boolean
        Set(ByVal value As Boolean)
            Me._IsSHIIREView = value
        End Set
    End Property

    Private Sub Init()
        Me.DoubleBuffered = True
        If _IsAddFormView = True Then
            Me.WindowState = FormWindowState.Normal
        Else
            Me.WindowState = FormWindowState.Maximized
        End If

        pubNew(Me, Nothing)

        ' Clearing here leaves lblAUTONO empty, so the first save after opening is an INSERT.
        clsCtrl()


    End Sub

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait dialog is shown and refreshed before Init so it paints before the loading work
        ' blocks the UI thread. It closes only after the grid has been bound.
        Dim _wd As Waitdialog = New Waitdialog()
        _wd.Show()
        _wd.Refresh()
        Init()
        InitOriginal()
        Me.Enabled = True
        _wd.Close()

    End Sub

    Private Sub BindData(ByVal FILTER As String)

        Dim C As Integer = 0
        ' HTB has room for 100 column definitions and 8 are filled. After the eighth entry C is 8,
        ' so ReDim Preserve HTB(7) leaves exactly 8 elements for the loops below.
        Dim HTB(99) As ColData
        HTB(C).setProperty("IID", "得意先ID", 70, ColData.TYPES.str, False, True, False)

        C += 1
        HTB(C).setProperty("NAMAE", "得意先名称", 150, ColData.TYPES.str, False, True, False)

        C += 1
        HTB(C).setProperty("FURIGANA", "ﾌﾘｶﾞﾅ", 100, ColData.TYPES.str, False, True, False)

        C += 1
        HTB(C).setProperty("JUSHO", "住所", 200, ColData.TYPES.str, False, True, False)

        C += 1
        HTB(C).setProperty("TEL", "電話番号", 180, ColData.TYPES.str, False, True, False)

        C += 1
        HTB(C).setProperty("EMAIL", "Mail", 170, ColData.TYPES.str, False, True, False)

        C += 1
        HTB(C).setProperty("SHIIRE", "仕入有", 170, ColData.TYPES.str, False, True, False)

        C += 1
        HTB(C).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, False, True, False)

        C += 1

        ReDim Preserve HTB(C - 1)


        Dim SDT As New DataTable


        Try
            Dim DTT As New DataTable
            ' T collects header texts and N column names, both in HTB order, and both are passed
            ' to GridBind together with DTT.
            Dim T(HTB.Length - 1) As String
            Dim N(HTB.Length - 1) As String
            For C = 0 To HTB.Length - 1
                DTT.Columns.Add(HTB(C).COLNAME)
                T(C) = HTB(C).GetColText
                N(C) = HTB(C).COLNAME
            Next
            Dim CWHERE As String = ""
            Dim CMSG As String = ""


            ' _dtTSAKIM is shared with btnADD_Click, which counts its rows. It is cleared here and
            ' then replaced by the query result.
            _dtTSAKIM.Clear()
            CWHERE = "SELECT TSAKIM"

            ' An empty filter lists every record with AUTONO above zero. Otherwise the filter is a
            ' prefix match on KANA with single quotes doubled, so "O'Ka" gives KANA LIKE 'O''Ka%'.
            If FILTER = "" Then
                CWHERE += " WHERE AUTONO>0 ORDER BY IID"
            Else
                CWHERE += " WHERE KANA LIKE '" & FILTER.Replace("'", "''") & "%' ORDER BY IID"
            End If

            _dtTSAKIM = QueryDTData(CWHERE, CMSG)


            Dim DTR As DataRow

            ' Each result row is copied into DTT as strings. The grid column FURIGANA is filled
            ' from the table column KANA.
            For C = 0 To _dtTSAKIM.Rows.Count - 1
                DTR = DTT.NewRow
                DTR("IID") = _dtTSAKIM.Rows(C)("IID").ToString
                DTR("NAMAE") = _dtTSAKIM.Rows(C)("NAMAE").ToString
                DTR("FURIGANA") = _dtTSAKIM.Rows(C)("KANA").ToString
                DTR("JUSHO") = _dtTSAKIM.Rows(C)("JUSHO").ToString
                DTR("TEL") = _dtTSAKIM.Rows(C)("TEL").ToString
                DTR("EMAIL") = _dtTSAKIM.Rows(C)("EMAIL").ToString
                DTR("SHIIRE") = _dtTSAKIM.Rows(C)("SHIIRE").ToString
                DTR("AUTONO") = _dtTSAKIM.Rows(C)("AUTONO").ToString
                DTT.Rows.Add(DTR)
            Next

            PTS.GridBind(DTT, DataGridView1, T, True, True, N, True, False, True)

        Catch ex As Exception

            ' Any failure during the query or binding is shown and logged. The grid is not rebound
            ' in that case.
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, ex.ToString, "得意先データ取得エラー", "", "")

            PTS.SaveLog(ex.ToString)
        End Try

    End Sub


    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        clsCtrl()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Acts only on clicks in button columns on data rows. RowIndex -1 is the header row.
        If TypeOf DataGridView1.Columns(e.ColumnIndex) _
         Is DataGridViewButtonColumn AndAlso _
         e.RowIndex <> -1 Then
            Dim CAUTONO As String = ""
            Dim CIID As String = ""
            Dim CWHERE As String = ""
            Dim CMSG As String = ""
            Dim DT As New DataTable
            ' AUTONO identifies the record for both SEL and DEL and is appended to the statement
            ' text as it is.
            CAUTONO = CStr(DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value)
            Dim CKEY As String = DataGridView1.Columns(e.ColumnIndex).Name
            If CKEY = "SEL" Then
                CWHERE = "SELECT TSAKIM WHERE AUTONO=" & CAUTONO

                DT = QueryDTData(CWHERE, CMSG)
                ' Filling lblAUTONO puts the editor in update mode for CallExec. In JUSHO and
                ' BIKOU, "<>" is turned back into CRLF, reversing the replacement done in
                ' CallExec.
                If DT.Rows.Count > 0 Then
                    lblAUTONO.Text = CAUTONO
                    txtID.Text = DT.Rows(0)("IID").ToString
                    txtName.Text = DT.Rows(0)("NAMAE").ToString
                    txtFURIGANA.Text = DT.Rows(0)("KANA").ToString
                    txtYUBIN.Text = DT.Rows(0)("YUBIN").ToString
                    txtJUSHO.Text = DT.Rows(0)("JUSHO").ToString.Replace("<>", vbCrLf)
                    txtTEL.Text = DT.Rows(0)("TEL").ToString
                    txtFAX.Text = DT.Rows(0)("FAX").ToString
                    txtMAIL.Text = DT.Rows(0)("EMAIL").ToString
                    TxtBUSHO.Text = DT.Rows(0)("BUSHO").ToString
                    txtBIKOU.Text = DT.Rows(0)("BIKOU").ToString.Replace("<>", vbCrLf)
                    TxtURL.Text = DT.Rows(0)("URL").ToString
                    TxtTANTO.Text = DT.Rows(0)("TANTO").ToString
                    chkSHIIRE.Checked = GetChk(DT.Rows(0)("SHIIRE").ToString)

                    chkGAICHU.Checked = GetChk(DT.Rows(0)("GAICHU").ToString)


                End If
            ElseIf CKEY = "DEL" Then
                ' Reads cell 1 by position, not by name, so it depends on the column order
                ' GridBind produces. The value only appears in the confirmation message.
                CIID = CStr(DataGridView1.Rows(e.RowIndex).Cells(1).Value)

                If PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Delete, "", "", "システムID：" & CAUTONO, CIID) = Windows.Forms.DialogResult.Yes Then
                    CWHERE = "DELETE TSAKIM WHERE AUTONO=" & CAUTONO


                    DT = QueryDTData(CWHERE, CMSG)


                    ' QueryDTData reports success by setting CMSG to "OK", and any other text is
                    ' shown as the error. After a delete the grid reloads without a filter.
                    If CMSG = "OK" Then

                        PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Msg, "削除しました。", Application.ProductName, "", "")

                        BindData("")
                    Else

                        PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, "エラーが発生しました！ " & CMSG, Application.ProductName, "", "")
                    End If
                End If

            End If
        Else

        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.txtID.Focus()
        Me.Close()
    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click

        ' Only TEST mode is limited: with 2 or more rows in _dtTSAKIM the save is refused before
        ' CallExec runs. The count comes from the most recently bound list, so after a filter it
        ' covers only the matching rows. DEMO and HONBAN go on without a check.
        Select Case _Run_mode
            Case RunMode.TEST
                If _dtTSAKIM.Rows.Count >= 2 Then
                    PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, "試用版ご利用の場合、得意先登録数は２件までになります。", "試用版制限", "", "")
                    Return
                End If
            Case RunMode.DEMO
            Case RunMode.HONBAN
        End Select


        CallExec()

    End Sub

    Private Sub InitOriginal()
        Text = "得意先情報　登録･修正フォーム"
        If _IsSHIIREView = True Then
            chkSHIIRE.Checked = True
        End If
        ' Runs after Init, so the unfiltered grid binding is the last step of loading.
        BindData("")
    End Sub

    Private Sub CallExec()
        ' Holds the AUTONO of the record picked with SEL. An empty value means a new record.
        Dim CAUTONO As String = lblAUTONO.Text
        Dim CSQL As String = ""
        Dim CRES As String = ""
        Dim DT As New DataTable
        Dim CIID As String = ""
        Dim CNAMAE As String = ""
        Dim CFURIGANA As String = ""
        Dim CYUBIN As String = ""
        Dim CJUSHO As String = ""
        Dim CTEL As String = ""
        Dim CFAX As String = ""
        Dim CMAIL As String = ""
        Dim CBUSHO As String = ""
        Dim CTANTOCD As String = ""
        Dim CTANTO As String = ""
        Dim CURL As String = ""
        Dim CBIKOU As String = ""
        Dim CSHIIRE As String = ""
        Dim CGAICHU As String = ""

        Try

            CIID = txtID.Text
            CNAMAE = txtName.Text
            CFURIGANA = txtFURIGANA.Text
            CYUBIN = txtYUBIN.Text
            ' Line breaks become "<>" so the text is stored on one line. CellContentClick restores
            ' them when a record is loaded.
            CJUSHO = txtJUSHO.Text.Replace(vbNewLine, "<>")
            CTEL = txtTEL.Text
            CFAX = txtFAX.Text
            CMAIL = txtMAIL.Text
            CBUSHO = TxtBUSHO.Text
            CTANTO = TxtTANTO.Text
            CURL = TxtURL.Text
            CBIKOU = txtBIKOU.Text.Replace(vbNewLine, "<>")
            CSHIIRE = GetChkStr(chkSHIIRE.Checked, "")
            CGAICHU = GetChkStr(chkGAICHU.Checked, "")

            CTANTOCD = _TANTOCD


            ' An update needs a Yes in the confirmation. Any other answer returns without saving
            ' and without rebinding.
            If CAUTONO <> "" Then
                If PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Update, "", "", "システムID:" & CAUTONO, CNAMAE) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
                CSQL = "UPDATE"
            Else
                CSQL = "INSERT"
            End If
            ' INSERT and UPDATE share this column list and VALUES form, so the 14 values below
            ' must keep this order, and only UPDATE gets a WHERE clause. An example is UPDATE
            ' TSAKIM (IID,...) VALUES ('T001',...) WHERE AUTONO=12.
            CSQL &= " TSAKIM (IID,NAMAE,KANA,BUSHO,TANTO,YUBIN,JUSHO,TEL,FAX,EMAIL,URL,BIKOU,SHIIRE,GAICHU) VALUES ("


            ' Each text value is wrapped in single quotes with any embedded quote doubled, so
            ' O'Brien becomes 'O''Brien'.
            CSQL &= "'" & CIID.Replace("'", "''") & "',"
            CSQL &= "'" & CNAMAE.Replace("'", "''") & "',"
            CSQL &= "'" & CFURIGANA.Replace("'", "''") & "',"
            CSQL &= "'" & CBUSHO.Replace("'", "''") & "',"
            CSQL &= "'" & CTANTO.Replace("'", "''") & "',"
            CSQL &= "'" & CYUBIN.Replace("'", "''") & "',"
            CSQL &= "'" & CJUSHO.Replace("'", "''") & "',"
            CSQL &= "'" & CTEL.Replace("'", "''") & "',"
            CSQL &= "'" & CFAX.Replace("'", "''") & "',"
            CSQL &= "'" & CMAIL.Replace("'", "''") & "',"
            CSQL &= "'" & CURL.Replace("'", "''") & "',"
            CSQL &= "'" & CBIKOU.Replace("'", "''") & "',"
            CSQL &= "'" & CSHIIRE & "',"
            CSQL &= "'" & CGAICHU & "')"

            If CAUTONO <> "" Then
                CSQL &= " WHERE AUTONO=" & CAUTONO
            End If

            DT = QueryDTData(CSQL, CRES)

            ' CRES is "OK" on success. Any other text is shown as the error message.
            If CRES <> "OK" Then
                PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, CRES, Me.Text, "", "")
            Else
                PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Msg, "データ登録完了です。", "得意先データ登録", "", "")
            End If
            ' Cleared on both success and failure, so the next save is an INSERT unless a row is
            ' selected again. The field contents are left in place.
            lblAUTONO.Text = ""
        Catch ex As Exception
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, ex.ToString, Me.Text, "", "")
            PTS.SaveLog(ex.ToString)
        End Try
        ' Rebinds without a filter even after an exception, so any filter in use is dropped.
        BindData("")

    End Sub

    Private Sub clsCtrl()
        txtBIKOU.Text = ""
        txtFURIGANA.Text = ""
        ' The ID box restarts with the text "T" rather than empty.
        txtID.Text = "T"
        txtJUSHO.Text = ""
        TxtBUSHO.Text = ""
        TxtTANTO.Text = ""
        txtMAIL.Text = ""
        txtName.Text = ""
        txtTEL.Text = ""
        txtYUBIN.Text = ""
        TxtURL.Text = ""

        txtFAX.Text = ""
        ' Clearing lblAUTONO makes the next CallExec an INSERT.
        lblAUTONO.Text = ""
        ' chkSHIIRE goes back to the value given through the SHIIRE property rather than to False.
        chkSHIIRE.Checked = _IsSHIIREView
        chkGAICHU.Checked = False


    End Sub

    Private Sub txtBIKOU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBIKOU.KeyDown
        ' Enter moves focus to the next control through PTS.NextFocus. The other KeyDown handlers
        ' below do the same for their boxes.
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtFURIGANA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFURIGANA.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtID.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtJUSHO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtJUSHO.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtFAX_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFAX.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtMAIL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMAIL.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtNAME_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtTEL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTEL.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtYUBIN_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtYUBIN.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub
    Private Sub txtBUSHO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtBUSHO.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtTANTO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTANTO.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtURL_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtURL.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtName_KanaCommitted(ByVal e As KanaEventArgs) Handles txtName.KanaCommitted
        ' On cancel the furigana is emptied. Otherwise each committed kana reading is appended, so
        ' a name entered in several conversions builds up its furigana piece by piece.
        If e.Cancel Then
            txtFURIGANA.Text = String.Empty
        Else
            txtFURIGANA.Text = txtFURIGANA.Text & e.Kana
        End If
    End Sub

    Private Sub txtNAME_KeyDown1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged

    End Sub

    Private Sub btnFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFilter.Click
        ' The text is used as a KANA prefix, and an empty box lists all records.
        Me.BindData(txtFKANA.Text)
    End Sub
End Class
