Imports System.Windows.Forms

Public Class MG014Business

    '----------------------------
    'DBアクセス用リポジトリ
    Private dba As DBAccess

    '----------------------------
    'ユーティリティクラス
    Private util As Utils = New Utils

    ''' <summary>
    ''' 検索結果取得処理
    ''' </summary>
    ''' <param name="model"></param>
    Public Sub GetSearchResult(ByVal model As MG014Model)

        Dim cmnDs As New DataSet
        Dim cmnDt As New DataTable

        Using MG014DA As MoshidesyoDataAccess = New MoshidesyoDataAccess(New DBAccess(OfferModule.accessDbPath))
            cmnDs = MG014DA.SelectMoshideData(model, False)
        End Using

        ' Only the first table of the returned set is used as the search result.
        cmnDt = cmnDs.Tables(0)

        model.SearchResult = cmnDt

    End Sub

    ''' <summary>
    '''  選択チェックの状況
    ''' </summary>
    ''' <param name="dgv"></param>
    ''' <param name="columnNo"></param>
    ''' <returns></returns>
    Public Function SelectedCheck(ByVal dgv As DataGridView, ByVal columnNo As Integer) As Boolean
        For Each dgvRow As DataGridViewRow In dgv.Rows
            ' A cell whose value is Nothing counts as unchecked. The scan stops at the first
            ' checked row.
            If CBool(dgvRow.Cells(columnNo).Value) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' 全選択と全選択解除
    ''' </summary>
    ''' <param name="dgv"></param>
    ''' <param name="checkColumn"></param>
    ''' <param name="model"></param>
    Public Sub AllCheckOrAllCancel(ByVal dgv As DataGridView, ByVal checkColumn As Integer, model As MG014Model)

        Dim readCheck As Boolean = True

        ' The button caption doubles as the toggle state. Exactly "全選択" checks every row and flips
        ' the caption, while any other caption unchecks every row.
        If "全選択".Equals(model.AllSelectBtnText) Then
            readCheck = True
            model.AllSelectBtnText = "全選択解除"
        Else
            readCheck = False
            model.AllSelectBtnText = "全選択"
        End If

        For Each row As DataGridViewRow In dgv.Rows
            row.Cells(checkColumn).Value = readCheck
        Next


    End Sub

    ''' <summary>
    ''' 申込書の削除
    ''' </summary>
    ''' <param name="dgv"></param>
    ''' <param name="model"></param>
    ''' <param name="checkColumn"></param>
    ''' <param name="moshideNoColumn"></param>
    Public Sub DeleteMoshide(ByVal dgv As DataGridView, ByVal model As MG014Model, ByVal checkColumn As Integer, ByVal moshideNoColumn As Integer)
        Dim dba As DBAccess = New DBAccess(OfferModule.accessDbPath)

        ' All checked rows are deleted in one transaction, so a single failure rolls back every
        ' deletion. The connection is closed whether or not the deletion succeeds.
        Using MGO2da As MG014DataAccess = New MG014DataAccess(dba)
            Try
                '開始
                dba.BeginTran()

                For Each dgvr As DataGridViewRow In dgv.Rows
                    If CBool(dgvr.Cells(checkColumn).Value) Then

                        ' The application number is read from the row's own cell, so grid sort
                        ' order does not affect which records are deleted.
                        ' The year-month is the row's own (M_NENGETSU): after a search by year only the
                        ' search model has no month.
                        MGO2da.DeleteMoshide(New MG014Model With {.Nengetsu = dgvr.Cells("M_NENGETSU").Value.ToString(), .KaiCode = model.KaiCode},
                                             dgvr.Cells(moshideNoColumn).Value.ToString())

                    End If
                Next
                'コミット
                dba.Commit()

            Catch ex As Exception
                'ロールバック
                dba.Rollback()
                'error
                Throw
            Finally
                MGO2da.Dispose()
                dba.DisConnectDb()
            End Try
        End Using

    End Sub
End Class
