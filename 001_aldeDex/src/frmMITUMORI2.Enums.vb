' Declares two private enums nested in the partial form class; explicit member values stay fixed
' even if declarations are reordered.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports PTSClass
Partial Public Class frmMITUMORI2
   Inherits System.Windows.Forms.Form
#Region "変数の定義"

   Private Enum PrtMode
      DATA = 0
      FOOTER = 1
      SPACE = 2
      HEADER = 3
      FINISH = 4
      START = 5
   End Enum

   Private Enum SetMode
      MITUMORI = 0
      ZMASTER = 1
      LIST = 2
   End Enum

#End Region

End Class
