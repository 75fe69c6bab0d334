''' <summary>
''' The work guide (作業案内) that MDIMain_Load opens as its first MDI child. It only shows the
''' order of the jobs on the menu; its designer holds the text.
''' </summary>
Public Class frmInfomation

End Class
