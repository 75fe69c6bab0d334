''' <summary>
''' Carries the text reported by CustomTextBox and a Cancel flag, both of which handlers may change
''' before the sender reads them back.
''' </summary>
Public Class KanaEventArgs
    Inherits EventArgs
    'メンバ変数
    Private _sKana As String
    Private _isCancel As Boolean

    ' コンストラクタ
    Public Sub New()

    End Sub

    ' パラメータ有りコンストラクタ
    Public Sub New(ByVal sKana As String, ByVal isCancel As Boolean)
        _sKana = sKana
        _isCancel = isCancel
    End Sub

    ' プロパティ
    Public Property Kana() As String
        Get
            Return _sKana
        End Get
        Set(ByVal value As String)
            _sKana = value
        End Set
    End Property

    ''' <summary>
    ''' Set to True in a KanaCommitted handler to keep the message from the base TextBox.
    ''' </summary>
    Public Property Cancel() As Boolean
        Get
            Return _isCancel
        End Get
        Set(ByVal Value As Boolean)
            _isCancel = Value
        End Set
    End Property

End Class
