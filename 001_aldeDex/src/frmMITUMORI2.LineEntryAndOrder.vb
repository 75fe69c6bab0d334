' Handles editing of one estimate line list held in the form's _dtMain table. After any change,
' the list is reloaded with BindMitumori, shown in dgMITU with SetDG_MITUMORI, and totalled with
' calTotal. btnListAdd_Click checks the inputs and builds or reuses a TMPNO key. It may first
' delete the rows tied to that key, then submits the main line and any checked "T" extra lines
' through SubmitMitumori. CallExec then passes every row flagged CHG="1" to SetMainData, and the
' list is rebound. The row move buttons, the work category combo and the master picker feed the
' same reload path, and the H1–H3 boxes share a flag so their calculation runs once per edit.
Imports PTSClass2005.PTSClass
Partial Public Class frmMITUMORI2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks _dtMain sorted by KID then ROWNO and builds a MainData for each row whose CHG column
    ''' is "1", then hands it with the row's AUTONO to SetMainData. An exception shows a message, is
    ''' logged, and returns False at once, so later rows are not processed. A non-"OK" result from
    ''' SetMainData only shows a message and the loop goes on, so True means no exception was
    ''' raised, not that every row was accepted.
    ''' </summary>
    Private Function CallExec() As Boolean

        Dim flgADDNEW As Boolean = False

        ' Receives SetMainData's result; "OK" means success and any other text is shown as the
        ' error message.
        Dim ReADDKID As String = ""

        Dim AutoNo As String

        Dim DELMARK As String
        Dim UDATE As String

        Dim ZID As String
        Dim ZTANKA As String

        Dim HO As String
        Dim BU As String
        Dim RO As String
        Dim H1 As String
        Dim H2 As String
        Dim H3 As String

        Dim ViewNo As String
        Dim TMPNO As String
        Dim RiTSU As String
        Dim ViewKINGAKU As String
        Dim ViewTANKA As String
        Dim SSURYO As String = ""

        Dim SURYOR As String
        Dim GENKAR As String
        Dim URINE As String
        Dim URINER As String

        Dim KID As String
        '見出しの時の設定内容
        Dim ROOTNO As String
        Dim TBUNRUI As String
        Dim NAMAE As String
        Dim TKIKAKU As String
        Dim SURYO As String
        Dim TANI As String
        Dim TANKA As String
        Dim KINGAKU As String

        Dim BIKOU As String

        Dim YOBI1 As String

        Dim ROWNO As String
        Dim HOJOMODE As String = ""

        Dim _dtMainNew As DataRow()

        DELMARK = ""
        ViewKINGAKU = ""
        TMPNO = ""
        RiTSU = ""

        NAMAE = ""
        TKIKAKU = ""
        TANI = ""
        TANKA = ""
        KINGAKU = ""
        TBUNRUI = ""

        BIKOU = ""

        GENKAR = ""
        URINER = ""

        ROOTNO = ""
        ViewTANKA = ""
        ViewNo = ""

        ' Taken once before the loop, so every row written in this pass gets the same INDATE,
        ' while UDATE is stamped per row further down.
        UDATE = Now.ToString()

        RO = ""
        BU = ""
        HO = ""
        H1 = ""
        H2 = ""
        H3 = ""

        ROWNO = ""

        ' An empty filter selects all current rows; the sort order decides the ViewNo each row is
        ' given below.
        _dtMainNew = _dtMain.Select("", "KID,ROWNO")

        'データを書き戻し
        For i As Integer = 0 To _dtMainNew.Length - 1

            flgADDNEW = False
            '2011.223 タンカ、金額→　VIEWタンカ、金額に変更
            If _dtMainNew(i)("CHG").ToString() = "1" Then
                'DBからの表示データなら、DBにUPDATEをかける UPDATEモード

                AutoNo = _dtMainNew(i)("AUTONO").ToString()
                If AutoNo > 0 Then
                    flgADDNEW = True
                End If


                ' ViewNo comes from the row's position in the sorted array, counting unchanged
                ' rows too, so the third row (i = 2) always gets "00003" whether or not its
                ' neighbours are written.
                ViewNo = (i + 1).ToString("00000") '2011/2/3 確実なデータ入力を実現するときはこっち

                'ここでセットする
                Try

                    DELMARK = _dtMainNew(i)("DELMARK").ToString()
                    TMPNO = _dtMainNew(i)("TMPNO").ToString
                    RiTSU = _dtMainNew(i)("RITSU").ToString
                    ViewTANKA = _dtMainNew(i)("VIEWTANKA").ToString
                    ViewKINGAKU = _dtMainNew(i)("VIEWKINGAKU").ToString


                    KID = _dtMainNew(i)("KID").ToString()

                    ZID = _dtMainNew(i)("ZID").ToString()
                    ROOTNO = _dtMainNew(i)("ROOTNO").ToString()

                    NAMAE = _dtMainNew(i)("NAMAE").ToString()

                    TKIKAKU = _dtMainNew(i)("KIKAKU").ToString()

                    SURYO = _dtMainNew(i)("SURYO").ToString()

                    TANI = _dtMainNew(i)("TANI").ToString()
                    TANKA = _dtMainNew(i)("TANKA").ToString()
                    KINGAKU = _dtMainNew(i)("KINGAKU").ToString()

                    TBUNRUI = _dtMainNew(i)("BUNRUICD").ToString()

                    BIKOU = _dtMainNew(i)("BIKOU").ToString()


                    ZTANKA = _dtMainNew(i)("GENKA").ToString
                    GENKAR = _dtMainNew(i)("GENKAR").ToString

                    URINE = _dtMainNew(i)("URINE").ToString()
                    URINER = _dtMainNew(i)("URINER").ToString()
                    SSURYO = _dtMainNew(i)("SSURYO").ToString()
                    SURYOR = _dtMainNew(i)("SURYOR").ToString()

                    ' A blank or non-numeric rate becomes "1" so it acts as multiply-by-one; for
                    ' example, an empty SURYOR is sent as "1".
                    If GENKAR.Trim() = "" Or IsNumeric(GENKAR) = False Then GENKAR = "1"


                    If URINER.Trim() = "" Or IsNumeric(URINER) = False Then URINER = "1"


                    If SURYOR.Trim() = "" Or IsNumeric(SURYOR) = False Then SURYOR = "1"

                    '複合費計算
                    RO = _dtMainNew(i)("RO").ToString()
                    BU = _dtMainNew(i)("BU").ToString()
                    H1 = _dtMainNew(i)("H1").ToString()
                    H2 = _dtMainNew(i)("H2").ToString()
                    H3 = _dtMainNew(i)("H3").ToString()
                    HO = _dtMainNew(i)("HO").ToString()

                    HOJOMODE = _dtMainNew(i)("HOJOMODE").ToString()

                    ROWNO = _dtMainNew(i)("ROWNO").ToString()
                    YOBI1 = _dtMainNew(i)("YOBI1").ToString()

                    ' Each row gets its own MainData built with the estimate mode and the form's
                    ' _KENMEIID/_KENMEIEDA; the values copied in come from the row, except those
                    ' noted below.
                    Dim _md As New MainData(AddMode.MITUMORI, _KENMEIID, _KENMEIEDA)
                    _md.KID = KID
                    _md.ROOTNO = ROOTNO
                    _md.BUNRUICD = TBUNRUI
                    _md.ZID = ZID
                    _md.NAMAE = NAMAE
                    _md.KIKAKU = TKIKAKU
                    _md.SURYO = SURYO
                    _md.TANI = TANI
                    _md.TANKA = TANKA
                    _md.KINGAKU = KINGAKU
                    _md.VIEWNO = ViewNo
                    _md.BIKOU = BIKOU
                    _md.HOJOMODE = HOJOMODE
                    _md.TMPNO = TMPNO
                    _md.RITSU = RiTSU
                    _md.VIEWTANKA = ViewTANKA
                    _md.VIEWKINGAKU = ViewKINGAKU


                    '2011.2.9 追加(金額，現場数量が再度入力されたものなら再計算)
                    If IsNumeric(SURYO) And IsNumeric(SURYOR) Then
                        ' Because SURYOR is already numeric here, this depends only on SURYO. For
                        ' example, SURYO "2.5" and SURYOR "1.2" give SSURYO 3.0. A comment line
                        ' with a blank SURYO keeps the SSURYO stored in the row.
                        SSURYO = CDec(SURYO) * CDec(SURYOR)
                    End If

                    _md.GENKAR = GENKAR
                    _md.URINER = URINER

                    _md.SSURYO = SSURYO

                    _md.SURYOR = SURYOR
                    ' Always sent as "0.0", whatever the row holds.
                    _md.PLUSTANKA = "0.0" '2011/3/17 仮登録

                    ' The staff code is the form's _TANTOCD for every row, not a value from the
                    ' row.
                    _md.SHAIN = _TANTOCD
                    _md.DELMARK = DELMARK


                    _md.YOBI1 = YOBI1
                    _md.RO = RO
                    _md.BU = BU
                    _md.HO = HO
                    _md.H1 = H1
                    _md.H2 = H2
                    _md.H3 = H3
                    _md.ROWNO = ROWNO
                    _md.INDATE = UDATE
                    _md.UDATE = Now.ToString()

                    ' The row's AUTONO goes in as a separate argument rather than on the MainData.
                    ReADDKID = SetMainData(_md, AutoNo)

                    If ReADDKID <> "OK" Then
                        PTS.ShowMsg(MsgType.ERR, ReADDKID, Me.Text, "", "") '追加エラー
                    End If


                Catch ex As Exception
                    ' Nothing here undoes rows already passed to SetMainData earlier in the loop;
                    ' the full exception text is both shown and logged.
                    PTS.ShowMsg(MsgType.ERR, "登録時にエラーが発生しました！" + vbCrLf + ex.ToString, Me.Text, "", "")

                    PTS.SaveLog(ex.ToString())

                    Return False

                End Try

            End If

        Next i

        Return True

    End Function

    ''' <summary>
    ''' Enter moves from quantity to amount and selects its text so typing replaces it. Together
    ''' with txtKINGAKU_KeyDown this gives an Enter chain: quantity, then amount, then the Add
    ''' button.
    ''' </summary>
    Private Sub txtSURYO_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSURYO.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtKINGAKU.Focus()
            txtKINGAKU.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Combo items are "code:..." strings; the code before the first colon becomes _KGID. If the
    ''' list is empty, _KGID keeps its earlier value and the reload still runs with it.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Items.Count > 0 Then
            If ComboBox1.SelectedIndex < 0 Then
                PTS.ShowMsg(MsgType.ERR, "工事項目を選択してください。", "データ取得エラー", "", "")
                Exit Sub
            End If
            _KGID = ComboBox1.SelectedItem.ToString().Split(":").GetValue(0)
        End If

        Dim mode As String = ""
        ' kouji(0) assumes the category ID matches at least one row. MODE "A" maps to FUKUGO, "B"
        ' to ROUMU, and anything else to NOTUSE.
        Dim kouji As DataRow() = _dtKOUJIKOUMOKU.Select("IID='" & _KGID & "'")
        mode = kouji(0)("MODE").ToString()

        Select Case mode
            Case "A"
                _sMode = sMode.FUKUGO
            Case "B"
                _sMode = sMode.ROUMU
            Case "C"
                _sMode = sMode.NOTUSE '特殊な複合（将来拡大性）
            Case "BETU"
                _sMode = sMode.NOTUSE '別紙管理
            Case Else
                _sMode = sMode.NOTUSE '通常
        End Select

        ' chgMode runs with the new _sMode before the grid is rebuilt with that same mode.
        chgMode(True)



        ' Passing Nothing for the order list and the old table reloads the list in its stored
        ' order; the reorder and add paths use the same three steps.
        _dtMain = BindMitumori(_KENMEIID, _KENMEIEDA, _KGID, Nothing, Nothing, False)
        SetDG_MITUMORI(_KENMEIID, _KENMEIEDA, _dtMain, _KGID, dgMITU, DGHLISTALL, Nothing, _sMode, _hMode, _SURYOKETA, _TANKAKETA, True, CheckBox3.Checked)
        calTotal()

    End Sub

    Private Sub txtKINGAKU_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKINGAKU.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnListAdd.Focus()

        End If
    End Sub

    Private Sub btnUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUP.Click
        UpDownExec(True)
    End Sub
    Private Sub btnDN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDN.Click
        UpDownExec(False)
    End Sub
    ''' <summary>
    ''' Moves the selected grid row one place up or down. It rebuilds JUNJO, the AUTONO order, from
    ''' the grid and reloads with that order. For example, with five rows and row 2 moving up,
    ''' removing index 2 and inserting its AUTONO at 1 gives a0, a2, a1, a3, a4. The first row
    ''' moving up or the last row moving down leaves everything unchanged.
    ''' </summary>
    Private Sub UpDownExec(ByVal isUP As Boolean)

        Dim i As Integer = 0

        Dim selectIID As String = ""

        Dim iVal As Integer
        Dim selRow As Integer = 0
        Dim SELVALUE As String = ""

        If dgMITU.SelectedRows Is Nothing OrElse dgMITU.SelectedRows.Count = 0 Then
        Else

            ' The AUTONO of the selected row is the value reinserted at its new position.
            selectIID = dgMITU.SelectedRows(0).Cells("AUTONO").Value.ToString()

            iVal = dgMITU.SelectedRows(0).Index
            selRow = 0

            If isUP = True Then

                If iVal = 0 Then
                    Exit Sub
                Else
                    selRow = iVal - 1
                End If
            Else
                If iVal = dgMITU.Rows.Count - 1 Then
                    Exit Sub
                Else
                    selRow = iVal + 1
                End If
            End If



            ' JUNJO is rebuilt from scratch from the grid's current order each time, so earlier
            ' contents do not matter.
            JUNJO.Clear()

            For i = 0 To dgMITU.Rows.Count - 1
                SELVALUE = dgMITU.Rows(i).Cells("AUTONO").Value.ToString()
                JUNJO.Add(SELVALUE)
            Next i

            ' After removal the list holds Count−1 items and selRow is at most Count−1, so
            ' inserting at selRow stays in range, even when moving to the last place.
            JUNJO.RemoveAt(iVal)


            If dgMITU.SelectedRows(0).Index = dgMITU.Rows.Count Then
                JUNJO.Add(selectIID)
            Else
                JUNJO.Insert(selRow, selectIID)
            End If

            ' Passing JUNJO and the current _dtMain makes the reload follow the new order instead
            ' of the stored one.
            _dtMain = BindMitumori(_KENMEIID, _KENMEIEDA, _KGID, JUNJO, _dtMain, False)

            SetDG_MITUMORI(_KENMEIID, _KENMEIEDA, _dtMain, _KGID, dgMITU, DGHLISTALL, JUNJO, _sMode, _hMode, _SURYOKETA, _TANKAKETA, True, CheckBox3.Checked)
            calTotal()

            ' Selecting the moved row again lets repeated clicks keep moving the same line.
            dgMITU.Rows(selRow).Selected = True
            _isViewChg = True
        End If
    End Sub


    'H1,H2,H3の項目でEnterされたときの処理
    Private Sub txtH123_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtH3.KeyDown, txtH2.KeyDown, txtH1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter runs the calculation now and raises the flag so the Leave that follows does
            ' not run it a second time.
            _isFUKUGO_CAL = True
            CalFukugoShori()
        Else
            _isFUKUGO_CAL = False
        End If
    End Sub

    'H1,H2,H3の項目でLEAVEされたときの処理
    Private Sub txtH123_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtH3.Leave, txtH2.Leave, txtH1.Leave
        ' The flag is set only by Enter. It is cleared by any other key or by the next Leave.
        If _isFUKUGO_CAL = True Then
            _isFUKUGO_CAL = False
            Exit Sub
        Else
            ' Leaving without a preceding Enter still runs the calculation, so values entered and
            ' then tabbed or clicked away from are computed.
            CalFukugoShori()
        End If
    End Sub

    ''' <summary>
    ''' Opens the material picker as a dialog, filtered by the current category code ("-" when none
    ''' is selected), and uses only the first returned row. The three category combos are set to the
    ''' item whose code before ":" matches; each combo stays as it was if nothing matches. Then the
    ''' input boxes are filled, CalAll runs and callBesshi applies the annex rule.
    ''' </summary>
    Private Sub btnGetMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetMaster.Click
        Dim dt As DataTable

        Dim _HINMEI As String = "-"
        If ComboBox1.SelectedIndex >= 0 Then
            _HINMEI = ComboBox1.SelectedItem.ToString().Split(":").GetValue(0)
        End If

        Dim frm As New frmZairyoSelect

        frm.KoujiKoumokuID = _HINMEI
        frm.isNIPPO = False


        frm.ShowDialog()
        dt = New DataTable

        ' dtRET may be Nothing, which the check below handles; it is read before the form is
        ' disposed.
        dt = frm.dtRET

        Dim i, j, k As Integer
        Dim _ROOTNO As String
        Dim _BUNRUI As String
        Dim _HIN As String

        If dt IsNot Nothing Then
            If dt.Rows.Count > 0 Then
                _ROOTNO = dt.Rows(0)("ROOTNO").ToString()
                _BUNRUI = dt.Rows(0)("BUNRUICD").ToString()
                _HIN = dt.Rows(0)("IID").ToString()

                For i = 0 To cmbBunrui1.Items.Count - 1
                    If cmbBunrui1.Items(i).ToString().Split(":").GetValue(0) = _ROOTNO Then
                        cmbBunrui1.SelectedIndex = i
                        Exit For
                    End If
                Next

                For j = 0 To cmbBUNRUI2.Items.Count - 1
                    If cmbBUNRUI2.Items(j).ToString().Split(":").GetValue(0) = _BUNRUI Then
                        cmbBUNRUI2.SelectedIndex = j
                        Exit For
                    End If
                Next

                For k = 0 To cmbZMASTER.Items.Count - 1
                    If cmbZMASTER.Items(k).ToString().Split(":").GetValue(0) = _HIN Then
                        cmbZMASTER.SelectedIndex = k
                        Exit For
                    End If
                Next
                txtIID.Text = _HIN
                txtSAGYONAME.Text = dt.Rows(0)("NAMAE").ToString()
                txtKIKAKU.Text = dt.Rows(0)("KIKAKU").ToString()
                txtTANI.Text = dt.Rows(0)("TANI").ToString()
                txtSURYO.Text = dt.Rows(0)("SURYO").ToString()
                ' The master TANKA fills both the amount box and lblTANKA.
                txtKINGAKU.Text = dt.Rows(0)("TANKA").ToString()
                txtBIKOU.Text = dt.Rows(0)("BIKOU").ToString()
                lblROOTNO.Text = _ROOTNO
                lblBUNRUICD.Text = _BUNRUI
                lblTANKA.Text = dt.Rows(0)("TANKA").ToString()
                CalAll()

                callBesshi(_ROOTNO)

            End If
        End If

        frm.Dispose()

    End Sub

    '_HINMEI =   code:品名:規格:単価


    '明細別紙対応
    Private Sub callBesshi(ByVal ROOTNO As String)

        ' Root "800" selects the first annex entry and enables the combo when entries exist. Any
        ' other root only clears the selection and leaves the Enabled state as it is.
        ' btnListAdd_Click sends the selected annex code only for item IDs starting with "800".
        If ROOTNO = "800" Then
            If cmbBesshi.Items.Count > 0 Then
                cmbBesshi.SelectedIndex = 0
                cmbBesshi.Enabled = True
            End If
        Else
            'コンボボックスを戻す
            cmbBesshi.SelectedIndex = -1
        End If


    End Sub

    ''' <summary>
    ''' Adds a new line or overwrites an edited one. It validates the category, name and item ID,
    ''' and treats a non-numeric quantity as a comment line if the user agrees. It finds or creates
    ''' the line's TMPNO, submits the main line and then any checked "T" extra lines, writes back
    ''' changed rows with CallExec, and finally reloads the grid when the last submission succeeded.
    ''' </summary>
    Private Sub btnListAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListAdd.Click


        '追加前の処理 []補正率　ロス率　タンカ　をセットすること

        Dim _radio As Boolean

        Dim _Hturuta As Decimal
        Dim _Sturuta As Decimal
        Dim _Kturuta As Decimal

        Dim _Honsu As Decimal
        Dim _Urine As Decimal
        Dim _Buka As Decimal

        Dim _Khotyu As Decimal


        Dim kousyukey As String = ""


        Dim _StrTMPNO As String

        Dim _dr As DataRow
        Dim _drtemp As DataRow()

        Dim _Hhendo As Boolean
        Dim _Shendo As Boolean
        Dim _Khendo As Boolean

        Dim result As DialogResult
        Dim flgIskomen As Boolean


        '------------------------------------------------------
        If ComboBox1.SelectedIndex >= 0 Then
            ' This is the code before ":" in the work category combo; it starts every new TMPNO.
            kousyukey = ComboBox1.SelectedItem.ToString().Split(":").GetValue(0)

        End If
        ' kousyukey stays "" when nothing is selected, and is also "" for an item whose code
        ' before ":" is empty.
        If kousyukey = "" Then

            PTS.ShowMsg(MsgType.ERR, "工事項目が選択されていません。", "登録エラーです", "", "")

            Exit Sub
        End If

        'SAGYOMEIセット
        If txtSAGYONAME.Text = "" Then
            PTS.ShowMsg(MsgType.ERR, "詳細名称が入力されていません。", "登録エラーです", "", "")
            Exit Sub
        ElseIf txtIID.Text = "" Then
            PTS.ShowMsg(MsgType.ERR, "詳細登録用のデータIDが入力されていません。", "登録エラーです", "", "")
            Exit Sub
        End If

        flgIskomen = False

        If IsNumeric(txtSURYO.Text) = False Then

            ' Yes sets flgIskomen, which is passed to SubmitMitumori and also stops the extra
            ' lines below from being added; No cancels the whole add.
            result = MessageBox.Show("数量の入力がありません。行区切り明細（コメント行）として登録しますか？", "データ登録確認", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
            If result <> DialogResult.Yes Then
                'キャンセル
                PTS.ShowMsg(MsgType.ERR, "登録をキャンセルします。数量を入力後、再度「追加」を実行してください。", Me.Text, "", "")
                Exit Sub
            ElseIf result = DialogResult.Yes Then
                'キャンセルでない場合は書込み
                'コメント行として登録のフラグをセットして行追加
                '(SURYO='')
                flgIskomen = True


            End If
        End If


        _radio = False
        _Sturuta = 0
        _Honsu = 0.0
        _Urine = 0.0
        _Buka = 0.0
        _Hturuta = 0
        _Kturuta = 0
        _Khotyu = 0

        _Khendo = False
        _Shendo = False
        _Hhendo = False

        If IsNumeric(txtH1.Text) Then
            _Hturuta = txtH1.Text
            '方寸比 20110708
            _Khendo = True
        Else
            _Hturuta = 1
        End If

        If IsNumeric(txtH2.Text) Then
            _Kturuta = txtH2.Text
            _Shendo = True
        Else
            _Kturuta = 1
        End If

        If IsNumeric(txtH3.Text) Then
            _Khotyu = txtH3.Text
            _Hhendo = True
        Else
            _Khotyu = 1
        End If



        '20110713数量行の[本数][裏込]を設定する
        '補正率
        If IsNumeric(txtROUMU.Text) Then
            _Honsu = CType(txtROUMU.Text, Decimal)
        Else
            _Honsu = 0.0
        End If

        '裏込
        If IsNumeric(txtBUGAKARI.Text) Then
            _Urine = CType(txtBUGAKARI.Text, Decimal)
        Else
            _Urine = 0.0
        End If


        _StrTMPNO = ""

        ' For example, category "K01" and item "12345" give "K0112345", followed by a twelve-digit
        ' yyMMddHHmmss stamp and eight random characters. The random part keeps keys apart when
        ' the same item is added twice in one second.
        If lblTMPNO.Text = "" Then
            ' A new line's key is the category code, item ID, a timestamp to the second and
            ' RandomAlphanumeric(8).
            _StrTMPNO = kousyukey + txtIID.Text + Now.ToString("yyMMddHHmmss") + RandomAlphanumeric(8)

        Else
            _StrTMPNO = lblTMPNO.Text

        End If
        ' No match means the key is new and the line is simply added. A match means an edited line
        ' is being saved again, which needs the overwrite confirmation.
        _drtemp = _dtMain.Select("TMPNO='" + _StrTMPNO + "'")

        If _drtemp.Length = 0 Then
        Else

            result = MessageBox.Show("データ選択後の修正データです。データの上書きになります。" + vbCrLf + "よろしいですか？", "データ上書き確認", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                'Ok
                _dr = _drtemp(0)

                '選択行削除
                Dim ary As DataRow()
                ' Rows whose ZID equals this TMPNO are removed from _dtMain first. The same rows
                ' are then deleted from the MITU_<KENMEIID>-<KENMEIEDA> table, so lines tied to
                ' this key are rebuilt rather than duplicated.
                ary = _dtMain.Select("ZID='" + _StrTMPNO + "'")
                For i As Integer = 0 To ary.Length - 1
                    _dtMain.Rows.Remove(ary(i))
                Next i
                '新規処理

                Dim getERR As String = ""
                'DELETE
                Dim _dtDELETE As New DataTable()
                ' Quotes in the key are doubled for the SQL literal. QueryDTData reports "OK" in
                ' getERR on success; any other text stops the add after the local rows have
                ' already been removed.
                Dim Sql As String = "DELETE MITU_" + _KENMEIID + "-" + _KENMEIEDA + " WHERE ZID='" + _StrTMPNO.Replace("'", "''") + "'"
                _dtDELETE = QueryDTData(Sql, getERR)
                If getERR <> "OK" Then
                    PTS.ShowMsg(MsgType.ERR, getERR, Me.Text, "", "")
                    Exit Sub
                End If

            Else
                'キャンセル
                '新規行として処理するか、終了するか
                result = MessageBox.Show("修正データを新規データとして、最終行に追加しますか？", "データ登録確認", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)

                If result = DialogResult.Yes Then
                    ' Clearing AUTONO and making a fresh TMPNO turns the edited values into a new
                    ' line added at the end, leaving the original in place.
                    lblAUTONO.Text = ""
                    _StrTMPNO = kousyukey + txtIID.Text + Now.ToString("yyMMddHHmmss") + RandomAlphanumeric(8)

                Else
                    PTS.ShowMsg(MsgType.OK, "登録をキャンセルします。", "データ登録確認", "", "")
                    'Cancel
                    Exit Sub
                End If
            End If
        End If

        Dim ROUMU As String = ""
        Dim BUGAKARI As String = ""
        Dim HOSEI As String = "1.0"
        Dim RO As String = ""
        Dim BU As String = ""
        Dim HO As String = ""

        ROUMU = txtROUMU.Text
        BUGAKARI = txtBUGAKARI.Text

        ' Non-numeric inputs fall back to 0 for ROUMU and 1 for the others. HOSEI stays "1.0"
        ' unless a bugake correction is selected, whose code before ":" is then used. These
        ' strings are converted with CDec for the call.
        If IsNumeric(ROUMU) = False Then ROUMU = "0"
        If IsNumeric(BUGAKARI) = False Then BUGAKARI = "1"

        If cmbBugakeHosei.SelectedIndex >= 0 Then
            HOSEI = cmbBugakeHosei.SelectedItem.ToString().Split(":").GetValue(0)
        End If

        RO = txtH1.Text
        BU = txtH2.Text
        HO = txtH3.Text

        If IsNumeric(RO) = False Then RO = "1"
        If IsNumeric(BU) = False Then BU = "1"
        If IsNumeric(HO) = False Then HO = "1"

        Dim dtOtherInfo As String = ""

        '20110608
        If txtIID.Text.Length > 3 AndAlso txtIID.Text.Substring(0, 3) = "800" Then
            If cmbBesshi.SelectedIndex >= 0 Then
                dtOtherInfo = cmbBesshi.SelectedItem.ToString().Split(":").GetValue(0)

            End If
        End If

        'SubmitMitumori()メソッドコール

        '2010.0403 新下水追加分の時のないパラメータを追加
        _radio = SubmitMitumori(_dtMain, lblAUTONO.Text, lblROOTNO.Text, kousyukey, txtIID.Text, lblBUNRUICD.Text, txtSAGYONAME.Text, txtKIKAKU.Text, txtSURYO.Text, txtTANI.Text, txtKINGAKU.Text, txtBIKOU.Text, "M", _StrTMPNO, lblTTANKA.Text, lblGENKA.Text, lblGENKAR.Text, lblURINE.Text, lblURINER.Text, lblSSURYO.Text, lblSURYOR.Text, lblViewNo.Text, lblRowNo.Text, flgIskomen, CDec(RO), CDec(BU), CDec(HO), CDec(ROUMU), CDec(BUGAKARI), CDec(HOSEI), dtOtherInfo)


        '必要なパラメーター(KOUJIKOUMOKU,直工区分)



        '2010.0403 新下水追加分を複合費のタイプによってDBに追加
        If _radio = False Or flgIskomen = True Then
        Else

            'タイプA,Bのみ
            '新下水追加分を追加する

            '複合費の追加のためのパラメータ[]便宜的にHTANKAを使用(IDを見て判断)


            '-------------------------------------------------------------
            '2011/02/08
            'addDBTumika . LOSはここで相殺が必要

            Dim _flgISkeepDTL As Boolean = False

            Dim _dtTemp As New DataTable
            Dim _i As Integer = 0
            Dim _chkch As String


            ' _dtTemp refers to the same _dtTUIKA table, not a copy; only rows with CHG "1" in CHK
            ' and MODES "T" produce a line.
            _dtTemp = _dtTUIKA


            For i As Integer = 0 To _dtTemp.Rows.Count - 1
                _chkch = "0"

                _chkch = _dtTemp.Rows(i)("CHK").ToString
                If _chkch <> "1" Then
                    Continue For
                End If

                Dim _modelcl As String
                _modelcl = _dtTemp.Rows(i)("MODES").ToString

                Dim _ztnk As Decimal = 0
                Dim _ktnk As Decimal = 0
                Dim _ZKEY As String
                Dim dKYORYOK1 As String
                Dim dKYORYOK2 As String = "0"
                Dim dKTANIK As String
                Dim dKKIKAKU As String
                Dim dKNAMAE As String
                Dim dKZTANKA As String


                dKNAMAE = ""
                dKKIKAKU = ""
                dKTANIK = ""

                dKYORYOK1 = "1"
                dKYORYOK2 = "0"

                dKZTANKA = ""


                ' For a "T" row the extra line is quantity "1" with unit "式". In the positions
                ' where the main call passes the item ID, amount, note, "M", TMPNO and TTANKA, it
                ' passes the parent TMPNO, lblTTANKA, CALID, "T", "H" and WARIMASI. It gets an
                ' empty AUTONO, all rates as 1 and no annex code.
                If _modelcl = "T" Then
                    dKNAMAE = _dtTemp.Rows(i)("VIEWNAME").ToString
                    dKKIKAKU = _dtTemp.Rows(i)("KIKAKU").ToString
                    dKTANIK = "式"
                    dKYORYOK1 = "1"
                    dKYORYOK2 = _dtTemp.Rows(i)("WARIMASI").ToString

                    dKZTANKA = lblTTANKA.Text
                    'H割指標
                    _ZKEY = _dtTemp.Rows(i)("CALID").ToString

                    '追加
                    _radio = SubmitMitumori(_dtMain, "", lblROOTNO.Text, kousyukey, _StrTMPNO, lblBUNRUICD.Text, dKNAMAE, dKKIKAKU, dKYORYOK1, dKTANIK, dKZTANKA, _ZKEY, _modelcl, "H", dKYORYOK2, lblGENKA.Text, lblGENKAR.Text, lblURINE.Text, lblURINER.Text, lblSSURYO.Text, lblSURYOR.Text, lblViewNo.Text, lblRowNo.Text, flgIskomen, 1, 1, 1, 1, 1, 1, "")
                End If
            Next i
        End If
        '--------------------------------------------


        If CallExec() = True Then

        End If

        If _radio Then

            ' Reloads in stored order, redraws and retotals the grid, then runs clsCtrl. It
            ' refreshes the detail form only if it exists and reports itself open, and scrolls to
            ' the last row.
            _dtMain = BindMitumori(_KENMEIID, _KENMEIEDA, _KGID, Nothing, Nothing, False)

            SetDG_MITUMORI(_KENMEIID, _KENMEIEDA, _dtMain, _KGID, dgMITU, DGHLISTALL, Nothing, _sMode, _hMode, _SURYOKETA, _TANKAKETA, True, CheckBox3.Checked)
            calTotal()


            clsCtrl()

            If Not frmD Is Nothing AndAlso frmD.isOPEN = True Then
                frmD.CallRefresh()   '明細再表示
            End If

            If dgMITU.Rows.Count > 0 Then
                dgMITU.FirstDisplayedScrollingRowIndex = dgMITU.Rows.Count - 1
            End If

            _isViewChg = True
        End If

    End Sub


End Class
