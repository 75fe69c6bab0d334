''' <summary>
''' Runs each non-blank line of txtSEND as a separate query through QueryDTData and appends the rows
''' returned, tab-separated, to txtRET. It stops at the first query that gives Nothing, after
''' calling ServerNotConnected. The close button raises ServerTCP.CloseForm only around its own
''' Close call.
''' </summary>
Public Class frmSQL

    Private Sub btnSEND_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSEND.Click
        Dim obj As New DataTable
        Dim strMessage As String = ""
        ' The text is split on the carriage return alone, so every piece after the first still
        ' begins with the line feed, and it is sent that way; the Trim only decides whether a
        ' piece is blank.
        Dim strSQLS As String() = txtSEND.Text.Split(vbCr)
        For i = 0 To strSQLS.Length - 1
            If strSQLS(i).Trim() = "" Then
                Continue For
            End If

            obj = QueryDTData(strSQLS(i), strMessage)
            ' Results of earlier lines stay in txtRET, and the sent message below is not shown.
            If obj Is Nothing Then
                ServerNotConnected()
                Exit Sub
            End If
            If obj.Rows.Count > 0 Then
                Dim strRet As String = ""
                For I2 = 0 To obj.Rows.Count - 1
                    For I3 = 0 To obj.Columns.Count - 1
                        strRet &= obj.Rows(I2).Item(I3).ToString & vbTab
                    Next
                    strRet &= vbCrLf
                Next
                ' Only the first row gets the prefix, and each value ends with a tab. For example,
                ' two rows of two columns give "ServerResult:a<tab>b<tab>" then "c<tab>d<tab>",
                ' each ending in CRLF.
                txtRET.AppendText("ServerResult:" & strRet)
            Else
                ' Any query that returns zero rows lands here, including statements that return no
                ' result set.
                txtRET.AppendText("ServerResult:No Response!!" & vbCrLf)
            End If

        Next
        ' Shown once after all lines have run, even when every line was blank.
        MessageBox.Show("送信しました！")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        ' The flag is True only while this close runs; it is set back here, as a dialog that ends by
        ' its DialogResult does not raise FormClosed under Mono.
        ServerTCP.CloseForm = True
        Me.Close()
        ServerTCP.CloseForm = False
    End Sub

    Private Sub frmSQL_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ServerTCP.CloseForm = False
    End Sub

    Private Sub frmSQL_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmSQL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
