' Holds the designer-declared part of a DevExpress form for entering a sale. It declares the
' controls (product, batch and customer search lookups, stock, bonus and discount boxes, an
' attributes grid), some form-level state, the constructor and Dispose. The constructor must call
' InitializeComponent before any control field is used, since those fields stay Nothing until
' then.
Imports DevExpress.XtraReports.UI
Imports System.Data.SqlClient
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class NewSalePharma
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers declared with Handles attach to these controls automatically once
    ''' InitializeComponent assigns them.
    ''' </summary>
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
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDiscRs As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SearchLookUpEditBatchNos As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents GridView2 As DevExpress.XtraGrid.Views.Grid.GridView

    Dim bDiscChanging As Boolean = False
    Public bViewMode As Boolean = False
    Public bConvertToSale As Boolean = False
    ''' <summary>
    ''' VoucherID, InvoiceID and CustomerCode start at -1 and the mode flags at False; the Public
    ''' ones can be set or read by code that creates this form.
    ''' </summary>
    Dim VoucherID As Long = -1
    Public InvoiceID As Long = -1
    Dim Query As String
    Dim DS As DataSet
    ''' <summary>
    ''' A new DBConn is created for every form instance during field initialization, before
    ''' InitializeComponent runs.
    ''' </summary>
    Dim dbCon As New DBConn
    Dim CustomerCode As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are freed only on explicit disposal, when disposing is True; the
        ' finalizer path skips them.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed in both cases so its own resources are released.
        MyBase.Dispose(disposing)
    End Sub
End Class
