' Runs the application search for this screen and finds the first ticked grid row. GetSearchResult
' stores the first table of SelectMoshideData's DataSet in model.SearchResult, and SelectedCheck
' gives the zero-based position of the first row whose checkbox cell is true.
Imports System.Windows.Forms
Imports Common

Public Class MG012Business

    Private dba As DBAccess
    Private util As Utils

    Public Sub New()
        util = New Utils
    End Sub

    ''' <summary>
    ''' 申出書検索
    ''' </summary>
    ''' <param name="model"></param>
    ''' <remarks></remarks>
    Public Sub GetSearchResult(model As MG012Model)

        'データベース処理
        Dim ds As DataSet = New DataSet
        Dim dt As DataTable = New DataTable

        'DBアクセス
        Dim dba As New DBAccess(OfferModule.accessDbPath)
        Using da As New MoshidesyoDataAccess(dba)
            ds = da.SelectMoshideData(model, False)
        End Using

        dt = ds.Tables(0)
        model.SearchResult = dt

    End Sub


    Public Function SelectedCheck(dgv As DataGridView, columnNo As Integer) As Integer

        Dim index As Integer = 0

        For Each r As DataGridViewRow In dgv.Rows

            'チェックボックス
            If CType(r.Cells(columnNo).Value, Boolean) Then
                ' For rows unticked, ticked, ticked, the loop returns 1; if no row is ticked, it
                ' returns -1.
                Return index
            End If

            index = index + 1
        Next

        Return -1

    End Function

End Class
