Imports System.Drawing
Imports System.Collections.Stack

Imports Ralvolix.Common

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで必要です。 "
#End Region

End Class
