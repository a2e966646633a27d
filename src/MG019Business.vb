''' <summary>
''' MG019_申込一式_その他データ送信 (ビジネスロジック)
''' </summary>
Public Class MG019Business

    ''' <summary>
    ''' 検索結果を設定
    ''' </summary>
    ''' <param name="model">MG019Model</param>
    Public Sub GetSearchResult(ByVal model As MG019Model)

        Dim ds As New DataSet
        Dim dt As New DataTable

        Using dac As New MoshidesyoDataAccess(New DBAccess(OfferModule.accessDbPath))
            ' False selects the variant of SelectMoshideData used by this screen, where MG018
            ' passes True; only the first table is kept.
            ds = dac.SelectMoshideData(model, False)
        End Using

        dt = ds.Tables(0)

        model.SearchResult = dt

        Return
    End Sub

    ''' <summary>
    ''' 全選択，全選択解除
    ''' </summary>
    ''' <param name="dgv">DataGridView</param>
    ''' <param name="checkColumn">チェック列のindex</param>
    Public Sub AllCheckOrAllCancel(ByVal dgv As DataGridView, _
                                   ByVal checkColumn As Integer, _
                                   ByVal model As MG019Model)

        Dim flg As Boolean = True

        ' The button text is the toggle state: 全選択 checks every row and flips the text; any other
        ' text unchecks every row.
        If "全選択".Equals(model.AllSelectBtnText) Then
            flg = True
            model.AllSelectBtnText = "全選択解除"
        Else
            flg = False
            model.AllSelectBtnText = "全選択"
        End If

        For Each row As DataGridViewRow In dgv.Rows

            row.Cells(checkColumn).Value = flg

        Next

        Return
    End Sub

    ''' <summary>
    ''' 選択内容をList(Of String)に格納
    ''' </summary>
    ''' <param name="dgv">DataGridView</param>
    ''' <param name="selectColumn">チェック列のindex</param>
    ''' <param name="noColumn">No列のindex</param>
    ''' <returns>選択されたNoのList</returns>
    Public Function MakeMoshideNosList(dgv As DataGridView, _
                                  ByVal selectColumn As Integer, _
                                  ByVal noColumn As Integer) As List(Of String)

        ' Holds the No text of every checked row in grid order; duplicates are kept, and the list
        ' is empty if no row is checked.
        Dim dataList As New List(Of String)

        For Each row As DataGridViewRow In dgv.Rows

            ' The cell value is implicitly converted to Boolean.
            If row.Cells(selectColumn).Value Then
                dataList.Add(row.Cells(noColumn).Value.ToString)
            End If

        Next

        Return dataList

    End Function

End Class
