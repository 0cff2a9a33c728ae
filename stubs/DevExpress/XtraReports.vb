' Stand-in for DevExpress DevExpress.XtraReports (+ .UI): the report, its bands and report controls.
Imports System.Collections.ObjectModel
Imports System.Drawing.Printing
Imports DevExpress.Utils
Imports DevExpress.XtraPrinting

Namespace DevExpress.XtraReports

    Public Enum ScriptLanguage
        CSharp
        VisualBasic
        JScript
    End Enum

End Namespace

Namespace DevExpress.XtraReports.UI

    Public Enum BandKind
        None
        TopMargin
        ReportHeader
        PageHeader
        GroupHeader
        Detail
        DetailReport
        GroupFooter
        ReportFooter
        PageFooter
        BottomMargin
        SubBand
    End Enum

    Public Enum XRColumnSortOrder
        None
        Ascending
        Descending
    End Enum

    Public Enum SnappingMode
        None
        SnapLines
        SnapToGrid
        SnapLinesAndSnapToGrid
    End Enum

    Public Enum SummaryFunc
        Sum
        Avg
        Count
        Min
        Max
    End Enum

    Public Enum SummaryRunning
        None
        Group
        Page
        Report
    End Enum

    Public Class StylePriority
        Public Property UseBackColor As Boolean
        Public Property UseBorders As Boolean
        Public Property UseFont As Boolean
        Public Property UseForeColor As Boolean
        Public Property UsePadding As Boolean
        Public Property UseTextAlignment As Boolean
    End Class

    Public Class XRBinding
        Public Sub New(propertyName As String, dataSource As Object, dataMember As String)
            Me.New(propertyName, dataSource, dataMember, "")
        End Sub

        Public Sub New(propertyName As String, dataSource As Object, dataMember As String, formatString As String)
            Me.PropertyName = propertyName
            Me.DataSource = dataSource
            Me.DataMember = dataMember
            Me.FormatString = formatString
        End Sub

        Public ReadOnly Property PropertyName As String
        Public ReadOnly Property DataSource As Object
        Public ReadOnly Property DataMember As String
        Public ReadOnly Property FormatString As String
    End Class

    Public Class XRBindingCollection
        Inherits Collection(Of XRBinding)

        Public Overloads Sub Add(propertyName As String, dataSource As Object, dataMember As String)
            Add(New XRBinding(propertyName, dataSource, dataMember))
        End Sub

        Public Overloads Sub Add(propertyName As String, dataSource As Object, dataMember As String, formatString As String)
            Add(New XRBinding(propertyName, dataSource, dataMember, formatString))
        End Sub

        Public Sub AddRange(bindings As XRBinding())
            For Each b As XRBinding In bindings
                Add(b)
            Next
        End Sub
    End Class

    Public Class XRControlCollection
        Inherits Collection(Of XRControl)

        Public Sub AddRange(controls As XRControl())
            For Each c As XRControl In controls
                Add(c)
            Next
        End Sub
    End Class

    Public Class XRControl
        Inherits Component

        Public Property BackColor As Color = Color.Transparent
        Public Property Borders As BorderSide
        Public ReadOnly Property Controls As New XRControlCollection()
        Public ReadOnly Property DataBindings As New XRBindingCollection()
        Public Property Font As Font
        Public Property ForeColor As Color = Color.Black
        Public Property Height As Integer
        Public Property HeightF As Single
        Public Property Location As Point
        Public Property LocationF As PointF
        Public Property LocationFloat As PointFloat
        Public Property Multiline As Boolean
        Public Property Name As String = ""
        Public Property Padding As PaddingInfo
        Public Property Size As Size
        Public Property SizeF As SizeF
        Public ReadOnly Property StylePriority As New StylePriority()
        Public Property Text As String = ""
        Public Property TextAlignment As TextAlignment
        Public Property Visible As Boolean = True
        Public Property Width As Integer
        Public Property WordWrap As Boolean = True

        Public Event BeforePrint As PrintEventHandler

        Protected Overridable Sub OnBeforePrint(e As PrintEventArgs)
            RaiseEvent BeforePrint(Me, e)
        End Sub
    End Class

    Public Class XRSummary
        Public Property FormatString As String = ""
        Public Property Func As SummaryFunc
        Public Property Running As SummaryRunning
    End Class

    Public Class XRLabel
        Inherits XRControl

        Public ReadOnly Property Summary As New XRSummary()

        Public Sub SendToBack()
        End Sub
    End Class

    Public Class XRTableCell
        Inherits XRLabel
    End Class

    Public Class XRTableCellCollection
        Inherits Collection(Of XRTableCell)
    End Class

    Public Class XRTableRow
        Inherits XRControl

        Public ReadOnly Property Cells As New XRTableCellCollection()
    End Class

    Public Class XRTableRowCollection
        Inherits Collection(Of XRTableRow)
    End Class

    Public Class XRTable
        Inherits XRControl

        Public ReadOnly Property Rows As New XRTableRowCollection()
    End Class

    Public Class XRPanel
        Inherits XRControl
    End Class

    Public Class XRSubreport
        Inherits XRControl

        Public Property ReportSource As XtraReport
    End Class

    Public Class XRBarCode
        Inherits XRControl

        Public Property [Module] As Single = 2.0F
        Public Property Symbology As DevExpress.XtraPrinting.BarCode.BarCodeGeneratorBase = New DevExpress.XtraPrinting.BarCode.UPCAGenerator()
    End Class

    Public Class WinControlContainer
        Inherits XRControl

        Public Property WinControl As Control
    End Class

    ' Bands

    Public Class Band
        Inherits XRControl

        Public Overridable ReadOnly Property Kind As BandKind
            Get
                Return BandKind.None
            End Get
        End Property
    End Class

    Public Class BandCollection
        Inherits Collection(Of Band)

        Default Public Overloads ReadOnly Property Item(kind As BandKind) As Band
            Get
                Return Me.FirstOrDefault(Function(b) b.Kind = kind)
            End Get
        End Property

        Public Sub AddRange(bands As Band())
            For Each b As Band In bands
                Add(b)
            Next
        End Sub
    End Class

    Public Class TopMarginBand
        Inherits Band

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.TopMargin
            End Get
        End Property
    End Class

    Public Class BottomMarginBand
        Inherits Band

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.BottomMargin
            End Get
        End Property
    End Class

    Public Class ReportHeaderBand
        Inherits Band

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.ReportHeader
            End Get
        End Property
    End Class

    Public Class ReportFooterBand
        Inherits Band

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.ReportFooter
            End Get
        End Property
    End Class

    Public Class PageHeaderBand
        Inherits Band

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.PageHeader
            End Get
        End Property
    End Class

    Public Class DetailBand
        Inherits Band

        Public Property Expanded As Boolean = True

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.Detail
            End Get
        End Property
    End Class

    Public Class GroupField
        Public Sub New(fieldName As String, sortOrder As XRColumnSortOrder)
            Me.FieldName = fieldName
            Me.SortOrder = sortOrder
        End Sub

        Public ReadOnly Property FieldName As String
        Public ReadOnly Property SortOrder As XRColumnSortOrder
    End Class

    Public Class GroupFieldCollection
        Inherits Collection(Of GroupField)
    End Class

    Public Class GroupHeaderBand
        Inherits Band

        Public ReadOnly Property GroupFields As New GroupFieldCollection()
        Public Property RepeatEveryPage As Boolean

        Public Overrides ReadOnly Property Kind As BandKind
            Get
                Return BandKind.GroupHeader
            End Get
        End Property
    End Class

    ' Report

    Public Class ReportDesignerOptions
        Public Property ShowExportWarnings As Boolean = True
        Public Property ShowPrintingWarnings As Boolean = True
    End Class

    Public Class DefaultPrinterSettingsUsing
        Public Property UseMargins As Boolean
    End Class

    Public Class XtraReportBase
        Inherits Band

        Public Property DataMember As String = ""
        Public Property DataSource As Object
    End Class

    Public Class XtraReport
        Inherits XtraReportBase

        Public ReadOnly Property Bands As New BandCollection()
        Public ReadOnly Property DefaultPrinterSettingsUsing As New DefaultPrinterSettingsUsing()
        Public ReadOnly Property DesignerOptions As New ReportDesignerOptions()
        Public Property Margins As New Margins(100, 100, 100, 100)
        Public Property PageHeight As Integer = 1100
        Public Property PageWidth As Integer = 850
        Public Property PaperKind As PaperKind = PaperKind.Letter
        Public ReadOnly Property PrintingSystem As New PrintingSystem()
        Public Property ScriptLanguage As ScriptLanguage
        Public Property ShowPrintMarginsWarning As Boolean = True
        Public Property ShowPrintStatusDialog As Boolean = True
        Public Property SnapGridSize As Single
        Public Property SnapToGrid As Boolean = True
        Public Property SnappingMode As SnappingMode
        Public Property Version As String = ""

        Public Sub CreateDocument()
        End Sub

        Public Sub Print()
        End Sub

        Public Sub ShowPreview()
        End Sub

        Public Sub ShowRibbonPreview()
        End Sub

        Public Sub ShowRibbonPreviewDialog()
        End Sub
    End Class

End Namespace
