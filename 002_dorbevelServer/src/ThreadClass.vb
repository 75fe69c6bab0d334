''' <summary>
''' Runs Owner.ServeClient(Id) on a pool thread every SleepPeriod milliseconds until Cancel is
''' called. Owner must be set before Go.
''' </summary>
Public Class ThreadClass
    ' プロパティの宣言 
    ' スレットのID
    Public Id As Integer
    '停止時間（と言うかループ実行間隔）
    Public SleepPeriod As Integer
    '親フォーム
    Public Owner As Form1

    ' イベント宣言 
    'ADD　ワーカースレットのスレットクラス・スレッドオブジェクトを
    '      引数で受け取る（ジェネリック）
    Public OnWorkerStart As WorkerStart
    Public OnWorkerEnd As WorkerEnd
    Public Delegate Sub WorkerStart(ByVal workerObject As ThreadClass, ByVal workerThread As Threading.Thread)
    Public Delegate Sub WorkerEnd(ByVal workerObject As ThreadClass, ByVal workerThread As Threading.Thread)

    '先ずは単純なキャンセルフラグ(_で始まる名前はプライベートを表す習わし)
    Private _isCancelled As Boolean

    ' スレッド作成関数
    Public Sub Go()
        Dim X As New Threading.WaitCallback(AddressOf Start)
        Threading.ThreadPool.QueueUserWorkItem(X)
    End Sub

    ' スレット停止関数
    Public Sub StopThread()
        '自分がいなくなったらメインフォームが認識出来ないだろうから
        'イベント打つことで自分が停止したことを伝える
        If OnWorkerEnd IsNot Nothing Then
            ' Raises the end event on the caller's thread and leaves the loop running. Only Cancel
            ' ends it.
            OnWorkerEnd(Me, Threading.Thread.CurrentThread)
            Addlog("停止")
        End If
    End Sub

    'スレット処理
    Public Sub Start(ByVal state As Object)
        '始まりつげる合図をする
        Addlog("開始")
        If OnWorkerStart IsNot Nothing Then OnWorkerStart(Me, Threading.Thread.CurrentThread)

        'ループの始まり
        Do While True
            'キャンセルの時
            If Not _isCancelled Then
                ' Cancel is checked only before sleeping, so a Cancel during the sleep still
                ' allows one more ServeClient call.
                Threading.Thread.Sleep(SleepPeriod)
                'なんか処理する
                Owner.ServeClient(Id)
            Else
                Exit Do
            End If
            'ループの終わり
        Loop
    End Sub

    ' キャンセルメソッド
    Public Sub Cancel()
        _isCancelled = True
    End Sub

    Public Sub Addlog(ByVal buf As String)
        Owner.ADDtoLOG("[ID:" & Me.Id.ToString & " ｽﾚｯﾄﾞ：" & Threading.Thread.CurrentThread.GetHashCode.ToString & "]" & buf)
    End Sub

End Class
