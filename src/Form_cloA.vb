' Declares the controls of a form built around a grid with text and check-box columns, a copy,
' paste and clear context menu, and a group box, plus a clo_calc instance and public fields for
' position, drawing and file data. The constructor runs InitializeComponent before anything
' touches these controls, and Dispose releases the component container before the base form.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Console
Imports System.Math
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class Form_cloA
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents コピーStrip_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 貼り付けStrip_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 選択消去Strip_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全消去Strip_3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

    Dim CALC As New clo_calc

    ''' <summary>
    ''' Each As clause types every name listed before it, so Version, Po and X1 through Y1 are all
    ''' Object and only Z1 is Single.
    ''' </summary>
    Public Version, Po As Object, P1 As String, X1, Yo, Xo, Zo, Y1 As Object, Z1 As Single

    Public PathName As String, setErr1 As Integer, setErr2 As Integer, EXEName As String

    Public ACADVer As String, DwgName As String, FileName As String
    Private Chek_1 As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose, not during finalization, and
            ' only when a container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
