' A stand-in for Microsoft Excel's interop (Microsoft.Office.Interop.Excel), which cannot run
' here. It keeps the cell values written to it, and Workbook.SaveAs writes them to the named
' file as tab-separated text. Formatting calls are accepted and do nothing.
Imports System
Imports System.Collections.Generic
Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlBordersIndex
        xlDiagonalDown = 5
        xlDiagonalUp = 6
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
        xlInsideVertical = 11
        xlInsideHorizontal = 12
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
        xlLineStyleNone = -4142
    End Enum

    Public Enum XlBorderWeight
        xlThin = 2
    End Enum

    Public Enum XlPattern
        xlSolid = 1
    End Enum

    Public Enum XlColorIndex
        xlColorIndexAutomatic = -4105
    End Enum

    Public Enum XlThemeColor
        xlThemeColorDark1 = 1
    End Enum

    Public Enum XlFileFormat
        xlExcel5 = 39
    End Enum

    Public Class Application
        Private ReadOnly mWorkbooks As Workbooks
        Private ReadOnly mWindow As New Window()

        Public Sub New()
            mWorkbooks = New Workbooks(Me)
        End Sub

        Public Property Visible As Boolean

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return mWorkbooks
            End Get
        End Property

        ''' <summary>Nothing until Workbooks.Add is called.</summary>
        Public Property ActiveWorkbook As Workbook

        ''' <summary>The Range last selected with Range.Select.</summary>
        Public Property Selection As Object

        Public ReadOnly Property ActiveWindow As Window
            Get
                Return mWindow
            End Get
        End Property

        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly mApplication As Application

        Friend Sub New(ByVal app As Application)
            mApplication = app
        End Sub

        ''' <summary>Makes a new workbook with one sheet and makes it the active one.</summary>
        Public Function Add() As Workbook
            Dim book As New Workbook(mApplication)
            mApplication.ActiveWorkbook = book
            Return book
        End Function
    End Class

    Public Class Window
        Public Property FreezePanes As Boolean
    End Class

    Public Class Workbook
        Private ReadOnly mSheet As Worksheet

        Friend Sub New(ByVal app As Application)
            Application = app
            mSheet = New Worksheet(Me)
        End Sub

        Public ReadOnly Property Application As Application

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return mSheet
            End Get
        End Property

        Public Property Saved As Boolean

        ''' <summary>
        ''' Writes the active sheet to fileName as UTF-8 tab-separated text, whatever the format:
        ''' rows 1 to the last used row, columns 1 to the last used column, CRLF line ends.
        ''' </summary>
        Public Sub SaveAs(ByVal fileName As String, Optional ByVal fileFormat As XlFileFormat = XlFileFormat.xlExcel5)
            File.WriteAllText(fileName, mSheet.ToText(), New UTF8Encoding(False))
            Saved = True
        End Sub
    End Class

    Public Class Worksheet
        Private ReadOnly mValues As New Dictionary(Of Tuple(Of Integer, Integer), Object)

        Friend Sub New(ByVal book As Workbook)
            Workbook = book
        End Sub

        Friend ReadOnly Property Workbook As Workbook

        ''' <summary>The whole sheet; Cells(row, col) gives one cell.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 0, 0)
            End Get
        End Property

        ''' <summary>The address is not read: the Range is only for formatting and Select.</summary>
        Public ReadOnly Property Range(ByVal address As String) As Range
            Get
                Return New Range(Me, 0, 0)
            End Get
        End Property

        ''' <summary>The address is not read: the Range is only for formatting and Select.</summary>
        Public ReadOnly Property Rows(ByVal address As String) As Range
            Get
                Return New Range(Me, 0, 0)
            End Get
        End Property

        Friend Property CellValue(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Dim value As Object = Nothing
                mValues.TryGetValue(Tuple.Create(row, col), value)
                Return value
            End Get
            Set(ByVal value As Object)
                If value Is Nothing Then
                    mValues.Remove(Tuple.Create(row, col))
                Else
                    mValues(Tuple.Create(row, col)) = value
                End If
            End Set
        End Property

        Friend Function ToText() As String
            Dim lastRow As Integer = 0
            Dim lastCol As Integer = 0
            For Each key As Tuple(Of Integer, Integer) In mValues.Keys
                lastRow = Math.Max(lastRow, key.Item1)
                lastCol = Math.Max(lastCol, key.Item2)
            Next
            Dim text As New StringBuilder()
            For row As Integer = 1 To lastRow
                For col As Integer = 1 To lastCol
                    If col > 1 Then text.Append(ControlChars.Tab)
                    text.Append(Convert.ToString(CellValue(row, col)))
                Next
                text.Append(vbCrLf)
            Next
            Return text.ToString()
        End Function
    End Class

    Public Class Range
        Private ReadOnly mSheet As Worksheet
        Private ReadOnly mRow As Integer
        Private ReadOnly mCol As Integer

        ''' <summary>row and col are 1-based for a single cell, 0 for a range of many cells.</summary>
        Friend Sub New(ByVal sheet As Worksheet, ByVal row As Integer, ByVal col As Integer)
            mSheet = sheet
            mRow = row
            mCol = col
        End Sub

        ''' <summary>The cell at row and col (1-based) of the sheet.</summary>
        Default Public ReadOnly Property Item(ByVal row As Integer, ByVal col As Integer) As Range
            Get
                Return New Range(mSheet, row, col)
            End Get
        End Property

        ''' <summary>The value of a single cell.</summary>
        Public Property Value As Object
            Get
                Return mSheet.CellValue(mRow, mCol)
            End Get
            Set(ByVal value As Object)
                mSheet.CellValue(mRow, mCol) = value
            End Set
        End Property

        Public Sub [Select]()
            mSheet.Workbook.Application.Selection = Me
        End Sub

        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(mSheet, 0, 0)
            End Get
        End Property

        Public Sub AutoFit()
        End Sub

        Public Sub AutoFilter()
        End Sub

        Public ReadOnly Property Borders(ByVal index As XlBordersIndex) As Border
            Get
                Return New Border()
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior()
            End Get
        End Property
    End Class

    Public Class Border
        Public Property LineStyle As XlLineStyle
        Public Property ColorIndex As Integer
        Public Property TintAndShade As Double
        Public Property Weight As XlBorderWeight
    End Class

    Public Class Interior
        Public Property Pattern As XlPattern
        Public Property PatternColorIndex As XlColorIndex
        Public Property ThemeColor As XlThemeColor
        Public Property TintAndShade As Double
        Public Property PatternTintAndShade As Double
    End Class

End Namespace
