Imports Microsoft.Win32

Public Class ServerVUTests
    ''' <summary>
    ''' The registry key under HKLM that the updater reads; the tests delete or fill it to choose
    ''' the answer.
    ''' </summary>
    Private Const KEY As String = "SOFTWARE\ixvemex\patchUpdate"

    Private Function OpenUpdater() As serverVU.frmDownload
        Return Ui.Run(Function()
                          Dim f As New serverVU.frmDownload
                          f.Show()
                          Return f
                      End Function)
    End Function

    Private Function Click(f As Form, name As String) As String
        ' Finds the button by name anywhere in the form's controls and returns the text of the
        ' message its click shows.
        Dim ar = Ui.Start(Sub() CType(f.Controls.Find(name, True)(0), Button).PerformClick())
        Dim text As String = Ui.Answer()
        Ui.Finish(ar)
        Return text
    End Function

    <Fact>
    Public Sub DownloadWithoutKeyAnswersErr00AndCloseCloses()
        ' With no key, the download answers Err-00; Button2 must then dispose the form.
        Registry.LocalMachine.DeleteSubKeyTree(KEY, False)
        Dim f = OpenUpdater()
        Assert.StartsWith("Err-00", Click(f, "Button3"))
        Ui.Run(Sub() CType(f.Controls.Find("Button2", True)(0), Button).PerformClick())
        Assert.True(Ui.Run(Function() f.IsDisposed))
    End Sub

    <Fact>
    Public Sub DownloadWithKeyAndNoServiceAnswersErr01()
        Using k = Registry.LocalMachine.CreateSubKey(KEY)
            ' With the key holding a UIDesys value and no update service answering, the download
            ' gives Err-01.
            k.SetValue("UIDesys", New Byte() {70, 70, 70, 70, 70, 70, 70, 70, 1, 2})
        End Using
        Try
            Dim f = OpenUpdater()
            Assert.StartsWith("Err-01", Click(f, "Button3"))
            Ui.Run(Sub() f.Close())
        Finally
            ' The key is deleted even when the assertion fails, so no later test starts with it in
            ' place.
            Registry.LocalMachine.DeleteSubKeyTree(KEY, False)
        End Try
    End Sub
End Class
