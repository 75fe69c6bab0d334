''' <summary>
''' The wait dialog that forms show (Show, then Refresh by hand) while a long task blocks the UI
''' thread, and close when it ends. StatusMes replaces the message it shows.
''' </summary>
Public Class Waitdialog

    Public Property StatusMes() As String
        Get
            Return lblStatus.Text
        End Get
        Set(ByVal value As String)
            lblStatus.Text = value
        End Set
    End Property

End Class
