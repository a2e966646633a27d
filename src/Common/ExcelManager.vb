Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices

Namespace Global.Common

    ''' <summary>
    ''' Base of the report classes (CM1, CM1_1). Starts Excel through automation
    ''' (CreateObject("Excel.Application")) and drives it late-bound, so no Excel interop assembly
    ''' is referenced. One Excel instance serves every workbook opened until ReleaseExcel; one
    ''' workbook is open at a time: Open closes the previous one without saving it.
    ''' </summary>
    Public Class ExcelManager
        Implements IDisposable

        ''' <summary>XlFixedFormatType.xlTypePDF</summary>
        Private Const XL_TYPE_PDF As Integer = 0

        Private excelApp As Object
        Private excelBooks As Object
        Private excelBook As Object
        Private disposedValue As Boolean

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Opens filePath as the current workbook. A workbook opened before is closed without
        ''' saving. Returns False when the file does not exist.
        ''' </summary>
        Protected Function Open(ByVal filePath As String) As Boolean
            If String.IsNullOrEmpty(filePath) OrElse Not File.Exists(filePath) Then
                Return False
            End If

            CloseBook()

            If excelApp Is Nothing Then
                excelApp = CreateObject("Excel.Application")
                excelApp.DisplayAlerts = False
                excelBooks = excelApp.Workbooks
            End If

            excelBook = excelBooks.Open(filePath)
            Return excelBook IsNot Nothing
        End Function

        ''' <summary>
        ''' The worksheet at position sheetNo (1-based) of the open workbook. Positions shift
        ''' when a sheet before them is deleted.
        ''' </summary>
        Protected Function GetSheet(ByVal sheetNo As Integer) As Object
            If excelBook Is Nothing Then
                Throw New InvalidOperationException("Excelファイルが開かれていません")
            End If
            Return excelBook.Worksheets(sheetNo)
        End Function

        ''' <summary>
        ''' Exports every remaining sheet of the open workbook, within its print area, to a PDF
        ''' at filePath (replaced when it exists).
        ''' </summary>
        Protected Sub SavePdf(ByVal filePath As String)
            If excelBook Is Nothing Then
                Throw New InvalidOperationException("Excelファイルが開かれていません")
            End If
            If File.Exists(filePath) Then
                File.Delete(filePath)
            End If
            excelBook.ExportAsFixedFormat(XL_TYPE_PDF, filePath)
        End Sub

        ''' <summary>
        ''' Closes the open workbook without saving and quits Excel. Open starts a new Excel
        ''' afterwards if it is called again.
        ''' </summary>
        Protected Sub ReleaseExcel()
            If excelApp Is Nothing AndAlso excelBook Is Nothing Then
                Return
            End If
            Try
                CloseBook()
                If excelApp IsNot Nothing Then
                    excelApp.Quit()
                End If
            Finally
                ReleaseObject(excelBooks)
                excelBooks = Nothing
                ReleaseObject(excelApp)
                excelApp = Nothing
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Try
        End Sub

        Private Sub CloseBook()
            If excelBook Is Nothing Then
                Return
            End If
            Try
                excelBook.Close(False)
            Finally
                ReleaseObject(excelBook)
                excelBook = Nothing
            End Try
        End Sub

        ''' <summary>Releases the COM wrapper of a real Excel object; other objects are left alone.</summary>
        Private Shared Sub ReleaseObject(ByVal obj As Object)
            If obj IsNot Nothing AndAlso Marshal.IsComObject(obj) Then
                Marshal.ReleaseComObject(obj)
            End If
        End Sub

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                    ReleaseExcel()
                End If
                disposedValue = True
            End If
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

    End Class

End Namespace
