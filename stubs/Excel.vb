' Stand-in for the Microsoft Excel interop library (Microsoft.Office.Interop.Excel). Excel is a
' host program that can't run here: this reads a real workbook file through the ExcelDataReader
' package and answers only what clsDatabase asks of it: open a workbook, take a sheet by name, a
' range by address ("A2..C100", "A2:C100" or "G1"), its cell count, its cells by (row, column)
' counted from 1 at the range's top-left cell, and each cell's value (Nothing when empty).
Imports System.IO
Imports ExcelDataReader

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks
    End Class

    Public Class Workbooks
        Private ReadOnly mOpened As New List(Of _Workbook)

        Public Function Open(ByVal Filename As String) As _Workbook
            Dim book As New _Workbook
            Using stream As FileStream = File.Open(Filename, FileMode.Open, FileAccess.Read)
                Using reader As IExcelDataReader = ExcelReaderFactory.CreateReader(stream)
                    Do
                        Dim cells As New List(Of Object())
                        While reader.Read()
                            Dim row(reader.FieldCount - 1) As Object
                            reader.GetValues(row)
                            cells.Add(row)
                        End While
                        book.Sheets(reader.Name) = New Worksheet With {.Cells = cells}
                    Loop While reader.NextResult()
                End Using
            End Using
            mOpened.Add(book)
            Return book
        End Function

        Public Sub Close()
            mOpened.Clear()
        End Sub
    End Class

    Public Class _Workbook
        Friend ReadOnly Sheets As New Dictionary(Of String, Worksheet)(StringComparer.OrdinalIgnoreCase)

        Public ReadOnly Property Worksheets(ByVal Index As String) As Worksheet
            Get
                Return Sheets(Index)
            End Get
        End Property
    End Class

    Public Class Worksheet
        Friend Cells As New List(Of Object())

        Public Function Range(ByVal Cell1 As String) As Range
            Dim ends() As String = Cell1.Replace("..", ":").Split(":"c)
            Dim first As Drawing.Point = CellAt(ends(0))
            Dim last As Drawing.Point = CellAt(ends(ends.Length - 1))
            Return New Range(Me, first.Y, first.X, last.Y - first.Y + 1, last.X - first.X + 1)
        End Function

        ' "C100" gives column 3 (X) and row 100 (Y).
        Private Shared Function CellAt(ByVal address As String) As Drawing.Point
            Dim column As Integer = 0
            Dim i As Integer = 0
            address = address.Trim.ToUpper
            While Char.IsLetter(address(i))
                column = column * 26 + Asc(address(i)) - 64
                i += 1
            End While
            Return New Drawing.Point(column, CInt(address.Substring(i)))
        End Function

        Friend Function ValueAt(ByVal row As Integer, ByVal column As Integer) As Object
            If row > Cells.Count OrElse column > Cells(row - 1).Length Then Return Nothing
            Dim value As Object = Cells(row - 1)(column - 1)
            If TypeOf value Is DBNull Then Return Nothing
            Return value
        End Function
    End Class

    Public Class WorksheetClass
        Inherits Worksheet
    End Class

    Public Class Range
        Private ReadOnly mSheet As Worksheet
        Private ReadOnly mRow, mColumn, mRows, mColumns As Integer

        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal column As Integer, ByVal rows As Integer, ByVal columns As Integer)
            mSheet = sheet : mRow = row : mColumn = column : mRows = rows : mColumns = columns
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return mRows * mColumns
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Object
            Get
                Return New Range(mSheet, mRow + RowIndex - 1, mColumn + ColumnIndex - 1, 1, 1)
            End Get
        End Property

        ' The top-left cell's value.
        Public ReadOnly Property Value As Object
            Get
                Return mSheet.ValueAt(mRow, mColumn)
            End Get
        End Property
    End Class

End Namespace
