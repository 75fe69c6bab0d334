''' <summary>
''' Class with an empty body; nothing here adds members or behavior.
''' </summary>
Public Class frmHOSEI

End Class
