' Stand-in: this class stands in for the online corporate-number (法人番号) lookup service
' (法人インフォ), which cannot be reached from here. It checks the number's form the way the
' service does (13 digits whose first digit is the check digit) and then looks the number up
' in a small file of fictitious companies shipped with the program: mdb\HojinInfo.csv
' (UTF-8, header row, columns 法人番号, 法人名, 住所, 役職, 代表者氏名).
Imports System.IO
Imports System.Text
Imports System.Windows.Forms

Namespace Global.Common

    ''' <summary>
    ''' 法人インフォの検索結果（法人番号から得た法人の情報）
    ''' </summary>
    Public Class HojinInfoModel
        ''' <summary>法人名</summary>
        Public Property HojinName As String
        ''' <summary>住所</summary>
        Public Property Address As String
        ''' <summary>役職</summary>
        Public Property Yakusyoku As String
        ''' <summary>代表者氏名</summary>
        Public Property DaiShimei As String
    End Class

    ''' <summary>
    ''' 法人番号から法人の情報を得る（法人インフォの代わり）
    ''' </summary>
    Public Class HojinInfo

        ''' <summary>
        ''' 検索結果
        ''' </summary>
        Public Enum GET_INFO_RESULT
            ''' <summary>見つかった（モデルに設定済み）</summary>
            SUCCESS
            ''' <summary>法人インフォに登録がない</summary>
            HOJIN_INFO_NO
            ''' <summary>法人番号の形式（13桁・チェックデジット）が正しくない</summary>
            HOJIN_INFO_FORM
        End Enum

        ''' <summary>法人情報ファイル（実行ファイルのフォルダのmdb内）</summary>
        Private Const DATA_FOLDER As String = "mdb"
        Private Const DATA_FILE As String = "HojinInfo.csv"

        Private Const HOJIN_NO_LENGTH As Integer = 13

        ''' <summary>
        ''' 法人番号で法人の情報を検索し、見つかればモデルに設定する
        ''' </summary>
        ''' <param name="hojinNo">法人番号（13桁）</param>
        ''' <param name="model">結果を設定するモデル</param>
        ''' <param name="flag">呼出し元（MG005）は常にTrueを渡す。この代替では使わない。</param>
        Public Shared Function GetHonjinInfo(hojinNo As String, model As HojinInfoModel, flag As Boolean) As GET_INFO_RESULT
            If Not IsValidHojinNo(hojinNo) Then
                Return GET_INFO_RESULT.HOJIN_INFO_FORM
            End If

            Dim fields As String() = FindRecord(hojinNo)
            If fields Is Nothing Then
                Return GET_INFO_RESULT.HOJIN_INFO_NO
            End If

            If model IsNot Nothing Then
                model.HojinName = fields(1)
                model.Address = fields(2)
                model.Yakusyoku = fields(3)
                model.DaiShimei = fields(4)
            End If
            Return GET_INFO_RESULT.SUCCESS
        End Function

        ''' <summary>
        ''' 法人番号の形式チェック。半角数字13桁で、先頭1桁が残り12桁（基礎番号）のチェックデジットであること。
        ''' チェックデジット = 9 - (Σ(Pn × Qn) を9で割った余り)。Pnは基礎番号の右からn桁目の数字、
        ''' Qnはnが奇数のとき1、偶数のとき2。
        ''' </summary>
        Private Shared Function IsValidHojinNo(hojinNo As String) As Boolean
            If hojinNo Is Nothing OrElse hojinNo.Length <> HOJIN_NO_LENGTH Then
                Return False
            End If
            For Each c As Char In hojinNo
                If c < "0"c OrElse c > "9"c Then
                    Return False
                End If
            Next

            Dim sum As Integer = 0
            For n As Integer = 1 To HOJIN_NO_LENGTH - 1
                Dim p As Integer = AscW(hojinNo(HOJIN_NO_LENGTH - n)) - AscW("0"c)
                Dim q As Integer = If(n Mod 2 = 1, 1, 2)
                sum += p * q
            Next
            Dim checkDigit As Integer = 9 - (sum Mod 9)
            Return checkDigit = AscW(hojinNo(0)) - AscW("0"c)
        End Function

        ''' <summary>
        ''' 法人情報ファイルから法人番号の行を探す。見つからなければNothing。
        ''' </summary>
        Private Shared Function FindRecord(hojinNo As String) As String()
            Dim filePath As String = Path.Combine(Application.StartupPath, DATA_FOLDER, DATA_FILE)
            If Not File.Exists(filePath) Then
                Throw New FileNotFoundException("法人情報ファイルが見つかりません。", filePath)
            End If

            Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(filePath, Encoding.UTF8)
                parser.SetDelimiters(",")
                parser.TrimWhiteSpace = False
                parser.ReadLine() ' 見出し行
                While Not parser.EndOfData
                    Dim fields As String() = parser.ReadFields()
                    If fields.Length >= 5 AndAlso fields(0).Trim() = hojinNo Then
                        Return fields
                    End If
                End While
            End Using
            Return Nothing
        End Function

    End Class

End Namespace
