' Backs the estimate registration and editing form. On load the group boxes stay disabled while
' Init clears the controls and InitOriginal fills the unit, classification and labor combos.
' InitOriginal then loads the estimate table _dtMain and builds the item lists from
' _dtKOUJIKOUMOKU. Clicking a button cell in dgMITU finds the matching _dtMain row and either
' loads it into the edit controls and the auxiliary grids (SEL) or deletes it (DEL). The register
' button calls CallExec after the user confirms. On closing, SetJUNJO runs if _isViewChg is set.
#Region "イベント"
Imports Microsoft.Office.Interop
Partial Public Class frmMITUMORI2
    Inherits System.Windows.Forms.Form

#Region "Properties"
    ''' <summary>
    ''' SetKK(False) reads the backing field without rebuilding it, so whatever is assigned here is
    ''' what the combos are filled from during load; if it is Nothing, the exception is caught and
    ''' logged by InitOriginal.
    ''' </summary>
    Public Property dtKOUJIKOUMOKU As DataTable
        Get
            Return _dtKOUJIKOUMOKU
        End Get
        Set(ByVal value As DataTable)
            _dtKOUJIKOUMOKU = value
        End Set
    End Property
#End Region

#Region "初期処理"
    ''' <summary>コントロールの初期化</summary>
    Private Sub Init()
        Me.DoubleBuffered = True
        Me.WindowState = FormWindowState.Maximized
        pubNew(Me, Nothing)
        clsCtrl()
    End Sub

    ''' <summary>フォームクロース時</summary>
    Private Sub frmMITUMORI_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        'まだ保存していない項目が表示されている場合、自動保存する
        If (_isViewChg) Then
            ' The wait dialog is shown and refreshed so it paints before SetJUNJO blocks the UI
            ' thread.
            Dim f As New Waitdialog
            f.Show()
            f.Refresh()
            SetJUNJO()
            f.Close()
        End If
    End Sub

    ''' <summary>フォームロード時[イベントハンドラ]</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    Private Sub frm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' _IsOpen stays True only while loading runs, and _IsInit becomes True only after loading
        ' finishes.
        _IsOpen = True
        Dim f As New Waitdialog : f.Show() : f.Refresh()
        ' The group boxes are disabled during initialisation so the user cannot edit controls
        ' while they are being cleared and filled.
        Me.GroupBox1.Enabled = False
        Me.GroupBox2.Enabled = False
        Me.GroupBox3.Enabled = False
        Call Init()
        '初期処理
        Call InitOriginal()
        Me.GroupBox1.Enabled = True
        Me.GroupBox2.Enabled = True
        Me.GroupBox3.Enabled = True
        f.Close()
        _IsInit = True
        _IsOpen = False
    End Sub

    ''' <summary>コントロールの値クリア</summary>
    Private Sub clsCtrl()
        txtIID.Text = ""
        txtKIKAKU.Text = ""
        txtSURYO.Text = ""
        txtSAGYONAME.Text = ""
        txtKINGAKU.Text = ""
        lblRowNo.Text = ""
        lblViewNo.Text = ""
        lblGENKAR.Text = ""
        lblURINER.Text = ""
        lblBUNRUICD.Text = ""
        lblGENKA.Text = ""
        lblFUKUGO.Text = ""
        lbl1.Text = ""
        lbl2.Text = ""
        lbl3.Text = ""
        lblROOTNO.Text = ""
        lblROUMUT.Text = ""
        ' The empty value set just above is overwritten, so lblROUMUT ends as "0", like the other
        ' totals below.
        lblROUMUT.Text = "0"
        lblROUMU2.Text = ""
        lblROUMUTANKA.Text = ""
        lblRowNo.Text = ""
        lblURINER.Text = ""
        lblURINE.Text = ""
        lblSSURYO.Text = ""
        lblSURYOR.Text = ""
        lblTANKA.Text = ""
        lblTMPNO.Text = ""
        ' Index 0 needs at least one item in cmbTANI, whereas cmbBesshi below uses -1 to mean no
        ' selection.
        Me.cmbTANI.SelectedIndex = 0
        Dim _dtTMP As New DataTable

        Me.txtBIKOU.Text = ""
        Me.txtBUGAKARI.Text = ""
        Me.txtH1.Text = ""
        Me.txtH2.Text = ""
        Me.txtH3.Text = ""
        Me.txtROUMU.Text = ""
        Me.cmbBugakeHosei.SelectedIndex = 0
        Me.txtSURYO.Text = ""
        Me.txtTANI.Text = ""
        lblAUTONO.Text = ""

        ' Only the grid bindings are detached; _dtFUKUGO, _dtROUMUHI and _dtTUIKA keep their rows
        ' until the SEL branch clears them.
        If Not dgFUKUGO.DataSource Is Nothing Then dgFUKUGO.DataSource = Nothing
        If Not dgROUMU.DataSource Is Nothing Then dgROUMU.DataSource = Nothing
        If Not dgTUIKA.DataSource Is Nothing Then dgTUIKA.DataSource = Nothing

        lblFUKUGOT.Text = "0"
        lblTUIKAT.Text = "0"

        lblTTANKA.Text = "0"
        lblTGOUKEI.Text = "0"
        lblRoumuTotal.Text = "0"
        lblTuikaTotal.Text = "0"
        Me.cmbBesshi.SelectedIndex = -1
    End Sub

    ''' <summary>クリアボタンクリック時[イベントハンドラ]</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        clsCtrl()
    End Sub

    ''' <summary>見積データグリッドのセルがクリックされた時[イベントハンドラ]</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub dgMITU_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMITU.CellContentClick
        ' The flag is 1 only for a button column on a data row (RowIndex -1 is the header), and a
        ' nonzero Integer counts as True in the If below.
        Dim DeleteColumn As Integer = If(TypeOf dgMITU.Columns(e.ColumnIndex) Is DataGridViewButtonColumn AndAlso e.RowIndex <> -1, 1, 0)
        If DeleteColumn Then
            Dim Autono As String = ""
            Dim Kid As String = ""
            Dim Tanka As String = ""
            Dim Suryo As String = ""
            Dim Kingaku As String = ""
            Dim Tani As String = ""
            Dim Genka As String = ""
            Dim VIEWNO As String = ""
            Dim Sagyono As String = ""

            Dim Sql As String = ""

            Dim dr() As DataRow
            Dim ds As New DataTable
            Dim i As Integer
            Dim strname As String = ""
            Dim _LayerNo As String = ""
            Dim Zid As String = ""
            Dim autono2 As String = ""

            Autono = dgMITU.Rows(e.RowIndex).Cells("AUTONO").Value
            lblRowNo.Text = dgMITU.Rows(e.RowIndex).Cells("rowno").Value
            Kid = dgMITU.Rows(e.RowIndex).Cells("KID").Value
            Dim whereStr As String = ""

            ' A negative AUTONO row is found by KID plus ROWNO, and any other row by KID plus
            ' AUTONO. For example, AUTONO "-1", KID "K1" and row "3" give KID='K1' AND ROWNO='3'.
            If Autono < 0 Then
                whereStr = "KID='" & Kid & "' AND ROWNO='" & lblRowNo.Text & "'"
            Else
                whereStr = "KID='" & Kid & "' AND AUTONO=" & Autono
            End If
            dr = _dtMain.Select(whereStr)
            ' Only rows whose HOJOMODE is "M" go on, so neither SEL nor DEL runs for the added
            ' auxiliary rows.
            If Not dr(0)("HOJOMODE").ToString = "M" Then
                PTS.ShowMsg(6, "追加された補助項目は編集できません。" & vbCrLf & "削除する場合は、明細を選択後チェックを外してください。", "補助項目は選択できません", "", "")
                Exit Sub
            End If

            Dim colName As String = dgMITU.Columns(e.ColumnIndex).Name
            If colName = "SEL" Then
                Me.DoubleBuffered = True
                cmbBunrui1.SelectedIndex = -1
                cmbBUNRUI2.SelectedIndex = -1

                Dim rootno As String = dr(0)("ROOTNO").ToString
                Dim bunruicd As String = dr(0)("BUNRUICD").ToString

                '別紙種別を表示
                Call callBesshi(rootno)
                ' YOBI1 must equal an item's full text exactly. cmbBesshi is enabled only on a
                ' match, and it is disabled with no selection when YOBI1 is empty.
                Dim yobi1 As String = dr(0)("YOBI1").ToString

                If yobi1 <> "" Then
                    For i = 0 To cmbBesshi.Items.Count - 1
                        If yobi1 = cmbBesshi.Items(i).ToString Then
                            cmbBesshi.Enabled = True
                            cmbBesshi.SelectedIndex = i
                            Exit For
                        End If
                    Next
                Else
                    cmbBesshi.SelectedIndex = -1
                    cmbBesshi.Enabled = False
                End If


                lblROOTNO.Text = rootno
                lblBUNRUICD.Text = bunruicd


                lblRowNo.Text = dr(0)("ROWNO").ToString
                lblViewNo.Text = dr(0)("ViewNO").ToString
                txtIID.Text = dgMITU.Rows(e.RowIndex).Cells("ZID").Value
                txtSAGYONAME.Text = dgMITU.Rows(e.RowIndex).Cells("NAMAE").Value
                txtKIKAKU.Text = dgMITU.Rows(e.RowIndex).Cells("KIKAKU").Value
                txtBIKOU.Text = dgMITU.Rows(e.RowIndex).Cells("BIKOU").Value

                ' txtKINGAKU receives the grid's TANKA cell, not an amount column.
                txtKINGAKU.Text = dgMITU.Rows(e.RowIndex).Cells("TANKA").Value
                txtSURYO.Text = dgMITU.Rows(e.RowIndex).Cells("SURYO").Value

                lblGENKA.Text = dr(0)("GENKA").ToString
                lblGENKAR.Text = dr(0)("GENKAR").ToString

                lblURINE.Text = dr(0)("URINE").ToString
                lblURINER.Text = dr(0)("URINER").ToString

                lblSSURYO.Text = dr(0)("SSURYO").ToString
                lblSURYOR.Text = dr(0)("SURYOR").ToString

                Dim tmpno As String = dr(0)("TMPNO").ToString
                lblTMPNO.Text = tmpno

                Dim i2 As Integer
                Dim Exist As Boolean = False
                ' The unit must equal a cmbTANI item exactly. For example, "m" in the list gets
                ' selected, while a unit not in the list goes into txtTANI as free text with the
                ' combo left unselected.
                Dim tmp As String = dgMITU.Rows(e.RowIndex).Cells("TANI").Value
                cmbTANI.SelectedIndex = -1
                For i2 = 0 To cmbTANI.Items.Count - 1
                    If cmbTANI.Items(i2).ToString = tmp Then
                        cmbTANI.SelectedIndex = i2
                        Exist = True
                        Exit For
                    End If
                Next
                If Exist = False Then
                    txtTANI.Text = tmp
                    cmbTANI.SelectedIndex = -1
                End If

                ' The three auxiliary tables are emptied first so rows from the previously
                ' selected line do not carry over. They are then refilled from _dtMain for this
                ' row's TMPNO and bound to their grids by setHojoDT_DG.
                _dtFUKUGO.Rows.Clear()
                _dtROUMUHI.Rows.Clear()
                _dtTUIKA.Rows.Clear()

                Call GetHojoData()

                Get_HOJOfromMITUMORI(_dtMain, tmpno, _dtROUMUHI, _dtTUIKA, _dtFUKUGO)
                setHojoDT_DG()

                txtROUMU.Text = dr(0)("RO").ToString
                txtBUGAKARI.Text = dr(0)("BU").ToString
                txtH1.Text = dr(0)("H1").ToString
                txtH2.Text = dr(0)("H2").ToString
                txtH3.Text = dr(0)("H3").ToString

                ' Items have the form "code:name", and only the part before the first colon is
                ' compared with HO. For example, "2:…" matches HO "2"; with no match the selection
                ' stays unchanged.
                For i = 0 To cmbBugakeHosei.Items.Count - 1
                    If cmbBugakeHosei.Items(i).ToString.Split(":").GetValue(0) = dr(0)("HO").ToString Then
                        cmbBugakeHosei.SelectedIndex = i
                        Exit For
                    End If
                Next
                ' CalAll runs only after every field and auxiliary grid is loaded, so the totals
                ' reflect this row.
                Call CalAll()
                txtSURYO.Focus()
                txtSURYO.SelectAll()
                ' lblAUTONO keeps the clicked row's number; clsCtrl resets it to empty.
                lblAUTONO.Text = Autono
                Me.Refresh()
            ElseIf colName = "DEL" Then
                Call CallDelete(Kid, lblRowNo.Text)
            End If
        End If
    End Sub


    ''' <summary>閉じるボタンクリック時[イベントハンドラ]</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' frmD is closed and disposed before this form so it does not outlive it.
        If Not frmD Is Nothing Then
            frmD.Close()
            frmD.Dispose()
        End If
        Me.Close()
    End Sub

    ''' <summary>登録ボタンクリック時[イベントハンドラ]</summary>
    ''' <param name="sender">イベント発生オブジェクト</param>
    ''' <param name="e">イベントパラメータ</param>
    ''' <remarks></remarks>
    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        ' CallExec returns whether registration succeeded. The wait dialog is closed on both
        ' paths, but only success shows the message and sets _DataUpdate.
        Dim dlgRes As DialogResult = MessageBox.Show("修正、追加したデータをリストの表示順でサーバーへ登録します。" & vbCrLf &
                 "よろしいですか？", "データ登録確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If dlgRes = Windows.Forms.DialogResult.Yes Then
            Dim f As Waitdialog = New Waitdialog
            f.Show() : f.Refresh()
            If CallExec() Then
                f.Close() : f.Dispose()
                PTS.ShowMsg(6, "データ登録完了です。", "見積り登録", "", "")
                _DataUpdate = True
            Else
                f.Close() : f.Dispose()
            End If
        End If
    End Sub

    ''' <summary>見積り業務の構成要素を取得します</summary>
    ''' <param name="Reload">リロードの有無</param>
    ''' <remarks></remarks>
    Private Sub SetKK(ByVal Reload As Boolean)
        Dim dr() As DataRow
        Dim Mode As String = ""
        Dim OyaID As String = ""
        ' True rebuilds _dtKOUJIKOUMOKU from _dtMain through BindKK; False reuses the table
        ' already held.
        If Reload = True Then
            _dtKOUJIKOUMOKU = BindKK(_dtMain, _KENMEIID, _KENMEIEDA, Nothing, Nothing, _hMode, _SURYOKETA, _TANKAKETA)
        End If

        ComboBox1.Items.Clear()
        cmbBesshi.Items.Clear()

        Dim i As Integer
        ' A row with OYAID is listed only if its parent IID exists, as "IID:parentName ／ name".
        ' When chkKKChg is checked, the parent's own "IID:name" entry is removed. For example,
        ' parent "10:A" is replaced by child "11:A ／ B". Removing a text that is not in the list
        ' does nothing.
        For i = 0 To _dtKOUJIKOUMOKU.Rows.Count - 1
            If Not _dtKOUJIKOUMOKU.Rows(i)("OYAID").ToString = "" Then
                dr = _dtKOUJIKOUMOKU.Select("IID='" & _dtKOUJIKOUMOKU.Rows(i)("OYAID").ToString & "'")
                If dr.Length > 0 Then
                    ComboBox1.Items.Add(_dtKOUJIKOUMOKU.Rows(i)("IID").ToString & ":" & dr(0)("NAMAE").ToString & " ／ " & _dtKOUJIKOUMOKU.Rows(i)("NAMAE").ToString)

                    If chkKKChg.Checked = True Then
                        ComboBox1.Items.Remove(_dtKOUJIKOUMOKU.Rows(i)("OYAID").ToString & ":" & dr(0)("NAMAE").ToString)
                    End If

                End If

            Else
                ComboBox1.Items.Add(_dtKOUJIKOUMOKU.Rows(i)("IID").ToString & ":" & _dtKOUJIKOUMOKU.Rows(i)("NAMAE").ToString)
            End If
            ' Rows with MODE "BETU" are also offered in cmbBesshi, whether or not they have a
            ' parent.
            If _dtKOUJIKOUMOKU.Rows(i)("MODE").ToString = "BETU" Then
                cmbBesshi.Items.Add(_dtKOUJIKOUMOKU.Rows(i)("IID").ToString & ":" & _dtKOUJIKOUMOKU.Rows(i)("NAMAE").ToString)
            End If

        Next
        ' The first entry is selected only when the list is not empty.
        If ComboBox1.Items.Count > 0 Then
            ComboBox1.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>フォームの初期化</summary>
    ''' <remarks></remarks>
    Private Sub InitOriginal()
        Text = "見積り業務～登録･修正フォーム"
        txtKENMEI.Text = _SagyoKenmei
        ' The case name, ID and branch come from _Sagyo values and are copied into the form's own
        ' fields used by BindMitumori and BindKK.
        _KENMEIID = _SagyoKenmeiID
        _KENMEIEDA = _SagyoKenmeiEDA
        lblKENMEIID.Text = _KENMEIID
        lblKENMEIEDA.Text = _KENMEIEDA
        Dim i As Integer
        Dim strKey As String = ""
        Dim strAtai As String = ""

        Try
            '単位コンボに値をセット(TANIMST)
            Call Tanni_Bind(cmbTANI, False)
            Me.cmbBunrui1.Items.Clear()
            ' Root entries exclude ROOTNO '0', null and empty, and are sorted by ROOTNO as text.
            Dim dr() As DataRow = _dtBUNRUI.Select("ROOTNO<>'0' AND NOT ROOTNO IS NULL AND ROOTNO<>''", "ROOTNO")
            For i = 0 To dr.Length - 1
                Me.cmbBunrui1.Items.Add(dr(i)("ROOTNO").ToString & ":" & dr(i).Item("OYANAME").ToString)
            Next

            cmbROUMU.Items.Clear()
            ' Each labor entry is shown as "NAMAE:TANKA".
            For i = 0 To _dtRoumu.Rows.Count - 1
                strKey = _dtRoumu.Rows(i)("NAMAE").ToString
                strAtai = _dtRoumu.Rows(i)("TANKA").ToString
                cmbROUMU.Items.Add(strKey & ":" & strAtai)
            Next

            ' chkKKChg is checked before SetKK, so the list shows children in place of their
            ' parents.
            chkKKChg.Checked = True

            _dtMain = BindMitumori(_KENMEIID, _KENMEIEDA, Nothing, Nothing, Nothing, _isViewChg)
            '該当する見積りを格納
            SetKK(False)

        Catch ex As Exception
            PTS.ShowMsg(5, ex.ToString, Text, "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub
#End Region
End Class
#End Region
