' Shared settings and values for the server: integer delimiter codes, a line-feed-based send
' terminator, one shared PTSClass instance, this host's IP address, and paths for the application
' folder, daily log file and settings file. All of these are set once, when the module's fields
' initialize, and are not recomputed afterwards.
Option Explicit On 
Module pubModule

    '-----------------------------------------------------------------------------------

#Region "　変数宣言等"


    '============================================================================================================================
    '送信各種区切り(ESYS用)
    Public SUSER As String
    Public Const DATAKUGIRI As Integer = 7                                              '改行コード →→→ 2008/04/21 なぜ改行コードに「7」を指定してるんだ？
    Public Const GYOKUGIRI1 As Integer = 8                                              '業務 1
    Public Const GYOKUGIRI2 As Integer = 0                                              '業務 2
    Public Const GYOKUGIRI3 As Integer = 3                                              '業務 3
    Public Const GYOKUGIRI4 As Integer = 2                                              '業務 4

    ''2014/05/02　改行コードの追加=============================
    Public Const SENDKUGIRI As String = vbLf                                              '送信区切り(改行コード)

    ' ETX（データ終了）用
    '0x16             同期信号
    '0x0A             制御コード(0AH=LF、CRはC=0DH)
    '0x30, 0x30, 0x0A最終フレーム(データ終了だとフレーム数なし)
    Public Const SEND_ETX As String = SENDKUGIRI & "0" & SENDKUGIRI & "0" & SENDKUGIRI   '最終フレーム

    ''=========================================================

    '============================================================================================================================
    '  PTSコンポーネント用
    Public PTS As New PTSClass2005.PTSClass()

    '============================================================================================================================
    '  ログファイル出力関連
    Private myForm As Form                                                              '自分のフォームのオブジェクト

    ''' <summary>
    ''' Field initializers run in declaration order, so this array must stay above pubmyIP or
    ''' GetIPv4Address would receive Nothing.
    ''' </summary>
    Dim ipAdd As System.Net.IPAddress() = System.Net.Dns.GetHostAddresses( _
    System.Net.Dns.GetHostName())

    ''' <summary>
    ''' Takes the first IPv4 address the resolver lists, or the first address when there is none.
    ''' </summary>
    Public pubmyIP As String = GetIPv4Address(ipAdd)

    Private Function GetIPv4Address(ByVal addrs As System.Net.IPAddress()) As String
        For Each a As System.Net.IPAddress In addrs
            If a.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork Then
                Return a.ToString()
            End If
        Next
        Return addrs(0).ToString()
    End Function

    '============================================================================================================================
    Public AppPath As String = System.Windows.Forms.Application.StartupPath        'アプリケーションパス
    ''' <summary>
    ''' The yyMMdd stamp is fixed at initialization, so a process still running after midnight keeps
    ''' appending to the earlier day's file.
    ''' </summary>
    Public LogFile As String = AppPath & "\log_" & Now.ToString("yyMMdd") & ".txt"
    Public SetteiFile As String = AppPath & "\Settei.xml"
    ''' <summary>
    ''' Same fixed moment as LogFile, but with an eight-digit year.
    ''' </summary>
    Public strToday As String = Now.ToString("yyyyMMdd")

#End Region

End Module
