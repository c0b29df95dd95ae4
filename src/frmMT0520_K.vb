' Declares part of a Windows Forms form class: disposal of its designer components, its button and
' label fields, and private constants and flags for the screen's state. The control fields, the
' connection state and the XML settings object are declared here but never assigned.
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMT0520_K
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only on an explicit Dispose call with a container present; on
        ' the finalizer path (disposing False) only the base class runs.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs in every case, after the component container has been released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so handler methods can attach to it through Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents btn09 As System.Windows.Forms.Button
    Friend WithEvents btn07 As System.Windows.Forms.Button
    Friend WithEvents btn05 As System.Windows.Forms.Button
    Friend WithEvents btn04 As System.Windows.Forms.Button
    Friend WithEvents btn01 As System.Windows.Forms.Button
    Friend WithEvents btn02 As System.Windows.Forms.Button
    Friend WithEvents btn03 As System.Windows.Forms.Button
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents btn10 As System.Windows.Forms.Button
    Friend WithEvents lbl08 As System.Windows.Forms.Label
    Friend WithEvents btn08 As System.Windows.Forms.Button
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label

#Region " 変数宣言 "
    ''' <summary>
    ''' The path begins with a backslash, so it gives a full path only when appended to a base
    ''' folder.
    ''' </summary>
    Private Const C_FILE_MyXML As String = "\INI\MT0520_予約入力.xml"

    Public gudtMyIni As HandyIni

    ''' <summary>
    ''' The values skip 2, 4, 10 and 14 to 16, so every constant is distinct within 1 to 17.
    ''' </summary>
    Private Const F終了 As Integer = 1
    Private Const F中止 As Integer = 3
    Private Const F取込HT As Integer = 5
    Private Const F全部門 As Integer = 6
    Private Const F商品選択 As Integer = 7
    Private Const F削除 As Integer = 8
    Private Const F値引 As Integer = 9
    Private Const F_CSV As Integer = 11
    Private Const F実行 As Integer = 12
    Private Const F担当 As Integer = 13
    Private Const F設定 As Integer = 17

    Private mblnChk_Cancel As Boolean

    Private mblnERR_On As Boolean
    Private mblnFlgUpKey As Boolean

    Private mXml画面定義 As XmlData
    Private mIniCnnState As ConnectionState
    Dim mblnNextMRow As Boolean
    Dim mblnFlgMrsNG As Boolean
    Dim mblnNextJAN As Boolean

#End Region

End Class
