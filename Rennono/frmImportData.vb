' Declares the disposal logic, control and data fields, working state and constructor of a Windows
' Forms form for importing data. The form has two DataGridViews, a layout DataSet with one
' DataTable, type and pattern combo boxes, a start-line NumericUpDown, a shipping-date picker and
' a BackgroundWorker. The shipment, package and detail objects are Friend, so other code in the
' assembly can reach them. The flags and counters below are state shared by the form's members.
Option Explicit On

Imports Microsoft.VisualBasic


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImportData
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, not during finalization,
            ' and is skipped while it is Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any Handles clause follows whatever control is
    ''' currently assigned to them.
    ''' </summary>
    Friend WithEvents lblGreen As System.Windows.Forms.Label
    Friend WithEvents lblPattern As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents LayoutDataSet As System.Data.DataSet
    Friend WithEvents LayoutItem As System.Data.DataTable
    Friend WithEvents grpBack As System.Windows.Forms.GroupBox
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents lbeLine As System.Windows.Forms.Label
    Friend WithEvents lblStartLine As System.Windows.Forms.Label
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents lblFile As System.Windows.Forms.Label
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents picYship As System.Windows.Forms.PictureBox
    Friend WithEvents picCats As System.Windows.Forms.PictureBox
    Friend WithEvents lblShipperTitle As System.Windows.Forms.Label
    Friend WithEvents lblShipper As System.Windows.Forms.Label
    Friend WithEvents llbMenuLink As System.Windows.Forms.LinkLabel
    Friend WithEvents nudStartLine As System.Windows.Forms.NumericUpDown
    Friend WithEvents dgvInputData As System.Windows.Forms.DataGridView
    Friend WithEvents dgvLayout As System.Windows.Forms.DataGridView
    Friend WithEvents grpBottom As System.Windows.Forms.GroupBox
    Friend WithEvents dtpShippingDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents GbProgress As System.Windows.Forms.GroupBox
    Friend WithEvents GrpMapping As System.Windows.Forms.GroupBox
    Friend WithEvents btnOutPutPattern As System.Windows.Forms.Button
    Friend WithEvents btnImportPattern As System.Windows.Forms.Button
    Friend WithEvents cmbPattern As System.Windows.Forms.ComboBox

    Private comFun As New clsCommonFuntions

    Private clsErrChk As New clsErrorCheck

    ''' <summary>
    ''' This array stays Nothing until it is given bounds, so code that reads it before then fails.
    ''' </summary>
    Dim strArray(,) As String

    Dim intIndexList As New List(Of Integer)
    Private blnUserDefinedPattern As Boolean

    Private intLeftRowCount As Integer
    Private intRightRowCount As Integer

    Private intInputFileLineCount As Integer

    Friend mobjShipment As New clsShipment '集計データ
    Friend mobjPackage As New clsPackage
    Friend mobjDetail As New clsDetail

    ''' <summary>
    ''' This flag starts as True.
    ''' </summary>
    Private blnGotoMemu As Boolean = True

    '2015.12.23 Pattern用データテーブル作成
    Private mdt As New DataTable


    ''' <summary>
    ''' This flag starts as False, so the pattern counts as unchanged until code sets it.
    ''' </summary>
    Private blnPtnChanged As Boolean = False

    ''' <summary>
    ''' 取込み項目の未選択チェック処理をスキップするフラグ
    ''' </summary>
    ''' <remarks></remarks>
    Private blnDeleteDateFormat As Boolean = False

    ''' <summary>
    ''' The constructor calls InitializeComponent, which fills the control fields, so they can be
    ''' used only after it returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
