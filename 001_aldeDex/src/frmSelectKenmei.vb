' Shows a dialog that lets the user pick one subject (件名) from the KENMEIM table, optionally
' narrowed by estimating staff, submission destination and a furigana prefix. On load, the form
' fills both filter combo boxes from _dtSHAIN and _dtTSAKIM. It then reads KENMEIM and HYOUSHIM
' through QueryDTData, and BindKenmei rebuilds the list by checking each subject against the cover
' rows and the filters. btnNext splits the chosen "IID-EDA:NAME" entry and stores it both in this
' form's read-only properties and in the shared _SagyoKenmei* variables. The shared _Kenmei_lock
' flag controls whether the MDIMain title shows the selected entry.
Imports PTSClass2005

Public Class frmSelectKenmei
    Dim _KenmeiID As String                                  '//選択された件名ID
    Dim _KenmeiEDA As String                                 '//選択された件名枝番
    Dim _KenmeiNAME As String                                '//選択された件名
    ''' <summary>
    ''' Holds the live KENMEIM rows, newest IID first; BindKenmei filters this table on every
    ''' rebuild without querying again.
    ''' </summary>
    Dim _dtKenmei As New DataTable
    ''' <summary>
    ''' Holds HYOUSHIM cover rows; BindKenmei uses them only to look up the destination and staff
    ''' filters for each subject.
    ''' </summary>
    Dim _dtHyoshi As New DataTable
    Dim _dtKK As New DataTable
    Public ReadOnly Property KENMEIID() As String
        Get
            KENMEIID = _KenmeiID
        End Get
    End Property
    Public ReadOnly Property KENMEIEDA() As String
        Get
            KENMEIEDA = _KenmeiEDA
        End Get
    End Property
    Public ReadOnly Property KENMEINAME() As String
        Get
            KENMEINAME = _KenmeiNAME
        End Get
    End Property
    Public ReadOnly Property dtKK() As DataTable
        Get
            dtKK = _dtKK
        End Get
    End Property

    Private Sub frmSelectKenmei_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '------------------------------
        '絞込み担当者コンボボックスに値をセット
        '------------------------------
        cmbTANTO.Items.Clear()
        ' The first entry's code "-" is what BindKenmei treats as "no filter".
        cmbTANTO.Items.Add("-:絞り込みなし")
        For i = 0 To _dtSHAIN.Rows.Count - 1
            Dim _IID As String = _dtSHAIN.Rows(i).Item("IID").ToString
            Dim _NAMAE As String = _dtSHAIN.Rows(i).Item("NAMAE").ToString
            cmbTANTO.Items.Add(_IID & ":" & _NAMAE)
        Next

        '------------------------------
        '提出先絞込みコンボボックスに値をセット
        '------------------------------
        cmbTSAKI.Items.Clear()
        cmbTSAKI.Items.Add("-:絞り込みなし")
        For i = 0 To _dtTSAKIM.Rows.Count - 1
            Dim _IID As String = _dtTSAKIM.Rows(i).Item("IID").ToString
            Dim _NAMAE As String = _dtTSAKIM.Rows(i).Item("NAMAE").ToString
            cmbTSAKI.Items.Add(_IID & ":" & _NAMAE)
        Next

        '------------------------------
        '件名リストボックスに値をセット
        '------------------------------
        Dim _sql As String
        Dim _dterr As String
        _sql = ""
        _dterr = ""

        _sql = "SELECT KENMEIM WHERE IID<>'' AND (DELMARK IS NULL OR DELMARK='') " _
             & "ORDER BY IID DESC"
        ' QueryDTData reports failure through _dterr, whose text before the first colon is "NG";
        ' the table is not checked for errors.
        _dtKenmei = QueryDTData(_sql, _dterr)

        If _dterr.Split(":").GetValue(0) = "NG" Then
            PTS.ShowMsg(PTSClass.MsgType.OK, "サーバーと接続できません。サーバープログラムを確認して再起動してください。", "接続エラー", "", "")
            Me.Close()
            Exit Sub
        End If

        ' With no subjects to choose from, the dialog closes at once instead of showing an empty
        ' list.
        If _dtKenmei.Rows.Count = 0 Then
            PTS.ShowMsg(PTSClass.MsgType.OK, "登録されている件名がありません。件名登録を行なってください。", "件名０件", "", "")
            btnNext.Enabled = False
            Me.Close()
            Exit Sub
        End If

        '------------------------------
        '表紙情報
        '------------------------------
        _sql = "SELECT HYOUSHIM WHERE AUTONO>0 AND (DELMARK IS NULL OR DELMARK='')"
        _dtHyoshi = QueryDTData(_sql, _dterr)

        If _dterr.Split(":").GetValue(0) = "NG" Then
            PTS.ShowMsg(PTSClass.MsgType.OK, "サーバーと接続できません。サーバープログラムを確認して再起動してください。", "接続エラー", "", "")
            Me.Close()
            Exit Sub
        End If

        ' Runs only after both tables are loaded, because the destination and staff filters read
        ' _dtHyoshi.
        BindKenmei()

    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Cancelling also drops the lock, so a locked title is not kept after backing out.
        _Kenmei_lock = False
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim _KKey As String
        Dim _Eda As String
        Dim _Val As String
        If ListBox1.SelectedIndex < 0 Then
            PTS.ShowMsg(PTSClass.MsgType.OK, "リストから件名を選択して下さい。", "件名を選択して下さい", "", "")
            Exit Sub
        End If

        _Val = ListBox1.SelectedItem.ToString
        ' The limit of 2 splits only at the first colon, so a name containing colons stays whole;
        ' "105-2:A:B" gives key "105-2" and name "A:B".
        _KKey = Split(_Val, ":", 2).GetValue(0)
        _Val = Split(_Val, ":", 2).GetValue(1)

        ' The branch number defaults to "1" when the key has no hyphen; BindKenmei always adds
        ' one, so an empty EDA yields an empty branch instead.
        _Eda = "1"
        If _KKey.Split("-").Length > 1 Then
            _Eda = _KKey.Split("-").GetValue(1)
            _KKey = _KKey.Split("-").GetValue(0)
        End If

        ' These shared variables pass the choice to the rest of the program; the private fields
        ' back this form's properties.
        _SagyoKenmei = _Val
        _SagyoKenmeiID = _KKey
        _SagyoKenmeiEDA = _Eda
        _KenmeiID = _KKey
        _KenmeiEDA = _Eda
        _KenmeiNAME = _Val

        ' Setting DialogResult to OK tells the caller a subject was chosen; the read-only
        ' properties then hold it.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
        Exit Sub
    End Sub

    Private Sub ListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            ' Enter only moves focus to btnNext; the user must press it again to confirm.
            btnNext.Focus()
        End If
    End Sub

    Private Sub chkLock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLock.CheckedChanged
        _Kenmei_lock = chkLock.Checked
        If _Kenmei_lock = True Then
            If ListBox1.SelectedIndex >= 0 Then
                ' Locking shows the current list entry in the main window title; unlocking
                ' restores the plain title.
                MDIMain.Text = "e-システム.net[" & ListBox1.SelectedItem & "]"
            End If
        Else
            MDIMain.Text = "e-システム.net"
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedIndex < 0 Then
            Exit Sub
        End If

        If _Kenmei_lock = True Then
            ' This keeps the title in step when the selection moves while locked, including the
            ' automatic first-item selection after a rebuild.
            MDIMain.Text = "e-システム.net[" & ListBox1.SelectedItem & "]"
        Else
            MDIMain.Text = "e-システム.net"
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds ListBox1 from _dtKenmei. A row is shown only if it passes every active filter, and
    ''' each filter is checked only while the row still qualifies.
    ''' </summary>
    Private Sub BindKenmei()
        Dim _tanto As String = "-"   '// 絞り込み見積り担当者
        Dim _tsaki As String = "-"  '// 絞り込み提出先
        Dim _FURI As String = ""    '// 絞込みフリガナ

        If cmbTANTO.SelectedIndex >= 0 Then
            ' Takes the code before the colon of a "code:name" entry; "-" or no selection disables
            ' the filter.
            _tanto = cmbTANTO.SelectedItem.ToString.Split(":").GetValue(0)
        End If

        If cmbTSAKI.SelectedIndex >= 0 Then
            _tsaki = cmbTSAKI.SelectedItem.ToString.Split(":").GetValue(0)
        End If

        _FURI = txtFURIGANA.Text

        ListBox1.Items.Clear()
        For i = 0 To _dtKenmei.Rows.Count - 1
            Dim _KenmeiNO As String = _dtKenmei.Rows(i).Item("IID").ToString & "-" & _dtKenmei.Rows(i).Item("EDA").ToString
            Dim _KenmeiIID As String = _dtKenmei.Rows(i).Item("IID").ToString
            Dim _KenmeiEDA As String = _dtKenmei.Rows(i).Item("EDA").ToString
            Dim _KenmeiNAME As String = _dtKenmei.Rows(i).Item("NAMAE").ToString

            Dim _j As Boolean = True

            Dim _dtrow() As DataRow
            If _tsaki <> "-" Then
                ' Destination filter: the subject needs at least one cover row with the same IID
                ' and branch and a matching TSAKICD.
                _dtrow = _dtHyoshi.Select("KENMEIID='" & _KenmeiIID & "' AND KENMEIEDA='" & _KenmeiEDA & "' AND TSAKICD='" & _tsaki & "'")
                If _dtrow.Length > 0 Then
                    _j = True
                Else
                    _j = False
                End If
            End If

            If _tanto <> "-" And _j = True Then
                ' The pattern matches MTANTO values that begin with the staff code followed by a
                ' colon, so code "12" matches "12:…" but not "123:…".
                _dtrow = _dtHyoshi.Select("KENMEIID='" & _KenmeiIID & "' AND KENMEIEDA='" & _KenmeiEDA & "' AND MTANTO LIKE '" & _tanto & ":*'")
                If _dtrow.Length > 0 Then
                    _j = True
                Else
                    _j = False
                End If
            End If


            '//フリガナ絞込み
            If _FURI <> "" And _j = True Then
                ' The furigana filter is a case-sensitive prefix match on the subject's own
                ' FURIGANA column.
                If _dtKenmei.Rows(i).Item("FURIGANA").ToString.StartsWith(_FURI) = True Then
                    _j = True
                Else
                    _j = False
                End If
            End If

            If _j = True Then
                ' Each entry is written as "IID-EDA:NAME", the format btnNext parses back.
                ListBox1.Items.Add(_KenmeiNO & ":" & _KenmeiNAME)
            End If

        Next

        If ListBox1.Items.Count > 0 Then
            ' Selecting the first entry raises SelectedIndexChanged, which refreshes the title
            ' when it is locked.
            ListBox1.SelectedIndex = 0
        End If

    End Sub

    Private Sub cmbTSAKI_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTSAKI.SelectedIndexChanged
        BindKenmei()
    End Sub

    Private Sub cmbTANTO_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTANTO.SelectedIndexChanged
        BindKenmei()
    End Sub

    Private Sub txtFURIGANA_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFURIGANA.KeyDown
        If e.KeyCode = Keys.Enter Then
            BindKenmei()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Clearing the text does not rebind; the list changes only on Enter or the refresh button.
        txtFURIGANA.Text = ""
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        BindKenmei()
    End Sub

    Private Sub Button3_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.MouseEnter
        Button3.Image = My.Resources.Resource1.refresh2
    End Sub

    Private Sub Button3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.MouseLeave
        Button3.Image = My.Resources.Resource1.refresh1
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If cmbTSAKI.Items.Count > 0 Then
            ' Returning to index 0 selects "-" and fires SelectedIndexChanged, which rebinds
            ' without the destination filter if the index actually changed.
            cmbTSAKI.SelectedIndex = 0
        End If
        cmbTSAKI.Text = ""
    End Sub

    Private Sub btnTANTO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTANTO.Click
        If cmbTANTO.Items.Count > 0 Then
            ' Resets the staff filter the same way, and rebinds through
            ' cmbTANTO_SelectedIndexChanged.
            cmbTANTO.SelectedIndex = 0
        End If
        cmbTANTO.Text = ""
    End Sub
End Class
