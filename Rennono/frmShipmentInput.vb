' Partial Windows Form that holds grid column fields, helper instances and per-form shipment,
' package and detail objects; the constructor builds the designer controls and Dispose releases
' the designer component container before the base form disposes.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmShipmentInput
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dgvItemCol06 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvItemCol07 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvItemCol08 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvItemCol09 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PackageID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HideDtlID As System.Windows.Forms.DataGridViewTextBoxColumn

#Region "  Contants  "
    Dim comFun As clsCommonFuntions = New clsCommonFuntions
    Dim clsEC As clsErrorCheck = New clsErrorCheck
    Dim strEmailFlag As String
    'Add SHIPMENT_ID Field
    Dim intShipmentID As Integer
    Dim blnIsFirstLoading As Boolean
#End Region

#Region "  Variable  "
    ''' <summary>
    ''' Each form instance creates its own shipment, package and detail objects at construction;
    ''' Friend lets other code in the assembly read them.
    ''' </summary>
    Friend mobjShipment As clsShipment = New clsShipment
    Friend mobjPackage As clsPackage = New clsPackage
    Friend mobjDetail As clsDetail = New clsDetail
    Dim blnTransmitted As Boolean
    ''' <summary>
    ''' Starts empty rather than Nothing, so it can be added to without a null check.
    ''' </summary>
    Dim lstPrePckNo As List(Of String) = New List(Of String)
    ' Storing at least one PackageNo change
    Dim strSearchConsigneeName As String = ""
    ' Storing Name value on searching consignee field
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, or the WithEvents control fields stay Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, and only if the designer
            ' created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base Dispose still runs if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
