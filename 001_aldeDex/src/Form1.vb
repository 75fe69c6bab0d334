''' <summary>
''' Collects kana reported by CustomTextBox1 into TextBox1, appending each commit and clearing the
''' text on cancel; IsNarrow tests whether every character of a string has a character code from 0
''' to 255.
''' </summary>
Public Class Form1

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Private Sub CustomTextBox1_KanaCommitted(ByVal e As KanaEventArgs) Handles CustomTextBox1.KanaCommitted
        ' A cancel discards everything gathered so far, not just the latest kana.
        If e.Cancel Then
            '取り消された場合
            TextBox1.Text = String.Empty
        Else
            '取得されたカナを足し込む
            TextBox1.Text = TextBox1.Text & e.Kana
        End If

    End Sub
    Private Function IsNarrow(ByVal s As String) As Boolean

        ' Starts True, so an empty string counts as narrow.
        IsNarrow = True
        For i As Integer = 1 To Len(s)
            Dim c As Integer
            c = Asc(Mid(s, i, 1))
            ' Any code outside 0 to 255 makes the result False and ends the scan.
            If (c < 0) Or (c > 255) Then
                IsNarrow = False
                Exit For
            End If
        Next


    End Function

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
