' Stand-in for the third-party Excel template report engine AdvanceSoftware.VBReport7, which
' cannot be had here: only the members this program calls, doing the work through NPOI.
' Each page is a copy of a template sheet; Cell finds the cell that holds a "**marker" on the
' page and writes at an offset from it; the finished workbook is the Document.
Imports System.IO
Imports NPOI.SS.UserModel

Namespace Global.AdvanceSoftware.VBReport7

    Public Enum ErrorNo
        NoError = 0
        MarkerNotFound = 1
    End Enum

    ''' <summary>Values as NPOI's BorderStyle.</summary>
    Public Enum BorderStyle
        Thin = 1
    End Enum

    ''' <summary>Values as NPOI's IndexedColors.</summary>
    Public Enum xlColor
        Black = 8
    End Enum

    Public MustInherit Class ReportBase
        Implements IDisposable

        Public FileName As String
        Public ErrorNo As ErrorNo
        Public Document As IWorkbook
        Public ReadOnly Report As ReportControl
        Public ReadOnly Page As PageControl
        Friend Book As IWorkbook
        Friend Sheet As ISheet
        Friend Markers As Dictionary(Of String, ICell)
        Friend Styles As New Dictionary(Of String, ICellStyle)
        Friend Templates As Integer

        Protected Sub New()
            Report = New ReportControl(Me)
            Page = New PageControl(Me)
        End Sub

        ''' <summary>The cell dx columns right of and dy rows below the marker on the current page.</summary>
        Public Function Cell(marker As String, Optional dx As Integer = 0, Optional dy As Integer = 0) As ReportCell
            Dim c As ICell = Nothing
            If Not Markers.TryGetValue(marker, c) Then
                ErrorNo = ErrorNo.MarkerNotFound
                Return New ReportCell(Me, Nothing)
            End If
            Dim r As IRow = If(Sheet.GetRow(c.RowIndex + dy), Sheet.CreateRow(c.RowIndex + dy))
            Dim t As ICell = r.GetCell(c.ColumnIndex + dx)
            If t Is Nothing Then
                t = r.CreateCell(c.ColumnIndex + dx)
                t.CellStyle = c.CellStyle
            End If
            Return New ReportCell(Me, t)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ReportControl
        Private ReadOnly x As ReportBase

        Friend Sub New(report As ReportBase)
            x = report
        End Sub

        Public Sub Start()
        End Sub

        ''' <summary>Reads the template workbook FileName.</summary>
        Public Sub File()
            Using fs As FileStream = IO.File.OpenRead(x.FileName)
                x.Book = WorkbookFactory.Create(fs)
            End Using
            x.Templates = x.Book.NumberOfSheets
        End Sub

        ''' <summary>Drops the template sheets, leaving the pages, if any, as the Document.</summary>
        Public Sub [End]()
            For i As Integer = 1 To x.Templates
                x.Book.RemoveSheetAt(0)
            Next
            x.Templates = 0
            If x.Book.NumberOfSheets > 0 Then x.Book.SetActiveSheet(0)
            x.Book.GetCreationHelper().CreateFormulaEvaluator().EvaluateAll()
            x.Document = x.Book
        End Sub
    End Class

    Public Class PageControl
        Private ReadOnly x As ReportBase
        Private _template As String

        Friend Sub New(report As ReportBase)
            x = report
        End Sub

        ''' <summary>Starts a page: a copy of the template sheet sheetName, its markers taken out.</summary>
        Public Sub Start(sheetName As String, pageRange As String)
            _template = sheetName
            Dim template As ISheet = x.Book.GetSheet(sheetName)
            x.Sheet = x.Book.CloneSheet(x.Book.GetSheetIndex(sheetName))
            ' NPOI's copy of an .xlsx sheet leaves out the page setup.
            x.Sheet.PrintSetup.Landscape = template.PrintSetup.Landscape
            x.Sheet.PrintSetup.PaperSize = template.PrintSetup.PaperSize
            Name = TotalCount.ToString
            x.Markers = New Dictionary(Of String, ICell)
            For Each row As IRow In x.Sheet
                For Each c As ICell In row
                    If c.CellType = CellType.String AndAlso c.StringCellValue.StartsWith("**") Then
                        x.Markers(c.StringCellValue) = c
                        c.SetBlank()
                    End If
                Next
            Next
        End Sub

        Public Sub [Next](copyFormat As Boolean)
            Start(_template, "")
        End Sub

        Public Sub Repeat(count As Integer)
        End Sub

        Public Sub [End]()
        End Sub

        ''' <summary>The current page's sheet name, made unique.</summary>
        Public WriteOnly Property Name As String
            Set(value As String)
                Dim n As String = value
                Dim k As Integer = 1
                While x.Book.GetSheetIndex(n) >= 0
                    k += 1
                    n = value & "(" & k & ")"
                End While
                x.Book.SetSheetName(x.Book.GetSheetIndex(x.Sheet), n)
            End Set
        End Property

        Public ReadOnly Property TotalCount As Integer
            Get
                Return x.Book.NumberOfSheets - x.Templates
            End Get
        End Property
    End Class

    ''' <summary>A cell found by Cell; it is its own Attr.</summary>
    Public Class ReportCell
        Private ReadOnly _report As ReportBase
        Private ReadOnly _cell As ICell

        Friend Sub New(report As ReportBase, cell As ICell)
            _report = report
            _cell = cell
        End Sub

        Public WriteOnly Property Value As Object
            Set(v As Object)
                If _cell Is Nothing Then Return
                If TypeOf v Is String OrElse Not IsNumeric(v) Then
                    _cell.SetCellValue(CStr(v))
                Else
                    _cell.SetCellValue(CDbl(v))
                End If
            End Set
        End Property

        Public ReadOnly Property Attr As ReportCell
            Get
                Return Me
            End Get
        End Property

        Public WriteOnly Property Format As String
            Set(f As String)
                Restyle("F" & f, Sub(s) s.DataFormat = _report.Book.CreateDataFormat().GetFormat(f))
            End Set
        End Property

        Public Sub LineBottom(style As BorderStyle, color As xlColor)
            Restyle("B" & style & "," & color, Sub(s)
                                                    s.BorderBottom = CType(style, NPOI.SS.UserModel.BorderStyle)
                                                    s.BottomBorderColor = color
                                                End Sub)
        End Sub

        ' One new style per template style and change: a workbook holds only so many styles.
        Private Sub Restyle(change As String, apply As Action(Of ICellStyle))
            If _cell Is Nothing Then Return
            Dim key As String = _cell.CellStyle.Index & change
            Dim s As ICellStyle = Nothing
            If Not _report.Styles.TryGetValue(key, s) Then
                s = _report.Book.CreateCellStyle()
                s.CloneStyleFrom(_cell.CellStyle)
                apply(s)
                _report.Styles(key) = s
            End If
            _cell.CellStyle = s
        End Sub
    End Class

End Namespace

Namespace Global.AdvanceSoftware.VBReport7.Xls
    ''' <summary>A report on an .xls template.</summary>
    Public Class XlsReport
        Inherits ReportBase
    End Class
End Namespace

Namespace Global.AdvanceSoftware.VBReport7.Xlsx
    ''' <summary>A report on an .xlsx template.</summary>
    Public Class XlsxReport
        Inherits ReportBase
    End Class
End Namespace
