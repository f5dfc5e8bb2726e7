Option Strict Off
Option Explicit On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports eSecurity
Partial Public Class frmMainUpdate
    Inherits System.Windows.Forms.Form
#Region "Desing"
#End Region


End Class
