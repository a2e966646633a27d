' Loads and updates a sales staff member's own settings through MG002DataAccess. Each public
' method opens a new DBAccess on accessDbPath and stores it in the shared dba field. The read
' copies one matching row's department, name, phone and mail into the model. Both updates run one
' data-access call inside a transaction and treat zero affected rows as failure. They log any
' exception and return False instead of rethrowing.
Imports System.Reflection
Imports System.Windows.Forms
Imports Common


''' <summary>
''' MG002ビジネスロジッククラス
''' </summary>
Public Class MG002Business

    'DB関連
    Private dba As DBAccess
    Private util As Utils
#Region "コンストラクタ"
    Public Sub New()
        util = New Utils()
    End Sub
#End Region


    ''' <summary>
    ''' 設定情報の取得
    ''' </summary>
    Public Sub GetTantoReseveInfo(ByVal model As MG002Model)

        dba = New DBAccess(accessDbPath)

        Dim dt As DataTable
        Using dataAccess As New MG002DataAccess(dba)
            dt = dataAccess.GetTantoReserveInfo(model)
        End Using

        ' Fields are copied only when exactly one row comes back; zero or several matches leave
        ' the model's values untouched.
        If dt.Rows.Count = 1 Then
            model.Busho = dt.Rows(0).Item("BUSHO").ToString()
            model.Shimei = dt.Rows(0).Item("SHIMEI").ToString()
            model.Tel = dt.Rows(0).Item("TEL").ToString()
            model.Mail = dt.Rows(0).Item("MAIL").ToString()
        End If

    End Sub

    ''' <summary>
    ''' 担当者情報の更新
    ''' </summary>
    Public Function UpdTantoInfo(model As MG002Model) As Boolean
        Dim ret As Boolean = False
        dba = New DBAccess(accessDbPath)

        Using da As New MG002DataAccess(dba)

            Try
                dba.BeginTran()

                '営業担当者情報＆設定管理マスタの存在チェック
                If da.UpdTantoInfo(model) = 0 Then
                    ' Throwing here sends a zero-row update down the same catch path as a database
                    ' error, so Commit is skipped and the caller gets False.
                    Throw New Exception("担当者情報が取得できません。（担当者コード）")
                End If

                Call dba.Commit()

                ret = True

            Catch ex As Exception
                da.Dispose()
                dba.DisConnectDb()

                Call LogManager._logger.ErrorFormat("{0} Message：{1}", MethodBase.GetCurrentMethod().Name, ex.Message)
                ret = False
            End Try
        End Using

        Return ret
    End Function
    ''' <summary>
    ''' パスワード変更
    ''' </summary>
    Public Function UpdPasswordInfo(model As MG002Model) As Boolean
        Dim ret As Boolean = False
        dba = New DBAccess(accessDbPath)

        Using da As New MG002DataAccess(dba)

            'パスワードの変更
            model.NewPassword = Utils.GetSha256(model.NewPassword)

            ' NewPassword was already replaced by its SHA-256 hash before the transaction opens.
            ' The model therefore holds the hash afterwards even when the update fails, and
            ' callers must pass plain text, not a pre-hashed value.
            Try
                'トランザクション開始
                dba.BeginTran()

                '営業担当者情報＆設定管理マスタの存在チェック
                If da.UpdPasswordInfo(model) = 0 Then
                    Throw New Exception("担当者情報が取得できません。（担当者コード）")
                End If

                Call dba.Commit()

                ret = True

            Catch ex As Exception
                da.Dispose()
                dba.DisConnectDb()

                Call LogManager._logger.ErrorFormat("{0} Message：{1}", MethodBase.GetCurrentMethod().Name, ex.Message)
                ret = False
            End Try
        End Using

        Return ret
    End Function


End Class
