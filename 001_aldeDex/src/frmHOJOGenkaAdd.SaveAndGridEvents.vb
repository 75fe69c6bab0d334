' Persists two in-memory tables, _dtFUKUGO and _dtTUIKA, to the server and handles the grids and
' edit panels that change them. Grid clicks and the Delete key mark rows through the CHG column
' and set lblUD to "1". CallExec later turns each row's CHG code into an INSERT, UPDATE or DELETE
' statement. It runs each one through QueryDTData and stops at the first status other than "OK".
' After a run that ends "OK", it clears lblUD and reloads through HANI_Check and GetZID_HOJO.
Imports PTSClass2005

Partial Public Class frmHOJOGenkaAdd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "N" when nothing is pending or the user answers No, and "C" on Cancel. Once saving
    ''' starts it returns "Y", also after a failed statement or a caught exception. Passing chked =
    ''' True skips the prompt and the lblUD test, so it saves straight away.
    ''' </summary>
    Private Function CallExec(ByVal chked As Boolean) As String

        Dim dr As DialogResult
        If chked = True Then
            '--- 入力後全行チェック時処理停止中止
        Else
            If Me.lblUD.Text = "1" Then

                ' Button3 (Cancel) is the default, so pressing Enter does not save or discard by
                ' accident.
                dr = MessageBox.Show("更新データがあります。サーバーへ登録しますか？" & vbCr & _
                            "（登録前に設定範囲やマスターを切り替えると新規入力データは破棄されます）", _
                            "データ登録確認", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, _
                            MessageBoxDefaultButton.Button3)
                ' Answering No clears the pending flag so the caller can drop the edits. Yes falls
                ' through to the save loop.
                If dr = Windows.Forms.DialogResult.No Then
                    Me.lblUD.Text = ""
                    Return "N"
                ElseIf dr = Windows.Forms.DialogResult.Cancel Then
                    Return "C"
                End If
            Else
                Return "N"
            End If
        End If


        Dim strSQL As String = ""
        Dim dtCHK As New DataTable

        ' Receives the status text from QueryDTData, where "OK" means success. If every row is
        ' unchanged or both tables are empty, it stays "". The completion message and reload at
        ' the end are then skipped, though "Y" is still returned.
        Dim stBAK As String = ""

        Dim strAUTONO As String
        Dim strHANI As String
        Dim strROOTNO As String
        Dim strBUNRUICD As String
        Dim strOYAID As String
        Dim strMODES As String
        Dim strVIEWNAME As String
        Dim strKIKAKU As String
        Dim strSETU1 As String
        Dim strSETU2 As String
        Dim strSURYO As String
        Dim strWARIMASI As String
        Dim strTANI As String
        Dim strTANKA As String
        Dim strCHK As String
        Dim strTNAME As String
        Dim strCALID As String
        Dim strIDATE As String

        Try

            ' Pass 0 writes _dtFUKUGO and pass 1 writes _dtTUIKA, so composite rows always go
            ' before added rows.
            For pFLG As Integer = 0 To 1
                Dim dtWK As New DataTable

                Select Case pFLG
                    Case 0
                        dtWK = _dtFUKUGO

                    Case 1
                        dtWK = _dtTUIKA
                End Select

                For ii = 0 To dtWK.Rows.Count - 1

                    Dim strCHG As String
                    strCHG = dtWK.Rows(ii)("CHG").ToString

                    strAUTONO = dtWK.Rows(ii)("AUTONO").ToString
                    ' AUTONO -1 marks a row that is not on the server yet. An edit ("2") must
                    ' become an insert ("1"). A delete ("3") becomes "$", which falls to Case Else
                    ' and is skipped because there is nothing to remove. A non-numeric AUTONO
                    ' throws here and lands in the outer Catch.
                    If CType(strAUTONO, Integer) = -1 Then

                        If strCHG = "2" Then
                            strCHG = "1"
                        ElseIf strCHG = "3" Then
                            strCHG = "$"
                        End If
                    End If


                    strCHK = ""
                    strVIEWNAME = ""
                    strMODES = ""
                    strKIKAKU = ""
                    strSETU1 = ""
                    strSETU2 = ""
                    strSURYO = ""
                    strTANKA = ""
                    strWARIMASI = ""
                    strCALID = ""
                    strTANI = ""
                    strIDATE = ""

                    strHANI = dtWK.Rows(ii)("HANI").ToString
                    strROOTNO = dtWK.Rows(ii)("ROOTNO").ToString
                    strBUNRUICD = dtWK.Rows(ii)("BUNRUICD").ToString
                    strOYAID = dtWK.Rows(ii)("OYAID").ToString

                    strTNAME = dtWK.Rows(ii)("TNAME").ToString
                    strCHK = dtWK.Rows(ii)("CHK").ToString
                    strMODES = dtWK.Rows(ii)("MODES").ToString
                    strVIEWNAME = dtWK.Rows(ii)("VIEWNAME").ToString
                    strKIKAKU = dtWK.Rows(ii)("KIKAKU").ToString
                    strSETU1 = dtWK.Rows(ii)("SETU1").ToString
                    strSETU2 = dtWK.Rows(ii)("SETU2").ToString
                    strSURYO = dtWK.Rows(ii)("SURYO").ToString
                    strTANKA = dtWK.Rows(ii)("TANKA").ToString
                    strWARIMASI = dtWK.Rows(ii)("WARIMASI").ToString
                    strTANI = dtWK.Rows(ii)("TANI").ToString
                    strCALID = dtWK.Rows(ii)("CALID").ToString
                    strIDATE = dtWK.Rows(ii)("INDATE").ToString


                    ' strUPNODTIME holds the SQL verb. strUPDTIME holds the INDATE and UDATE
                    ' values plus the closing parenthesis, and for updates also the WHERE clause.
                    Dim strUPNODTIME As String
                    Dim strUPDTIME As String
                    strUPNODTIME = ""
                    strUPDTIME = ""
                    strSQL = ""

                    '追加
                    Select Case strCHG
                        Case "1"

                            strUPNODTIME = "INSERT"

                            ' On insert INDATE is stamped with the current time in the current
                            ' culture's format, and UDATE is left empty.
                            strUPDTIME = "'" & Now.ToString & "',"
                            strUPDTIME = strUPDTIME & "'')"

                            '修正
                        Case "2"

                            strUPNODTIME = "UPDATE"

                            ' On update the row's original INDATE is kept and UDATE gets the
                            ' current time. For AUTONO 15 the statement ends
                            ' "...,'<INDATE>','<now>') WHERE AUTONO=15".
                            strUPDTIME = "'" & strIDATE.Replace("'", "''") & "',"
                            strUPDTIME = strUPDTIME & "'" & Now.ToString & "') WHERE AUTONO=" & strAUTONO

                            '削除
                        Case "3"

                            '物理削除
                            strSQL = "DELETE " & _HOJO_DB & " WHERE AUTONO=" & strAUTONO

                        ' Reached for "0", empty, "$" or any other code, so unchanged rows send
                        ' nothing.
                        Case Else
                            '変更等が無い場合は次処理へ
                            GoTo GO_NEXT
                    End Select

                    ' strSQL is still empty for inserts and updates only. Both verbs share the
                    ' same column list and value list.
                    If strSQL = "" Then
                        strSQL = strUPNODTIME & " " & _HOJO_DB

                        ' There are 21 columns. Sixteen take row values, YOBI1, YOBI2 and BIKOU
                        ' get empty strings, and strUPDTIME supplies INDATE, UDATE and the closing
                        ' parenthesis.
                        strSQL = strSQL & " (HANI,ROOTNO,BUNRUICD,OYAID,CALID,MODES,SETU1,SETU2,VIEWNAME,KIKAKU,SURYO,WARIMASI,TANI,TANKA,CHK,TNAME,YOBI1,YOBI2,BIKOU,INDATE,UDATE) VALUES ("

                        ' Each value has its single quotes doubled so it sits inside a SQL string
                        ' literal. AUTONO is appended without quotes.
                        strSQL = strSQL & "'" & strHANI.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strROOTNO.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strBUNRUICD.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strOYAID.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strCALID.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strMODES.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strSETU1.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strSETU2.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strVIEWNAME.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strKIKAKU.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strSURYO.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strWARIMASI.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strTANI.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strTANKA.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strCHK.Replace("'", "''") & "',"
                        strSQL = strSQL & "'" & strTNAME.Replace("'", "''") & "',"
                        strSQL = strSQL & "'',"
                        strSQL = strSQL & "'',"
                        strSQL = strSQL & "'',"
                        strSQL = strSQL & strUPDTIME

                    End If

                    ' Only the status in stBAK is used; the returned table is not read.
                    dtCHK = QueryDTData(strSQL, stBAK)

                    ' The first failure shows the message and leaves the Try, so later rows are
                    ' not sent and lblUD stays "1". Statements already run are not undone here.
                    If stBAK <> "OK" Then
                        PTS.ShowMsg(5, stBAK, Me.Text, "", "")
                        Exit Try
                    End If

GO_NEXT:

                Next

            Next

            ' Reached "OK" only if at least one statement ran and the last one succeeded. The
            ' screen is then reloaded from the server.
            If stBAK = "OK" Then
                Me.lblUD.Text = ""
                PTS.ShowMsg(6, "補助用追加修正データの登録完了です!", Me.Text, "", "")

                Dim ZID As String = Me.txtZID.Text
                Dim STR_NEW As String = ""
                HANI_Check(STR_NEW)
                GetZID_HOJO(STR_NEW)
            End If

        Catch ex As Exception
            ' The exception is logged and shown, and the function still returns "Y" below.
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(5, ex.ToString, Me.Text, "", "")
        Finally

        End Try

        Return "Y"

    End Function

    ''' <summary>
    ''' Handles both subtotal labels, so the total follows either one. Non-numeric text counts as 0.
    ''' For example, "1200" and "350.5" give 1550.5, which PTS.CKanmaDEC formats into lblTOTAL_CAL.
    ''' </summary>
    Private Sub lblFUKUGO_CAL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFUKUGO_CAL.TextChanged, lblTUIKA_CAL.TextChanged

        Dim lblVal1 As Decimal
        lblVal1 = 0
        Dim lblVal2 As Decimal
        lblVal2 = 0
        If IsNumeric(Me.lblFUKUGO_CAL.Text) Then
            lblVal1 = CType(Me.lblFUKUGO_CAL.Text, Decimal)
        End If
        If IsNumeric(Me.lblTUIKA_CAL.Text) Then
            lblVal2 = CType(Me.lblTUIKA_CAL.Text, Decimal)
        End If

        Me.lblTOTAL_CAL.Text = PTS.CKanmaDEC(CType(lblVal1 + lblVal2, String), "", PTSClass.MARUMEKETA.YONNYU, PTSClass.MARUME.ICHI)

    End Sub


    Private Sub dgFUKUGO_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgFUKUGO.CellContentClick
        ' Only checkbox and button columns react; clicks on text cells and on the header row
        ' (RowIndex -1) are ignored.
        If TypeOf Me.dgFUKUGO.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Or TypeOf Me.dgFUKUGO.Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then
            '対象
        Else
            Exit Sub
        End If
        If e.RowIndex = -1 Then Exit Sub

        Dim str番号 As String
        Dim strCHK As String

        '附属対応
        Dim strCID As String
        Dim strMID As String
        Dim strKIKAKU As String
        Dim strMANAME As String
        Dim strTANI As String
        Dim strTANKA As String
        Dim strGENKA As String
        Dim strZURYO As String
        Dim strLOSS As String
        Dim strLABEL As String

        Dim strROWNO As String
        Dim dtCHK As New DataTable
        Dim strNOHIN As String
        Dim strZNAME As String

        strKIKAKU = ""
        strTANI = ""
        strTANKA = ""
        strGENKA = ""
        strZNAME = ""
        strMANAME = ""
        strMID = ""
        strCID = ""
        strZURYO = ""
        strLOSS = ""
        strLABEL = ""
        dtCHK = New DataTable
        str番号 = ""
        strNOHIN = ""

        strROWNO = ""
        ' ROWNO is the row's key inside _dtFUKUGO, not the grid index, so table lookups work after
        ' the grid is rebuilt.
        strROWNO = Me.dgFUKUGO.Rows(e.RowIndex).Cells("ROWNO").Value
        strCHK = ""
        ' EditedFormattedValue is read because during CellContentClick the checkbox's new state is
        ' not yet committed to Value. It yields "True" or "False".
        strCHK = CType(Me.dgFUKUGO.Rows(e.RowIndex).Cells("CHK").EditedFormattedValue, String)
        Dim clickColName As String
        clickColName = dgFUKUGO.Columns(e.ColumnIndex).Name
        If clickColName = "CHK" Then
            ' The composite table stores the check as "1" or "0". The added-items grid instead
            ' passes the raw "True" or "False" text.
            If strCHK = "True" Then
                strCHK = "1"
            Else
                strCHK = "0"
            End If

            Call DT_CHK_Check(_dtFUKUGO, CType(strROWNO, Integer), True, strCHK)
            ' The grid is redrawn from the table before the totals are recomputed, so the labels
            ' match what is shown.
            Call SetDG_FUKUGO(dgFUKUGO, _dtFUKUGO, True, True, True)
            GetTotalLocal_to_lblSet()

        ElseIf clickColName = "SEL" Then
            '編集サブ画面へコピーした上で使用

            Dim strSEL As String = "ROWNO=" & strROWNO
            ' dtSELECT(0) throws if no row has this ROWNO. Nothing in this handler catches that.
            Dim dtSELECT() As DataRow = _dtFUKUGO.Select(strSEL)
            ' Copies the name, quantity, unit price and WARIMASI into the composite edit boxes.
            Me.txtFUKUGO.Text = dtSELECT(0)("TNAME").ToString
            Me.txtH1.Text = dtSELECT(0)("SURYO").ToString
            Me.txtH2.Text = dtSELECT(0)("TANKA").ToString
            Me.txtH3.Text = dtSELECT(0)("WARIMASI").ToString

        ElseIf clickColName = "DEL" Then
            ' CallDelete only marks the row. The server row is removed later by CallExec.
            Call CallDelete(_dtFUKUGO, CType(strROWNO, Integer))
            Call SetDG_FUKUGO(dgFUKUGO, _dtFUKUGO, True, True, True)
            GetTotalLocal_to_lblSet()

        End If

    End Sub

    ''' <summary>
    ''' Finds the row by ROWNO and asks for confirmation through PTS.ShowMsg(4, ...). On Yes it sets
    ''' DELMARK "1" and CHG "3", which CallExec turns into a DELETE or skips when AUTONO is -1.
    ''' lblUD becomes "1" whenever the row is found, whether or not the user confirmed.
    ''' </summary>
    Private Sub CallDelete(ByRef dt As DataTable, ByVal rowIDX As Integer)

        '削除
        Dim strVIEW As String = ""
        Dim strKIKAKU As String = ""
        Dim strTNAME As String = ""
        Dim strUID As String = ""

        Dim strSEL As String = "ROWNO='" & CStr(rowIDX) & "'"
        Dim rows() As DataRow = dt.Select(strSEL)

        If rows.Length > 0 Then

            strUID = rows(0).Item("AUTONO").ToString
            strVIEW = rows(0).Item("VIEWNAME").ToString
            strKIKAKU = rows(0).Item("KIKAKU").ToString
            strTNAME = rows(0).Item("TNAME").ToString

            ' The prompt shows AUTONO, the row number, the registered name, the view name and
            ' KIKAKU so the user can identify the row.
            If PTS.ShowMsg(4, "", "", "システムID：" & strUID & "／行番号：" & CStr(rowIDX), _
                                                   "登録名称:" & strTNAME & "(" & strVIEW & " " & strKIKAKU & ")") = Windows.Forms.DialogResult.Yes Then

                rows(0).BeginEdit()
                rows(0)("DELMARK") = "1"
                rows(0)("CHG") = "3"
                rows(0).EndEdit()
            End If

            Me.lblUD.Text = "1"

        End If

    End Sub


    Private Sub dgTUIKA_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgTUIKA.CellContentClick

        If TypeOf Me.dgTUIKA.Columns(e.ColumnIndex) Is DataGridViewCheckBoxColumn Or TypeOf Me.dgTUIKA.Columns(e.ColumnIndex) Is DataGridViewButtonColumn Then
            '対象
        Else
            Exit Sub
        End If
        If e.RowIndex = -1 Then Exit Sub

        Dim str番号 As String
        Dim strCHK As String

        '附属対応
        Dim strCID As String
        Dim strMID As String
        Dim strKIKAKU As String
        Dim strMANAME As String
        Dim strTANI As String
        Dim strTANKA As String
        Dim strGENKA As String
        Dim strZURYO As String
        Dim strLOSS As String
        Dim strLABEL As String

        Dim strROWNO As String
        Dim dtCHK As New DataTable
        Dim strNOHIN As String
        Dim strZNAME As String

        strKIKAKU = ""
        strTANI = ""
        strTANKA = ""
        strGENKA = ""
        strZNAME = ""
        strMANAME = ""
        strMID = ""
        strCID = ""
        strZURYO = ""
        strLOSS = ""
        strLABEL = ""
        dtCHK = New DataTable
        str番号 = ""
        strNOHIN = ""

        strROWNO = ""
        strROWNO = Me.dgTUIKA.Rows(e.RowIndex).Cells("ROWNO").Value
        strCHK = ""
        strCHK = CType(Me.dgTUIKA.Rows(e.RowIndex).Cells("CHK").EditedFormattedValue, String)
        Dim clickColName As String
        clickColName = Me.dgTUIKA.Columns(e.ColumnIndex).Name
        If clickColName = "CHK" Then
            ' The raw check text is passed with the flag False. Unlike the composite grid, this
            ' grid is not rebuilt after a check change.
            Call DT_CHK_Check(_dtTUIKA, CInt(strROWNO), False, strCHK)
            GetTotalLocal_to_lblSet()

        ElseIf clickColName = "SEL" Then
            '編集サブ画面へコピーした上で使用

            Dim strSEL As String = "ROWNO=" & strROWNO
            Dim dtSELECT() As DataRow = _dtTUIKA.Select(strSEL)

            Dim catemode As String
            catemode = dtSELECT(0)("MODES").ToString
            ' Combo items look like "CODE:label". The code before the first colon is matched to
            ' MODES, so MODES "B" selects the item starting "B:". Setting SelectedIndex fires
            ' cmbCATE_SelectedIndexChanged, which writes default values. The assignments below
            ' then overwrite them with the row's values.
            For i As Integer = 0 To Me.cmbCATE.Items.Count - 1
                If catemode = Me.cmbCATE.Items.Item(i).ToString.Split(":").GetValue(0) Then
                    Me.cmbCATE.SelectedIndex = i
                    Exit For
                End If
            Next
            Me.txtViewName.Text = dtSELECT(0)("VIEWNAME").ToString
            Me.txtTourokuNAME.Text = dtSELECT(0)("TNAME").ToString
            Me.txtTSUIKAKIKAKU.Text = dtSELECT(0)("KIKAKU").ToString
            Me.txtTUIKASETU1.Text = dtSELECT(0)("SETU1").ToString
            Me.txtTUIKASETU2.Text = dtSELECT(0)("SETU2").ToString
            Me.txtTUIKASURYO.Text = dtSELECT(0)("SURYO").ToString
            Me.txtTUIKATANI.Text = dtSELECT(0)("TANI").ToString
            Me.txtTUIKATANKA.Text = dtSELECT(0)("TANKA").ToString
            Me.txtTUIKAMASHI.Text = dtSELECT(0)("WARIMASI").ToString

            ' CALID links the row to a master material. When it is empty, the master lookup is
            ' skipped and only lblCALID is cleared.
            Dim CALID As String = dtSELECT(0)("CALID").ToString
            Me.lblCALID.Text = CALID

            If CALID = "" Then
            Else

                Dim dtMST() As DataRow
                ' A _dtMASTER with no columns is treated as not loaded, and Select is not called
                ' on it.
                If Not _dtMASTER.Columns.Count > 0 Then
                    dtMST = Nothing
                Else
                    dtMST = _dtMASTER.Select("IID='" & CALID & "'", "MID")
                End If

                If dtMST Is Nothing OrElse dtMST.Length = 0 Then
                    ' Fetches the master record by ID. If it finds rows, _dtMASTER is searched
                    ' again and only that search result is used below, not dtCHK.
                    dtCHK = GetMasterDATA_ID(CALID)

                    If dtCHK.Rows.Count > 0 Then
                        dtMST = _dtMASTER.Select("IID='" & CALID & "'", "MID")
                    Else
                        ' The edit boxes filled above keep their copied values when no master
                        ' record exists.
                        PTS.ShowMsg(5, "入力したIDに該当する材料データが存在しません。", "入力エラー", "", "")
                        Exit Sub
                    End If
                End If

                If dtMST.Length > 0 Then

                    Me.lblTUNAME.Text = dtMST(0)("NAMAE").ToString
                    Me.lblTUKIKAKU.Text = dtMST(0)("KIKAKU").ToString
                    Me.lblTUTANI.Text = dtMST(0)("TANI").ToString
                    Me.lblTUTANKA.Text = dtMST(0)("TANKA").ToString

                    ' The amount is computed from lblTUSURYO and lblTUTANKA. lblTUSURYO is not set
                    ' in this handler, so it uses whatever the label already holds.
                    Me.lblCALT.Text = PTS.CKanmaDEC(Me.lblTUSURYO.Text, Me.lblTUTANKA.Text, PTSClass.MARUMEKETA.YONNYU, PTSClass.MARUME.ICHI)

                End If

            End If

        ElseIf clickColName = "DEL" Then
            Call CallDelete(_dtTUIKA, CType(strROWNO, Integer))
            Call SetDG_TUIKA(dgTUIKA, _dtTUIKA, True, True, True)
            GetTotalLocal_to_lblSet()

        End If


    End Sub

    ''' <summary>
    ''' The Delete key removes only the row of the first selected cell, even when several rows are
    ''' selected.
    ''' </summary>
    Private Sub dgTUIKA_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgTUIKA.KeyDown
        Dim rowIDX As String

        If e.KeyCode = Keys.Delete Then
            rowIDX = ""
            If dgTUIKA.SelectedCells IsNot Nothing AndAlso dgTUIKA.SelectedCells.Count > 0 Then
                rowIDX = dgTUIKA.Rows(dgTUIKA.SelectedCells(0).RowIndex).Cells("ROWNO").Value

                CallDelete(_dtTUIKA, CType(rowIDX, Integer))
                Call SetDG_TUIKA(dgTUIKA, _dtTUIKA, True, True, True)
                GetTotalLocal_to_lblSet()

            End If

        End If
    End Sub

    ''' <summary>
    ''' Same as the added-items handler, but for the composite grid and its table.
    ''' </summary>
    Private Sub dgFUKUGO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgFUKUGO.KeyDown

        Dim rowIDX As String

        If e.KeyCode = Keys.Delete Then
            rowIDX = ""
            If dgFUKUGO.SelectedCells IsNot Nothing AndAlso dgFUKUGO.SelectedCells.Count > 0 Then
                rowIDX = dgFUKUGO.Rows(dgFUKUGO.SelectedCells(0).RowIndex).Cells("ROWNO").Value

                CallDelete(_dtFUKUGO, CType(rowIDX, Integer))
                Call SetDG_FUKUGO(dgFUKUGO, _dtFUKUGO, True, True, True)
                GetTotalLocal_to_lblSet()

            End If

        End If

    End Sub


    ''' <summary>
    ''' The prefix before ":" picks the input layout. "B" sets a fixed view name, locks WARIMASI at
    ''' 1, and leaves quantity and price editable at 0. "T" fixes quantity at 1, locks price at 0
    ''' and leaves WARIMASI editable. Any other code enables every field, and only that case enables
    ''' chkTUIKAZGET. Index -1 changes nothing.
    ''' </summary>
    Private Sub cmbCATE_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCATE.SelectedIndexChanged
        If Me.cmbCATE.SelectedIndex >= 0 Then
            Dim str As String = ""
            str = Me.cmbCATE.SelectedItem.ToString.Split(":").GetValue(0)
            Me.chkTUIKAZGET.Enabled = False
            If str = "B" Then
                Me.txtViewName.Text = "労務費"
                Me.txtTUIKAMASHI.Enabled = False
                Me.txtTUIKASURYO.Enabled = True
                Me.txtTUIKATANKA.Enabled = True
                Me.txtTUIKAMASHI.Text = "1"
                Me.txtTUIKASURYO.Text = "0"
                Me.txtTUIKATANKA.Text = "0"
                Me.txtTUIKATANI.Text = "式"
            ElseIf str = "T" Then
                Me.txtViewName.Text = ""
                Me.txtTUIKATANI.Text = "式"
                Me.txtTUIKASURYO.Text = "1"
                Me.txtTUIKAMASHI.Enabled = True
                Me.txtTUIKASURYO.Enabled = False
                Me.txtTUIKATANKA.Enabled = False
                Me.txtTUIKAMASHI.Text = "0"
                Me.txtTUIKATANKA.Text = "0"
            Else
                Me.txtViewName.Text = ""
                Me.txtTUIKATANI.Text = ""
                Me.txtTUIKASURYO.Text = ""
                Me.txtTUIKAMASHI.Enabled = True
                Me.txtTUIKASURYO.Enabled = True
                Me.txtTUIKATANKA.Enabled = True
                Me.txtTUIKAMASHI.Text = "0"
                Me.txtTUIKATANKA.Text = "0"
                Me.chkTUIKAZGET.Enabled = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Clears the added-item edit panel. Setting SelectedIndex to 0 raises SelectedIndexChanged
    ''' only when the index actually changes. When it fires, the first category's defaults refill
    ''' some of the boxes just cleared.
    ''' </summary>
    Private Sub btnCLS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLS.Click
        Me.txtTSUIKAKIKAKU.Text = ""
        Me.txtTUIKAMASHI.Text = ""
        Me.txtTourokuNAME.Text = ""
        Me.txtViewName.Text = ""
        Me.txtTUIKASETU1.Text = ""
        Me.txtTUIKASETU2.Text = ""
        Me.txtTUIKASURYO.Text = ""
        Me.txtTUIKATANI.Text = ""
        Me.txtTUIKATANKA.Text = ""
        Me.lblCALID.Text = ""
        Me.lblCALT.Text = ""
        Me.lblTUKIKAKU.Text = ""
        Me.lblTUNAME.Text = ""
        Me.lblTUSURYO.Text = ""
        Me.lblTUTANI.Text = ""
        Me.lblTUTANKA.Text = ""
        Me.cmbCATE.SelectedIndex = 0
        Call GetTotalLocal_to_lblSet()
        Me.chkTUIKAZGET.Checked = False
    End Sub

    ''' <summary>
    ''' Clears the composite edit panel and its three labels, then recomputes the totals.
    ''' </summary>
    Private Sub btnCLS2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLS2.Click
        Me.txtH1.Text = ""
        Me.txtH2.Text = ""
        Me.txtH3.Text = ""
        Me.lbl1.Text = ""
        Me.lbl2.Text = ""
        Me.lbl3.Text = ""
        Me.txtFUKUGO.Text = ""
        Call GetTotalLocal_to_lblSet()
    End Sub

End Class
