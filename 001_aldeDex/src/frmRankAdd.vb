' Maintains two levels of records in one lookup table through a WinForms dialog: group 'Y' parent
' entries and group 'R' rank entries filed under a two-character WID. Loading fills ListBox1 with
' the parents, and picking one fills ListBox2 with its ranks and copies the parent's fields into
' the edit boxes and lblOYAID. Button2 saves a parent and Button3 saves a rank; each first looks
' the ID up, asks before overwriting, then builds an INSERT or UPDATE with today's date. A parent
' must be picked before saving a rank, because the rank's WID comes from lblOYAID. Enter in the
' list and text boxes moves focus onward.
Imports PTSClass2005

Public Class frmRankAdd

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub frmHOJOGenkaAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim wMsg As String = ""

        Call getMEISHODATA()

    End Sub


#Region "MEISHO_DATA"
    Private Sub getMEISHODATA()


        ListBox1.Items.Clear()

        'SELECT
        Dim wSQL As String = ""
        Dim wMsg As String = ""
        Dim wTable As DataTable
        Dim RecCount As Integer

        ' Only group 'Y' rows are read, and each is listed as "IID:NAMAE"; the selection handler
        ' splits that text on ':' to get the ID and name back.
        wSQL = "SELECT " & _Word_DB & " WHERE GROUP='Y'"
        wTable = New DataTable
        wTable = QueryDTData(wSQL, wMsg)

        For RecCount = 0 To wTable.Rows.Count - 1
            ListBox1.Items.Add(wTable.Rows(RecCount)("IID").ToString & ":" & _
                                wTable.Rows(RecCount)("NAMAE").ToString)
        Next

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click


        Dim wID As String = txtMeishoID.Text
        Dim wMName As String = txtMName.Text
        ' Only the name is required; an empty ID passes and is looked up and saved as an empty
        ' IID.
        If wMName = "" Then
            PTS.ShowMsg(PTSClass.MsgType.Information, "登録名称を入力してください。", Me.Text, "", "")
            Exit Sub
        End If

        Dim wSQL As String = ""
        Dim wMsg As String = ""
        Dim wTable As DataTable
        Dim wExist As Boolean = False

        wTable = New DataTable

        ''存在回避チェック
        '新規登録と上書きを区別する
        Dim wToday As String = Now.ToString("yyyyMMdd")

        ' The lookup matches IID within group 'Y' only, so the same ID under group 'R' does not
        ' count as existing.
        wSQL = "SELECT " & _Word_DB & " WHERE GROUP='Y' AND IID='" & wID.Replace("'", "''") & "'"
        wTable = QueryDTData(wSQL, wMsg)
        If wTable.Rows.Count > 0 Then
            wExist = True
        End If

        Try
            If wExist = True Then
                ' A confirmation showing the name guards any overwrite, and any answer but Yes
                ' leaves the table unchanged.
                If PTS.ShowMsg(PTSClass.MsgType.Question, "", "", wMName, "") <> DialogResult.Yes Then Exit Sub
                wSQL = "UPDATE"
            Else
                wSQL = "INSERT"
            End If
            wSQL = wSQL & " " & _Word_DB
            ' UPDATE and INSERT share this column and value list. Parent rows always get WID 'A',
            ' empty YOBI1 and YOBI2, and INDATE set to today even when overwriting.
            wSQL = wSQL & " (IID,WID,GROUP,NAMAE,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
            wSQL = wSQL & "'" & wID.Replace("'", "''") & "',"
            wSQL = wSQL & "'A',"
            wSQL = wSQL & "'Y',"
            wSQL = wSQL & "'" & wMName.Replace("'", "''") & "',"
            wSQL = wSQL & "'',"
            wSQL = wSQL & "'',"
            wSQL = wSQL & "'" & wToday & "',"
            If wExist = True Then
                ' On overwrite UDATE becomes today and the WHERE clause limits the change to the
                ' same group and IID; a new row gets an empty UDATE.
                wSQL = wSQL & "'" & Now.ToString("yyyyMMdd") & "')"
                wSQL = wSQL & " WHERE GROUP='Y' AND IID='" & wID.Replace("'", "''") & "'"
            Else
                wSQL = wSQL & "'')"
            End If
            wTable = QueryDTData(wSQL, wMsg)
            ' QueryDTData reports success as "OK" in wMsg; any other text is shown and nothing
            ' more happens. Exceptions are shown and also written to the log.
            If wMsg <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.Information, wMsg, Me.Text, "", "")
                Exit Sub
            End If
            PTS.ShowMsg(PTSClass.MsgType.Success, "登録しました。", "", "", "")

        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.Information, ex.ToString, Me.Text, "", "")
            PTS.SaveLog(ex.ToString)
        End Try


    End Sub


#End Region


    Private Sub ListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' SelectNextControl with forward True, tabStopOnly False, nested True and wrap True
            ' moves focus to the next control in tab order, wrapping past the last one.
            Me.SelectNextControl(CType(sender, Control), True, False, True, True)
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        ' The part before the first ':' is the parent ID. A parent saved with ID "-" acts as a
        ' placeholder: it clears the ranks and leaves the edit boxes as they were.
        Dim wOya As String = ListBox1.SelectedItem.ToString.Split(CType(":", Char)).GetValue(0)
        ListBox2.Items.Clear()

        If wOya = "-" Then Exit Sub

        'SELECT
        Dim wSQL As String = ""
        Dim wMsg As String = ""
        Dim wTable As DataTable
        Dim RecCount As Integer

        wTable = New DataTable
        ' Ranks are grouped by the first two characters of the lookup ID, as Label1 tells the
        ' user; ID "0105" selects ranks whose WID is "01". A shorter ID is its own group.
        wSQL = "SELECT " & _Word_DB & " WHERE GROUP='R' AND WID='" & Strings.Left(wOya, 2).Replace("'", "''") & "'"
        wTable = QueryDTData(wSQL, wMsg)

        For RecCount = 0 To wTable.Rows.Count - 1
            ' Each rank is listed as "IID:NAMAE:YOBI1", the three fields the ListBox2 handler
            ' splits back out by index.
            ListBox2.Items.Add(wTable.Rows(RecCount)("IID").ToString & ":" & _
                                wTable.Rows(RecCount)("NAMAE").ToString & ":" & _
                               wTable.Rows(RecCount)("YOBI1").ToString)
        Next

        ' lblOYAID holds the WID that Button3 writes into new or updated ranks.
        lblOYAID.Text = Strings.Left(wOya, 2)
        txtMeishoID.Text = ListBox1.SelectedItem.ToString.Split(CType(":", Char)).GetValue(0)
        ' A name that contains ':' is copied back only up to its first colon.
        txtMName.Text = ListBox1.SelectedItem.ToString.Split(CType(":", Char)).GetValue(1)

    End Sub

    Private Sub ListBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox2.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(CType(sender, Control), True, False, True, True)
        ElseIf e.KeyCode = Keys.Delete Then
        End If
    End Sub

    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        ' Clearing ListBox2 when another parent is picked can fire this handler with no item
        ' selected.
        If ListBox2.SelectedItem Is Nothing Then Exit Sub
        txtRankID.Text = ListBox2.SelectedItem.ToString.Split(CType(":", Char)).GetValue(0)
        txtRName.Text = ListBox2.SelectedItem.ToString.Split(CType(":", Char)).GetValue(1)
        ' The third field, YOBI1, goes into txtK and is saved back to YOBI1 by Button3.
        txtK.Text = ListBox2.SelectedItem.ToString.Split(CType(":", Char)).GetValue(2)
    End Sub
    Private Sub DelList(ByVal IID As Integer, ByVal CATE As String)

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim wID As String = txtRankID.Text
        Dim wMName As String = txtRName.Text
        If wMName = "" Then
            PTS.ShowMsg(PTSClass.MsgType.Information, "登録名称を入力してください。", Me.Text, "", "")
            Exit Sub
        End If

        Dim wSQL As String = ""
        Dim wMsg As String = ""
        Dim wTable As DataTable
        Dim wExist As Boolean = False

        wTable = New DataTable

        ''存在回避チェック
        '新規登録と上書きを区別する
        Dim wToday As String = Now.ToString("yyyyMMdd")

        ' The SELECT and the UPDATE share this WHERE clause, so the existence check and the
        ' overwrite act on the same row.
        Dim wWhere As String = " WHERE GROUP='R' AND IID='" & wID.Replace("'", "''") & "'"


        Dim wK As String = ""
        Dim wWID As String = ""
        wK = txtK.Text
        ' The WID is the parent last picked, not taken from the rank ID. If no parent was picked,
        ' the label's initial text is saved.
        wWID = lblOYAID.Text

        Try
            wSQL = "SELECT " & _Word_DB & wWhere
            wTable = QueryDTData(wSQL, wMsg)
            ' This stops only when the message is not "OK" and contains "ERR" after its first
            ' character. Otherwise the method goes on, using whatever rows came back.
            If wMsg <> "OK" And wMsg.IndexOf("ERR") > 0 Then
                PTS.ShowMsg(PTSClass.MsgType.Information, wMsg, Me.Text, "", "")
                Exit Sub
            End If
            If wTable.Rows.Count > 0 Then
                wExist = True
            End If

            ' An existing rank ID, matched within group 'R' under any WID, is overwritten after
            ' confirmation and takes on the currently shown parent's WID.
            If wExist = True Then
                If PTS.ShowMsg(PTSClass.MsgType.Question, "", "", wMName, "") <> DialogResult.Yes Then Exit Sub
                wSQL = "UPDATE"
            Else
                wSQL = "INSERT"
            End If
            wSQL = wSQL & " " & _Word_DB
            wSQL = wSQL & " (IID,WID,GROUP,NAMAE,YOBI1,YOBI2,INDATE,UDATE) VALUES ("
            wSQL = wSQL & "'" & wID.Replace("'", "''") & "',"
            wSQL = wSQL & "'" & wWID.Replace("'", "''") & "',"
            wSQL = wSQL & "'R',"
            wSQL = wSQL & "'" & wMName.Replace("'", "''") & "',"
            ' YOBI1 stores the txtK value and YOBI2 is always blank; INDATE is today for both new
            ' and overwritten ranks.
            wSQL = wSQL & "'" & wK.Replace("'", "''") & "',"
            wSQL = wSQL & "'',"
            wSQL = wSQL & "'" & wToday & "',"
            If wExist = True Then
                wSQL = wSQL & "'" & Now.ToString("yyyyMMdd") & "')"
                wSQL = wSQL & wWhere
            Else
                wSQL = wSQL & "'')"
            End If
            ' The same rule as the parent save applies: only "OK" counts as success, and other
            ' messages or exceptions are shown, with exceptions also logged.
            wTable = QueryDTData(wSQL, wMsg)
            If wMsg <> "OK" Then
                PTS.ShowMsg(PTSClass.MsgType.Information, wMsg, Me.Text, "", "")
                Exit Sub
            End If
            PTS.ShowMsg(PTSClass.MsgType.Success, "登録しました。", "", "", "")

        Catch ex As Exception
            PTS.ShowMsg(PTSClass.MsgType.Information, ex.ToString, Me.Text, "", "")
            PTS.SaveLog(ex.ToString)
        End Try

    End Sub

    Private Sub txtK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtK.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus here just as in the list boxes.
            Me.SelectNextControl(CType(sender, Control), True, False, True, True)
        End If
    End Sub

    Private Sub txtMeishoID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMeishoID.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(CType(sender, Control), True, False, True, True)
        End If
    End Sub

    Private Sub txtMName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMName.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(CType(sender, Control), True, False, True, True)
        End If
    End Sub

    Private Sub txtMName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMName.KeyPress

    End Sub

    Private Sub txtRankID_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRankID.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The same Enter handling lets the rank ID box be filled in without the mouse.
            Me.SelectNextControl(CType(sender, Control), True, False, True, True)
        End If
    End Sub

    Private Sub txtRankID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRankID.KeyPress

    End Sub

    Private Sub txtRName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRName.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.SelectNextControl(CType(sender, Control), True, False, True, True)
        End If
    End Sub
End Class
