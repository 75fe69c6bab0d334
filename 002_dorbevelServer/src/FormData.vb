Option Strict On
Option Explicit On

Imports PTSClass2005
''' <summary>
''' データ修正「旧データ→区切りなしへ」：旧形式のデータファイル（暗号化した1件ごとを区切り 8,0,3,2 で
''' 連ねたもの）を、現在の形式（1件ごとに先頭4バイトのデータ長、区切りなし）へ書き換える。
''' 元のファイルは「.old」を付けて残す。
''' </summary>
Public Class FormData
    ''' <summary>
    ''' KUGIRI holds the four separator bytes in order, and a record boundary counts only where all
    ''' four appear one after another.
    ''' </summary>
    Private Shared ReadOnly KUGIRI() As Byte = {GYOKUGIRI1, GYOKUGIRI2, GYOKUGIRI3, GYOKUGIRI4}

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub FormData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OpenFileDialog1.InitialDirectory = Application.StartupPath & "\db"
    End Sub

    Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFilePath.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btnEXEC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEXEC.Click
        Dim F As String = txtFilePath.Text
        If F = "" OrElse Not IO.File.Exists(F) Then
            PTS.ShowMsg(PTSClass.MsgType.Err, "指定したファイルがありません。", "ファイル読み込みエラー", "", "")
            Exit Sub
        End If
        Try
            Dim data() As Byte = IO.File.ReadAllBytes(F)
            Dim recs As New List(Of String)
            Dim st As Integer = 0
            ' The loop runs to data.Length inclusive so the last record, which has no separator
            ' after it, is still flushed. With bytes r0 r1 S S S S r6: at i=2 it takes r0..r1,
            ' sets st=6 and jumps to i=6. At i=7 (=Length) it takes r6.
            For i As Integer = 0 To data.Length
                If i = data.Length OrElse (i + 3 < data.Length AndAlso data(i) = KUGIRI(0) AndAlso data(i + 1) = KUGIRI(1) _
                    AndAlso data(i + 2) = KUGIRI(2) AndAlso data(i + 3) = KUGIRI(3)) Then
                    ' A leading separator or two adjacent separators give an empty segment, which
                    ' is skipped and yields no record.
                    If i > st Then
                        Dim rec(i - st - 1) As Byte
                        Array.Copy(data, st, rec, 0, rec.Length)
                        recs.Add(PTS.RetCrypt(rec, True))
                    End If
                    st = i + 4
                    ' Adding 3 here plus the loop's own Next step moves i to the first byte after
                    ' the separator.
                    i = i + 3
                End If
            Next
            ' The original is renamed before any record is written, so Form1.SaveFile starts with
            ' F absent and gets the records in file order. A previous .old backup is replaced.
            If IO.File.Exists(F & ".old") Then IO.File.Delete(F & ".old")
            IO.File.Move(F, F & ".old")
            For Each rec As String In recs
                Form1.SaveFile(F, rec)
            Next
            PTS.ShowMsg(PTSClass.MsgType.Info, "変換終了です！(" & recs.Count & "件)", "旧データ→区切りなしへ", "", "")
        Catch ex As Exception
            ' A failure after the Move leaves the original data in F & ".old".
            PTS.ShowMsg(PTSClass.MsgType.Err, ex.ToString, "変換エラーです！", "", "")
        End Try
    End Sub
End Class
