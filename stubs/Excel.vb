' Stand-in for Microsoft Excel automation (Microsoft.Office.Interop.Excel), which needs Excel and COM
' and is not to be had here. It holds each workbook's cells and formats in memory and, once the code
' makes Excel visible, writes every sheet as a CSV file (<Workbook>.<Sheet>.csv in CsvFolder) and
' keeps that file up to date, so an export can be read back. Only the members the program calls.
' CreateObject("Excel.Application") also finds ApplicationClass through its ProgId attribute: the
' Visual Basic runtime on Mono resolves a ProgId to a class of the program by ProgIdAttribute or full name.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text

Namespace Microsoft.Office.Interop.Excel

Public Class Application
    ''' <summary>Folder that receives the CSV files of visible workbooks.</summary>
    Public Shared CsvFolder As String = Path.Combine(Path.GetTempPath(), "Excel")
    Private Shared bookCount As Integer = 0
    Private ReadOnly books As New Workbooks(Me)
    Private isVisible As Boolean = False
    Friend ActiveBook As Workbook

    Public ReadOnly Property Workbooks As Workbooks
        Get
            Return books
        End Get
    End Property

    Public ReadOnly Property ActiveSheet As Worksheet
        Get
            If ActiveBook Is Nothing Then Return Nothing
            Return ActiveBook.ActiveSheet
        End Get
    End Property

    Public ReadOnly Property ActiveWindow As Window
        Get
            If ActiveBook Is Nothing Then Return Nothing
            Return ActiveBook.Window
        End Get
    End Property

    ''' <summary>Making the application visible writes every sheet; later changes rewrite their sheet.</summary>
    Public Property Visible As Boolean
        Get
            Return isVisible
        End Get
        Set(ByVal value As Boolean)
            isVisible = value
            If isVisible Then
                For Each book As Workbook In books.Items
                    For Each sheet As Worksheet In book.Sheets
                        sheet.WriteCsv()
                    Next
                Next
            End If
        End Set
    End Property

    Friend Shared Function NextBookName() As String
        ' The counter is shared by all Application objects in the process, so a second instance
        ' continues at the next number instead of starting again at Book1 as a separate Excel
        ' instance would.
        bookCount += 1
        Return "Book" & bookCount
    End Function
End Class

<ProgId("Excel.Application")>
Public Class ApplicationClass
    Inherits Application
End Class

Public Class Workbooks
    Private ReadOnly owner As Application
    Friend ReadOnly Items As New List(Of Workbook)

    Friend Sub New(ByVal app As Application)
        owner = app
    End Sub

    ''' <summary>Adds a workbook with one empty sheet and makes it the active one.</summary>
    Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
        ' Template is ignored and the new book always has the single sheet "Sheet1", whereas Excel
        ' uses the argument to choose a template file or sheet type for the new book.
        Dim book As New Workbook(owner, Application.NextBookName())
        Items.Add(book)
        owner.ActiveBook = book
        If owner.Visible Then book.ActiveSheet.WriteCsv()
        Return book
    End Function
End Class

Public Class Workbook
    Friend ReadOnly Owner As Application
    Friend ReadOnly Name As String
    Friend ReadOnly Sheets As New List(Of Worksheet)
    Friend ActiveSheet As Worksheet
    Friend ReadOnly Window As New Window

    Friend Sub New(ByVal app As Application, ByVal bookName As String)
        Owner = app
        Name = bookName
        ActiveSheet = New Worksheet(Me, "Sheet1")
        Sheets.Add(ActiveSheet)
    End Sub
End Class

Public Class Window
    ''' <summary>
    ''' These only hold the values set; nothing is split or frozen, unlike Excel, where setting
    ''' FreezePanes to True freezes the panes at the current split.
    ''' </summary>
    Public Property SplitRow As Integer
    Public Property FreezePanes As Boolean
End Class

Public Class Worksheet
    Private ReadOnly book As Workbook
    Private sheetName As String
    Private ReadOnly values As New Dictionary(Of Long, Object)
    Private ReadOnly formats As New Dictionary(Of String, Object)
    Private lastFile As String
    Private maxRow As Integer = 0
    Private maxColumn As Integer = 0
    Friend Selection As String = "A1"

    Friend Sub New(ByVal owner As Workbook, ByVal name As String)
        book = owner
        sheetName = name
    End Sub

    Public Property Name As String
        Get
            Return sheetName
        End Get
        Set(ByVal value As String)
            ' Any text is accepted as the sheet name here, even one that is empty, longer than 31
            ' characters or holding characters such as ":" or "/" that Excel refuses; such
            ' characters only become "_" in the CSV file name.
            sheetName = value
            Changed()
        End Set
    End Property

    ''' <summary>Cells(row, column): reading gives the one-cell range, assigning sets the cell's value.</summary>
    Public Property Cells(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Object
        Get
            Dim r As Integer = CInt(RowIndex)
            Dim c As Integer = ColumnNumber(ColumnIndex)
            Return New Range(Me, r, c, r, c)
        End Get
        Set(ByVal value As Object)
            SetValue(CInt(RowIndex), ColumnNumber(ColumnIndex), value)
            Changed()
        End Set
    End Property

    ''' <summary>Range("A1"), Range("A1:N3"), Range("A:C") or Range("2:4").</summary>
    Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
        Get
            Dim address As String = CStr(Cell1)
            If Cell2 IsNot Nothing Then address = address & ":" & CStr(Cell2)
            Return ParseRange(address)
        End Get
    End Property

    ''' <summary>Columns("A:A") or Columns(3): whole columns.</summary>
    Public ReadOnly Property Columns(ByVal ColumnIndex As Object) As Range
        Get
            If TypeOf ColumnIndex Is String AndAlso CStr(ColumnIndex).Contains(":") Then Return ParseRange(CStr(ColumnIndex))
            Dim c As Integer = ColumnNumber(ColumnIndex)
            Return New Range(Me, 0, c, 0, c)
        End Get
    End Property

    Friend Sub SetValue(ByVal row As Integer, ByVal column As Integer, ByVal value As Object)
        If row < 1 OrElse column < 1 Then Throw New COMException("Exception from HRESULT: 0x800A03EC", &H800A03EC)
        If value Is Nothing OrElse TypeOf value Is DBNull Then
            values.Remove(Key(row, column))
        Else
            values(Key(row, column)) = value
            If row > maxRow Then maxRow = row
            If column > maxColumn Then maxColumn = column
        End If
    End Sub

    Friend Function GetValue(ByVal row As Integer, ByVal column As Integer) As Object
        Dim value As Object = Nothing
        values.TryGetValue(Key(row, column), value)
        Return value
    End Function

    Friend Property Format(ByVal address As String, ByVal item As String) As Object
        Get
            Dim value As Object = Nothing
            formats.TryGetValue(address & "|" & item, value)
            Return value
        End Get
        Set(ByVal value As Object)
            formats(address & "|" & item) = value
        End Set
    End Property

    Friend Sub Changed()
        If book.Owner.Visible Then WriteCsv()
    End Sub

    ''' <summary>Writes the sheet, rows 1 to the last used row and columns 1 to the last used column.</summary>
    Friend Sub WriteCsv()
        Dim fileName As String = book.Name & "." & SafeFileName(sheetName) & ".csv"
        Dim target As String = Path.Combine(Application.CsvFolder, fileName)
        Dim text As New StringBuilder
        For r As Integer = 1 To maxRow
            For c As Integer = 1 To maxColumn
                If c > 1 Then text.Append(","c)
                text.Append(CsvField(GetValue(r, c)))
            Next
            text.Append(vbCrLf)
        Next
        Directory.CreateDirectory(Application.CsvFolder)
        File.WriteAllText(target, text.ToString(), Encoding.UTF8)
        If lastFile IsNot Nothing AndAlso lastFile <> target AndAlso File.Exists(lastFile) Then File.Delete(lastFile)
        lastFile = target
    End Sub

    Private Shared Function CsvField(ByVal value As Object) As String
        If value Is Nothing Then Return ""
        Dim s As String = Convert.ToString(value, CultureInfo.InvariantCulture)
        If s.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then
            s = """" & s.Replace("""", """""") & """"
        End If
        Return s
    End Function

    Private Shared Function SafeFileName(ByVal name As String) As String
        Dim s As String = If(name, "")
        For Each ch As Char In Path.GetInvalidFileNameChars()
            s = s.Replace(ch, "_"c)
        Next
        Return s
    End Function

    Private Shared Function Key(ByVal row As Integer, ByVal column As Integer) As Long
        Return CLng(row) * 100000L + column
    End Function

    ''' <summary>A column given as a number or as letters ("C" is 3).</summary>
    Private Shared Function ColumnNumber(ByVal column As Object) As Integer
        If TypeOf column Is String AndAlso Not IsNumeric(column) Then Return LettersToNumber(CStr(column))
        Return CInt(column)
    End Function

    Private Shared Function LettersToNumber(ByVal letters As String) As Integer
        If letters.Length = 0 Then Throw New COMException("Exception from HRESULT: 0x800A03EC", &H800A03EC)
        Dim n As Integer = 0
        For Each ch As Char In letters.ToUpperInvariant()
            If ch < "A"c OrElse ch > "Z"c Then Throw New COMException("Exception from HRESULT: 0x800A03EC", &H800A03EC)
            n = n * 26 + (AscW(ch) - AscW("A"c) + 1)
        Next
        Return n
    End Function

    ''' <summary>Parses an A1-style address; a part without digits is a whole column, one without letters a whole row (0).</summary>
    Private Function ParseRange(ByVal address As String) As Range
        Dim parts() As String = address.Replace("$", "").Split(":"c)
        If parts.Length > 2 Then Throw New COMException("Exception from HRESULT: 0x800A03EC", &H800A03EC)
        Dim first() As Integer = ParseCell(parts(0))
        Dim last() As Integer = If(parts.Length = 2, ParseCell(parts(1)), first)
        ' A single part must name a cell; "3" or "C" alone is no address.
        If parts.Length = 1 AndAlso (first(0) = 0 OrElse first(1) = 0) Then Throw New COMException("Exception from HRESULT: 0x800A03EC", &H800A03EC)
        Return New Range(Me, Math.Min(first(0), last(0)), Math.Min(first(1), last(1)), Math.Max(first(0), last(0)), Math.Max(first(1), last(1)))
    End Function

    Private Shared Function ParseCell(ByVal cell As String) As Integer()
        Dim s As String = cell.Trim()
        Dim i As Integer = 0
        While i < s.Length AndAlso Char.IsLetter(s(i))
            i += 1
        End While
        Dim letters As String = s.Substring(0, i)
        Dim digits As String = s.Substring(i)
        If letters.Length = 0 AndAlso digits.Length = 0 Then Throw New COMException("Exception from HRESULT: 0x800A03EC", &H800A03EC)
        Dim row As Integer = 0
        If digits.Length > 0 AndAlso Not Integer.TryParse(digits, NumberStyles.None, CultureInfo.InvariantCulture, row) Then
            Throw New COMException("Exception from HRESULT: 0x800A03EC", &H800A03EC)
        End If
        Dim column As Integer = If(letters.Length > 0, LettersToNumber(letters), 0)
        Return New Integer() {row, column}
    End Function
End Class

''' <summary>A block of cells; row or column 0 means whole columns or whole rows.</summary>
Public Class Range
    Private ReadOnly sheet As Worksheet
    Private ReadOnly row1, column1, row2, column2 As Integer

    Friend Sub New(ByVal owner As Worksheet, ByVal firstRow As Integer, ByVal firstColumn As Integer, ByVal lastRow As Integer, ByVal lastColumn As Integer)
        sheet = owner
        row1 = firstRow
        column1 = firstColumn
        row2 = lastRow
        column2 = lastColumn
    End Sub

    Friend ReadOnly Property Address As String
        Get
            Return row1 & "," & column1 & ":" & row2 & "," & column2
        End Get
    End Property

    ''' <summary>
    ''' Formats are stored under the exact block address, so a format set on one block is not seen
    ''' through a different or overlapping block. For example, after Range("A1:C1").Font.Bold =
    ''' True, Range("A1").Font.Bold gives Nothing here, where Excel reports the cell as bold.
    ''' </summary>
    Friend Property Format(ByVal item As String) As Object
        Get
            Return sheet.Format(Address, item)
        End Get
        Set(ByVal value As Object)
            sheet.Format(Address, item) = value
        End Set
    End Property

    Public ReadOnly Property Font As Font
        Get
            Return New Font(Me)
        End Get
    End Property

    Public ReadOnly Property Interior As Interior
        Get
            Return New Interior(Me)
        End Get
    End Property

    Public ReadOnly Property Borders(ByVal Index As Object) As Border
        Get
            Return New Border(Me, CInt(Index))
        End Get
    End Property

    Public Property HorizontalAlignment As Object
        Get
            Return Format("HorizontalAlignment")
        End Get
        Set(ByVal value As Object)
            Format("HorizontalAlignment") = value
        End Set
    End Property

    Public Property VerticalAlignment As Object
        Get
            Return Format("VerticalAlignment")
        End Get
        Set(ByVal value As Object)
            Format("VerticalAlignment") = value
        End Set
    End Property

    Public Property WrapText As Object
        Get
            Return Format("WrapText")
        End Get
        Set(ByVal value As Object)
            Format("WrapText") = value
        End Set
    End Property

    Public Property ColumnWidth As Object
        Get
            Return Format("ColumnWidth")
        End Get
        Set(ByVal value As Object)
            Format("ColumnWidth") = value
        End Set
    End Property

    ''' <summary>Merges the block: as in Excel, only the upper-left value is kept.</summary>
    Public Sub Merge(Optional ByVal Across As Object = Nothing)
        ' Here a whole-column block such as Columns("A:C") or a whole-row block has row or column
        ' 0, so the loops run from 1 to 0 and clear no values, whereas Excel keeps only the
        ' upper-left value of the whole merged area.
        Dim lastRow As Integer = If(row2 = 0, row1, row2)
        For r As Integer = Math.Max(row1, 1) To lastRow
            For c As Integer = Math.Max(column1, 1) To column2
                If r <> row1 OrElse c <> column1 Then sheet.SetValue(r, c, Nothing)
            Next
        Next
        Format("Merge") = True
        sheet.Changed()
    End Sub

    Public Function [Select]() As Object
        sheet.Selection = Address
        Return True
    End Function

    Public Function Activate() As Object
        sheet.Selection = Address
        Return True
    End Function
End Class

Public Class Font
    Private ReadOnly owner As Range

    Friend Sub New(ByVal cells As Range)
        owner = cells
    End Sub

    Public Property Bold As Object
        Get
            Return owner.Format("Font.Bold")
        End Get
        Set(ByVal value As Object)
            owner.Format("Font.Bold") = value
        End Set
    End Property

    Public Property Size As Object
        Get
            Return owner.Format("Font.Size")
        End Get
        Set(ByVal value As Object)
            owner.Format("Font.Size") = value
        End Set
    End Property
End Class

Public Class Interior
    Private ReadOnly owner As Range

    Friend Sub New(ByVal cells As Range)
        owner = cells
    End Sub

    Public Property ColorIndex As Object
        Get
            Return owner.Format("Interior.ColorIndex")
        End Get
        Set(ByVal value As Object)
            owner.Format("Interior.ColorIndex") = value
        End Set
    End Property
End Class

Public Class Border
    Private ReadOnly owner As Range
    Private ReadOnly edge As Integer

    Friend Sub New(ByVal cells As Range, ByVal index As Integer)
        owner = cells
        edge = index
    End Sub

    Public Property LineStyle As Object
        Get
            Return owner.Format("Borders(" & edge & ").LineStyle")
        End Get
        Set(ByVal value As Object)
            owner.Format("Borders(" & edge & ").LineStyle") = value
        End Set
    End Property
End Class

Public Enum Constants
    xlCenter = -4108
End Enum

Public Enum XlHAlign
    xlHAlignCenter = -4108
End Enum

Public Enum XlVAlign
    xlVAlignTop = -4160
End Enum

Public Enum XlLineStyle
    xlContinuous = 1
End Enum

Public Enum XlBordersIndex
    xlEdgeLeft = 7
    xlEdgeTop = 8
    xlEdgeBottom = 9
    xlEdgeRight = 10
    xlInsideVertical = 11
    xlInsideHorizontal = 12
End Enum

End Namespace
