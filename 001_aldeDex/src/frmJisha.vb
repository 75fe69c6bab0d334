Imports PTSClass2005

''' <summary>
''' 自社情報設定: shows and saves the own-company row JISHAM IID='001', which the cover sheet
''' (frmHyoushi2) and the print dialog (frmPrtDialog) read through _dtJISHA. CHK1..CHK10 are the
''' cover's print flags in the order of the fields above them. RANK belongs to the licence check
''' and is never written here.
''' </summary>
Public Class frmJisha

    ''' <summary>
    ''' The one key used for every read, write and WHERE clause on this form, so the form only ever
    ''' edits a single JISHAM row.
    ''' </summary>
    Private Const JISHA_ID As String = "001"

    Private Sub Init()
        Me.DoubleBuffered = True
        pubNew(Me, Nothing)
        clsCtrl()
    End Sub

    Private Sub frm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim _wd As Waitdialog = New Waitdialog()
        _wd.Show()
        ' Refresh makes the wait dialog paint before the setup below blocks the UI thread with
        ' database work.
        _wd.Refresh()
        Init()
        InitOriginal()
        _wd.Close()
    End Sub

    Private Sub InitOriginal()
        Text = "自社情報　登録･修正フォーム"
        BindData()
    End Sub

    Private Sub BindData()
        Dim CMSG As String = ""
        Dim DT As DataTable

        ' Clearing first means that when no row exists, every field stays blank and lblAUTONO
        ' stays empty, which CallExec takes as insert mode.
        clsCtrl()
        Try
            DT = QueryDTData("SELECT JISHAM WHERE IID='" & JISHA_ID & "'", CMSG)
            If DT.Rows.Count = 0 Then Exit Sub

            Dim DR As DataRow = DT.Rows(0)
            lblAUTONO.Text = DR("AUTONO").ToString
            txtNAMAE.Text = DR("NAMAE").ToString
            txtDAIHYO.Text = DR("DAIHYO").ToString
            txtYUBIN.Text = DR("YUBIN").ToString
            txtJUSHO.Text = DR("JUSHO").ToString
            txtTEL.Text = DR("TEL").ToString
            txtFAX.Text = DR("FAX").ToString
            txtEMAIL.Text = DR("EMAIL").ToString
            txtHP.Text = DR("HP").ToString
            txtIMG1.Text = DR("IMG1").ToString
            txtIMG2.Text = DR("IMG2").ToString
            txtBIKOU1.Text = DR("BIKOU1").ToString
            txtBIKOU2.Text = DR("BIKOU2").ToString
            Dim C As Integer
            For C = 1 To 10
                ' The boxes match the columns by number: box n shows column CHKn, and GetChk turns
                ' the stored text into the check state.
                ChkBox(C).Checked = GetChk(DR("CHK" & C).ToString)
            Next
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.Err, ex.ToString, "自社情報データ取得エラー", "", "")
            PTS.SaveLog(ex.ToString)
        End Try
    End Sub

    ''' <summary>The print-flag box of CHKn, n = 1 to 10.</summary>
    Private Function ChkBox(ByVal n As Integer) As CheckBox
        ' The boxes must be direct children of the form, named chkCHK1 to chkCHK10, because the
        ' lookup is by name in Me.Controls.
        Return CType(Me.Controls("chkCHK" & n), CheckBox)
    End Function

    Private Sub btnADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADD.Click
        ' Only the company name is required. Every other field may be saved blank.
        If txtNAMAE.Text.Trim = "" Then
            PTS.ShowMsg(PTSClass.MsgType.Err, "社名を入力してください。", "登録処理エラー", "", "")
            txtNAMAE.Focus()
            Exit Sub
        End If
        If CallExec() Then
            PTS.ShowMsg(PTSClass.MsgType.Msg, "データ登録完了です。", "自社情報登録", "", "")
        End If
    End Sub

    Private Function CallExec() As Boolean
        Dim CSQL As String = ""
        Dim CRES As String = ""
        Dim DT As DataTable
        ' Only BindData fills lblAUTONO, and only from an existing row. A non-empty label
        ' therefore means the row exists and the save becomes an UPDATE.
        Dim isUPDATE As Boolean = (lblAUTONO.Text <> "")

        Try
            If isUPDATE Then
                ' Declining the confirmation returns False, so btnADD_Click shows no success
                ' message and nothing is written.
                If PTS.ShowMsg(PTSClass.MsgType.Update, "", "", "自社ID:" & JISHA_ID, txtNAMAE.Text) <> Windows.Forms.DialogResult.Yes Then
                    Return False
                End If
                CSQL = "UPDATE"
            Else
                CSQL = "INSERT"
            End If
            ' INSERT and UPDATE share this column list and VALUES form. They differ only in the
            ' leading verb and the WHERE clause added at the end.
            CSQL &= " JISHAM (IID,NAMAE,DAIHYO,YUBIN,JUSHO,TEL,FAX,EMAIL,HP,IMG1,IMG2,BIKOU1,BIKOU2"
            CSQL &= ",CHK1,CHK2,CHK3,CHK4,CHK5,CHK6,CHK7,CHK8,CHK9,CHK10) VALUES ("
            CSQL &= "'" & JISHA_ID & "',"
            ' Every text value goes through QuoteText, so an input of A'B is sent as 'A''B' and
            ' stays inside its literal.
            CSQL &= "'" & QuoteText(txtNAMAE.Text) & "',"
            CSQL &= "'" & QuoteText(txtDAIHYO.Text) & "',"
            CSQL &= "'" & QuoteText(txtYUBIN.Text) & "',"
            CSQL &= "'" & QuoteText(txtJUSHO.Text) & "',"
            CSQL &= "'" & QuoteText(txtTEL.Text) & "',"
            CSQL &= "'" & QuoteText(txtFAX.Text) & "',"
            CSQL &= "'" & QuoteText(txtEMAIL.Text) & "',"
            CSQL &= "'" & QuoteText(txtHP.Text) & "',"
            CSQL &= "'" & QuoteText(txtIMG1.Text) & "',"
            CSQL &= "'" & QuoteText(txtIMG2.Text) & "',"
            CSQL &= "'" & QuoteText(txtBIKOU1.Text) & "',"
            CSQL &= "'" & QuoteText(txtBIKOU2.Text) & "'"
            Dim C As Integer
            For C = 1 To 10
                ' The values follow the CHK1 to CHK10 column order above, and GetChkStr turns each
                ' check state into the stored text.
                CSQL &= ",'" & GetChkStr(ChkBox(C).Checked, "") & "'"
            Next
            CSQL &= ")"
            If isUPDATE Then
                CSQL &= " WHERE IID='" & JISHA_ID & "'"
            End If

            DT = QueryDTData(CSQL, CRES)
            ' QueryDTData sets CRES to "OK" on success. Any other text is shown as the error, and
            ' the method returns before the cache is refreshed.
            If CRES <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.Err, CRES, Me.Text, "", "")
                Return False
            End If

            ' The cached company row and the name shown in titles follow what was saved.
            _dtJISHA = QueryDTData("SELECT JISHAM WHERE IID='" & JISHA_ID & "'", CRES)
            ' If the re-read finds no row, _PGNAME keeps its previous value.
            If _dtJISHA.Rows.Count > 0 Then
                _PGNAME = _dtJISHA.Rows(0).Item("NAMAE").ToString
            End If
        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.Err, ex.ToString, Me.Text, "", "")
            PTS.SaveLog(ex.ToString)
            Return False
        End Try
        ' Reloading shows the stored values. After an insert it also fills lblAUTONO, so the next
        ' save runs as an update.
        BindData()
        Return True
    End Function

    ''' <summary>
    ''' Doubles single quotes for use inside a quoted literal of a server command.
    ''' </summary>
    Private Shared Function QuoteText(ByVal value As String) As String
        Return value.Replace("'", "''")
    End Function

    Private Sub clsCtrl()
        lblAUTONO.Text = ""
        txtNAMAE.Text = ""
        txtDAIHYO.Text = ""
        txtYUBIN.Text = ""
        txtJUSHO.Text = ""
        txtTEL.Text = ""
        txtFAX.Text = ""
        txtEMAIL.Text = ""
        txtHP.Text = ""
        txtIMG1.Text = ""
        txtIMG2.Text = ""
        txtBIKOU1.Text = ""
        txtBIKOU2.Text = ""
        Dim C As Integer
        ' All ten flags are cleared together with the text fields, so a form without a row shows
        ' every print flag off.
        For C = 1 To 10
            ChkBox(C).Checked = False
        Next
    End Sub

    Private Sub btnImage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImage1.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' Only the chosen path is stored. The image file itself is not read or copied here.
            txtIMG1.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btnImage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImage2.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtIMG2.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub txt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNAMAE.KeyDown, txtDAIHYO.KeyDown, txtYUBIN.KeyDown, txtJUSHO.KeyDown, txtTEL.KeyDown, txtFAX.KeyDown, txtEMAIL.KeyDown, txtHP.KeyDown, txtBIKOU1.KeyDown, txtBIKOU2.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' txtIMG1 and txtIMG2 are not in the Handles list, so pressing Enter in those boxes
            ' does not move focus.
            PTS.NextFocus(sender)
        End If
    End Sub
End Class
