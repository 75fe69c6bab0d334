'20060228 見積り用労務単価(ROUMU)セットを追加
Imports PTSClass2005
Public Class frmShain

#Region "変数定義"
    Private _KENMEIID As String = "" '見積明細行ID
    ''' <summary>
    ''' Backing field for FormView. Init reads it once during Load, so it must be set before the
    ''' form is shown: True opens a normal-sized window, False opens it maximized.
    ''' </summary>
    Private _IsAddFormView As Boolean

    Public Property FormView() As Boolean
        Get
            Return _IsAddFormView
        End Get
        Set(ByVal value As Boolean)
            _IsAddFormView = value
        End Set
    End Property
#End Region

#Region "初期設定"
    ''' <summary>
    ''' The order matters here. RoumuBind fills the rate combo before clsCtrl runs, because clsCtrl
    ''' picks the first combo item only when items exist. An empty form therefore starts with the
    ''' first rate selected.
    ''' </summary>
    Private Sub Init()
        Me.DoubleBuffered = True
        If _IsAddFormView Then
            Me.WindowState = FormWindowState.Normal
        Else
            Me.WindowState = FormWindowState.Maximized
        End If
        pubNew(Me, Nothing)
        'ComboBox の値セット
        RoumuBind()
        clsCtrl()
    End Sub
    ''' <summary>
    ''' Loads the master rows whose ROOTNO is 900, ordered by IID, into the shared _dtRoumu table
    ''' and lists them in cmbRoumu. Each item is "TANKA(NAMAE)／IID". The full-width slash is the
    ''' separator that CallExec and the grid's SEL handler split on to get back the IID stored as an
    ''' employee's ROUMU code. For example, TANKA 3000, NAMAE A, IID 5 gives "3000(A)／5", and index
    ''' 1 of the split is "5".
    ''' </summary>
    Private Sub RoumuBind()
        Dim sql As String = ""
        Dim errMsg As String = ""
        _dtRoumu.Clear()        'マスタデータの取得
        sql = "SELECT " & _Master_DB & " WHERE ROOTNO='900' ORDER BY IID"
        _dtRoumu = QueryDTData(sql, errMsg)
        Try
            ' Items are cleared before each fill, so calling this again after the rate dialog
            ' closes replaces the list instead of adding to it.
            cmbRoumu.Items.Clear()
            For i As Integer = 0 To _dtRoumu.Rows.Count - 1
                cmbRoumu.Items.Add(_dtRoumu.Rows(i)("TANKA").ToString & "(" & _dtRoumu.Rows(i)("NAMAE").ToString & ")／" & _dtRoumu.Rows(i)("IID").ToString)
            Next
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.キャンセル, ex.Message, "", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The wait dialog is refreshed so it paints before the blocking load starts. The form is
    ''' disabled so no input is taken until Init and the grid load finish.
    ''' </summary>
    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim waitD As New Waitdialog
        waitD.Show()
        waitD.Refresh()
        Me.Enabled = False
        Init()
        InitOriginal()
        Me.Enabled = True
        waitD.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds the employee grid and the shared _dtSHAIN cache. The SEL handler and CallExec both
    ''' look rows up in that cache by AUTONO and IID, so it has to be reloaded after every insert,
    ''' update or delete. The grid shows only six columns, but the cache keeps the other fields
    ''' (KANA, PASSWORD, ROUMU and so on) that the SEL handler copies into the form.
    ''' </summary>
    Private Sub BindData()
        Dim ColD(99) As ColData
        Dim ix As Integer = 0
        ColD(ix).setProperty("IID", "社員ID", 70, ColData.TYPES.str, False, True, False)
        ix += 1
        ColD(ix).setProperty("NAMAE", "名前", 90, ColData.TYPES.str, False, True, False)
        ix += 1
        ColD(ix).setProperty("JUSHO", "住所", 200, ColData.TYPES.str, False, True, False)
        ix += 1
        ColD(ix).setProperty("KEITAI", "携帯番号", 180, ColData.TYPES.str, False, True, False)
        ix += 1
        ColD(ix).setProperty("EMAIL", "Mail", 170, ColData.TYPES.str, False, True, False)
        ix += 1
        ColD(ix).setProperty("AUTONO", "ｼｽﾃﾑID", 60, ColData.TYPES.str, False, True, False)
        ix += 1

        ' ix ends at 6, so the 100-slot array is trimmed to indexes 0 to 5. To add a grid column
        ' you need another setProperty call, its ix += 1, and a matching newrow assignment below.
        ReDim Preserve ColD(ix - 1)
        Dim dt As New DataTable
        Try
            Dim dtShow As New DataTable
            Dim viscols(0 To ColD.Length - 1) As String
            Dim HeaderTexts(0 To ColD.Length - 1) As String
            For i As Integer = 0 To ColD.Length - 1
                ' dtShow's column names come from COLNAME, so the newrow("…") keys below must
                ' match the names given to setProperty.
                dtShow.Columns.Add(ColD(i).COLNAME)
                HeaderTexts(i) = ColD(i).GetColText
                viscols(i) = ColD(i).COLNAME
            Next
            'データの取得
            Dim sql As String = ""
            Dim msgerror As String = ""
            ' Only rows with AUTONO greater than 0 are loaded, so any other row can be neither
            ' selected nor deleted here.
            sql = "SELECT SHAIN WHERE AUTONO>0 ORDER BY IID"
            _dtSHAIN = QueryDTData(sql, msgerror)
            'Grid にセット
            For i As Integer = 0 To _dtSHAIN.Rows.Count - 1

                Dim newrow As DataRow = dtShow.NewRow
                newrow("IID") = _dtSHAIN.Rows(i)("IID").ToString
                newrow("NAMAE") = _dtSHAIN.Rows(i)("NAMAE").ToString
                newrow("JUSHO") = _dtSHAIN.Rows(i)("JUSHO").ToString
                newrow("KEITAI") = _dtSHAIN.Rows(i)("KEITAI").ToString
                newrow("EMAIL") = _dtSHAIN.Rows(i)("EMAIL").ToString
                newrow("AUTONO") = _dtSHAIN.Rows(i)("AUTONO").ToString
                dtShow.Rows.Add(newrow)
            Next
            ' The click handler reads cells named "AUTONO" and decides what to do from the column
            ' names "SEL" and "DEL", so the bound grid must keep those names.
            PTS.GridBind(dtShow, DataGridView1, HeaderTexts, True, True, viscols, True, False, True)
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.キャンセル, ex.ToString, "社員データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Resets every input to its blank state. The ID starts as "S", and both permission boxes start
    ''' checked. Clearing lblAUTONO means no record is selected, so the next save is an insert
    ''' unless the typed ID matches an existing employee.
    ''' </summary>
    Private Sub clsCtrl()
        txtBIKOU.Text = ""
        txtFURIGANA.Text = ""
        txtID.Text = "S"
        txtJUSHO.Text = ""
        txtKEITAI.Text = ""
        txtMAIL.Text = ""
        txtNAME.Text = ""
        txtTEL.Text = ""
        txtYUBIN.Text = ""
        txtBirth.Text = ""
        txtBUSHO.Text = ""
        txtKENKO.Text = ""
        txtKINKYU.Text = ""
        txtMENKYO.Text = ""
        txtFile.Text = ""
        ' Setting SelectedIndex to 0 on an empty combo would throw, which is why the count is
        ' checked first.
        If cmbRoumu.Items.Count > 0 Then cmbRoumu.SelectedIndex = 0
        txtPASS.Text = ""
        chkMaster.Checked = True
        chkData.Checked = True
        lblAUTONO.Text = ""
    End Sub
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        clsCtrl()
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        ' Only button-column clicks on data rows are handled. RowIndex -1 is the header row.
        If TypeOf (DataGridView1.Columns(e.ColumnIndex)) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1 Then
            Dim AUTONO As String = ""
            Dim str As String
            Dim K_CD As String = ""
            Dim SQL As String = ""
            Dim dr() As DataRow
            Dim msgerror As String = ""
            ' The row's system ID drives both actions: the cache lookup for SEL and the DELETE for
            ' DEL.
            AUTONO = CStr(DataGridView1.Rows(e.RowIndex).Cells("AUTONO").Value)
            Select Case DataGridView1.Columns(e.ColumnIndex).Name
                Case "SEL" '選択
                    ' The form is cleared first so that a field the cached row lacks does not keep
                    ' the previous employee's value.
                    clsCtrl()
                    SQL = "AUTONO=" & AUTONO
                    ' DataTable.Select on the cached table with a filter expression. No database
                    ' round trip happens here.
                    dr = _dtSHAIN.Select(SQL)
                    If dr.Length > 0 Then
                        'ﾃﾞｰﾀが取得できた場合(想定内の状態)
                        lblAUTONO.Text = AUTONO
                        txtID.Text = dr(0)("IID").ToString
                        txtNAME.Text = dr(0)("NAMAE").ToString
                        txtFURIGANA.Text = dr(0)("KANA").ToString
                        txtYUBIN.Text = dr(0)("YUBIN").ToString
                        ' Line breaks are stored as "<>". CallExec turns them back into "<>" on
                        ' save, so multi-line address and remarks survive the round trip.
                        txtJUSHO.Text = dr(0)("JUSHO").ToString().Replace("<>", vbNewLine)
                        txtTEL.Text = dr(0)("TEL").ToString
                        txtKEITAI.Text = dr(0)("KEITAI").ToString
                        txtMAIL.Text = dr(0)("EMAIL").ToString
                        txtPASS.Text = dr(0)("PASSWORD").ToString
                        ' Permission flags are stored as "1" or "0". Any value other than "1"
                        ' leaves the box unchecked.
                        If dr(0)("MKENGEN").ToString = "1" Then
                            chkMaster.Checked = True
                        Else
                            chkMaster.Checked = False
                        End If
                        If dr(0)("DKENGEN").ToString = "1" Then
                            chkData.Checked = True
                        Else
                            chkData.Checked = False
                        End If
                        txtBIKOU.Text = dr(0)("BIKOU").ToString.Replace("<>", vbNewLine)
                        Dim RoumuCD As String = dr(0)("ROUMU").ToString
                        ' Finds the combo item whose text after "／" equals the stored ROUMU code.
                        ' For example, code "5" selects "3000(A)／5". If nothing matches, the first
                        ' item chosen by clsCtrl stays selected.
                        For i As Integer = 0 To cmbRoumu.Items.Count - 1
                            str = cmbRoumu.Items(i).ToString
                            If str.Split("／").GetValue(1) = RoumuCD Then
                                cmbRoumu.SelectedIndex = i
                                Exit For
                            End If
                        Next

                        txtFile.Text = dr(0)("SHIKAKUFILE").ToString
                        txtKINKYU.Text = dr(0)("KINKYU").ToString
                        txtKENKO.Text = dr(0)("KENKO").ToString
                        txtMENKYO.Text = dr(0)("MENKYO").ToString
                        txtBirth.Text = dr(0)("BIRTH").ToString
                        txtBUSHO.Text = dr(0)("BUSHO").ToString
                    End If
                Case "DEL" '削除             
                    Dim dt As New DataTable
                    ' Cells(1) is taken by position, so it depends on the grid's column order. It
                    ' is only shown beside the system ID in the delete confirmation.
                    K_CD = CStr(DataGridView1.Rows(e.RowIndex).Cells(1).Value)
                    If PTS.ShowMsg(PTSClass.MsgType.削除, "", "", "システムID：" & AUTONO, K_CD) = Windows.Forms.DialogResult.Yes Then
                        SQL = "DELETE SHAIN WHERE AUTONO=" & AUTONO
                        dt = QueryDTData(SQL, msgerror)
                        ' QueryDTData's message text "OK" is treated as success. Only then are the
                        ' grid and the cache reloaded.
                        If msgerror = "OK" Then
                            PTS.ShowMsg(PTSClass.MsgType.Infomation, "削除しました。", Application.ProductName, "", "")
                            BindData()
                        Else
                            PTS.ShowMsg(PTSClass.MsgType.キャンセル, "エラーが発生しました！ " & msgerror, Application.ProductName, "", "")
                        End If
                    End If
            End Select
        Else
            Exit Sub
        End If
    End Sub
    
   Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        txtID.Focus()
        Me.Close()
    End Sub

 

 
    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        CallExec()
    End Sub
    ''' <summary>
    ''' The grid load is kept apart from Init, and Load calls it right after Init.
    ''' </summary>
    Private Sub InitOriginal()
        BindData()
    End Sub


    ''' <summary>
    ''' Saves the form as one SHAIN row. It collects the inputs, chooses UPDATE or INSERT, builds
    ''' the SQL, runs it and reports the result. It then clears the selection and reloads the grid,
    ''' unless the user declines the update confirmation.
    ''' </summary>
    Private Sub CallExec()
        Dim SQL As String = ""
        Dim errMSG As String = ""
        ' Starts from the record picked with SEL, but the IID lookup below can replace it.
        Dim AUTONO As String = lblAUTONO.Text
        Dim dt As New DataTable
        Dim iid As String = ""
        Dim namae As String = ""
        Dim kana As String = ""
        Dim yubin As String = ""
        Dim jusho As String = ""
        Dim tel As String = ""
        Dim keitai As String = ""
        Dim email As String = ""
        Dim pass As String = ""
        Dim mKengen As String = ""
        Dim dKengen As String = ""
        Dim bikou As String = ""
        Dim tantocd As String = ""
        Dim BUSHO As String = ""
        Dim KINKYU As String = ""
        Dim MENKYO As String = ""
        Dim FILENAME As String = ""
        Dim BIRTH As String = ""
        Dim KENKO As String = ""
        Try
            FILENAME = txtFile.Text
            KINKYU = txtKINKYU.Text
            KENKO = txtKENKO.Text
            MENKYO = txtMENKYO.Text
            BIRTH = txtBirth.Text
            BUSHO = txtBUSHO.Text

            iid = txtID.Text
            namae = txtNAME.Text
            kana = txtFURIGANA.Text
            yubin = txtYUBIN.Text
            ' Turns line breaks into "<>", matching the reverse conversion in the SEL handler.
            jusho = txtJUSHO.Text.Replace(vbNewLine, "<>")
            tel = txtTEL.Text
            keitai = txtKEITAI.Text
            email = txtMAIL.Text
            pass = txtPASS.Text
            ' Checkboxes become "1" or "0", the same values the SEL handler reads back.
            If chkMaster.Checked Then
                mKengen = "1"
            Else
                mKengen = "0"
            End If
            If chkData.Checked Then
                dKengen = "1"
            Else
                dKengen = "0"
            End If

            Dim buf As String = ""
            Dim ROUMUCD As String = ""
            ' The rate code comes from the selected item, or from the first item if none is
            ' selected (for example, right after RoumuBind reloads the list), or stays empty if
            ' the list is empty. For example, "3000(A)／5" gives ROUMUCD "5".
            If cmbRoumu.SelectedIndex >= 0 Then
                buf = cmbRoumu.SelectedItem.ToString
            ElseIf cmbRoumu.Items.Count > 0 Then
                buf = cmbRoumu.Items(0).ToString
            End If
            If buf <> "" Then ROUMUCD = buf.Split("／").GetValue(1)

            bikou = txtBIKOU.Text.Replace(vbNewLine, "<>")
            tantocd = _TANTOCD

            Dim drS() As DataRow
            Dim tantonm As String = ""
            ' The IID is looked up in the cache, with quotes doubled for the filter expression. A
            ' match overrides the label's AUTONO, so typing an existing ID after Clear edits that
            ' employee instead of adding a duplicate. With no match, the label value stays, so a
            ' selected record whose ID is changed to an unused one is updated rather than
            ' inserted.
            drS = _dtSHAIN.Select("IID='" & iid.Replace("'", "''") & "'")
            If drS.Length > 0 Then
                AUTONO = drS(0)("AUTONO").ToString
                tantonm = drS(0)("NAMAE").ToString
            End If

            If AUTONO <> "" Then '全て取得できていれば更新可能(修正)な状態と判断
                ' Only updates ask for confirmation. Declining leaves before any SQL runs and
                ' before BindData, so the form and lblAUTONO keep their contents.
                If PTS.ShowMsg(PTSClass.MsgType.yesno, "", "", "社員ID:" & iid, tantonm) <> Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
                SQL = "UPDATE"
            Else
                SQL = "INSERT"

            End If
            ' The column list and the values appended below must stay in the same order and count:
            ' nineteen each, ending with KENKO.
            SQL = SQL & " SHAIN (IID,NAMAE,KANA,PASSWORD,YUBIN,JUSHO,TEL,KEITAI,EMAIL,MKENGEN,DKENGEN,BIKOU,ROUMU"
            SQL = SQL & ",BUSHO,KINKYU,MENKYO,SHIKAKUFILE,BIRTH,KENKO"
            SQL = SQL & ") VALUES ("
            ' Single quotes in user text are doubled so the value stays inside its SQL literal.
            ' For example, O'Neil becomes 'O''Neil'.
            SQL = SQL & "'" & iid.Replace("'", "''") & "',"
            SQL = SQL & "'" & namae.Replace("'", "''") & "',"
            SQL = SQL & "'" & kana.Replace("'", "''") & "',"
            SQL = SQL & "'" & pass.Replace("'", "''") & "',"
            SQL = SQL & "'" & yubin.Replace("'", "''") & "',"
            SQL = SQL & "'" & jusho.Replace("'", "''") & "',"
            SQL = SQL & "'" & tel.Replace("'", "''") & "',"
            SQL = SQL & "'" & keitai.Replace("'", "''") & "',"
            SQL = SQL & "'" & email.Replace("'", "''") & "',"
            SQL = SQL & "'" & mKengen & "',"
            SQL = SQL & "'" & dKengen & "',"
            SQL = SQL & "'" & bikou.Replace("'", "''") & "',"
            SQL = SQL & "'" & ROUMUCD & "',"
            SQL = SQL & "'" & BUSHO.Replace("'", "''") & "',"
            SQL = SQL & "'" & KINKYU.Replace("'", "''") & "',"
            SQL = SQL & "'" & MENKYO.Replace("'", "''") & "',"
            SQL = SQL & "'" & FILENAME.Replace("'", "''") & "',"
            SQL = SQL & "'" & BIRTH & "',"
            SQL = SQL & "'" & KENKO.Replace("'", "''") & "')"


            If AUTONO <> "" Then '全て取得できていれば更新可能(修正)な状態と判断
                ' The WHERE clause is added only on the update path, targeting the resolved system
                ' ID.
                SQL = SQL & " WHERE AUTONO=" & AUTONO
            End If
            dt = QueryDTData(SQL, errMSG)
            ' Anything other than "OK" is shown to the user as the error text.
            If errMSG <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.キャンセル, errMSG, Me.Text, "", "")
            Else
                If AUTONO <> "" Then
                    PTS.ShowMsg(PTSClass.MsgType.Infomation, "修正しました。", "社員情報登録", "", "")
                Else
                    PTS.ShowMsg(PTSClass.MsgType.Infomation, "登録しました。", "社員情報登録", "", "")
                End If


            End If
            ' The selection is cleared whether the save worked or not, so the next save does not
            ' reuse this record's ID. The input fields keep their text.
            lblAUTONO.Text = ""
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.キャンセル, ex.ToString, Me.Text, "", "")
            PTS.SaveLog(ex.ToString)
        End Try
        ' Runs outside the Try, so the grid and _dtSHAIN are reloaded even after an exception.
        BindData()
    End Sub

    Private Sub txtBIKOU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBIKOU.KeyDown
        ' Enter moves focus to the next control through PTS.NextFocus. The other KeyDown handlers
        ' below do the same for their fields.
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

    Private Sub txtKEITAI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKEITAI.KeyDown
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


    ''' <summary>
    ''' Each committed reading from the name box is appended to the furigana field, so a name
    ''' entered in two conversions gives both readings joined. A cancel clears the whole furigana
    ''' field, not just the last part.
    ''' </summary>
    Private Sub txtNAME_KanaCommitted(ByVal e As KanaEventArgs) Handles txtNAME.KanaCommitted
        If e.Cancel Then
            txtFURIGANA.Text = String.Empty
        Else
            txtFURIGANA.Text += e.Kana
        End If
    End Sub


    Private Sub txtNAME_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNAME.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtNAME_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNAME.TextChanged

    End Sub

    ''' <summary>
    ''' The rate dialog is modal. After it closes, RoumuBind reloads the combo so edited rates show
    ''' up. That clears the current selection, and CallExec then falls back to the first item.
    ''' </summary>
    Private Sub btnRoumuTanka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRoumuTanka.Click
        Dim dia As New diaROUMU
        dia.ShowDialog()
        dia.Dispose()
        '更新され戻ってきたら再セット
        RoumuBind()

    End Sub

    ''' <summary>
    ''' Only the chosen path is stored in txtFile and saved as SHIKAKUFILE. The file itself is
    ''' neither copied nor read. Cancelling the dialog leaves the previous path unchanged.
    ''' </summary>
    Private Sub btnFILE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFILE.Click
        'ファイル情報取得
        Dim Filename As String = ""
        'ファイル選択ダイアログ
        OpenFileDialog1.Title = "資格情報などのファイルを選択してください。ファイルまでのパス文字列のみの保存になります。" & vbCrLf & "※ファイル自体のコピーなどは行いません。"
        OpenFileDialog1.Filter = "すべてのファイル（*.*）|*.*"
        ' The file name is cleared so the dialog does not open with the last choice filled in.
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Filename = OpenFileDialog1.FileName
            txtFile.Text = Filename
        Else
            Exit Sub
        End If
    End Sub

    Private Sub txtBirth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBirth.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtBUSHO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBUSHO.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtFile_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFile.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtKENKO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKENKO.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtKINKYU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKINKYU.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub

    Private Sub txtMENKYO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMENKYO.KeyDown
        If e.KeyCode = Keys.Enter Then
            PTS.NextFocus(sender)
        End If
    End Sub
End Class
