Option Strict Off
Option Explicit On

Imports BarGraphLibrary
Imports Microsoft.Win32
Imports System.Threading


Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form
#Region "Windows デザイナで生成されたコード "
#End Region
End Class
