' A dialog for one item whose details are passed in by a parent form; it shows that item and the
' _dtTUIKA and _dtFUKUGO tables for it, filtered by a range chosen with four radio buttons. The
' write-only properties only store fields. Load then runs InitLoad, which fills the labels, looks
' up AUTONO in _dtMASTER and ends by checking rbHANI3. That handler calls GetZID_HOJO, which binds
' both tables to their grids and refreshes the totals. Leaving a range first runs CallExec(False),
' and a result of "C" puts the old button back, guarded by the _isCancelRET flags.
Partial Public Class frmHOJOGenkaAdd
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    '///親フォームから受取
    Public WriteOnly Property ZMASTER_BNAME() As String
        Set(ByVal Value As String)
            ' Each setter below only copies its value into a field and nothing reads these fields
            ' until Load runs InitLoad, so the caller must set them before the form is shown.
            Z_BUNRUICDNAME = Value
        End Set
    End Property
    Public WriteOnly Property ZMASTER_RNAME() As String
        Set(ByVal Value As String)
            Z_ROOTNONAME = Value
        End Set
    End Property
    Public WriteOnly Property AUTONO() As String
        Set(ByVal Value As String)
            Z_AUTONO = Value
        End Set
    End Property
    Public WriteOnly Property BUNRUI_CD() As String
        Set(ByVal Value As String)
            Z_BUNRUICD = Value
        End Set
    End Property
    Public WriteOnly Property ROOT_NO() As String
        Set(ByVal Value As String)
            Z_ROOTNO = Value
        End Set
    End Property

    Public WriteOnly Property HOJOTBL() As DataTable
        Set(ByVal Value As DataTable)
            _dtHOJO = Value
        End Set
    End Property

    Public WriteOnly Property ZMASTER_ID() As String
        Set(ByVal Value As String)
            Z_IID = Value
        End Set
    End Property
    Public WriteOnly Property ZMASTER_NAME() As String
        Set(ByVal Value As String)
            Z_NAMAE = Value
        End Set
    End Property
    Public WriteOnly Property ZMASTER_KIKAKU() As String
        Set(ByVal Value As String)
            Z_KIKAKU = Value
        End Set
    End Property
    Public WriteOnly Property ZMASTER_TANKA() As String
        Set(ByVal Value As String)
            Z_TANKA = Value
        End Set
    End Property
    Public WriteOnly Property ZMASTER_TANI() As String
        Set(ByVal Value As String)
            Z_TANI = Value
        End Set
    End Property

    Private Sub InitLoad()
        Dim strFILTER As String = ""
        Try
            'master
            lblAUTONO.Text = Z_AUTONO '自動付番

            lblZIDMain.Text = Z_IID
            lblZNAMEMain.Text = Z_NAMAE
            lblZKIKAKUMain.Text = Z_KIKAKU

            ' Loads _dtMASTER for the given classification and root before the Select below, so
            ' the lookup searches the current set of rows.
            Call GetMasterDATA(Z_BUNRUICD, Z_ROOTNO, False)
            ' Z_IID goes inside single quotes in the Select filter expression; when a row matches,
            ' its AUTONO replaces the Z_AUTONO value written above, and when none matches the
            ' passed-in value stays.
            Dim drMST() As DataRow = _dtMASTER.Select("IID='" & Z_IID & "'")
            If drMST.Length > 0 Then
                lblAUTONO.Text = drMST(0).Item("AUTONO").ToString
            End If
            lblZTANIMain.Text = Z_TANI
            lblZTANKAMain.Text = Z_TANKA
            lblTANKA.Text = Z_TANKA

            lblDBUNRUI.Text = Z_ROOTNONAME
            lblSBUNRUI.Text = Z_BUNRUICDNAME
            lblZKIKAKU.Text = Z_NAMAE & " " & Z_KIKAKU

            txtZID.Text = Z_IID
            txtROOT.Text = Z_ROOTNO
            txtBUNRUICD.Text = Z_BUNRUICD
            txtZID.Enabled = False
            txtBUNRUICD.Enabled = False

            ' _isInit must be True before the radio toggle at the end, because GetZID_HOJO returns
            ' immediately while it is False and the grids would then stay empty.
            _isInitEnd = True
            _isInit = True
            '///////** init部品***********

            '///元部品
            txtH1.Text = "" : txtH2.Text = "" : txtH3.Text = ""
            lbl1.Text = "" : lbl2.Text = "" : lbl3.Text = ""

            '///履歴
            txtFUKUGO.Text = "" '構成
            txtTSUIKAKIKAKU.Text = "" '追加規格
            txtTUIKAMASHI.Text = "" '追加増し
            txtTourokuNAME.Text = "" '追加名登録名称
            txtViewName.Text = ""       '表示名
            txtTUIKASETU1.Text = ""
            txtTUIKASETU2.Text = ""
            txtTUIKASURYO.Text = ""
            txtTUIKATANI.Text = ""
            txtTUIKATANKA.Text = ""
            lblCALID.Text = "" : lblCALT.Text = ""
            lblTUKIKAKU.Text = "" : lblTUNAME.Text = "" : lblTUSURYO.Text = "" : lblTUTANI.Text = "" : lblTUTANKA.Text = ""
            ' This needs at least one item in cmbCATE; with an empty list the assignment throws
            ' and the Catch below skips the rest of the initialisation.
            cmbCATE.SelectedIndex = 0
            lblROUMUTANKA.Text = "0"
            lblTOTAL_CAL.Text = "0"
            lblTUIKA_CAL.Text = "0"
            lblFUKUGO_CAL.Text = "0"
            lblFUKUGO.Text = "0"

            chkTUIKAZGET.Checked = False

            '(無条件・・・・)
            rbHANI3.Checked = False
            rbHANI3.Checked = True
            lblUD.Text = ""

        Catch ex As Exception
            ' Any failure is logged and shown, and the remaining steps after the failing one are
            ' not run.
            PTS.SaveLog(ex.ToString)
            PTS.ShowMsg(PTSClass2005.PTSClass.MsgType.Err, ex.Message, Me.Text, "", "")
        End Try
    End Sub
    Private Sub frmHOJOGenkaAdd_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim lcntBRK As Boolean = False
        ' Only one table is checked. If any _dtTUIKA row has CHG = "1", chkDataChange runs on
        ' _dtTUIKA, and when it lets the form close, _dtFUKUGO is not checked. Otherwise
        ' chkDataChange runs on _dtFUKUGO.
        For intR As Integer = 0 To _dtTUIKA.Rows.Count - 1
            If _dtTUIKA.Rows(intR).Item("CHG").ToString = "1" Then
                e.Cancel = chkDataChange(_dtTUIKA, "")
                If e.Cancel Then Exit Sub
                lcntBRK = True
                Exit For
            End If
        Next
        If lcntBRK = False Then
            e.Cancel = chkDataChange(_dtFUKUGO, "")
            If e.Cancel Then Exit Sub
        End If
    End Sub

    Private Sub frmHOJOGenkaAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' InitLoad runs before setRoumuData, so the labels and range tables are in place before
        ' the labour list is filled.
        InitLoad()
        setRoumuData(ListViewRoumu, False)

    End Sub
    Private Sub GetZID_HOJO(ByVal HANI As String)

        If _isInit = False Then Return

        ' Rebinds _dtTUIKA and _dtFUKUGO for the selected range and the item, classification and
        ' root held in the text boxes that InitLoad filled. It then redraws both grids and
        ' recomputes the total labels from the new data.
        Call Bind_HOJO_DT(HANI, _
                 txtZID.Text, txtBUNRUICD.Text, txtROOT.Text, _
                 Nothing, _dtTUIKA, _dtFUKUGO)

        Call SetDG_FUKUGO(dgFUKUGO, _dtFUKUGO, True, True, True)
        Call SetDG_TUIKA(dgTUIKA, _dtTUIKA, True, True, True)

        Call GetTotalLocal_to_lblSet()

    End Sub
    Private Sub btnHOJOADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHOJOADD.Click
        If CallExec(True) = "C" Then Exit Sub
    End Sub
    Private Sub btnRank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frm As New frmRankAdd
        frm.ShowDialog()
        frm.Dispose()
    End Sub
    Private Sub btnRoumuTanka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRoumuTanka.Click
        Dim frm As New diaROUMU
        frm.ShowDialog()
        frm.Dispose()
        ' Reloads ListViewRoumu after the dialog closes, so any changes made there appear on this
        ' form.
        setRoumuData(ListViewRoumu, False)
    End Sub

    Private Sub rbHANI0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbHANI0.CheckedChanged
        ' While the flag is set, this handler ignores events, including those caused when another
        ' handler puts a button back after a cancel.
        If _isCancelRET0 Then Exit Sub
        If rbHANI0.Checked Then
            Call GetZID_HOJO("0")
        Else
            ' This button is being unchecked, so its range is passed to CallExec(False) first. "C"
            ' means stay: all four flags are raised, this button is re-checked without reloading,
            ' and only its own flag is cleared.
            If CallExec(False) = "C" Then
                _isCancelRET0 = True
                _isCancelRET1 = True
                _isCancelRET2 = True
                _isCancelRET3 = True

                rbHANI0.Checked = True
                _isCancelRET0 = False

            Else
                ' When CallExec does not return "C", all four flags are cleared, which also resets
                ' flags left raised by an earlier cancel.
                _isCancelRET0 = False
                _isCancelRET1 = False
                _isCancelRET2 = False
                _isCancelRET3 = False
            End If
        End If

    End Sub
    Private Sub rbHANI1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbHANI1.CheckedChanged
        If _isCancelRET1 Then Exit Sub
        If rbHANI1.Checked Then
            Call GetZID_HOJO("1")
        Else
            ' The same pattern as rbHANI0: "C" from CallExec restores range "1" and leaves the
            ' other three flags raised until a later non-cancelled switch clears them.
            If CallExec(False) = "C" Then
                _isCancelRET0 = True
                _isCancelRET1 = True
                _isCancelRET2 = True
                _isCancelRET3 = True

                rbHANI1.Checked = True
                _isCancelRET1 = False
            Else
                _isCancelRET0 = False
                _isCancelRET1 = False
                _isCancelRET2 = False
                _isCancelRET3 = False
            End If
        End If
    End Sub
    Private Sub rbHANI2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbHANI2.CheckedChanged
        If _isCancelRET2 Then Exit Sub
        If rbHANI2.Checked Then
            Call GetZID_HOJO("2")
        Else
            ' The same pattern for range "2": the re-check happens while all flags are raised, so
            ' the button that lost its check does not call CallExec again.
            If CallExec(False) = "C" Then
                _isCancelRET0 = True
                _isCancelRET1 = True
                _isCancelRET2 = True
                _isCancelRET3 = True

                rbHANI2.Checked = True
                _isCancelRET2 = False
            Else
                _isCancelRET0 = False
                _isCancelRET1 = False
                _isCancelRET2 = False
                _isCancelRET3 = False
            End If
        End If
    End Sub
    Private Sub rbHANI3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbHANI3.CheckedChanged
        If _isCancelRET3 Then Exit Sub
        If rbHANI3.Checked Then
            Call GetZID_HOJO("3")
        Else
            ' The same pattern for range "3". This also runs during InitLoad's False step when
            ' rbHANI3 was already checked, because _isCancelRET3 is still False at that point.
            If CallExec(False) = "C" Then
                _isCancelRET0 = True
                _isCancelRET1 = True
                _isCancelRET2 = True
                _isCancelRET3 = True
                rbHANI3.Checked = True
                _isCancelRET3 = False
            Else
                _isCancelRET0 = False
                _isCancelRET1 = False
                _isCancelRET2 = False
                _isCancelRET3 = False
            End If
        End If
    End Sub

End Class
