' Loads search results for the archive screen, toggles and checks grid selections, and builds a
' ZIP archive from the checked rows. OutputData drives the export: it collects the checked
' numbers, fetches CSV data, login info and a send count, writes three CSVs and per-row temp files
' into a TMP folder beside the executable, zips that folder and moves the ZIP to the chosen
' folder. It then updates the send flags and the send-count record in two separate transactions.
' The TMP folder and the working ZIP use fixed paths shared by every helper, and both are removed
' in Finally whatever the outcome.
Imports Common
Imports System.Text

''' <summary>
''' MG018_申込一式_アーカイブ作成（一括）(ビジネスロジック)
''' </summary>
Public Class MG018Business

    ''' <summary>
    ''' Reassigned by each helper that opens its own connection; it is not the connection OutputData
    ''' uses for its transactions.
    ''' </summary>
    Private dba As DBAccess

    Dim util As New Utils

    Dim csv As New CsvManager

    Private Const fileName As String = "moushide_arc{0}"

    ''' <summary>
    ''' Application.StartupPath is the executable's folder, so TMP and the working ZIP are created
    ''' next to the program.
    ''' </summary>
    Dim startupPath As String = Application.StartupPath

    Dim tmpPath As String = startupPath + System.IO.Path.DirectorySeparatorChar + "TMP"

    ''' <summary>
    ''' The placeholder is never formatted, so the working ZIP path is the same on every run; the
    ''' final file name is set later by MoveZipFolder.
    ''' </summary>
    Dim zipPath As String = startupPath + System.IO. _
        Path.DirectorySeparatorChar + "moushide_arc{0}.zip"

    ''' <summary>
    ''' 検索結果を設定
    ''' </summary>
    ''' <param name="model">MG018Model</param>
    Public Sub GetSearchResult(ByVal model As MG018Model)

        Dim ds As New DataSet
        Dim dt As New DataTable

        Using dac As New MoshidesyoDataAccess(New DBAccess(OfferModule.accessDbPath))
            ' True selects this screen's variant of SelectMoshideData (MG019 passes False); only
            ' the first returned table is kept as the result.
            ds = dac.SelectMoshideData(model, True)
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
                                   ByVal model As MG018Model)

        Dim flg As Boolean = True

        ' The button text acts as the toggle state: if it reads 全選択, every row is checked and the
        ' text becomes 全選択解除; any other text, including Nothing, unchecks every row and resets the
        ' text.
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
    ''' 選択欄がチェックされているかチェック
    ''' </summary>
    ''' <param name="dgv">DataGridView</param>
    ''' <param name="columnNo">チェック列のindex</param>
    ''' <returns>True:チェックあり  False:チェックなし</returns>
    Public Function SelectedCheck(dgv As DataGridView, _
                                  ByVal columnNo As Integer) As Boolean

        For Each row As DataGridViewRow In dgv.Rows

            ' The cell value is implicitly converted to Boolean; the first checked row returns
            ' True, and an empty grid returns False.
            If row.Cells(columnNo).Value Then
                Return True
            End If

        Next

        Return False

    End Function


    ''' <summary>
    ''' 選択欄がチェックされているかチェック
    ''' </summary>
    ''' <param name="dgv">DataGridView</param>
    ''' <param name="columnNo">チェック列のindex</param>
    ''' <param name="ukenoColumn">受付名列のindex</param>
    ''' <returns>True:チェックあり  False:チェックなし</returns>
    Public Function SelectedUkeCheck(dgv As DataGridView, _
                                  ByVal columnNo As Integer, _
                                  ByVal ukenoColumn As Integer) As Boolean

        For Each row As DataGridViewRow In dgv.Rows

            ' And does not short-circuit, so the name cell's ToString runs for every row, checked
            ' or not; the first checked row with an empty name returns False, otherwise True,
            ' including for an empty grid.
            If row.Cells(columnNo).Value And _
               String.IsNullOrEmpty(row.Cells(ukenoColumn).Value.ToString) Then

                Return False
            End If

        Next

        Return True

    End Function

    ''' <summary>
    ''' ファイルを作成する申込書の担当者がすべて存在するかチェック
    ''' </summary>
    ''' <param name="dgv">DataGridView</param>
    ''' <param name="columnNo">チェック列のindex</param>
    ''' <param name="moshideColumn">申込番号列のindex</param>
    ''' <returns>True:すべて存在  False:存在していない担当者があるとき</returns>
    Public Function TantoCheck(dgv As DataGridView, _
                               ByVal columnNo As Integer, _
                               ByVal moshideColumn As Integer, _
                               ByRef tantoCodes As StringBuilder) As Boolean

        Dim existFlg As Boolean
        Dim cdList As New List(Of String)
        For Each row As DataGridViewRow In dgv.Rows
            If row.Cells(columnNo).Value _
                AndAlso Not String.IsNullOrEmpty(row.Cells(moshideColumn).Value.ToString) Then

                ' The first four characters of each checked row's number are taken as the code, so
                ' a number such as "1234005" yields "1234"; each code is gathered once, and
                ' numbers must be at least four characters long for Substring.
                If Not cdList.Contains(row.Cells(moshideColumn).Value.ToString.Substring(0, 4)) Then
                    cdList.Add(row.Cells(moshideColumn).Value.ToString.Substring(0, 4))
                End If

            End If
        Next

        For Each cd In cdList

            Dim result As New DataTable

            ' A fresh connection is opened and disposed for each distinct code.
            Using dac As New MG018DataAccess(New DBAccess(OfferModule.accessDbPath))
                result = dac.GetTanto(cd)
            End Using


            If result.Rows.Count = 0 Then
                ' Missing codes are appended to the caller's builder, comma-separated, e.g. "1234,
                ' 5678".
                If tantoCodes.Length > 0 Then
                    tantoCodes.Append(", ")
                End If
                tantoCodes.Append(cd)
            End If
        Next

        ' The result depends only on the builder's length, so a builder that already holds text on
        ' entry gives False even when every code is found.
        If tantoCodes.Length > 0 Then
            existFlg = False
        Else
            existFlg = True
        End If

        Return existFlg

    End Function

    ''' <summary>
    ''' データ出力処理
    ''' </summary>
    ''' <param name="dgv">DataGridView</param>
    ''' <param name="selectColumn">チェック列のindex</param>
    ''' <param name="saveFilePath">保存先</param>
    ''' <returns>出力データCount</returns>
    Public Function OutputData(dgv As DataGridView, _
                             ByVal selectColumn As Integer, _
                             ByVal noColumn As Integer, _
                             ByVal saveFilePath As String, _
                             ByVal model As MG018Model) As Integer

        Dim dbAcc As New DBAccess(OfferModule.accessDbPath)

        Using dac As New MG018DataAccess(dbAcc)
            Try

                For Each row As DataGridViewRow In dgv.Rows

                    If row.Cells(selectColumn).Value Then
                        ' Numbers are appended to model.MoshideNodes, which GetCsvData and the
                        ' later queries read; entries already in the list are not cleared here.
                        model.MoshideNodes.Add(row.Cells(noColumn).Value.ToString)
                    End If

                Next

                Dim ds As New DataSet
                ds = dac.GetCsvData(model)

                Dim dsLogin As DataTable = dac.GetLoginInfo()

                ' The send count names every output file and decides between insert and update at
                ' the end.
                Dim soshinSu As Integer = dac.GetSoshinSu(model)

                For Each dr As DataRow In ds.Tables(0).Rows
                    ' Row 0 of the login info is stamped onto every CSV row, so GetLoginInfo must
                    ' return at least one row.
                    dr("H_担当者名") = dsLogin.Rows(0)("SHIMEI")
                    dr("H_部署") = dsLogin.Rows(0)("BUSHO")
                    dr("H_電話番号") = dsLogin.Rows(0)("TEL")
                    dr("H_FAX") = dsLogin.Rows(0)("FAXNO")
                    dr("H_E_MAIL") = dsLogin.Rows(0)("MAIL")
                    dr("H_送信回数") = soshinSu
                    dr("送信回数") = soshinSu
                Next

                ' e.g. HojinNo "123" with send count 2 gives "123moushide_arc2.csv"; FM9 and FM10
                ' follow the same pattern.
                Dim fm7 As String = model.HojinNo & _
                    String.Format("moushide_arc{0}.csv", soshinSu)

                Dim fm9 As String = model.HojinNo & _
                    String.Format("moushide_sosei_arc{0}.csv", soshinSu)

                Dim fm10 As String = model.HojinNo & _
                    String.Format("moushide_yoto_arc{0}.csv", soshinSu)

                model.FM7Path = tmpPath + System.IO.Path.DirectorySeparatorChar + fm7
                model.FM9Path = tmpPath + System.IO.Path.DirectorySeparatorChar + fm9
                model.FM10Path = tmpPath + System.IO.Path.DirectorySeparatorChar + fm10

                ' The folder is recreated empty before any file is written, so the ZIP holds only
                ' this run's files.
                CreateTmpFolder(model)

                ''CSV作成
                If Not csv.CreateCsvMG018(ds.Tables(0), model.FM7Path, False) Then
                    Throw New BusinessException(util.GetMessage("MFE009", String.Format("moushide_arc{0}.csv", soshinSu)))
                End If

                Dim dsKouUra As New DataSet

                dsKouUra = dac.GetKouUra(model)

                ' Each row of this table produces four temp-file calls; see OutputTmpFile.
                OutputTmpFile(dsKouUra.Tables(0))
                CreateCsvFM9(model, soshinSu)
                CreateCsvFM10(model, soshinSu)

                ' ZipFile.CreateFromDirectory throws if the destination file already exists, so
                ' any stale working ZIP is removed first.
                If System.IO.File.Exists(zipPath) Then
                    System.IO.File.Delete(zipPath)
                End If

                ' The ZIP is written outside tmpPath, so it does not try to include itself.
                System.IO.Compression.ZipFile.CreateFromDirectory(tmpPath, zipPath)

                ' Passing fm7 makes the saved archive share the main CSV's base name, e.g.
                ' "123moushide_arc2.zip" in saveFilePath.
                MoveZipFolder(saveFilePath, fm7)

                ' Database updates start only after the archive has been moved, so a failure in
                ' the file steps leaves the database untouched; the flag update is committed on
                ' its own before the send-count transaction starts.
                dbAcc.BeginTran()

                dac.UpdSendFlg(model)
                dbAcc.Commit()

                dbAcc.BeginTran()

                ' A count of 1 means a first send, so a new management record is inserted; any
                ' other count updates the existing record.
                If soshinSu = 1 Then
                    dac.InsertSoshinKanri(model)
                Else
                    dac.UpdateSoshinKanri(model, soshinSu)
                End If

                dbAcc.Commit()

                Return ds.Tables(0).Rows.Count
            Catch ex As Exception
                ' Rollback runs for any failure, then the original exception is rethrown
                ' unchanged.
                dbAcc.Rollback()
                Throw
            Finally

                ' Cleanup of TMP and the working ZIP runs on success and failure alike.
                If System.IO.Directory.Exists(tmpPath) Then
                    System.IO.Directory.Delete(tmpPath, True)
                End If

                If System.IO.File.Exists(zipPath) Then
                    System.IO.File.Delete(zipPath)
                End If
            End Try
        End Using

    End Function

    ''' <summary>
    ''' 一時フォルダの作成
    ''' </summary>
    Private Function CreateTmpFolder(ByVal model As MG018Model) As Boolean

        ' Any failure is thrown to the caller.
        If System.IO.Directory.Exists(tmpPath) Then
            ' Leftover files from an earlier run are deleted recursively.
            System.IO.Directory.Delete(tmpPath, True)
        End If

        System.IO.Directory.CreateDirectory(tmpPath)

        ' Always True; failures surface only as exceptions.
        Return True

    End Function

    ''' <summary>
    ''' 一時ファイルの出力
    ''' </summary>
    Private Function OutputTmpFile(ByVal dsKouUra As DataTable) As Boolean

        Dim flg As Boolean = False

        ' The helper opens its own connection rather than sharing OutputData's.
        dba = New DBAccess(OfferModule.accessDbPath)

        Using dac As New MG018DataAccess(dba)
            For i As Integer = 0 To dsKouUra.Rows.Count - 1

                With dac
                    ' Four calls per row, each with a different letter, write into tmpPath.
                    flg = .GetTmpFileData(tmpPath, "u", dsKouUra.Rows(i))
                    flg = .GetTmpFileData(tmpPath, "m", dsKouUra.Rows(i))
                    flg = .GetTmpFileData(tmpPath, "s", dsKouUra.Rows(i))
                    flg = .GetTmpFileData(tmpPath, "y", dsKouUra.Rows(i))
                End With

            Next
        End Using

        ' flg holds only the result of the last call for the last row, and is False when the table
        ' is empty.
        Return flg

    End Function

    ''' <summary>
    ''' ZIPファイルの移動
    ''' </summary>
    Private Function MoveZipFolder(ByVal targetPath As String, ByVal newFileName As String) As Boolean

        Dim flg As Boolean = False

        ' Returns False when there is no archive. A failed step is thrown to the
        ' caller.
        If System.IO.File.Exists(zipPath) Then

            ' ChangeExtension swaps ".csv" for ".zip", so "123moushide_arc2.csv" becomes
            ' "<targetPath>\123moushide_arc2.zip".
            Dim target As String = System.IO. _
            Path.ChangeExtension(targetPath + System.IO. _
                Path.DirectorySeparatorChar + newFileName, "zip")

            ' File.Move throws if the destination exists, so an earlier archive with the same name
            ' is replaced.
            If System.IO.File.Exists(target) Then
                System.IO.File.Delete(target)
            End If

            System.IO.File.Move(zipPath, target)
            flg = True
        End If

        Return flg
    End Function

    ''' <summary>
    ''' 常時添付データEX作成
    ''' </summary>
    Private Sub CreateCsvFM9(ByVal model As MG018Model, ByVal soshinSu As Integer)

        dba = New DBAccess(OfferModule.accessDbPath)

        Dim fm9Table As DataTable

        Using dac As MG018DataAccess = New MG018DataAccess(dba)
            fm9Table = dac.GetFM9Data(model)
        End Using

        ' FM9 uses CreateCsv rather than the CreateCsvMG018 used for FM7; a False result raises
        ' MFE009 with the file name, which OutputData rethrows after Rollback.
        If Not csv.CreateCsv(fm9Table, model.FM9Path, False) Then
            Throw New BusinessException(util.GetMessage("MFE009", String.Format("moushide_sosei_arc{0}.csv", soshinSu)))
        End If
    End Sub

    ''' <summary>
    ''' 申込書CSV作成
    ''' </summary>
    Private Sub CreateCsvFM10(ByVal model As MG018Model, ByVal soshinSu As Integer)

        dba = New DBAccess(OfferModule.accessDbPath)

        Dim fm10Table As DataTable

        Using dac As MG018DataAccess = New MG018DataAccess(dba)
            fm10Table = dac.GetFM10Data(model)
        End Using

        ' Same flow as FM9, but with the FM10 data and file name.
        If Not csv.CreateCsv(fm10Table, model.FM10Path, False) Then
            Throw New BusinessException(util.GetMessage("MFE009", String.Format("moushide_yoto_arc{0}.csv", soshinSu)))
        End If

    End Sub

End Class
