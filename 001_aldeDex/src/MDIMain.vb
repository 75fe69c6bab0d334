' Acts as the program's main MDI window. On load it sets which toolbar and menu items are
' available from the run mode, administrator and network settings. It then starts a clock, opens
' an information child form and fills four master tables through QueryDTData while a wait dialog
' is shown. Menu and toolbar handlers open child forms through ShowNewForm or as modal dialogs;
' most work forms first run frmSelectKenmei unless _Kenmei_lock is already set, then show the lock
' state in tsBtnKLock and the title bar. Edit commands pass cut, copy, paste and undo to the
' focused text control of the active child, and a polling loop reads server messages through
' ServerTCP.
Imports PTSClass2005

Public Class MDIMain
    Private _USE_FUKUGO As Boolean
    ''' <summary>
    ''' Starts as an empty table, so dtKK returns a usable DataTable until a caller assigns another
    ''' one.
    ''' </summary>
    Private _dtKOUMOKU As New DataTable
    Public Property USE_FUKUGO() As Boolean
        Get
            Return _USE_FUKUGO
        End Get
        Set(ByVal value As Boolean)
            _USE_FUKUGO = value
        End Set
    End Property
    ''' <summary>
    ''' Set True when the polling loop receives a non-empty table and False when ServerTCP.dtReceive
    ''' returns Nothing; an empty non-null table leaves it unchanged.
    ''' </summary>
    Private isConnect As Boolean = False
    Public m_ChildFormNumber As Integer = 0
    Public Property dtKK() As DataTable
        Get
            Return _dtKOUMOKU
        End Get
        Set(ByVal value As DataTable)
            _dtKOUMOKU = value
        End Set
    End Property
    ''' <summary>
    ''' Application.Exit closes every open form and raises their FormClosing events,
    ''' MDIMain_FormClosing included.
    ''' </summary>
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Application.Exit()
    End Sub

    ''' <summary>
    ''' Edit commands act on the focused control of the active MDI child and do nothing when there
    ''' is no child or no focused control. The TextBox match compares the exact type name, ignoring
    ''' case, so derived types such as MaskedTextBox are skipped; the grid editing control is
    ''' matched case-sensitively. The assignment to a TextBox variable is an implicit narrowing
    ''' conversion that compiles only with Option Strict off.
    ''' </summary>
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim ctl As Control = Me.ActiveMdiChild.ActiveControl
        If ctl Is Nothing Then Exit Sub
        If ctl.GetType.Name.ToLower = "textbox" Then
            Dim txtbox As TextBox = ctl
            txtbox.Cut()
        ElseIf ctl.GetType.Name = "DataGridViewTextBoxEditingControl" Then
            Dim dgvTextCtl As DataGridViewTextBoxEditingControl = ctl
            dgvTextCtl.Cut()
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        ' Use My.Computer.Clipboard to insert the selected text or images into the clipboard
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim ctl As Control = Me.ActiveMdiChild.ActiveControl
        If ctl Is Nothing Then Exit Sub

        If ctl.GetType.Name.ToLower = "textbox" Then
            Dim txtbox As TextBox = ctl
            ' Clipboard.SetText rejects an empty string, so nothing is copied when no text is
            ' selected and the previous clipboard contents stay.
            If txtbox.SelectedText <> "" Then
                My.Computer.Clipboard.SetText(txtbox.SelectedText)
            End If
        ElseIf ctl.GetType.Name = "DataGridViewTextBoxEditingControl" Then
            Dim dgvTextCtl As DataGridViewTextBoxEditingControl = ctl

            If dgvTextCtl.SelectedText <> "" Then
                My.Computer.Clipboard.SetText(dgvTextCtl.SelectedText)
            End If

        End If
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim ctl As Control = Me.ActiveMdiChild.ActiveControl
        If ctl Is Nothing Then Exit Sub

        If ctl.GetType.Name.ToLower = "textbox" Then
            Dim txtbox As TextBox = ctl
            txtbox.Paste()
        ElseIf ctl.GetType.Name = "DataGridViewTextBoxEditingControl" Then
            Dim dgvTextCtl As DataGridViewTextBoxEditingControl = ctl
            dgvTextCtl.Paste()
        End If
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Layout commands rearrange the current MDI children; ArrangeIcons affects only minimized
        ' children.
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub TileVerticleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Close all child forms of the parent.
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub
    ''' <summary>
    ''' dataLength and statusMes are written only by PollServerLoop: one counts received tables, the
    ''' other collects '*' and 'e' markers.
    ''' </summary>
    Private dataLength As Integer
    Private statusMes As String = ""
    Private timerCNT As Integer
    ''' <summary>
    ''' Loops forever with a 200 ms pause per pass, so it blocks the thread that calls it; its only
    ''' Return is in the BYE branch. Each pass asks ServerTCP.dtReceive for data. A non-empty table
    ''' marks the connection up and appends '*' to statusMes. Nothing marks it down and sets the
    ''' status label. An empty table changes nothing. Exceptions inside the Try are logged and the
    ''' loop carries on.
    ''' </summary>
    Private Sub PollServerLoop()
        Dim strRet As String = ""
        Dim isTimeout As Boolean = False
        Dim dt As New DataTable
        While True
            System.Threading.Thread.Sleep(200)
            Try
                ' Empties the rows of the previous pass's table before the variable is pointed at
                ' the next received table.
                If Not dt Is Nothing Then dt.Clear()
                dt = ServerTCP.dtReceive(0, "")
                If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                    '返り値がある場合
                    Dim strTable As String = dt.TableName
                    ' Counts non-empty receipts. On the 41st the counter returns to 0 and
                    ' statusMes is cleared before the new marker is added, so statusMes is then
                    ' just '*'. 'e' markers from failures are not counted and vanish only at such
                    ' a reset.
                    dataLength += 1
                    If dataLength > 40 Then
                        dataLength = 0
                        statusMes = ""
                    End If
                    isConnect = True
                    Select Case strTable
                        Case "SEND"
                            '通信データ
                            strRet = dt.Rows(0).Item(0).ToString
                            ' The first cell of a SEND table is split on ':' and only the first
                            ' field is checked. 'BYE' or 'BYE:x' takes the disconnect branch;
                            ' anything else only adds a marker.
                            Dim rets() As String = strRet.Split(":")
                            Select Case rets(0)
                                Case "BYE"
                                    '切断信号
                                    PTS.ShowMsg(PTSClass.MsgType.AlarmErr, _
                                    "サーバーとの接続が切れました！！再起動してください。", _
                                    "通信エラー", "", "")
                                    ' Disconnect then Connect is attempted before leaving, and the
                                    ' Return ends polling even if the reconnect succeeds.
                                    ServerTCP.Disconnect(0, False)
                                    ServerTCP.Connect()
                                    Return
                                Case Else
                                    '処理
                                    statusMes &= "*"
                            End Select
                        Case Else
                            statusMes &= "*"
                    End Select
                Else
                    '返り値がnullの場合（エラーパターン）
                    If dt Is Nothing Then
                        statusMes &= "e"
                        isConnect = False
                        PTS.SetToolLabel("！！サーバーに接続できません！！", ToollblStatus)
                    End If
                End If
            Catch ex As Exception
                PTS.SaveLog(ex.ToString)
                Debug.WriteLine("MDI_Main:" & "PollServerLoop:" & ex.ToString)
            End Try
        End While
    End Sub

    Private isInit As Boolean = False
    Private isInitExec As Boolean = False

    Private Sub MDIMain_FormClosing(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.FormClosingEventArgs) _
    Handles MyBase.FormClosing
        ' Exceptions from FrmClosing are logged and swallowed; e.Cancel is not touched, so the
        ' form still closes.
        Try
            FrmClosing()
        Catch ex As Exception
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub

#Region "Load"

#Region "独自メソッド"

#End Region
#End Region

#Region "Disposed"

#End Region

#Region "コントロールイベント"

    Private Sub MDIMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' pubNew runs with this form before the checks below read _KanriSha, _Run_mode and
        ' _NoInterNet.
        pubNew(Me, Nothing)
        ''管理社の設定による画面表示
        If _KanriSha <> "" Then
            ' ToolStripButton1 opens the settings dialog, so it is enabled only when _KanriSha is
            ' non-empty.
            ToolStripButton1.Enabled = True
        Else
            ToolStripButton1.Enabled = False
        End If
        ' Every run mode sets the same three items. 見積り disables ToolStripButton4 and
        ' ToolBtnNippou but keeps tsmGAICHU_MITU; 非稼働 disables all three; 施工中, 移動中 and any other
        ' mode enable all three. Only 移動中 also disables ToolStripButton2, tsbRefresh, toolBtnData
        ' and ToolBtnIchiran. No branch enables those four, so in other modes they keep their
        ' designer state.
        Select Case _Run_mode
            Case pubModule.RunMode.見積り
                ToolStripButton4.Enabled = False
                ToolBtnNippou.Enabled = False
                tsmGAICHU_MITU.Enabled = True
            Case pubModule.RunMode.非稼働
                ToolStripButton4.Enabled = False
                ToolBtnNippou.Enabled = False
                tsmGAICHU_MITU.Enabled = False
            Case pubModule.RunMode.施工中
                ToolStripButton4.Enabled = True
                ToolBtnNippou.Enabled = True
                tsmGAICHU_MITU.Enabled = True
            Case pubModule.RunMode.移動中
                ToolStripButton4.Enabled = True
                ToolBtnNippou.Enabled = True
                tsmGAICHU_MITU.Enabled = True
                ToolStripButton2.Enabled = False
                tsbRefresh.Enabled = False
                toolBtnData.Enabled = False
                ToolBtnIchiran.Enabled = False
            Case Else
                ToolStripButton4.Enabled = True
                ToolBtnNippou.Enabled = True
                tsmGAICHU_MITU.Enabled = True
        End Select
        If _NoInterNet = True Then
            ' Only disabled here; when _NoInterNet is False, tmnJISHA keeps its designer state.
            tmnJISHA.Enabled = False
        End If
        ' Timer1 drives the clock label through Timer1_Tick.
        Timer1.Enabled = True
        Timer1.Start()
        tolllblmyIP.Text = pubmyIP

        ToolStrip.Focus()
        toolBtnKenmei.Select()
        '作業案内の画面立ち上げ
        Dim frmInf As Form = New frmInfomation
        ' frmInfomation is opened as a child form before the master tables are loaded.
        ShowNewForm(Me, frmInf)

        'マスター系のDTデータの取得
        Dim wf As New Waitdialog
        ' Load runs on the UI thread, so the wait dialog is refreshed between queries to repaint
        ' while each QueryDTData call blocks. strErr is reused for all four queries and never
        ' checked, so only the returned tables show whether a query worked.
        Try
            wf.Show()
            wf.Refresh()
            Dim strSQL As String = ""
            Dim strErr As String = ""
            strSQL = "SELECT SHAIN WHERE AUTONO>0 ORDER BY IID"
            _dtSHAIN = QueryDTData(strSQL, strErr)
            wf.Refresh()
            strSQL = "SELECT TSAKIM WHERE AUTONO>0 ORDER BY IID"
            _dtTSAKIM = QueryDTData(strSQL, strErr)
            wf.Refresh()
            ' _Master_DB and _Bunrui_DB are joined into the query text, so these two queries read
            ' whichever tables those settings name.
            strSQL = "SELECT " & _Master_DB & " WHERE ROOTNO='900' ORDER BY IID"
            _dtRoumu = QueryDTData(strSQL, strErr)
            wf.Refresh()
            strSQL = "SELECT " & _Bunrui_DB & " WHERE AUTONO>0"
            _dtBUNRUI = QueryDTData(strSQL, strErr)
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.AlarmErr, ex.ToString, "", "", "")
            PTS.SaveLog(ex.ToString)
        Finally
            ' Runs whether or not a query threw, so the wait dialog never stays open; focus then
            ' goes back to toolBtnKenmei.
            wf.Close()
            wf.Dispose()
        End Try
        toolBtnKenmei.Select()


    End Sub

    Private Sub tmnShain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnShain.Click
        Dim frm As Form = New frmShain
        ShowNewForm(Me, frm)
    End Sub

    Private Sub tmnTSAKIM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnTSAKIM.Click
        Dim frm As Form = New FrmTsakiM
        ShowNewForm(Me, frm)
    End Sub

    Private Sub tmnJISHA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnJISHA.Click
        Dim frm As Form = New frmJisha
        ShowNewForm(Me, frm)
    End Sub

    Private Sub toolBtnKenmei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBtnKenmei.Click
        Dim frm As Form = New frmKenmei
        ShowNewForm(Me, frm)
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Now.ToString uses the current culture's date and time format and refreshes at Timer1's
        ' interval.
        tsTIME.Text = Now.ToString
    End Sub

    Private Sub toolBtnKenmei_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolBtnKenmei.MouseEnter
        ' Hover effect: lblBtn1 shows while the pointer is over the button and lblBtn2 after it
        ' leaves. Every MouseEnter and MouseLeave pair below does the same for its own button.
        toolBtnKenmei.Image = My.Resources.Resource1.lblBtn1
    End Sub
    Private Sub toolBtnKenmei_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolBtnKenmei.MouseLeave
        toolBtnKenmei.Image = My.Resources.Resource1.lblBtn2
    End Sub

#Region "mitumori"

    Private Sub toolBtnMitumori_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolBtnMitumori.MouseEnter
        toolBtnMitumori.Image = My.Resources.Resource1.lblBtn1
    End Sub

    Private Sub toolBtnMitumori_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolBtnMitumori.MouseLeave
        toolBtnMitumori.Image = My.Resources.Resource1.lblBtn2
    End Sub

    ''' <summary>
    ''' Selection pattern shared by most work forms. With _Kenmei_lock False, frmSelectKenmei is
    ''' shown modally; Cancel aborts and any other result goes on. _Kenmei_lock is read again after
    ''' the dialog, so the lock button and title follow its value at that point. With the lock
    ''' already True, the dialog is skipped.
    ''' </summary>
    Private Sub 表紙データ入力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ttHYOUSHI.Click
        Dim frm As frmHyoushi2
        If _Kenmei_lock = True Then
        Else
            Dim f2 As New frmSelectKenmei
            ' The result is kept in a local, so the dialog can be disposed before it is tested.
            Dim res As Windows.Forms.DialogResult = f2.ShowDialog
            f2.Dispose()
            If res = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Drawing.Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                ' Locked: the button turns pink and the title shows _SagyoKenmei in brackets.
                ' Unlocked: the title goes back to the bare name.
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If
        frm = New frmHyoushi2
        ShowNewForm(Me, frm)

    End Sub

    ''' <summary>
    ''' Stricter than the other handlers: only OK from frmSelectKenmei goes on, so closing the
    ''' dialog any other way aborts. A second modal, frmKoujiKoumoku, must also return OK. Its dtKK
    ''' table is then handed to the new frmMITUMORI2.
    ''' </summary>
    Private Sub ttMITUMORI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ttMITUMORI.Click
        Dim frm As frmMITUMORI2

        If _Kenmei_lock = False Then
            Dim f2 As New frmSelectKenmei
            f2.StartPosition = FormStartPosition.CenterParent
            '件名の選択
            Dim res As Windows.Forms.DialogResult = f2.ShowDialog
            f2.Dispose()
            If res <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Drawing.Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If

        End If
        '工事内訳の選択
        Dim frmKoumoku As New frmKoujiKoumoku
        frmKoumoku.StartPosition = FormStartPosition.CenterParent
        Dim resKoumoku As Windows.Forms.DialogResult = frmKoumoku.ShowDialog
        frmKoumoku.Dispose()
        If resKoumoku <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        frm = New frmMITUMORI2
        ' dtKK is read after frmKoumoku.Dispose and is assigned before ShowNewForm, so the table
        ' is set when the form is shown.
        frm.dtKOUJIKOUMOKU = frmKoumoku.dtKK
        ShowNewForm(Me, frm)

    End Sub
#End Region

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' A form closed from ShowDialog is hidden, not disposed, so these modal forms are disposed
        ' once ShowDialog returns.
        Dim frm As New eDataWeb
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub tsbRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbRefresh.Click
        Dim frm As New frmDownload
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub tmnZAIRYOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmnZAIRYOM.Click
        Dim frm As New frmAdd_OYA
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub ttKAKERITSU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ttKAKERITSU.Click
        Dim frm As frmKakeritsu
        If _Kenmei_lock = False Then
            Dim f2 As New frmSelectKenmei
            Dim res As Windows.Forms.DialogResult = f2.ShowDialog
            f2.Dispose()
            If res = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Drawing.Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If
        frm = New frmKakeritsu
        ShowNewForm(Me, frm)

    End Sub

    Private Sub ToolStripMenuItemNippouADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemNippouADD.Click
        Dim frm As frmNIPPO
        If _Kenmei_lock = True Then
        Else
            Dim f2 As New frmSelectKenmei
            Dim res As Windows.Forms.DialogResult = f2.ShowDialog
            f2.Dispose()
            If res = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Drawing.Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If
        frm = New frmNIPPO
        ShowNewForm(Me, frm)
    End Sub

    Private Sub ToolStripMenuItemNippouHOSEI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemNippouHOSEI.Click
        Dim frm As frmSHUKIN
        ' Opens frmSHUKIN with no selection dialog and no lock check.
        frm = New frmSHUKIN
        ShowNewForm(Me, frm)
    End Sub

    ''' <summary>
    ''' Only clears the lock: the button turns green, and clicking while unlocked does nothing. The
    ''' title keeps the locked name until a later selection dialog resets it.
    ''' </summary>
    Private Sub tsBtnKLock_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsBtnKLock.Click
        If _Kenmei_lock = True Then
            _Kenmei_lock = False
            tsBtnKLock.BackColor = Drawing.Color.LightGreen
            tsBtnKLock.Text = "件名ロック解除中"
        End If
    End Sub

    ''' <summary>
    ''' Same selection pattern, but frmGENKA_JIKKO is opened with Show instead of ShowNewForm(Me,
    ''' ...).
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Dim frm As frmGENKA_JIKKO
        If _Kenmei_lock = False Then
            Dim f2 As New frmSelectKenmei
            Dim res As Windows.Forms.DialogResult = f2.ShowDialog
            f2.Dispose()
            If res = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Drawing.Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If

        End If
        frm = New frmGENKA_JIKKO
        frm.Show()
    End Sub

    ''' <summary>
    ''' Opens diaROUMU modally with no selection dialog and no lock check.
    ''' </summary>
    Private Sub RoumuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RoumuToolStripMenuItem.Click
        Dim frm As diaROUMU
        frm = New diaROUMU
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub tsmGAICHU_NIPPO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGAICHU_NIPPO.Click
        Dim frm As frmGAICHU_NIPPO
        If _Kenmei_lock = True Then
        Else
            Dim f2 As New frmSelectKenmei
            Dim res As Windows.Forms.DialogResult = f2.ShowDialog
            f2.Dispose()
            If res = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Drawing.Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If
        frm = New frmGAICHU_NIPPO
        ShowNewForm(Me, frm)
    End Sub

    ''' <summary>
    ''' Same selection pattern; the form is then shown through ShowNewForm like the other work
    ''' forms.
    ''' </summary>
    Private Sub tsmGAICHU_MITU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGAICHU_MITU.Click
        Dim frm As frmGAICHU_MITU
        If _Kenmei_lock = True Then
        Else
            Dim f2 As New frmSelectKenmei
            Dim res As Windows.Forms.DialogResult = f2.ShowDialog
            f2.Dispose()
            If res = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Drawing.Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If
        frm = New frmGAICHU_MITU
        ShowNewForm(Me, frm)
    End Sub

    Private Sub ToolBtnNippou_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnNippou.MouseEnter
        ToolBtnNippou.Image = My.Resources.Resource1.lblBtn1
    End Sub
    Private Sub ToolBtnNippou_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnNippou.MouseLeave
        ToolBtnNippou.Image = My.Resources.Resource1.lblBtn2
    End Sub
    Private Sub ToolStripButton4_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton4.MouseEnter
        ToolStripButton4.Image = My.Resources.Resource1.lblBtn1
    End Sub
    Private Sub ToolStripButton4_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton4.MouseLeave
        ToolStripButton4.Image = My.Resources.Resource1.lblBtn2
    End Sub
    Private Sub ToolStripButton1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.MouseEnter
        ToolStripButton1.Image = My.Resources.Resource1.lblBtn1
    End Sub
    Private Sub ToolStripButton1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.MouseLeave
        ToolStripButton1.Image = My.Resources.Resource1.lblBtn2
    End Sub
    Private Sub ToolBtnIchiran_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnIchiran.MouseEnter
        ToolBtnIchiran.Image = My.Resources.Resource1.lblBtn1
    End Sub
    Private Sub ToolBtnIchiran_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBtnIchiran.MouseLeave
        ToolBtnIchiran.Image = My.Resources.Resource1.lblBtn2
    End Sub

    Private Sub toolBtnData_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolBtnData.MouseEnter
        toolBtnData.Image = My.Resources.Resource1.lblBtn1
    End Sub
    Private Sub toolBtnData_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles toolBtnData.MouseLeave
        toolBtnData.Image = My.Resources.Resource1.lblBtn2
    End Sub
    ''' <summary>
    ''' Same selection pattern, but frmEXCEL is opened with Show instead of ShowNewForm(Me, ...).
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As frmEXCEL
        If _Kenmei_lock = True Then
        Else
            Dim f2 As New frmSelectKenmei
            Dim res As Windows.Forms.DialogResult = f2.ShowDialog
            f2.Dispose()
            If res = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If _Kenmei_lock = True Then
                tsBtnKLock.BackColor = Drawing.Color.LightPink
                tsBtnKLock.Text = "件名ロック中"
                Me.Text = "e-システム.net[" & _SagyoKenmei & "]"
            Else
                Me.Text = "e-システム.net"
            End If
        End If
        frm = New frmEXCEL
        frm.Show()
    End Sub

    ''' <summary>
    ''' Undo uses the same dispatch as Cut: only a TextBox or the grid editing control is handled.
    ''' </summary>
    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        If Me.ActiveMdiChild Is Nothing Then Exit Sub
        Dim ctl As Control = Me.ActiveMdiChild.ActiveControl
        If ctl Is Nothing Then Exit Sub
        If ctl.GetType.Name.ToLower = "textbox" Then
            Dim txtbox As TextBox = ctl
            txtbox.Undo()
        ElseIf ctl.GetType.Name = "DataGridViewTextBoxEditingControl" Then
            Dim dgvTextCtl As DataGridViewTextBoxEditingControl = ctl
            dgvTextCtl.Undo()
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' The information message is shown first, then the settings dialog gets _KanriSha as
        ' AdminData, with OpenMenu False.
        PTS.ShowMsg(PTSClass.MsgType.Better, "設定フォームを開きます。", "設定処理", "", "")
        Dim frm As New frmIPdialog
        frm.AdminData = _KanriSha
        frm.OpenMenu = False
        frm.ShowDialog()
        frm.Close()
    End Sub

    Private Sub VersionMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersionMenuItem.Click
        ' My.Forms.AboutBox1 is the default instance, so later calls reuse the same AboutBox1
        ' object until it is disposed.
        My.Forms.AboutBox1.ShowDialog()
    End Sub

#End Region

#Region "View"

#End Region

#Region "Model"

#End Region

#Region "Interface"

#End Region

    Private Sub ToolBtnIchiran_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBtnIchiran.Click
        ' Opened modally; the handler resumes only after frmIchiran is closed. toolBtnData_Click
        ' does the same with frmData.
        Dim frm As New frmIchiran
        frm.ShowDialog()
        frm.Close()
    End Sub

    Private Sub toolBtnData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolBtnData.Click
        Dim frm As New frmData
        frm.ShowDialog()
        frm.Close()
    End Sub
End Class
