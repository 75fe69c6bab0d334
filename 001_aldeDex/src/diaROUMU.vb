' Maintains the master rows whose ROOTNO is '900' through a dialog. Loading fills ListView1 and
' the category combo. Selecting a row copies its fields into the edit boxes. The Delete key
' removes the selected row, and the add button either inserts a row or overwrites one with the
' same ID. Every write is a SQL string passed to QueryDTData, which reports success by returning
' "OK" in ErrMsg. After a change, setRoumuData is called again on ListView1 with True, and the
' _isInitEnd flag keeps selection handling off until loading has finished.
Imports PTSClass2005
'****************************************************************
'** 更新日付：2010/07/15 '//// 参照渡し修正。(HOJYO-UPDATE)　
'**           　      　　 '//// INSERT時の日付フォーマット変更(HOJYO-UPDATE)
'****************************************************************
Public Class diaROUMU
    ''' <summary>
    ''' Holds the value exposed by GetDATA; nothing else in this class reads or writes it.
    ''' </summary>
    Private _TankaString As String = ""
    ''' <summary>
    ''' Stays False while Load runs, so selection events raised while the list is being filled are
    ''' ignored.
    ''' </summary>
    Private _isInitEnd As Boolean = False

    Public Property GetDATA() As String
        Get
            Return _TankaString
        End Get
        Set(ByVal Value As String)
            _TankaString = Value
        End Set
    End Property

    Private Sub diaROUMU_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        setRoumuData(ListView1, False)

        Dim drs() As DataRow
        ' Only categories whose parent is '900' are offered, sorted by code; an empty result
        ' leaves the combo empty, and then saving is refused.
        drs = _dtBUNRUI.Select("OYAID='900'", "BUNRUICD")


        cmbBUNRUI.Items.Clear()

        If drs.Length > 0 Then
            Dim i As Integer
            For i = 0 To drs.Length - 1
                cmbBUNRUI.Items.Add(drs(i)("BUNRUICD").ToString)
            Next
        End If

        _isInitEnd = True

    End Sub

    ''' <summary>
    ''' An empty price closes the dialog, and a non-numeric price shows a message and keeps it open.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If txtTANKA.Text = "" Then
            Me.Close()
        ElseIf IsNumeric(txtTANKA.Text) = False Then
            PTS.ShowMsg(PTSClass.MsgType.OnlyYES, "単価を数字で入力してください。空白でキャンセルできます。", "単価値エラー", "", "")
            Exit Sub
        End If

        Me.Close()

    End Sub

    '//データを削除する
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Delete Then
            If ListView1.SelectedItems.Count > 0 Then
                Dim yID As String
                Dim rslt As DialogResult
                ' Only the first selected item is used; its text is the IID matched in the DELETE.
                yID = ListView1.SelectedItems(0).Text
                rslt = MessageBox.Show("選択しているID:" & yID & "を削除します。よろしいですか？", "労務費データ削除確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

                If rslt = Windows.Forms.DialogResult.Yes Then
                    Dim SQLcmbcd As String = ""
                    Dim ErrMsg As String = ""
                    Dim dtA As New DataTable

                    SQLcmbcd = "DELETE " & _Master_DB
                    ' Single quotes in the ID are doubled so the value stays inside the SQL
                    ' literal.
                    SQLcmbcd &= " WHERE ROOTNO='900' AND IID='" & yID.Replace("'", "''") & "'"

                    dtA = QueryDTData(SQLcmbcd, ErrMsg)
                    If ErrMsg = "OK" Then
                    Else
                        PTS.ShowMsg(PTSClass.MsgType.OnlyYES, "エラーが発生しました！ " & ErrMsg, Application.ProductName, "", "")
                    End If
                Else
                    ' Answering No returns before the list refresh, so the list is rebuilt only
                    ' after a delete is attempted, whether it succeeded or failed.
                    Exit Sub
                End If
                setRoumuData(ListView1, True)
            End If

        End If

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged

        If _isInitEnd = False Then Exit Sub

        If ListView1.SelectedIndices.Count = 0 Then Exit Sub

        Dim pID As String = ListView1.SelectedItems(0).Text
        ' Sub-item columns 1 to 3 are taken to be category code, name and price, in the same order
        ' the save loop reads them.
        Dim pIDS As String = ListView1.SelectedItems(0).SubItems(1).Text   '//分類ID

        Dim pNAMAE As String = ListView1.SelectedItems(0).SubItems(2).Text
        Dim pTANKA As String = ListView1.SelectedItems(0).SubItems(3).Text


        txtID.Text = pID
        Dim i As Integer
        ' The category is matched by its text; if no combo entry matches, the previous selection
        ' is left as it was.
        For i = 0 To cmbBUNRUI.Items.Count - 1
            If cmbBUNRUI.Items(i).ToString = pIDS Then
                cmbBUNRUI.SelectedIndex = i
                Exit For
            End If
        Next

        txtTANKA.Text = pTANKA
        txtName.Text = pNAMAE

    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub btnHOJOADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHOJOADD.Click

        If txtTANKA.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.OnlyYES, "単価を入力してください。", "登録エラーです", "", "")
            Exit Sub
        Else
            If IsNumeric(txtTANKA.Text) = False Then
                PTS.ShowMsg(PTSClass.MsgType.OnlyYES, "単価を数字で入力してください。", "登録エラーです", "", "")
                Exit Sub
            End If
        End If

        If txtName.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.OnlyYES, "名称を入力してください。", "登録エラーです", "", "")
            Exit Sub
        End If

        If txtID.Text = "" Then
            PTS.ShowMsg(PTSClass.MsgType.OnlyYES, "データIDを入力してください。", "登録エラーです", "", "")
            Exit Sub
        End If

        If cmbBUNRUI.SelectedIndex < 0 Then
            PTS.ShowMsg(PTSClass.MsgType.OnlyYES, "分類IDを選択してください。", "登録エラーです", "", "")
            Exit Sub
        Else
            If cmbBUNRUI.SelectedItem.ToString = "" Then
                PTS.ShowMsg(PTSClass.MsgType.OnlyYES, "分類IDを入力してください。", "登録エラーです", "", "")
                Exit Sub
            End If
        End If

        Dim pID As Decimal      '//単価
        Dim pNAMAE As String    '//名称
        Dim pMASTERID As String '//マスターID 社員IDとかKEYになるので
        ' The implicit conversion to Decimal is reached only after the IsNumeric check above.
        pID = txtTANKA.Text
        pNAMAE = txtName.Text
        pMASTERID = txtID.Text

        ' IDs shorter than five characters are left-padded with zeros, for example "12" becomes
        ' "0000012" and then "00012"; longer IDs are kept unchanged.
        If pMASTERID.Length < 5 Then
            pMASTERID = "00000" & pMASTERID
            pMASTERID = pMASTERID.Substring(pMASTERID.Length - 5, 5)
        End If



        '//2010/03/29 すでに登録されていないかの確認　
        '//2010/03/29 現在のリストを確認するだけでOK



        '//現在登録されているデータと比べる
        '//ID、ロールNOが同じものがあればアップデート文に。
        '//なければインサート文へ

        Dim pBUNRUICD As String = cmbBUNRUI.SelectedItem.ToString
        Dim SQLcmbcd As String = ""
        Dim ErrMsg As String = ""
        Dim i As Integer
        Dim isUPDATE As Boolean = False
        Dim yID As String = ""
        Dim yNAMAE As String = ""
        ' A row counts as existing when its first column equals the padded ID, and its name is
        ' then shown in the confirmation; if no row matches, yID and yNAMAE end up holding the
        ' last row's values but are not used.
        For i = 0 To ListView1.Items.Count - 1
            yID = ListView1.Items(i).SubItems(0).Text
            yNAMAE = ListView1.Items(i).SubItems(2).Text
            If yID = pMASTERID Then
                isUPDATE = True
                Exit For
            End If
        Next

        If isUPDATE = True Then
            Dim rslt As DialogResult
            rslt = PTS.ShowMsg(PTSClass.MsgType.YesNo, "", "", "ID:" & yID, yNAMAE)
            If rslt <> Windows.Forms.DialogResult.Yes Then Exit Sub
            SQLcmbcd = "UPDATE"
        Else
            SQLcmbcd = "INSERT"
        End If

        ' The values below follow the column list in order, with ROOTNO, OYANAME, BUNRUICD, IID,
        ' MID, NAMAE, KIKAKU, TANI, TANKA, YOBI1, YOBI2, INDATE and UDATE.
        SQLcmbcd &= " " & _Master_DB & " (ROOTNO,OYANAME,BUNRUICD,IID,MID,NAMAE,KIKAKU,TANI,TANKA,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
        '------------------------------------------------------

        SQLcmbcd &= "'900',"
        SQLcmbcd &= "'労務費',"

        '//親　子
        SQLcmbcd &= "'" & pBUNRUICD.Replace("'", "''") & "',"  '//1　分類
        SQLcmbcd &= "'" & pMASTERID.Replace("'", "''") & "',"  '//2　子ID
        ' MID is the last four characters of the padded ID, for example "00012" gives "0012";
        ' padding guarantees at least five characters, so Substring cannot fail here.
        SQLcmbcd &= "'" & pMASTERID.Substring(pMASTERID.Length - 4, 4).Replace("'", "''") & "',"  '//3　子ID

        '//名前
        SQLcmbcd &= "'" & pNAMAE.Replace("'", "''") & "',"     '//4　名称
        SQLcmbcd &= "'',"       '//5　規格  ****
        SQLcmbcd &= "'',"       '//6　単位 ***使用不明

        '//単価
        SQLcmbcd &= "'" & pID & "','','',"

        ' An update leaves INDATE empty and stamps UDATE with Now, while an insert stamps INDATE
        ' and leaves UDATE empty.
        If isUPDATE = True Then
            SQLcmbcd &= "'','" & Now.ToString & "')"
            SQLcmbcd &= " WHERE ROOTNO='900' AND IID='" & pMASTERID.Replace("'", "''") & "'"
        Else
            SQLcmbcd &= "'" & Now.ToString & "','')"
        End If

        Dim dtA As New DataTable
        dtA = QueryDTData(SQLcmbcd, ErrMsg)
        If ErrMsg <> "OK" Then
            PTS.ShowMsg(PTSClass.MsgType.OnlyYES, ErrMsg, Text, "", "")
        Else

            '2010/02/18　リストビューがビューテーブルと繋がっているため、すべてを変更している
            SQLcmbcd = "SELECT " & _Master_DB & " WHERE ROOTNO='900' ORDER BY IID"
            ' _dtRoumu is replaced only when this reload succeeds; otherwise it keeps its earlier
            ' contents.
            Dim dtR As DataTable = QueryDTData(SQLcmbcd, ErrMsg)

            If ErrMsg = "OK" Then
                _dtRoumu = dtR
                PTS.ShowMsg(PTSClass.MsgType.Information, "登録しました。", Text, "", "")
            Else
                PTS.ShowMsg(PTSClass.MsgType.OnlyYES, ErrMsg, Text, "", "")
            End If

        End If

        ' The list is refreshed even when the write or the reload failed.
        setRoumuData(ListView1, True)

    End Sub
End Class
