' Stand-in for Excel's interop assembly: Excel, a host program, can't be had here and is not
' rebuilt. Only the members the export calls; the workbook work is handed to ClosedXML. A child
' process stands for Excel's own process, and Hwnd gives its id.
Imports ClosedXML.Excel

Public Enum XlLineStyle
    xlContinuous = 1
End Enum

Public Class Application
    Private ReadOnly excelProcess As Process = Process.Start(New ProcessStartInfo("sleep", "infinity") With {.UseShellExecute = False})

    Public ReadOnly Property Workbooks As New Workbooks()

    Public ReadOnly Property Hwnd As Integer
        Get
            Return excelProcess.Id
        End Get
    End Property

    ''' <summary>Excel's process is left running, as a hidden Excel is; the caller ends it.</summary>
    Public Sub Quit()
    End Sub
End Class

Public Class Workbooks
    Public Function Open(ByVal filename As String) As Workbook
        Return New Workbook(New XLWorkbook(filename))
    End Function
End Class

Public Class Workbook
    Private ReadOnly book As XLWorkbook

    Friend Sub New(ByVal book As XLWorkbook)
        Me.book = book
    End Sub

    Public ReadOnly Property Worksheets(ByVal index As Object) As Worksheet
        Get
            Return New Worksheet(book.Worksheet(CInt(index)))
        End Get
    End Property

    ''' <summary>With no format given, Excel writes the workbook's own format whatever the name ends with.</summary>
    Public Sub SaveAs(ByVal filename As Object)
        Using stream As New MemoryStream()
            book.SaveAs(stream)
            File.WriteAllBytes(CStr(filename), stream.ToArray())
        End Using
    End Sub

    ''' <summary>The export closes only after SaveAs, so nothing is left to save.</summary>
    Public Sub Close(Optional ByVal saveChanges As Object = Nothing)
        book.Dispose()
    End Sub
End Class

Public Class Worksheet
    Private ReadOnly sheet As IXLWorksheet

    Friend Sub New(ByVal sheet As IXLWorksheet)
        Me.sheet = sheet
    End Sub

    Public ReadOnly Property Cells As Range
        Get
            Return New Range(sheet, sheet.AsRange())
        End Get
    End Property

    Public ReadOnly Property Columns As Range
        Get
            Return New Range(sheet, Nothing)
        End Get
    End Property

    Public ReadOnly Property Range(ByVal cell1 As Object, ByVal cell2 As Object) As Range
        Get
            Return New Range(sheet, sheet.Range(CStr(cell1), CStr(cell2)))
        End Get
    End Property
End Class

''' <summary>A range of cells; with no area, the sheet's columns, where Item(n) is column n.</summary>
Public Class Range
    Private ReadOnly sheet As IXLWorksheet
    Private ReadOnly area As IXLRangeBase

    Friend Sub New(ByVal sheet As IXLWorksheet, ByVal area As IXLRangeBase)
        Me.sheet = sheet
        Me.area = area
    End Sub

    Default Public Property Item(ByVal rowIndex As Object, Optional ByVal columnIndex As Object = Nothing) As Object
        Get
            If area Is Nothing Then Return New Range(sheet, sheet.Column(CInt(rowIndex)))
            Return New Range(sheet, Cell(rowIndex, columnIndex).AsRange())
        End Get
        Set(value As Object)
            Cell(rowIndex, columnIndex).Value = If(TypeOf value Is DBNull, "", value)
        End Set
    End Property

    ''' <summary>The cell at row and column counted from the range's first cell, as Excel counts them.</summary>
    Private Function Cell(ByVal rowIndex As Object, ByVal columnIndex As Object) As IXLCell
        Dim first As IXLAddress = area.RangeAddress.FirstAddress
        Return sheet.Cell(first.RowNumber + CInt(rowIndex) - 1, first.ColumnNumber + CInt(columnIndex) - 1)
    End Function

    Public WriteOnly Property NumberFormat As Object
        Set(value As Object)
            area.Style.NumberFormat.Format = CStr(value)
        End Set
    End Property

    Public ReadOnly Property Font As Font
        Get
            Return New Font(area.Style.Font)
        End Get
    End Property

    Public ReadOnly Property Borders As Borders
        Get
            Return New Borders(area.Style.Border)
        End Get
    End Property
End Class

Public Class Font
    Private ReadOnly style As IXLFont

    Friend Sub New(ByVal style As IXLFont)
        Me.style = style
    End Sub

    Public WriteOnly Property Name As Object
        Set(value As Object)
            style.FontName = CStr(value)
        End Set
    End Property

    Public WriteOnly Property Size As Object
        Set(value As Object)
            style.FontSize = CDbl(value)
        End Set
    End Property
End Class

Public Class Borders
    Private ReadOnly style As IXLBorder

    Friend Sub New(ByVal style As IXLBorder)
        Me.style = style
    End Sub

    Public WriteOnly Property LineStyle As Object
        Set(value As Object)
            ' xlContinuous, the one style the export sets, is a thin continuous line.
            style.OutsideBorder = XLBorderStyleValues.Thin
            style.InsideBorder = XLBorderStyleValues.Thin
        End Set
    End Property
End Class
