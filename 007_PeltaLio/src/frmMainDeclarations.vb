Option Explicit On
Option Strict On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "  Declarations ------------------------------------------------------"

#End Region

End Class
