' Holds the designer-generated declarations of the main form: its disposal logic, its progress
' bar, button, panel, group box, check box and text box controls, and private fields for serial
' exchange state such as send and receive buffers, response flags, counters and device instances.
' Dispose frees the component container only on an explicit dispose, then always hands off to the
' base form.
Option Explicit On

Imports System.Threading
Imports System.IO.Ports
Imports System.Management
Imports System.IO
Imports System.ComponentModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the component container
        ' throws.
        Try
            ' When disposing is False, the managed component container is left alone, and only the
            ' base class cleanup runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tspbMain As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnChangePassword As System.Windows.Forms.Button
    Friend WithEvents pnlRloaderCmd As System.Windows.Forms.Panel
    Friend WithEvents pnlConfigCmd As System.Windows.Forms.Panel
    Friend WithEvents pnlPIDCmd As System.Windows.Forms.Panel
    Friend WithEvents grpSuffix As System.Windows.Forms.GroupBox
    Friend WithEvents chkReadRecord As System.Windows.Forms.CheckBox
    Friend WithEvents txtSuffix As System.Windows.Forms.TextBox
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlBottomRight As System.Windows.Forms.Panel
    Friend WithEvents chkMust As System.Windows.Forms.CheckBox

    Private RecStr As String     '受信データ（文字列）
    Private ResStr As String     '送信⇒応答値（文字列）格納
    Private SendBuf() As Byte    '送信バッファ
    Private RecvBuf() As Byte    '受信バッファ
    ''' <summary>
    ''' VB declares the upper bound, so this buffer has 512 bytes, indices 0 through 511.
    ''' </summary>
    Private EPBin(511) As Byte      '改造設定バイナリファイル内容を取得する。
    Private EPBinaryWriter As BinaryWriter
    Private resp As Boolean         '応答の有無を格納
    Private resFail As Boolean      '通信が不能な時に結果が True
    Private RecvBuf_p As Integer    '受信ポインタ
    Private RecvBuf_r As Integer    '受信カウント

    Private Delim As Integer    '最終送信データで ETX・SUM の前に，デリミタを入れるかどうか

    'COM状況確認スレッド
    Private m_COMCheckThread As Thread
    Private m_Serial As SerialPort '交信用インスタンス

    ''' <summary>
    ''' R2 and R3 are two separate references of the same form type, frmTOX, while R1 is frmOXY.
    ''' </summary>
    Private R1 As frmOXY
    Private R2 As frmTOX
    Private R3 As frmTOX

    '9000クラスのインスタンス。この変数を通して交信する。
    Private Device As cls9000

    'マスタ（自）9000クラスのインスタンス。
    Private DeviceMaster As cls9000

    Private RepeatCnt As Integer            'リピートファイル送信時のカウンタ
    Private sendType As Integer
    Private doNot As Boolean
    Private FcInx As Integer

    '送信状況をダンプする場合に使います。
    Private Dumps As DumpBuf
    Private DumpStr As String

    Private EFCount As Integer  'ErrMsgFileのレコード数

#Region "設定モード関連メソッド"

    Private m_ZZcnt As Integer
#End Region


End Class
