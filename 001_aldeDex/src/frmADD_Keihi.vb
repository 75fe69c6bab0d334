Imports PTSClass2005

''' <summary>
''' 諸経費・管理費 仮設費など登録, opened from frmKakeritsu. The overheads have fixed codes: 9000 to
''' 9030 are added to every work item, 9900 to 9930 once to the whole project as their own work
''' items. frmKakeritsu later prices each as its base total times the rate it keeps in GENKAR and
''' URINER (再計算), so a rate of 5% is handed back as 0.05. An amount, or a monthly amount times the
''' work period in months, is turned into a rate of the project's total (KOUJIHI).
''' retDT holds one row per checked overhead (CHK "1") and one per overhead the estimate already has
''' but is now unchecked (CHK "0", which the caller marks deleted).
''' </summary>
Public Class frmADD_Keihi

    Private Shared ReadOnly KEIHI_CD() As String = {"9000", "9010", "9020", "9030", "9900", "9910", "9920", "9930"}
    Private Shared ReadOnly KEIHI_NAME() As String = {"消耗品雑材料", "交通運搬費", "現場雑費", "一般管理費", "共通仮設費", "現場経費", "一般管理費", "諸経費"}

    Private _dtMain As DataTable
    Private _KOUJIHI As String = ""
    Private _KOUKI As Integer = 1
    Private _dtView As New DataTable
    Private _retDT As New DataTable

    '///親フォームから受取
    Public WriteOnly Property dtMain() As DataTable
        Set(ByVal value As DataTable)
            _dtMain = value
        End Set
    End Property
    Public WriteOnly Property KOUJIHI() As String
        Set(ByVal value As String)
            _KOUJIHI = value
        End Set
    End Property
    Public WriteOnly Property KOUKI() As Integer
        Set(ByVal value As Integer)
            _KOUKI = value
        End Set
    End Property
    '///親フォームへ返す（キャンセル時は行なし）
    Public ReadOnly Property retDT() As DataTable
        Get
            Return _retDT
        End Get
    End Property

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _retDT = New DataTable
        _retDT.Columns.Add("BUNRUICD")
        _retDT.Columns.Add("CHK")
        _retDT.Columns.Add("NAMAE")
        _retDT.Columns.Add("RITSU")

        lblKOUJIHI.Text = "工事費合計：" & PTS.CKanmaI(GetKoujihi())
        lblKOUKI.Text = "工期：" & _KOUKI & " ヶ月"
        BindData()
    End Sub

    ''' <summary>The project's total as a number; the caller hands over a padded label text.</summary>
    Private Function GetKoujihi() As Decimal
        Dim S As String = ""
        If Not _KOUJIHI Is Nothing Then S = _KOUJIHI.Trim
        If IsNumeric(S) Then Return CDec(S)
        Return 0
    End Function

    ''' <summary>One row per overhead code, filled from the estimate lines that already carry it.</summary>
    Private Sub BindData()
        Dim C As Integer = 0
        Dim HTB(99) As ColData
        HTB(C).setProperty("BUNRUICD", "ｺｰﾄﾞ", 50, ColData.TYPES.str, True, True, False)
        C += 1
        HTB(C).setProperty("KUBUN", "適用", 90, ColData.TYPES.str, True, True, False)
        C += 1
        HTB(C).setProperty("NAMAE", "名称", 170, ColData.TYPES.str, False, True, False)
        C += 1
        HTB(C).setProperty("RITSU", "率(%)", 70, ColData.TYPES.strRight, False, True, False)
        C += 1
        HTB(C).setProperty("KINGAKU", "金額", 90, ColData.TYPES.strRight, False, True, False)
        C += 1
        HTB(C).setProperty("GETSUGAKU", "月額", 80, ColData.TYPES.strRight, False, True, False)
        C += 1
        ReDim Preserve HTB(C - 1)

        Try
            _dtView = New DataTable
            _dtView.Columns.Add("CHK")
            _dtView.Columns.Add("EXIST")
            Dim T(HTB.Length - 1) As String
            Dim N(HTB.Length - 1) As String
            For C = 0 To HTB.Length - 1
                _dtView.Columns.Add(HTB(C).COLNAME)
                T(C) = HTB(C).GetColText
                N(C) = HTB(C).COLNAME
            Next

            Dim hasMain As Boolean = Not _dtMain Is Nothing AndAlso _dtMain.Columns.Contains("BUNRUICD")
            For C = 0 To KEIHI_CD.Length - 1
                Dim DTR As DataRow = _dtView.NewRow
                DTR("CHK") = "0"
                DTR("EXIST") = ""
                DTR("BUNRUICD") = KEIHI_CD(C)
                DTR("KUBUN") = If(KEIHI_CD(C).StartsWith("90"), "工事項目毎", "工事全体")
                DTR("NAMAE") = KEIHI_NAME(C)
                If hasMain Then
                    If _dtMain.Select("BUNRUICD='" & KEIHI_CD(C) & "'").Length > 0 Then DTR("EXIST") = "1"
                    Dim DR() As DataRow = _dtMain.Select("BUNRUICD='" & KEIHI_CD(C) & "' AND (DELMARK IS NULL OR DELMARK='')")
                    If DR.Length > 0 Then
                        DTR("CHK") = "1"
                        DTR("NAMAE") = DR(0)("NAMAE").ToString
                        If IsNumeric(DR(0)("GENKAR").ToString) Then
                            DTR("RITSU") = (CDec(DR(0)("GENKAR").ToString) * 100).ToString("0.####")
                        End If
                    End If
                End If
                _dtView.Rows.Add(DTR)
            Next

            PTS.GridBind(_dtView, DataGridView1, T, False, False, N, False, True, True)
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.Err, ex.ToString, "経費データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        DataGridView1.EndEdit()
        Dim BASE As Decimal = GetKoujihi()
        Dim dtRet As DataTable = _retDT.Clone

        For Each DTR As DataRow In _dtView.Rows
            Dim CD As String = DTR("BUNRUICD").ToString
            Dim NAMAE As String = DTR("NAMAE").ToString.Trim
            If DTR("CHK").ToString <> "1" Then
                ' An overhead the estimate has but that is no longer ticked goes back for deletion.
                If DTR("EXIST").ToString = "1" Then dtRet.Rows.Add(CD, "0", NAMAE, "0")
                Continue For
            End If

            If NAMAE = "" Then
                PTS.ShowMsg(PTSClass.MsgType.Err, "名称を入力してください。", "登録処理エラー", "ｺｰﾄﾞ：" & CD, "")
                Exit Sub
            End If

            Dim RITSU As String = DTR("RITSU").ToString.Trim
            Dim KINGAKU As String = DTR("KINGAKU").ToString.Trim
            Dim GETSUGAKU As String = DTR("GETSUGAKU").ToString.Trim
            Dim RATE As Decimal
            If IsNumeric(RITSU) Then
                RATE = CDec(RITSU) / 100
            ElseIf IsNumeric(KINGAKU) OrElse IsNumeric(GETSUGAKU) Then
                If BASE = 0 Then
                    PTS.ShowMsg(PTSClass.MsgType.Err, "工事費合計が0のため、金額から率を計算できません。", "登録処理エラー", "ｺｰﾄﾞ：" & CD, NAMAE)
                    Exit Sub
                End If
                If IsNumeric(KINGAKU) Then
                    RATE = CDec(KINGAKU) / BASE
                Else
                    RATE = CDec(GETSUGAKU) * _KOUKI / BASE
                End If
            Else
                PTS.ShowMsg(PTSClass.MsgType.Err, "率(%)・金額・月額のいずれかを入力してください。", "登録処理エラー", "ｺｰﾄﾞ：" & CD, NAMAE)
                Exit Sub
            End If
            dtRet.Rows.Add(CD, "1", NAMAE, Math.Round(RATE, 6).ToString(Globalization.CultureInfo.InvariantCulture))
        Next

        _retDT = dtRet
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
