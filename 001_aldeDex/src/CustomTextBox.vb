' Subclasses TextBox to watch incoming window messages. When the IME commits text, the reading of
' the result is read through Imm32. When a printable character arrives with the IME closed, that
' character is taken instead. Either text goes through OnKanaCommited, which keeps only half-width
' katakana and digits and raises KanaCommitted. A handler that sets Cancel keeps the message from
' the base TextBox.
Imports System.Runtime.InteropServices   ' DllImportで必要です.
Imports System.Text              ' StringBuilderを使用するのに必要です
Imports System.Text.RegularExpressions   ' 正規表現クラスを扱う場合に必要です.

Public Class CustomTextBox
    Inherits System.Windows.Forms.TextBox

    ''' <summary>値を確定した時のイベント</summary>
    Public Event KanaCommitted(ByVal e As KanaEventArgs)

    ' メッセージ定数(WM_IME_COMPOSITION、WM_CHAR及びGCS_RESULTREADSTR)の定義.
    Private Const WM_IME_COMPOSITION As Integer = &H10F, WM_CHAR As Integer = &H102, GCS_RESULTREADSTR As Integer = &H200

    ' Importしたメソッド.
    Private Declare Function ImmGetContext Lib "Imm32.dll" Alias "ImmGetContext" (ByVal hWnd As IntPtr) As IntPtr
    Private Declare Function ImmReleaseContext Lib "Imm32.dll" Alias "ImmReleaseContext" (ByVal hWnd As IntPtr, ByVal hIMC As IntPtr) As Integer
    Private Declare Function ImmGetCompositionString Lib "Imm32.dll" Alias "ImmGetCompositionString" (ByVal hIMC As IntPtr, ByVal dwIndex As Integer, ByVal lpBuf As StringBuilder, ByVal dwBufLen As Integer) As Integer
    Private Declare Function ImmGetOpenStatus Lib "Imm32.dll" Alias "ImmGetOpenStatus" (ByVal hIMC As IntPtr) As Integer

    ''' <summary>キャンセル</summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Shared by both branches; it stays False for other messages, so those always reach the
        ' base class.
        Dim bCancel As Boolean = False

        Select Case m.Msg
            Case WM_IME_COMPOSITION
                Dim sBuff As String = ""
                ' 入力コンテキスト・ハンドルを取得します.
                Dim hContext As IntPtr = ImmGetContext(Me.Handle)
                Try
                    ' 変換結果文字列を取得するために必要なバッファ長を取得します.
                    Dim iLen As Integer = ImmGetCompositionString(hContext, GCS_RESULTREADSTR, Nothing, 0)
                    ' 変換確定した文字列を取得します.
                    If iLen > 0 Then
                        Dim sb As New StringBuilder(iLen)
                        ImmGetCompositionString(hContext, GCS_RESULTREADSTR, sb, iLen)
                        sBuff = sb.ToString()
                        ' サロゲートペアの対策として、長さが合致しない場合は切り捨て
                        If sBuff.Length > iLen Then sBuff = sBuff.Substring(0, iLen)
                        Dim e As New KanaEventArgs(sBuff, bCancel)
                        OnKanaCommited(e)
                        ' Copying Cancel back lets the handler decide whether the message is
                        ' passed on below.
                        bCancel = e.Cancel
                    End If
                Finally
                    ImmReleaseContext(Me.Handle, hContext)
                End Try

            Case WM_CHAR
                ' サロゲートペアを半角カナと勘違いしないための対策
                ' 入力コンテキスト・ハンドルを取得します.
                Dim hContext As IntPtr = ImmGetContext(Me.Handle)
                Try
                    ' A zero open status means the IME is off, so the character was typed
                    ' directly; with the IME on, nothing is reported here.
                    If ImmGetOpenStatus(hContext) = 0 Then
                        ' アルファベットや数字の場合、お知らせする
                        If m.WParam.ToInt32 >= 32 Then
                            Dim e As New KanaEventArgs(Chr(m.WParam.ToInt32), bCancel)
                            OnKanaCommited(e)
                            bCancel = e.Cancel
                        End If
                    End If
                Finally
                    ImmReleaseContext(Me.Handle, hContext)
                End Try
        End Select
        ' Skipping the base call means the TextBox never handles the cancelled message.
        If Not bCancel Then
            MyBase.WndProc(m)
        End If

    End Sub

    ''' <summary>半角カナ・数字のみ</summary>
    Protected Overridable Sub OnKanaCommited(ByVal e As KanaEventArgs)
        ' Null or empty text skips filtering, but the event is still raised. Example: "ｱa1"
        ' becomes "ｱ1" because "a" matches neither class; only e.Kana changes, not the message
        ' itself.
        If Not String.IsNullOrEmpty(e.Kana) Then
            ' 半角ｶﾅor半角数字
            e.Kana = GetMatchRegexString(e.Kana, "[ｦ-ﾟ]|[0-9]")
        End If
        RaiseEvent KanaCommitted(e)
    End Sub

    ''' <summary>正規表現によってチェックを行い、一致した文字だけの文字列を返します.</summary>
    Private Shared Function GetMatchRegexString(ByVal target As String, ByVal pattern As String) As String
        ' An empty pattern keeps every character, matching how IsMatchRegexPattern treats it.
        If pattern = String.Empty Then
            Return target
        Else
            Dim result As String = String.Empty
            With target
                For i As Integer = 0 To .Length - 1
                    Dim c As Char = .Chars(i)
                    If IsMatchRegexPattern(c, pattern) Then
                        ' Each character is tested alone, so only single-character alternatives in
                        ' the pattern can match.
                        result += c
                    End If
                Next
            End With
            Return result
        End If
    End Function
    Private Shared Function IsMatchRegexPattern(ByVal target As Char, ByVal pattern As String) As Boolean
        If pattern <> String.Empty AndAlso Not Regex.IsMatch(target, pattern) Then
            Return False
        End If
        Return True
    End Function


End Class
