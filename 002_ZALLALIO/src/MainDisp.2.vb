' Holds per-trace flag and value arrays for the form, builds its designer controls on
' construction, and releases the components container before base disposal.
Option Explicit On
Imports System.Runtime.InteropServices
Imports Nehan
Imports BarGraphLibrary

Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    Private Traceerrflg(95) As Boolean
    ''' <summary>
    ''' Upper bound 95 gives 96 entries, indices 0 to 95.
    ''' </summary>
    Private TraceExPV1(95), TraceExSV1(95), TraceExMV1(95) As Short
    Private TraceExPV2(95), TraceExSV2(95), TraceExMV2(95) As Short

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form の dispose をオーバーライドして、コンポーネント一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so base cleanup runs even if component disposal throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
