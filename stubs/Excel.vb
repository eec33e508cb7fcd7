' Stand-in for Microsoft.Office.Interop.Excel (Excel can't be had on this machine): only the
' members the program calls. A workbook holds one sheet, "Sheet1", whose cells are kept in memory;
' SaveAs writes them to the named file as tab-separated text lines (row, column, kind, value) and
' Workbooks.Open reads such a file back. Numbers, and text that reads as a number, are kept as
' Double, as Excel does; an empty value leaves the cell blank.
Imports System.Collections.Generic
Imports System.Globalization
Imports System.IO

Namespace Microsoft.Office.Interop.Excel

    <System.Runtime.InteropServices.ProgId("Excel.Application")> _
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks
        Public Property DisplayAlerts As Boolean = True

        Public ReadOnly Property Application As Application
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property Version As String
            Get
                ' A fixed string in this stub; Excel reports the version of the installed
                ' application.
                Return "14.0"
            End Get
        End Property

        Public Sub Quit()
            Workbooks.Close()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly _open As New List(Of Workbook)

        Public Function Add() As Workbook
            Dim book As New Workbook
            _open.Add(book)
            Return book
        End Function

        Public Function Open(Filename As String) As Workbook
            Dim book As Workbook = Add()
            Dim sheet As Worksheet = CType(book.ActiveSheet, Worksheet)
            For Each line As String In File.ReadAllLines(Filename)
                Dim parts As String() = line.Split(ControlChars.Tab)
                If parts.Length < 4 Then Continue For
                Dim value As Object = parts(3)
                If parts(2) = "N" Then value = Double.Parse(parts(3), CultureInfo.InvariantCulture)
                sheet.Cells(CInt(parts(0)), CInt(parts(1))) = value
            Next
            Return book
        End Function

        Public Sub Close()
            _open.Clear()
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly _sheet As Worksheet

        Friend Sub New(sheet As Worksheet)
            _sheet = sheet
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Object
            Get
                If String.Equals(CStr(Index), _sheet.Name, StringComparison.OrdinalIgnoreCase) Then Return _sheet
                Throw New System.Runtime.InteropServices.COMException("Invalid index")
            End Get
        End Property
    End Class

    Public Class Workbook
        Private ReadOnly _sheet As New Worksheet

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(_sheet)
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return _sheet
            End Get
        End Property

        Public Sub SaveAs(Filename As Object)
            Dim lines As New List(Of String)
            For Each cell As KeyValuePair(Of Long, Object) In _sheet.Values
                Dim kind As String = If(TypeOf cell.Value Is Double, "N", "S")
                lines.Add((cell.Key \ 100000).ToString() & ControlChars.Tab & (cell.Key Mod 100000).ToString() & _
                          ControlChars.Tab & kind & ControlChars.Tab & Convert.ToString(cell.Value, CultureInfo.InvariantCulture))
            Next
            File.WriteAllLines(CStr(Filename), lines)
        End Sub

        ''' <summary>
        ''' Does nothing in this stub and ignores SaveChanges; Excel closes the workbook, saving it
        ''' first when SaveChanges is True.
        ''' </summary>
        Public Sub Close(Optional SaveChanges As Object = Nothing)
        End Sub
    End Class

    Public Class Worksheet
        Public Property Name As String = "Sheet1"
        Friend ReadOnly Values As New SortedDictionary(Of Long, Object)

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 0, 0)
            End Get
        End Property

        Public ReadOnly Property Range(Cell1 As Object) As Range
            Get
                ' Cell1 is ignored here and the range is always row 0, column 0, while Excel
                ' returns the range that the address names.
                Return New Range(Me, 0, 0)
            End Get
        End Property
    End Class

    Public Class Range
        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _key As Long

        Friend Sub New(sheet As Worksheet, row As Integer, column As Integer)
            _sheet = sheet
            _key = CLng(row) * 100000 + column
        End Sub

        Default Public Property Item(RowIndex As Object, ColumnIndex As Object) As Object
            Get
                Return New Range(_sheet, CInt(RowIndex), CInt(ColumnIndex))
            End Get
            Set(value As Object)
                Dim key As Long = CLng(RowIndex) * 100000 + CInt(ColumnIndex)
                Dim number As Double
                If value Is Nothing OrElse TypeOf value Is String AndAlso CStr(value) = "" Then
                    _sheet.Values.Remove(key)
                ElseIf TypeOf value Is String AndAlso Not Double.TryParse(CStr(value), NumberStyles.Float, CultureInfo.InvariantCulture, number) Then
                    _sheet.Values(key) = value
                ElseIf TypeOf value Is String Then
                    _sheet.Values(key) = number
                Else
                    _sheet.Values(key) = Convert.ToDouble(value, CultureInfo.InvariantCulture)
                End If
            End Set
        End Property

        Public ReadOnly Property Value As Object
            Get
                Dim stored As Object = Nothing
                _sheet.Values.TryGetValue(_key, stored)
                Return stored
            End Get
        End Property

        ''' <summary>
        ''' Merges nothing in this stub, unlike Excel, which merges the range's cells into one.
        ''' </summary>
        Public Sub Merge(Optional Across As Object = Nothing)
        End Sub
    End Class

End Namespace
