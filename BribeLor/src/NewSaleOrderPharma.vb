' Windows Forms designer half of a DevExpress form: it declares the form's controls and state
' fields, and releases the component container when the form is disposed. The constructor runs the
' field initializers first and then InitializeComponent, which builds the controls into these
' WithEvents fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NewSaleOrderPharma
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose call, not from the finalizer. It
        ' is checked for Nothing because the container may never have been created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's cleanup runs on both paths, so it is never skipped.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach to these controls. Assigning a new
    ''' control to one of these fields moves the handlers onto the new control.
    ''' </summary>
    Friend WithEvents LinkLabel8 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel7 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel6 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel5 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel4 As System.Windows.Forms.LinkLabel
    Friend WithEvents btnShowVoucher As System.Windows.Forms.Button
    Friend WithEvents txtStockOnHand As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtBonus As System.Windows.Forms.TextBox
    Friend WithEvents lbBonus As System.Windows.Forms.Label
    Friend WithEvents GroupControlItemAttributes As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GridAttributes As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewAttributes As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemCalcEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCalcEdit
    Friend WithEvents RepositoryItemSpinEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemSpinEdit
    Friend WithEvents SearchLookUpEditProducts As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents SearchLookUpEdit1View As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lkpCustomers As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents btnConvertToSale As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDiscRs As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

    Dim bDiscChanging As Boolean = False

    Public bViewMode As Boolean = False
    Public bConertToSale As Boolean = False
    Public bShowSaleReturnButton As Boolean = True
    Public bReturnsRegister As Boolean = False
    Dim VoucherID As Int64 = -1
    Public InvoiceID As Int64 = -1
    Dim Query As String
    Dim DS As DataSet
    ''' <summary>
    ''' A new DBConn is built for each form instance, before InitializeComponent runs.
    ''' </summary>
    Dim dbCon As New DBConn
    Dim CustomerCode As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
