Imports System.IO
Imports System.Text

Namespace Global.Common

    ''' <summary>
    ''' CSV出力（Shift_JIS）。1行目に列名、以降にデータ行を書く。
    ''' バイナリ列は16進文字列で出力する。
    ''' </summary>
    Public Class CsvManager

        ''' <summary>
        ''' DataTableをCSVに出力する。appendがTrueの場合は既存ファイルの後ろに追記する。
        ''' </summary>
        ''' <returns>失敗した場合False</returns>
        Public Function CreateCsv(dt As DataTable, filePath As String, append As Boolean) As Boolean
            Try
                ' Code page 932 is Shift_JIS. Each call writes the header row, so when appending,
                ' the file gets another header line before the new rows.
                Using writer As New StreamWriter(filePath, append, Encoding.GetEncoding(932))
                    writer.WriteLine(String.Join(",", dt.Columns.Cast(Of DataColumn).Select(Function(c) Quote(c.ColumnName))))
                    For Each row As DataRow In dt.Rows
                        ' Each value is converted by ToCsvValue and then passed to Quote.
                        writer.WriteLine(String.Join(",", row.ItemArray.Select(Function(v) Quote(ToCsvValue(v)))))
                    Next
                End Using
                Return True
            Catch ex As Exception
                ' Errors are logged and reported as False instead of being thrown, so callers must
                ' check the result.
                LogManager._logger.Error("CSV出力エラー: " & filePath, ex)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' e-Gov申請用CSV（MG018）を出力する。列はMG018DataAccessの取得順のまま。
        ''' </summary>
        Public Function CreateCsvMG018(dt As DataTable, filePath As String, append As Boolean) As Boolean
            Return CreateCsv(dt, filePath, append)
        End Function

        Private Function ToCsvValue(value As Object) As String
            If TypeOf value Is Byte() Then
                ' For example, bytes 0x0A and 0xFF give "0A-FF" from BitConverter, which becomes
                ' "0AFF".
                Return BitConverter.ToString(DirectCast(value, Byte())).Replace("-", "")
            End If
            ' A DBNull value becomes an empty field.
            Return If(IsDBNull(value), String.Empty, value.ToString)
        End Function

        Private Function Quote(value As String) As String
            ' Plain values stay unquoted. For example, a"b becomes "a""b" and 1,2 becomes "1,2".
            If value.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then
                Return value
            End If
            Return """" & value.Replace("""", """""") & """"
        End Function

    End Class

End Namespace
