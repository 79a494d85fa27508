' The partial form class declares the main window's designer-managed controls, plus public arrays
' that hold groups of labels, buttons and group boxes. It also holds single pattern-graph labels,
' a private image and a page-count constant. Dispose releases the designer's component container
' and then hands off to the base form's disposal.
Imports System.Runtime.InteropServices
Imports System.Threading
Imports MeldeBex.CommUnit

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainDisp
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if releasing the components throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), not
            ' during finalization; the Nothing check covers a form whose designer created no
            ' container components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base disposal always runs last, releasing the child controls and the window handle.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, Handles clauses can bind to their events, and
    ''' assigning a new control to a field moves those bindings to it.
    ''' </summary>
    Friend WithEvents ToolStripdownload As System.Windows.Forms.ToolStripButton
    Friend WithEvents timetanilbl As System.Windows.Forms.Label
    Friend WithEvents DataClearRToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatuscom As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatuskikino As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusspeed As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusbit_parity As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusstopbit As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusprotocol As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cominfo_but As System.Windows.Forms.Button
    Friend WithEvents offlinebut As System.Windows.Forms.Button
    Friend WithEvents comgrb As System.Windows.Forms.GroupBox
    Friend WithEvents aboutcom_but As System.Windows.Forms.Button
    Friend WithEvents SensorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusonline As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents repeatnotxb As System.Windows.Forms.Label
    Friend WithEvents repeatnolbl As System.Windows.Forms.Label
    Friend WithEvents Iholdlbl As System.Windows.Forms.Label
    Friend WithEvents hblbl As System.Windows.Forms.Label
    Friend WithEvents GrBox_ComState As System.Windows.Forms.GroupBox
    Friend WithEvents LblComState As System.Windows.Forms.Label
    Friend WithEvents BtnComState As System.Windows.Forms.Button
    Friend WithEvents uploadlbl As System.Windows.Forms.Label
    Friend WithEvents lblmError As System.Windows.Forms.Label
    Friend WithEvents CommunincationErrorInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' These two fields lack WithEvents, so their events can be hooked only through AddHandler.
    ''' </summary>
    Friend lblWait As System.Windows.Forms.Label
    Friend pnlIddle As System.Windows.Forms.Panel

    ''' <summary>
    ''' These arrays are declared without a size, so they stay Nothing until assigned or ReDim'd,
    ''' and indexing them earlier throws.
    ''' </summary>
    Public Textbox_File() As Label           'ファイルラベル
    Public BCSBut() As Button                'BCSボタン
    Public BCSText() As Label                'BCSテキスト
    Public BCSLbl() As Label                 'BCSラベル
    Public tabgrb() As GroupBox              'タブグループ
    Public PT_Max As Label                   'パターングラフ表示用
    Public PT_Min As Label
    Public PT_SV As Label
    Public PT_Time As Label
    Public PT_Wait As Label
    Public Step_lbl() As Label
    Public ziku_lbl() As Label
    Public Label_Comm() As Label            'タイトルコメントラベル
    ''' <summary>
    ''' This image is reachable only inside this class.
    ''' </summary>
    Private prtGamen As System.Drawing.Image

    ''' <summary>
    ''' The value is fixed at 1 at compile time.
    ''' </summary>
    Private Const MAX_PAGE_COUNT As Integer = 1
End Class
